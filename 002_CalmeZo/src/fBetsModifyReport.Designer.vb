<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fBetsModifyReport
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Grid = New System.Windows.Forms.DataGridView
        Me.lblMatchName = New System.Windows.Forms.Label
        Me.lblSession1 = New System.Windows.Forms.Label
        Me.uba1 = New CalmeZo.UBtnArray
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToResizeRows = False
        Me.Grid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid.DefaultCellStyle = DataGridViewCellStyle1
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.Location = New System.Drawing.Point(13, 66)
        Me.Grid.Name = "Grid"
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New System.Drawing.Size(1111, 363)
        Me.Grid.TabIndex = 90
        '
        'lblMatchName
        '
        Me.lblMatchName.BackColor = System.Drawing.Color.White
        Me.lblMatchName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatchName.ForeColor = System.Drawing.Color.Black
        Me.lblMatchName.Location = New System.Drawing.Point(364, 30)
        Me.lblMatchName.Name = "lblMatchName"
        Me.lblMatchName.Size = New System.Drawing.Size(314, 18)
        Me.lblMatchName.TabIndex = 113
        Me.lblMatchName.Text = "15 Overs"
        Me.lblMatchName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSession1
        '
        Me.lblSession1.BackColor = System.Drawing.Color.White
        Me.lblSession1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSession1.ForeColor = System.Drawing.Color.Black
        Me.lblSession1.Location = New System.Drawing.Point(364, 11)
        Me.lblSession1.Name = "lblSession1"
        Me.lblSession1.Size = New System.Drawing.Size(314, 18)
        Me.lblSession1.TabIndex = 112
        Me.lblSession1.Text = "Match"
        Me.lblSession1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'uba1
        '
        Me.uba1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uba1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.uba1.Location = New System.Drawing.Point(12, 9)
        Me.uba1.Name = "uba1"
        Me.uba1.Size = New System.Drawing.Size(1122, 42)
        Me.uba1.TabIndex = 88901
        '
        'fBetsModifyReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1136, 441)
        Me.Controls.Add(Me.lblMatchName)
        Me.Controls.Add(Me.lblSession1)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.uba1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fBetsModifyReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bets Modify Report"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents lblMatchName As System.Windows.Forms.Label
    Friend WithEvents lblSession1 As System.Windows.Forms.Label
    Friend WithEvents uba1 As CalmeZo.UBtnArray
End Class
