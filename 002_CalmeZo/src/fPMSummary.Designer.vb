<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPMSummary
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblWonBy = New System.Windows.Forms.Label
        Me.lblMatchName = New System.Windows.Forms.Label
        Me.lblSession1 = New System.Windows.Forms.Label
        Me.lblNo = New System.Windows.Forms.Label
        Me.lblPL = New System.Windows.Forms.Label
        Me.lblPLName = New System.Windows.Forms.Label
        Me.Grid = New System.Windows.Forms.DataGridView
        Me.uba1 = New CalmeZo.UBtnArray
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblWonBy
        '
        Me.lblWonBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWonBy.BackColor = System.Drawing.Color.White
        Me.lblWonBy.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblWonBy.ForeColor = System.Drawing.Color.Black
        Me.lblWonBy.Location = New System.Drawing.Point(850, 31)
        Me.lblWonBy.Name = "lblWonBy"
        Me.lblWonBy.Size = New System.Drawing.Size(179, 18)
        Me.lblWonBy.TabIndex = 112
        Me.lblWonBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMatchName
        '
        Me.lblMatchName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMatchName.BackColor = System.Drawing.Color.White
        Me.lblMatchName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblMatchName.ForeColor = System.Drawing.Color.Black
        Me.lblMatchName.Location = New System.Drawing.Point(564, 31)
        Me.lblMatchName.Name = "lblMatchName"
        Me.lblMatchName.Size = New System.Drawing.Size(282, 18)
        Me.lblMatchName.TabIndex = 111
        Me.lblMatchName.Text = "15 Overs"
        Me.lblMatchName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSession1
        '
        Me.lblSession1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSession1.BackColor = System.Drawing.Color.Gold
        Me.lblSession1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSession1.ForeColor = System.Drawing.Color.Black
        Me.lblSession1.Location = New System.Drawing.Point(564, 11)
        Me.lblSession1.Name = "lblSession1"
        Me.lblSession1.Size = New System.Drawing.Size(282, 18)
        Me.lblSession1.TabIndex = 107
        Me.lblSession1.Text = "Match"
        Me.lblSession1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNo
        '
        Me.lblNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNo.BackColor = System.Drawing.Color.Gold
        Me.lblNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNo.ForeColor = System.Drawing.Color.Black
        Me.lblNo.Location = New System.Drawing.Point(850, 11)
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Size = New System.Drawing.Size(179, 18)
        Me.lblNo.TabIndex = 108
        Me.lblNo.Text = "Won By"
        Me.lblNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPL
        '
        Me.lblPL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPL.BackColor = System.Drawing.Color.White
        Me.lblPL.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblPL.ForeColor = System.Drawing.Color.Black
        Me.lblPL.Location = New System.Drawing.Point(1033, 31)
        Me.lblPL.Name = "lblPL"
        Me.lblPL.Size = New System.Drawing.Size(138, 18)
        Me.lblPL.TabIndex = 118
        Me.lblPL.Text = "0.00"
        Me.lblPL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPLName
        '
        Me.lblPLName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPLName.BackColor = System.Drawing.Color.Gold
        Me.lblPLName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPLName.ForeColor = System.Drawing.Color.Black
        Me.lblPLName.Location = New System.Drawing.Point(1033, 11)
        Me.lblPLName.Name = "lblPLName"
        Me.lblPLName.Size = New System.Drawing.Size(138, 18)
        Me.lblPLName.TabIndex = 117
        Me.lblPLName.Text = "Profit/Loss"
        Me.lblPLName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToResizeRows = False
        Me.Grid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.ReadOnly = True
        Me.Grid.Location = New System.Drawing.Point(10, 59)
        Me.Grid.Name = "Grid"
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New System.Drawing.Size(1163, 558)
        Me.Grid.TabIndex = 88912
        '
        'uba1
        '
        Me.uba1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uba1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.uba1.Location = New System.Drawing.Point(10, 10)
        Me.uba1.Name = "uba1"
        Me.uba1.Size = New System.Drawing.Size(1169, 42)
        Me.uba1.TabIndex = 88913
        '
        'fPMSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1181, 627)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.lblPL)
        Me.Controls.Add(Me.lblPLName)
        Me.Controls.Add(Me.lblWonBy)
        Me.Controls.Add(Me.lblMatchName)
        Me.Controls.Add(Me.lblSession1)
        Me.Controls.Add(Me.lblNo)
        Me.Controls.Add(Me.uba1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fPMSummary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Party Summary of Match Bets"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblWonBy As System.Windows.Forms.Label
    Friend WithEvents lblMatchName As System.Windows.Forms.Label
    Friend WithEvents lblSession1 As System.Windows.Forms.Label
    Friend WithEvents lblNo As System.Windows.Forms.Label
    Friend WithEvents lblPL As System.Windows.Forms.Label
    Friend WithEvents lblPLName As System.Windows.Forms.Label
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents uba1 As CalmeZo.UBtnArray
End Class
