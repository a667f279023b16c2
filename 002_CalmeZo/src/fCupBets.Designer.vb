<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCupBets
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
        Me.lblCupName = New System.Windows.Forms.Label()
        Me.lblWonBy = New System.Windows.Forms.Label()
        Me.TGrid = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSNo = New System.Windows.Forms.TextBox()
        Me.lblPartyT = New System.Windows.Forms.Label()
        Me.txtParty = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtLK = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbTeam = New System.Windows.Forms.ComboBox()
        Me.chkAddComm = New System.Windows.Forms.CheckBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDeclare = New System.Windows.Forms.Button()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.SGrid1 = New System.Windows.Forms.DataGridView()
        CType(Me.TGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCupName
        '
        Me.lblCupName.BackColor = System.Drawing.Color.White
        Me.lblCupName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCupName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblCupName.Location = New System.Drawing.Point(11, 9)
        Me.lblCupName.Name = "lblCupName"
        Me.lblCupName.Size = New System.Drawing.Size(271, 50)
        Me.lblCupName.TabIndex = 0
        Me.lblCupName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWonBy
        '
        Me.lblWonBy.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblWonBy.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblWonBy.Location = New System.Drawing.Point(11, 62)
        Me.lblWonBy.Name = "lblWonBy"
        Me.lblWonBy.Size = New System.Drawing.Size(271, 24)
        Me.lblWonBy.TabIndex = 1
        '
        'TGrid
        '
        Me.TGrid.AllowUserToAddRows = False
        Me.TGrid.AllowUserToDeleteRows = False
        Me.TGrid.AllowUserToResizeRows = False
        Me.TGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.TGrid.Location = New System.Drawing.Point(11, 141)
        Me.TGrid.Name = "TGrid"
        Me.TGrid.RowHeadersVisible = False
        Me.TGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TGrid.Size = New System.Drawing.Size(271, 366)
        Me.TGrid.TabIndex = 2
        Me.TGrid.TabStop = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(300, 85)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 24)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "S.No."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSNo
        '
        Me.txtSNo.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold)
        Me.txtSNo.Location = New System.Drawing.Point(300, 110)
        Me.txtSNo.Name = "txtSNo"
        Me.txtSNo.Size = New System.Drawing.Size(50, 26)
        Me.txtSNo.TabIndex = 4
        Me.txtSNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPartyT
        '
        Me.lblPartyT.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lblPartyT.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.lblPartyT.ForeColor = System.Drawing.Color.White
        Me.lblPartyT.Location = New System.Drawing.Point(354, 85)
        Me.lblPartyT.Name = "lblPartyT"
        Me.lblPartyT.Size = New System.Drawing.Size(180, 24)
        Me.lblPartyT.TabIndex = 5
        Me.lblPartyT.Text = "Party"
        Me.lblPartyT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtParty
        '
        Me.txtParty.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtParty.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold)
        Me.txtParty.Location = New System.Drawing.Point(354, 110)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(180, 26)
        Me.txtParty.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(538, 85)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 24)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Rate"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRate
        '
        Me.txtRate.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold)
        Me.txtRate.Location = New System.Drawing.Point(538, 110)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(70, 26)
        Me.txtRate.TabIndex = 8
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(612, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 24)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Amount"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAmount
        '
        Me.txtAmount.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold)
        Me.txtAmount.Location = New System.Drawing.Point(612, 110)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(90, 26)
        Me.txtAmount.TabIndex = 10
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(706, 85)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 24)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "L/K"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtLK
        '
        Me.txtLK.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold)
        Me.txtLK.Location = New System.Drawing.Point(706, 110)
        Me.txtLK.MaxLength = 1
        Me.txtLK.Name = "txtLK"
        Me.txtLK.Size = New System.Drawing.Size(35, 26)
        Me.txtLK.TabIndex = 12
        Me.txtLK.Text = "L"
        Me.txtLK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(745, 85)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(130, 24)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Team"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbTeam
        '
        Me.cmbTeam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTeam.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold)
        Me.cmbTeam.FormattingEnabled = True
        Me.cmbTeam.Location = New System.Drawing.Point(745, 110)
        Me.cmbTeam.Name = "cmbTeam"
        Me.cmbTeam.Size = New System.Drawing.Size(130, 26)
        Me.cmbTeam.TabIndex = 14
        '
        'chkAddComm
        '
        Me.chkAddComm.AutoSize = True
        Me.chkAddComm.Checked = True
        Me.chkAddComm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddComm.Location = New System.Drawing.Point(745, 62)
        Me.chkAddComm.Name = "chkAddComm"
        Me.chkAddComm.Size = New System.Drawing.Size(76, 17)
        Me.chkAddComm.TabIndex = 17
        Me.chkAddComm.TabStop = False
        Me.chkAddComm.Text = "Add Comm."
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(879, 101)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(70, 35)
        Me.btnAdd.TabIndex = 15
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'btnDeclare
        '
        Me.btnDeclare.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.btnDeclare.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeclare.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.btnDeclare.ForeColor = System.Drawing.Color.White
        Me.btnDeclare.Location = New System.Drawing.Point(300, 9)
        Me.btnDeclare.Name = "btnDeclare"
        Me.btnDeclare.Size = New System.Drawing.Size(110, 35)
        Me.btnDeclare.TabIndex = 16
        Me.btnDeclare.TabStop = False
        Me.btnDeclare.Text = "&Declare"
        Me.btnDeclare.UseVisualStyleBackColor = False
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
        Me.Grid.Location = New System.Drawing.Point(300, 141)
        Me.Grid.Name = "Grid"
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New System.Drawing.Size(650, 366)
        Me.Grid.TabIndex = 18
        '
        'SGrid1
        '
        Me.SGrid1.AllowUserToAddRows = False
        Me.SGrid1.AllowUserToDeleteRows = False
        Me.SGrid1.AllowUserToResizeRows = False
        Me.SGrid1.BackgroundColor = System.Drawing.Color.White
        Me.SGrid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SGrid1.ColumnHeadersVisible = False
        Me.SGrid1.Location = New System.Drawing.Point(354, 138)
        Me.SGrid1.Name = "SGrid1"
        Me.SGrid1.RowHeadersVisible = False
        Me.SGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SGrid1.Size = New System.Drawing.Size(180, 215)
        Me.SGrid1.TabIndex = 19
        Me.SGrid1.Visible = False
        '
        'fCupBets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 519)
        Me.Controls.Add(Me.SGrid1)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.btnDeclare)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.chkAddComm)
        Me.Controls.Add(Me.cmbTeam)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtLK)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.lblPartyT)
        Me.Controls.Add(Me.txtSNo)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TGrid)
        Me.Controls.Add(Me.lblWonBy)
        Me.Controls.Add(Me.lblCupName)
        Me.KeyPreview = True
        Me.Name = "fCupBets"
        Me.Text = "Cup Entry"
        CType(Me.TGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCupName As System.Windows.Forms.Label
    Friend WithEvents lblWonBy As System.Windows.Forms.Label
    Friend WithEvents TGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSNo As System.Windows.Forms.TextBox
    Friend WithEvents lblPartyT As System.Windows.Forms.Label
    Friend WithEvents txtParty As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtLK As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbTeam As System.Windows.Forms.ComboBox
    Friend WithEvents chkAddComm As System.Windows.Forms.CheckBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDeclare As System.Windows.Forms.Button
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents SGrid1 As System.Windows.Forms.DataGridView
End Class
