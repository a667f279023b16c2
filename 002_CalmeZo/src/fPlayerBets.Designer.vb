<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPlayerBets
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
        Me.btnDeclare = New System.Windows.Forms.Button()
        Me.btnSummary = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDeclRuns = New System.Windows.Forms.TextBox()
        Me.btnPlayer = New System.Windows.Forms.Button()
        Me.lblPlayer = New System.Windows.Forms.Label()
        Me.cmbInnings = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSNo = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPRuns = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtYN = New System.Windows.Forms.TextBox()
        Me.lblPartyT = New System.Windows.Forms.Label()
        Me.txtParty = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.chkAddComm = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SGrid1 = New System.Windows.Forms.DataGridView()
        Me.Grid = New System.Windows.Forms.DataGridView()
        CType(Me.SGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnDeclare
        '
        Me.btnDeclare.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnDeclare.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeclare.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnDeclare.ForeColor = System.Drawing.Color.White
        Me.btnDeclare.Location = New System.Drawing.Point(11, 1)
        Me.btnDeclare.Name = "btnDeclare"
        Me.btnDeclare.Size = New System.Drawing.Size(126, 31)
        Me.btnDeclare.TabIndex = 0
        Me.btnDeclare.Text = "&Declare"
        Me.btnDeclare.UseVisualStyleBackColor = False
        '
        'btnSummary
        '
        Me.btnSummary.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(7, Byte), Integer))
        Me.btnSummary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSummary.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnSummary.ForeColor = System.Drawing.Color.White
        Me.btnSummary.Location = New System.Drawing.Point(157, 1)
        Me.btnSummary.Name = "btnSummary"
        Me.btnSummary.Size = New System.Drawing.Size(126, 31)
        Me.btnSummary.TabIndex = 1
        Me.btnSummary.Text = "&Summary"
        Me.btnSummary.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(11, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(126, 24)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Result Runs"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDeclRuns
        '
        Me.txtDeclRuns.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeclRuns.Location = New System.Drawing.Point(157, 42)
        Me.txtDeclRuns.Name = "txtDeclRuns"
        Me.txtDeclRuns.Size = New System.Drawing.Size(126, 26)
        Me.txtDeclRuns.TabIndex = 3
        Me.txtDeclRuns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnPlayer
        '
        Me.btnPlayer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(7, Byte), Integer))
        Me.btnPlayer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlayer.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnPlayer.ForeColor = System.Drawing.Color.White
        Me.btnPlayer.Location = New System.Drawing.Point(299, 1)
        Me.btnPlayer.Name = "btnPlayer"
        Me.btnPlayer.Size = New System.Drawing.Size(126, 31)
        Me.btnPlayer.TabIndex = 4
        Me.btnPlayer.Text = "&Player"
        Me.btnPlayer.UseVisualStyleBackColor = False
        '
        'lblPlayer
        '
        Me.lblPlayer.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lblPlayer.Font = New System.Drawing.Font("Segoe UI", 12.75!, System.Drawing.FontStyle.Bold)
        Me.lblPlayer.ForeColor = System.Drawing.Color.White
        Me.lblPlayer.Location = New System.Drawing.Point(431, 2)
        Me.lblPlayer.Name = "lblPlayer"
        Me.lblPlayer.Size = New System.Drawing.Size(480, 30)
        Me.lblPlayer.TabIndex = 5
        Me.lblPlayer.Text = "Player"
        Me.lblPlayer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbInnings
        '
        Me.cmbInnings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInnings.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbInnings.Location = New System.Drawing.Point(917, 4)
        Me.cmbInnings.Name = "cmbInnings"
        Me.cmbInnings.Size = New System.Drawing.Size(100, 26)
        Me.cmbInnings.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(299, 85)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 24)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "S.N."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSNo
        '
        Me.txtSNo.BackColor = System.Drawing.Color.Gold
        Me.txtSNo.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSNo.Location = New System.Drawing.Point(299, 110)
        Me.txtSNo.Name = "txtSNo"
        Me.txtSNo.ReadOnly = True
        Me.txtSNo.Size = New System.Drawing.Size(51, 26)
        Me.txtSNo.TabIndex = 8
        Me.txtSNo.TabStop = False
        Me.txtSNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(353, 85)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 24)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Runs"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPRuns
        '
        Me.txtPRuns.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPRuns.Location = New System.Drawing.Point(353, 110)
        Me.txtPRuns.Name = "txtPRuns"
        Me.txtPRuns.Size = New System.Drawing.Size(80, 26)
        Me.txtPRuns.TabIndex = 10
        Me.txtPRuns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(436, 85)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 24)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Rate"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRate
        '
        Me.txtRate.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.Location = New System.Drawing.Point(436, 110)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(92, 26)
        Me.txtRate.TabIndex = 12
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(531, 85)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 24)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Y/N"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtYN
        '
        Me.txtYN.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYN.Location = New System.Drawing.Point(531, 110)
        Me.txtYN.MaxLength = 1
        Me.txtYN.Name = "txtYN"
        Me.txtYN.Size = New System.Drawing.Size(57, 26)
        Me.txtYN.TabIndex = 14
        '
        'lblPartyT
        '
        Me.lblPartyT.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lblPartyT.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.lblPartyT.ForeColor = System.Drawing.Color.White
        Me.lblPartyT.Location = New System.Drawing.Point(591, 85)
        Me.lblPartyT.Name = "lblPartyT"
        Me.lblPartyT.Size = New System.Drawing.Size(221, 24)
        Me.lblPartyT.TabIndex = 15
        Me.lblPartyT.Text = "Party"
        Me.lblPartyT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtParty
        '
        Me.txtParty.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParty.Location = New System.Drawing.Point(591, 110)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(221, 26)
        Me.txtParty.TabIndex = 16
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(816, 101)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(76, 35)
        Me.btnAdd.TabIndex = 17
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'chkAddComm
        '
        Me.chkAddComm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAddComm.AutoSize = True
        Me.chkAddComm.Checked = True
        Me.chkAddComm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddComm.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.chkAddComm.Location = New System.Drawing.Point(1144, 57)
        Me.chkAddComm.Name = "chkAddComm"
        Me.chkAddComm.Size = New System.Drawing.Size(100, 21)
        Me.chkAddComm.TabIndex = 18
        Me.chkAddComm.Text = "Add Comm."
        Me.chkAddComm.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(11, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1232, 4)
        Me.Label4.TabIndex = 19
        '
        'SGrid1
        '
        Me.SGrid1.AllowUserToAddRows = False
        Me.SGrid1.AllowUserToDeleteRows = False
        Me.SGrid1.AllowUserToResizeRows = False
        Me.SGrid1.BackgroundColor = System.Drawing.Color.White
        Me.SGrid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SGrid1.ColumnHeadersVisible = False
        Me.SGrid1.DefaultCellStyle.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.SGrid1.RowHeadersVisible = False
        Me.SGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SGrid1.Location = New System.Drawing.Point(591, 138)
        Me.SGrid1.Name = "SGrid1"
        Me.SGrid1.Size = New System.Drawing.Size(221, 215)
        Me.SGrid1.TabIndex = 20
        Me.SGrid1.TabStop = False
        Me.SGrid1.Visible = False
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToResizeRows = False
        Me.Grid.BackgroundColor = System.Drawing.Color.White
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Grid.DefaultCellStyle.Font = New System.Drawing.Font("Calibri", 11.25!)
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.ReadOnly = True
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Location = New System.Drawing.Point(11, 141)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(1233, 366)
        Me.Grid.TabIndex = 21
        '
        'fPlayerBets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1256, 512)
        Me.Controls.Add(Me.SGrid1)
        Me.Controls.Add(Me.btnDeclare)
        Me.Controls.Add(Me.btnSummary)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtDeclRuns)
        Me.Controls.Add(Me.btnPlayer)
        Me.Controls.Add(Me.lblPlayer)
        Me.Controls.Add(Me.cmbInnings)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSNo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtPRuns)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtYN)
        Me.Controls.Add(Me.lblPartyT)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.chkAddComm)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Grid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "fPlayerBets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Player Bets"
        CType(Me.SGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnDeclare As System.Windows.Forms.Button
    Friend WithEvents btnSummary As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDeclRuns As System.Windows.Forms.TextBox
    Friend WithEvents btnPlayer As System.Windows.Forms.Button
    Friend WithEvents lblPlayer As System.Windows.Forms.Label
    Friend WithEvents cmbInnings As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSNo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPRuns As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtYN As System.Windows.Forms.TextBox
    Friend WithEvents lblPartyT As System.Windows.Forms.Label
    Friend WithEvents txtParty As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents chkAddComm As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SGrid1 As System.Windows.Forms.DataGridView
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
End Class
