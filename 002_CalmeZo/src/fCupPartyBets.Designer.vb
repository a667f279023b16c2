<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCupPartyBets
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
        Me.uba1 = New CalmeZo.UBtnArray()
        Me.lblPartyName = New System.Windows.Forms.Label()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.lblTitleName = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblTotalName = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Grid = New System.Windows.Forms.DataGridView()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uba1
        '
        Me.uba1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uba1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.uba1.Location = New System.Drawing.Point(12, 11)
        Me.uba1.Name = "uba1"
        Me.uba1.Size = New System.Drawing.Size(280, 42)
        Me.uba1.TabIndex = 0
        '
        'lblPartyName
        '
        Me.lblPartyName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPartyName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyName.BackColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.lblPartyName.ForeColor = System.Drawing.Color.White
        Me.lblPartyName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPartyName.Location = New System.Drawing.Point(300, 13)
        Me.lblPartyName.Name = "lblPartyName"
        Me.lblPartyName.Size = New System.Drawing.Size(300, 18)
        Me.lblPartyName.TabIndex = 1
        Me.lblPartyName.Text = "Party"
        '
        'lblParty
        '
        Me.lblParty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblParty.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParty.BackColor = System.Drawing.Color.White
        Me.lblParty.ForeColor = System.Drawing.Color.Black
        Me.lblParty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblParty.Location = New System.Drawing.Point(300, 33)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(300, 18)
        Me.lblParty.TabIndex = 2
        '
        'lblTitleName
        '
        Me.lblTitleName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTitleName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleName.BackColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.lblTitleName.ForeColor = System.Drawing.Color.White
        Me.lblTitleName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTitleName.Location = New System.Drawing.Point(604, 13)
        Me.lblTitleName.Name = "lblTitleName"
        Me.lblTitleName.Size = New System.Drawing.Size(400, 18)
        Me.lblTitleName.TabIndex = 3
        Me.lblTitleName.Text = "Cup"
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.BackColor = System.Drawing.Color.White
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTitle.Location = New System.Drawing.Point(604, 33)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(400, 18)
        Me.lblTitle.TabIndex = 4
        '
        'lblTotalName
        '
        Me.lblTotalName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotalName.ForeColor = System.Drawing.Color.White
        Me.lblTotalName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTotalName.Location = New System.Drawing.Point(880, 13)
        Me.lblTotalName.Name = "lblTotalName"
        Me.lblTotalName.Size = New System.Drawing.Size(128, 18)
        Me.lblTotalName.TabIndex = 5
        Me.lblTotalName.Text = "Result"
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.BackColor = System.Drawing.Color.White
        Me.lblTotal.ForeColor = System.Drawing.Color.Black
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTotal.Location = New System.Drawing.Point(880, 33)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(128, 18)
        Me.lblTotal.TabIndex = 6
        Me.lblTotal.Text = "0.00"
        '
        'Label22
        '
        Me.Label22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(12, 60)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(996, 4)
        Me.Label22.TabIndex = 7
        '
        'Grid
        '
        Me.Grid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToResizeRows = False
        Me.Grid.BackgroundColor = System.Drawing.Color.White
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Location = New System.Drawing.Point(12, 70)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(996, 553)
        Me.Grid.TabIndex = 8
        '
        'fCupPartyBets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1020, 635)
        Me.Controls.Add(Me.uba1)
        Me.Controls.Add(Me.lblPartyName)
        Me.Controls.Add(Me.lblParty)
        Me.Controls.Add(Me.lblTitleName)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblTotalName)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Grid)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.KeyPreview = True
        Me.Name = "fCupPartyBets"
        Me.Text = "Cup Party Bets"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uba1 As CalmeZo.UBtnArray
    Friend WithEvents lblPartyName As System.Windows.Forms.Label
    Friend WithEvents lblParty As System.Windows.Forms.Label
    Friend WithEvents lblTitleName As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblTotalName As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
End Class
