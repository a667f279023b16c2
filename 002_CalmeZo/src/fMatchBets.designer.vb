Partial Class fMatchBets
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbTeam = New System.Windows.Forms.ComboBox()
        Me.SGrid1 = New System.Windows.Forms.DataGridView()
        Me.cmbDay = New System.Windows.Forms.ComboBox()
        Me.PGrid = New System.Windows.Forms.DataGridView()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtLK = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.lblPartyT = New System.Windows.Forms.Label()
        Me.txtParty = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSNo = New System.Windows.Forms.TextBox()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTeam3 = New System.Windows.Forms.Label()
        Me.lblTeamName3 = New System.Windows.Forms.Label()
        Me.lblTeam2 = New System.Windows.Forms.Label()
        Me.lblTeam1 = New System.Windows.Forms.Label()
        Me.lblTeamName1 = New System.Windows.Forms.Label()
        Me.lblTeamName2 = New System.Windows.Forms.Label()
        Me.lblAvgL = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblAvgK = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnPartySummary = New System.Windows.Forms.Button()
        Me.btnDeclare = New System.Windows.Forms.Button()
        Me.btnTallyBook = New System.Windows.Forms.Button()
        Me.lblTeam21 = New System.Windows.Forms.Label()
        Me.lblTeam22 = New System.Windows.Forms.Label()
        Me.lblTeam23 = New System.Windows.Forms.Label()
        Me.chkAddComm = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbBookNo = New System.Windows.Forms.ComboBox()
        Me.BtnEmail = New System.Windows.Forms.Button()
        Me.BtnEmail2 = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.chkCutting = New System.Windows.Forms.CheckBox()
        CType(Me.SGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Honeydew
        Me.Label1.Location = New System.Drawing.Point(945, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 95
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'cmbTeam
        '
        Me.cmbTeam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTeam.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTeam.FormattingEnabled = True
        Me.cmbTeam.Location = New System.Drawing.Point(636, 110)
        Me.cmbTeam.Name = "cmbTeam"
        Me.cmbTeam.Size = New System.Drawing.Size(131, 26)
        Me.cmbTeam.TabIndex = 74
        '
        'SGrid1
        '
        Me.SGrid1.AllowUserToAddRows = False
        Me.SGrid1.AllowUserToDeleteRows = False
        Me.SGrid1.AllowUserToResizeRows = False
        Me.SGrid1.BackgroundColor = System.Drawing.Color.White
        Me.SGrid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SGrid1.ColumnHeadersVisible = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SGrid1.DefaultCellStyle = DataGridViewCellStyle4
        Me.SGrid1.Location = New System.Drawing.Point(771, 138)
        Me.SGrid1.Name = "SGrid1"
        Me.SGrid1.RowHeadersVisible = False
        Me.SGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SGrid1.Size = New System.Drawing.Size(221, 215)
        Me.SGrid1.TabIndex = 94
        Me.SGrid1.Visible = False
        '
        'cmbDay
        '
        Me.cmbDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDay.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDay.FormattingEnabled = True
        Me.cmbDay.Location = New System.Drawing.Point(202, 112)
        Me.cmbDay.Name = "cmbDay"
        Me.cmbDay.Size = New System.Drawing.Size(80, 26)
        Me.cmbDay.TabIndex = 90
        '
        'PGrid
        '
        Me.PGrid.AllowUserToAddRows = False
        Me.PGrid.AllowUserToDeleteRows = False
        Me.PGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.PGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.PGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.PGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.PGrid.ReadOnly = True
        Me.PGrid.Location = New System.Drawing.Point(11, 141)
        Me.PGrid.Name = "PGrid"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.PGrid.RowHeadersVisible = False
        Me.PGrid.RowTemplate.Height = 26
        Me.PGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PGrid.Size = New System.Drawing.Size(271, 366)
        Me.PGrid.TabIndex = 93
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(996, 101)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(76, 35)
        Me.btnAdd.TabIndex = 77
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(289, 2)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(4, 504)
        Me.Label12.TabIndex = 88
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(636, 85)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(131, 24)
        Me.Label11.TabIndex = 73
        Me.Label11.Text = "Team"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(576, 85)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 24)
        Me.Label10.TabIndex = 71
        Me.Label10.Text = "L/K"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtLK
        '
        Me.txtLK.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLK.Location = New System.Drawing.Point(576, 110)
        Me.txtLK.MaxLength = 1
        Me.txtLK.Name = "txtLK"
        Me.txtLK.Size = New System.Drawing.Size(57, 26)
        Me.txtLK.TabIndex = 72
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(448, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(125, 24)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "Amount"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAmount
        '
        Me.txtAmount.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.Location = New System.Drawing.Point(448, 110)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(125, 26)
        Me.txtAmount.TabIndex = 70
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(353, 85)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 24)
        Me.Label8.TabIndex = 67
        Me.Label8.Text = "Rate"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRate
        '
        Me.txtRate.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.Location = New System.Drawing.Point(353, 110)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(92, 26)
        Me.txtRate.TabIndex = 68
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPartyT
        '
        Me.lblPartyT.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lblPartyT.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.lblPartyT.ForeColor = System.Drawing.Color.White
        Me.lblPartyT.Location = New System.Drawing.Point(771, 85)
        Me.lblPartyT.Name = "lblPartyT"
        Me.lblPartyT.Size = New System.Drawing.Size(221, 24)
        Me.lblPartyT.TabIndex = 75
        Me.lblPartyT.Text = "Party"
        Me.lblPartyT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtParty
        '
        Me.txtParty.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParty.Location = New System.Drawing.Point(771, 110)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(221, 26)
        Me.txtParty.TabIndex = 76
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(299, 85)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 24)
        Me.Label6.TabIndex = 65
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
        Me.txtSNo.TabIndex = 66
        Me.txtSNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToResizeRows = False
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.Grid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid.DefaultCellStyle = DataGridViewCellStyle7
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.ReadOnly = True
        Me.Grid.Location = New System.Drawing.Point(298, 141)
        Me.Grid.Name = "Grid"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New System.Drawing.Size(946, 366)
        Me.Grid.TabIndex = 80
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(299, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(944, 4)
        Me.Label4.TabIndex = 75
        '
        'lblTeam3
        '
        Me.lblTeam3.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblTeam3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam3.ForeColor = System.Drawing.Color.Black
        Me.lblTeam3.Location = New System.Drawing.Point(761, 27)
        Me.lblTeam3.Name = "lblTeam3"
        Me.lblTeam3.Size = New System.Drawing.Size(225, 24)
        Me.lblTeam3.TabIndex = 112
        Me.lblTeam3.Text = "0.00"
        Me.lblTeam3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTeamName3
        '
        Me.lblTeamName3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lblTeamName3.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.lblTeamName3.ForeColor = System.Drawing.Color.White
        Me.lblTeamName3.Location = New System.Drawing.Point(761, 2)
        Me.lblTeamName3.Name = "lblTeamName3"
        Me.lblTeamName3.Size = New System.Drawing.Size(225, 24)
        Me.lblTeamName3.TabIndex = 111
        Me.lblTeamName3.Text = "Draw"
        Me.lblTeamName3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTeam2
        '
        Me.lblTeam2.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblTeam2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam2.ForeColor = System.Drawing.Color.Black
        Me.lblTeam2.Location = New System.Drawing.Point(530, 27)
        Me.lblTeam2.Name = "lblTeam2"
        Me.lblTeam2.Size = New System.Drawing.Size(225, 24)
        Me.lblTeam2.TabIndex = 110
        Me.lblTeam2.Text = "0.00"
        Me.lblTeam2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTeam1
        '
        Me.lblTeam1.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblTeam1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam1.ForeColor = System.Drawing.Color.Black
        Me.lblTeam1.Location = New System.Drawing.Point(299, 27)
        Me.lblTeam1.Name = "lblTeam1"
        Me.lblTeam1.Size = New System.Drawing.Size(225, 24)
        Me.lblTeam1.TabIndex = 109
        Me.lblTeam1.Text = "0.00"
        Me.lblTeam1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTeamName1
        '
        Me.lblTeamName1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lblTeamName1.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.lblTeamName1.ForeColor = System.Drawing.Color.White
        Me.lblTeamName1.Location = New System.Drawing.Point(299, 2)
        Me.lblTeamName1.Name = "lblTeamName1"
        Me.lblTeamName1.Size = New System.Drawing.Size(225, 24)
        Me.lblTeamName1.TabIndex = 107
        Me.lblTeamName1.Text = "Team1"
        Me.lblTeamName1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTeamName2
        '
        Me.lblTeamName2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lblTeamName2.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.lblTeamName2.ForeColor = System.Drawing.Color.White
        Me.lblTeamName2.Location = New System.Drawing.Point(530, 2)
        Me.lblTeamName2.Name = "lblTeamName2"
        Me.lblTeamName2.Size = New System.Drawing.Size(225, 24)
        Me.lblTeamName2.TabIndex = 108
        Me.lblTeamName2.Text = "Team2"
        Me.lblTeamName2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAvgL
        '
        Me.lblAvgL.BackColor = System.Drawing.Color.White
        Me.lblAvgL.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvgL.ForeColor = System.Drawing.Color.Black
        Me.lblAvgL.Location = New System.Drawing.Point(12, 112)
        Me.lblAvgL.Name = "lblAvgL"
        Me.lblAvgL.Size = New System.Drawing.Size(89, 24)
        Me.lblAvgL.TabIndex = 114
        Me.lblAvgL.Text = "0.00"
        Me.lblAvgL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(12, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 24)
        Me.Label3.TabIndex = 113
        Me.Label3.Text = "Avg. L"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAvgK
        '
        Me.lblAvgK.BackColor = System.Drawing.Color.White
        Me.lblAvgK.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvgK.ForeColor = System.Drawing.Color.Black
        Me.lblAvgK.Location = New System.Drawing.Point(107, 112)
        Me.lblAvgK.Name = "lblAvgK"
        Me.lblAvgK.Size = New System.Drawing.Size(89, 24)
        Me.lblAvgK.TabIndex = 116
        Me.lblAvgK.Text = "0.00"
        Me.lblAvgK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(107, 87)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(89, 24)
        Me.Label14.TabIndex = 115
        Me.Label14.Text = "Avg. K"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(202, 87)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 24)
        Me.Label16.TabIndex = 117
        Me.Label16.Text = "Day"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPartySummary
        '
        Me.btnPartySummary.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.btnPartySummary.Enabled = False
        Me.btnPartySummary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPartySummary.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnPartySummary.ForeColor = System.Drawing.Color.White
        Me.btnPartySummary.Location = New System.Drawing.Point(157, 1)
        Me.btnPartySummary.Name = "btnPartySummary"
        Me.btnPartySummary.Size = New System.Drawing.Size(126, 31)
        Me.btnPartySummary.TabIndex = 119
        Me.btnPartySummary.Text = "&Party Summary"
        Me.btnPartySummary.UseVisualStyleBackColor = False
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
        Me.btnDeclare.TabIndex = 118
        Me.btnDeclare.Text = "&Declare"
        Me.btnDeclare.UseVisualStyleBackColor = False
        '
        'btnTallyBook
        '
        Me.btnTallyBook.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(7, Byte), Integer))
        Me.btnTallyBook.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTallyBook.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnTallyBook.ForeColor = System.Drawing.Color.White
        Me.btnTallyBook.Location = New System.Drawing.Point(11, 42)
        Me.btnTallyBook.Name = "btnTallyBook"
        Me.btnTallyBook.Size = New System.Drawing.Size(126, 31)
        Me.btnTallyBook.TabIndex = 120
        Me.btnTallyBook.Text = "&Tally Book"
        Me.btnTallyBook.UseVisualStyleBackColor = False
        '
        'lblTeam21
        '
        Me.lblTeam21.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblTeam21.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam21.ForeColor = System.Drawing.Color.Black
        Me.lblTeam21.Location = New System.Drawing.Point(299, 53)
        Me.lblTeam21.Name = "lblTeam21"
        Me.lblTeam21.Size = New System.Drawing.Size(225, 24)
        Me.lblTeam21.TabIndex = 121
        Me.lblTeam21.Text = "0.00"
        Me.lblTeam21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTeam22
        '
        Me.lblTeam22.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblTeam22.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam22.ForeColor = System.Drawing.Color.Black
        Me.lblTeam22.Location = New System.Drawing.Point(530, 53)
        Me.lblTeam22.Name = "lblTeam22"
        Me.lblTeam22.Size = New System.Drawing.Size(225, 24)
        Me.lblTeam22.TabIndex = 122
        Me.lblTeam22.Text = "0.00"
        Me.lblTeam22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTeam23
        '
        Me.lblTeam23.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblTeam23.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam23.ForeColor = System.Drawing.Color.Black
        Me.lblTeam23.Location = New System.Drawing.Point(761, 53)
        Me.lblTeam23.Name = "lblTeam23"
        Me.lblTeam23.Size = New System.Drawing.Size(225, 24)
        Me.lblTeam23.TabIndex = 123
        Me.lblTeam23.Text = "0.00"
        Me.lblTeam23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.chkAddComm.TabIndex = 124
        Me.chkAddComm.Text = "Add Comm."
        Me.chkAddComm.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(999, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 24)
        Me.Label2.TabIndex = 126
        Me.Label2.Text = "New Book"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbBookNo
        '
        Me.cmbBookNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBookNo.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBookNo.FormattingEnabled = True
        Me.cmbBookNo.Location = New System.Drawing.Point(999, 27)
        Me.cmbBookNo.Name = "cmbBookNo"
        Me.cmbBookNo.Size = New System.Drawing.Size(117, 26)
        Me.cmbBookNo.TabIndex = 125
        '
        'BtnEmail
        '
        Me.BtnEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.BtnEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnEmail.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.BtnEmail.ForeColor = System.Drawing.Color.White
        Me.BtnEmail.Location = New System.Drawing.Point(157, 29)
        Me.BtnEmail.Name = "BtnEmail"
        Me.BtnEmail.Size = New System.Drawing.Size(126, 31)
        Me.BtnEmail.TabIndex = 127
        Me.BtnEmail.Text = "&Email Match Bets"
        Me.BtnEmail.UseVisualStyleBackColor = False
        '
        'BtnEmail2
        '
        Me.BtnEmail2.BackColor = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.BtnEmail2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnEmail2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.BtnEmail2.ForeColor = System.Drawing.Color.White
        Me.BtnEmail2.Location = New System.Drawing.Point(157, 56)
        Me.BtnEmail2.Name = "BtnEmail2"
        Me.BtnEmail2.Size = New System.Drawing.Size(126, 31)
        Me.BtnEmail2.TabIndex = 128
        Me.BtnEmail2.Text = "Email Party Book"
        Me.BtnEmail2.UseVisualStyleBackColor = False
        '
        'BackgroundWorker1
        '
        '
        'chkCutting
        '
        Me.chkCutting.AutoSize = True
        Me.chkCutting.BackColor = System.Drawing.Color.Transparent
        Me.chkCutting.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.chkCutting.Location = New System.Drawing.Point(999, 57)
        Me.chkCutting.Name = "chkCutting"
        Me.chkCutting.Size = New System.Drawing.Size(108, 21)
        Me.chkCutting.TabIndex = 129
        Me.chkCutting.Text = "Cutting Book"
        Me.chkCutting.UseVisualStyleBackColor = False
        '
        'fMatchBets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1256, 512)
        Me.Controls.Add(Me.BtnEmail2)
        Me.Controls.Add(Me.BtnEmail)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbBookNo)
        Me.Controls.Add(Me.chkAddComm)
        Me.Controls.Add(Me.lblTeam23)
        Me.Controls.Add(Me.lblTeam22)
        Me.Controls.Add(Me.lblTeam21)
        Me.Controls.Add(Me.btnTallyBook)
        Me.Controls.Add(Me.btnPartySummary)
        Me.Controls.Add(Me.btnDeclare)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblAvgK)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.lblAvgL)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblTeam3)
        Me.Controls.Add(Me.lblTeamName3)
        Me.Controls.Add(Me.lblTeam2)
        Me.Controls.Add(Me.lblTeam1)
        Me.Controls.Add(Me.lblTeamName1)
        Me.Controls.Add(Me.lblTeamName2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbTeam)
        Me.Controls.Add(Me.SGrid1)
        Me.Controls.Add(Me.cmbDay)
        Me.Controls.Add(Me.PGrid)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtLK)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.lblPartyT)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSNo)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkCutting)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "fMatchBets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Match Bets"
        CType(Me.SGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
