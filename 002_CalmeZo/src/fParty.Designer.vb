<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fParty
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
        Me.GridTitle = New System.Windows.Forms.Label()
        Me.RGrid = New System.Windows.Forms.DataGridView()
        Me.RScroll = New System.Windows.Forms.HScrollBar()
        Me.RLabel = New System.Windows.Forms.Label()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.pgGeneral = New System.Windows.Forms.TabPage()
        Me.pgComm = New System.Windows.Forms.TabPage()
        Me.pgPatti = New System.Windows.Forms.TabPage()
        Me.pgPartner = New System.Windows.Forms.TabPage()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.txtParty = New System.Windows.Forms.TextBox()
        Me.lblGroup = New System.Windows.Forms.Label()
        Me.cmbGroup = New System.Windows.Forms.ComboBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.lblPartyType = New System.Windows.Forms.Label()
        Me.cmbPartyType = New System.Windows.Forms.ComboBox()
        Me.lblPartner = New System.Windows.Forms.Label()
        Me.cmbPartner = New System.Windows.Forms.ComboBox()
        Me.lblLimit = New System.Windows.Forms.Label()
        Me.txtLimit = New System.Windows.Forms.TextBox()
        Me.lblCommited = New System.Windows.Forms.Label()
        Me.txtCommited = New System.Windows.Forms.TextBox()
        Me.lblMPer = New System.Windows.Forms.Label()
        Me.txtMPer = New System.Windows.Forms.TextBox()
        Me.lblMComm = New System.Windows.Forms.Label()
        Me.txtMComm = New System.Windows.Forms.TextBox()
        Me.lblMComm2 = New System.Windows.Forms.Label()
        Me.txtMComm2 = New System.Windows.Forms.TextBox()
        Me.lblSComm = New System.Windows.Forms.Label()
        Me.txtSComm = New System.Windows.Forms.TextBox()
        Me.lblTrfAcTo = New System.Windows.Forms.Label()
        Me.cmbTrfAcTo = New System.Windows.Forms.ComboBox()
        Me.lblTrfCommTo = New System.Windows.Forms.Label()
        Me.cmbTrfCommTo = New System.Windows.Forms.ComboBox()
        Me.lblTMComm = New System.Windows.Forms.Label()
        Me.txtTMComm = New System.Windows.Forms.TextBox()
        Me.lblTMComm2 = New System.Windows.Forms.Label()
        Me.txtTMComm2 = New System.Windows.Forms.TextBox()
        Me.lblTrfCommTo_2 = New System.Windows.Forms.Label()
        Me.cmbTrfCommTo_2 = New System.Windows.Forms.ComboBox()
        Me.lblTMComm_2 = New System.Windows.Forms.Label()
        Me.txtTMComm_2 = New System.Windows.Forms.TextBox()
        Me.lblTMComm2_2 = New System.Windows.Forms.Label()
        Me.txtTMComm2_2 = New System.Windows.Forms.TextBox()
        Me.lblSelfPatti = New System.Windows.Forms.Label()
        Me.txtSelfPatti = New System.Windows.Forms.TextBox()
        Me.lblUnder1 = New System.Windows.Forms.Label()
        Me.cmbUnder1 = New System.Windows.Forms.ComboBox()
        Me.lblPatti1 = New System.Windows.Forms.Label()
        Me.txtPatti1 = New System.Windows.Forms.TextBox()
        Me.lblUnder2 = New System.Windows.Forms.Label()
        Me.cmbUnder2 = New System.Windows.Forms.ComboBox()
        Me.lblPatti2 = New System.Windows.Forms.Label()
        Me.txtPatti2 = New System.Windows.Forms.TextBox()
        Me.lblUnder3 = New System.Windows.Forms.Label()
        Me.cmbUnder3 = New System.Windows.Forms.ComboBox()
        Me.lblPatti3 = New System.Windows.Forms.Label()
        Me.txtPatti3 = New System.Windows.Forms.TextBox()
        Me.lblUnder4 = New System.Windows.Forms.Label()
        Me.cmbUnder4 = New System.Windows.Forms.ComboBox()
        Me.lblPatti4 = New System.Windows.Forms.Label()
        Me.txtPatti4 = New System.Windows.Forms.TextBox()
        Me.lblPPt1 = New System.Windows.Forms.Label()
        Me.cmbPPt1 = New System.Windows.Forms.ComboBox()
        Me.lblPPt1Per = New System.Windows.Forms.Label()
        Me.txtPPt1Per = New System.Windows.Forms.TextBox()
        Me.lblPPt2 = New System.Windows.Forms.Label()
        Me.cmbPPt2 = New System.Windows.Forms.ComboBox()
        Me.lblPPt2Per = New System.Windows.Forms.Label()
        Me.txtPPt2Per = New System.Windows.Forms.TextBox()
        Me.lblProfitRate = New System.Windows.Forms.Label()
        Me.txtProfitRate = New System.Windows.Forms.TextBox()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        CType(Me.RGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.pgGeneral.SuspendLayout()
        Me.pgComm.SuspendLayout()
        Me.pgPatti.SuspendLayout()
        Me.pgPartner.SuspendLayout()
        Me.SuspendLayout()
        '
        'uba1
        '
        Me.uba1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uba1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.uba1.Location = New System.Drawing.Point(306, 10)
        Me.uba1.Name = "uba1"
        Me.uba1.Size = New System.Drawing.Size(874, 42)
        Me.uba1.TabIndex = 88895
        '
        'GridTitle
        '
        Me.GridTitle.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.GridTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.GridTitle.ForeColor = System.Drawing.Color.White
        Me.GridTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GridTitle.Location = New System.Drawing.Point(10, 10)
        Me.GridTitle.Name = "GridTitle"
        Me.GridTitle.Size = New System.Drawing.Size(290, 42)
        Me.GridTitle.TabIndex = 1
        Me.GridTitle.Text = "List of Parties"
        '
        'RGrid
        '
        Me.RGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RGrid.AllowUserToAddRows = False
        Me.RGrid.AllowUserToDeleteRows = False
        Me.RGrid.AllowUserToResizeRows = False
        Me.RGrid.BackgroundColor = System.Drawing.Color.White
        Me.RGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.RGrid.RowHeadersVisible = False
        Me.RGrid.Location = New System.Drawing.Point(10, 60)
        Me.RGrid.Name = "RGrid"
        Me.RGrid.Size = New System.Drawing.Size(290, 556)
        Me.RGrid.TabIndex = 2
        '
        'RScroll
        '
        Me.RScroll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RScroll.LargeChange = 1
        Me.RScroll.Location = New System.Drawing.Point(996, 12)
        Me.RScroll.Name = "RScroll"
        Me.RScroll.Size = New System.Drawing.Size(173, 18)
        Me.RScroll.TabIndex = 73
        '
        'RLabel
        '
        Me.RLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RLabel.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.RLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.RLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RLabel.Location = New System.Drawing.Point(996, 32)
        Me.RLabel.Name = "RLabel"
        Me.RLabel.Size = New System.Drawing.Size(173, 18)
        Me.RLabel.TabIndex = 74
        Me.RLabel.Text = "0 / 0"
        '
        'TabControl
        '
        Me.TabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl.Controls.Add(Me.pgGeneral)
        Me.TabControl.Controls.Add(Me.pgComm)
        Me.TabControl.Controls.Add(Me.pgPatti)
        Me.TabControl.Controls.Add(Me.pgPartner)
        Me.TabControl.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl.HotTrack = True
        Me.TabControl.Location = New System.Drawing.Point(306, 60)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.Size = New System.Drawing.Size(867, 557)
        Me.TabControl.TabIndex = 88894
        '
        'pgGeneral
        '
        Me.pgGeneral.BackColor = System.Drawing.Color.White
        Me.pgGeneral.Controls.Add(Me.lblParty)
        Me.pgGeneral.Controls.Add(Me.txtParty)
        Me.pgGeneral.Controls.Add(Me.lblGroup)
        Me.pgGeneral.Controls.Add(Me.cmbGroup)
        Me.pgGeneral.Controls.Add(Me.lblStatus)
        Me.pgGeneral.Controls.Add(Me.cmbStatus)
        Me.pgGeneral.Controls.Add(Me.lblPartyType)
        Me.pgGeneral.Controls.Add(Me.cmbPartyType)
        Me.pgGeneral.Controls.Add(Me.lblPartner)
        Me.pgGeneral.Controls.Add(Me.cmbPartner)
        Me.pgGeneral.Controls.Add(Me.lblLimit)
        Me.pgGeneral.Controls.Add(Me.txtLimit)
        Me.pgGeneral.Controls.Add(Me.lblCommited)
        Me.pgGeneral.Controls.Add(Me.txtCommited)
        Me.pgGeneral.Controls.Add(Me.lblMPer)
        Me.pgGeneral.Controls.Add(Me.txtMPer)
        Me.pgGeneral.Location = New System.Drawing.Point(4, 27)
        Me.pgGeneral.Name = "pgGeneral"
        Me.pgGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pgGeneral.Size = New System.Drawing.Size(859, 526)
        Me.pgGeneral.TabIndex = 0
        Me.pgGeneral.Text = "Party Master"
        '
        'pgComm
        '
        Me.pgComm.BackColor = System.Drawing.Color.White
        Me.pgComm.Controls.Add(Me.lblMComm)
        Me.pgComm.Controls.Add(Me.txtMComm)
        Me.pgComm.Controls.Add(Me.lblMComm2)
        Me.pgComm.Controls.Add(Me.txtMComm2)
        Me.pgComm.Controls.Add(Me.lblSComm)
        Me.pgComm.Controls.Add(Me.txtSComm)
        Me.pgComm.Controls.Add(Me.lblTrfAcTo)
        Me.pgComm.Controls.Add(Me.cmbTrfAcTo)
        Me.pgComm.Controls.Add(Me.lblTrfCommTo)
        Me.pgComm.Controls.Add(Me.cmbTrfCommTo)
        Me.pgComm.Controls.Add(Me.lblTMComm)
        Me.pgComm.Controls.Add(Me.txtTMComm)
        Me.pgComm.Controls.Add(Me.lblTMComm2)
        Me.pgComm.Controls.Add(Me.txtTMComm2)
        Me.pgComm.Controls.Add(Me.lblTrfCommTo_2)
        Me.pgComm.Controls.Add(Me.cmbTrfCommTo_2)
        Me.pgComm.Controls.Add(Me.lblTMComm_2)
        Me.pgComm.Controls.Add(Me.txtTMComm_2)
        Me.pgComm.Controls.Add(Me.lblTMComm2_2)
        Me.pgComm.Controls.Add(Me.txtTMComm2_2)
        Me.pgComm.Location = New System.Drawing.Point(4, 27)
        Me.pgComm.Name = "pgComm"
        Me.pgComm.Padding = New System.Windows.Forms.Padding(3)
        Me.pgComm.Size = New System.Drawing.Size(859, 526)
        Me.pgComm.TabIndex = 1
        Me.pgComm.Text = "Commission"
        '
        'pgPatti
        '
        Me.pgPatti.BackColor = System.Drawing.Color.White
        Me.pgPatti.Controls.Add(Me.lblSelfPatti)
        Me.pgPatti.Controls.Add(Me.txtSelfPatti)
        Me.pgPatti.Controls.Add(Me.lblUnder1)
        Me.pgPatti.Controls.Add(Me.cmbUnder1)
        Me.pgPatti.Controls.Add(Me.lblPatti1)
        Me.pgPatti.Controls.Add(Me.txtPatti1)
        Me.pgPatti.Controls.Add(Me.lblUnder2)
        Me.pgPatti.Controls.Add(Me.cmbUnder2)
        Me.pgPatti.Controls.Add(Me.lblPatti2)
        Me.pgPatti.Controls.Add(Me.txtPatti2)
        Me.pgPatti.Controls.Add(Me.lblUnder3)
        Me.pgPatti.Controls.Add(Me.cmbUnder3)
        Me.pgPatti.Controls.Add(Me.lblPatti3)
        Me.pgPatti.Controls.Add(Me.txtPatti3)
        Me.pgPatti.Controls.Add(Me.lblUnder4)
        Me.pgPatti.Controls.Add(Me.cmbUnder4)
        Me.pgPatti.Controls.Add(Me.lblPatti4)
        Me.pgPatti.Controls.Add(Me.txtPatti4)
        Me.pgPatti.Controls.Add(Me.lblPPt1)
        Me.pgPatti.Controls.Add(Me.cmbPPt1)
        Me.pgPatti.Controls.Add(Me.lblPPt1Per)
        Me.pgPatti.Controls.Add(Me.txtPPt1Per)
        Me.pgPatti.Controls.Add(Me.lblPPt2)
        Me.pgPatti.Controls.Add(Me.cmbPPt2)
        Me.pgPatti.Controls.Add(Me.lblPPt2Per)
        Me.pgPatti.Controls.Add(Me.txtPPt2Per)
        Me.pgPatti.Location = New System.Drawing.Point(4, 27)
        Me.pgPatti.Name = "pgPatti"
        Me.pgPatti.Padding = New System.Windows.Forms.Padding(3)
        Me.pgPatti.Size = New System.Drawing.Size(859, 526)
        Me.pgPatti.TabIndex = 2
        Me.pgPatti.Text = "Patti"
        '
        'pgPartner
        '
        Me.pgPartner.BackColor = System.Drawing.Color.White
        Me.pgPartner.Controls.Add(Me.lblProfitRate)
        Me.pgPartner.Controls.Add(Me.txtProfitRate)
        Me.pgPartner.Controls.Add(Me.lblStartDate)
        Me.pgPartner.Controls.Add(Me.txtStartDate)
        Me.pgPartner.Location = New System.Drawing.Point(4, 27)
        Me.pgPartner.Name = "pgPartner"
        Me.pgPartner.Padding = New System.Windows.Forms.Padding(3)
        Me.pgPartner.Size = New System.Drawing.Size(859, 526)
        Me.pgPartner.TabIndex = 3
        Me.pgPartner.Text = "Partnership"
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblParty.Location = New System.Drawing.Point(13, 15)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(190, 18)
        Me.lblParty.TabIndex = 0
        Me.lblParty.Text = "Name:"
        '
        'txtParty
        '
        Me.txtParty.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParty.Location = New System.Drawing.Point(203, 12)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(398, 26)
        Me.txtParty.TabIndex = 1
        Me.txtParty.Tag = "Party"
        '
        'lblGroup
        '
        Me.lblGroup.AutoSize = True
        Me.lblGroup.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblGroup.Location = New System.Drawing.Point(13, 49)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(190, 18)
        Me.lblGroup.TabIndex = 2
        Me.lblGroup.Text = "Group:"
        '
        'cmbGroup
        '
        Me.cmbGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGroup.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGroup.FormattingEnabled = True
        Me.cmbGroup.Location = New System.Drawing.Point(203, 46)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(300, 26)
        Me.cmbGroup.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.Location = New System.Drawing.Point(13, 83)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(190, 18)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "Status:"
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.Location = New System.Drawing.Point(203, 80)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(200, 26)
        Me.cmbStatus.TabIndex = 5
        '
        'lblPartyType
        '
        Me.lblPartyType.AutoSize = True
        Me.lblPartyType.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblPartyType.Location = New System.Drawing.Point(13, 117)
        Me.lblPartyType.Name = "lblPartyType"
        Me.lblPartyType.Size = New System.Drawing.Size(190, 18)
        Me.lblPartyType.TabIndex = 6
        Me.lblPartyType.Text = "Party Type:"
        '
        'cmbPartyType
        '
        Me.cmbPartyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPartyType.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPartyType.FormattingEnabled = True
        Me.cmbPartyType.Location = New System.Drawing.Point(203, 114)
        Me.cmbPartyType.Name = "cmbPartyType"
        Me.cmbPartyType.Size = New System.Drawing.Size(200, 26)
        Me.cmbPartyType.TabIndex = 7
        '
        'lblPartner
        '
        Me.lblPartner.AutoSize = True
        Me.lblPartner.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblPartner.Location = New System.Drawing.Point(13, 151)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(190, 18)
        Me.lblPartner.TabIndex = 8
        Me.lblPartner.Text = "Partner:"
        '
        'cmbPartner
        '
        Me.cmbPartner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPartner.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPartner.FormattingEnabled = True
        Me.cmbPartner.Location = New System.Drawing.Point(203, 148)
        Me.cmbPartner.Name = "cmbPartner"
        Me.cmbPartner.Size = New System.Drawing.Size(300, 26)
        Me.cmbPartner.TabIndex = 9
        '
        'lblLimit
        '
        Me.lblLimit.AutoSize = True
        Me.lblLimit.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblLimit.Location = New System.Drawing.Point(13, 202)
        Me.lblLimit.Name = "lblLimit"
        Me.lblLimit.Size = New System.Drawing.Size(190, 18)
        Me.lblLimit.TabIndex = 10
        Me.lblLimit.Text = "Limit:"
        '
        'txtLimit
        '
        Me.txtLimit.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimit.Location = New System.Drawing.Point(203, 199)
        Me.txtLimit.Name = "txtLimit"
        Me.txtLimit.Size = New System.Drawing.Size(150, 26)
        Me.txtLimit.TabIndex = 11
        Me.txtLimit.Tag = "Limit"
        '
        'lblCommited
        '
        Me.lblCommited.AutoSize = True
        Me.lblCommited.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblCommited.Location = New System.Drawing.Point(13, 236)
        Me.lblCommited.Name = "lblCommited"
        Me.lblCommited.Size = New System.Drawing.Size(190, 18)
        Me.lblCommited.TabIndex = 12
        Me.lblCommited.Text = "Commited:"
        '
        'txtCommited
        '
        Me.txtCommited.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommited.Location = New System.Drawing.Point(203, 233)
        Me.txtCommited.Name = "txtCommited"
        Me.txtCommited.Size = New System.Drawing.Size(150, 26)
        Me.txtCommited.TabIndex = 13
        Me.txtCommited.Tag = "Commited"
        '
        'lblMPer
        '
        Me.lblMPer.AutoSize = True
        Me.lblMPer.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblMPer.Location = New System.Drawing.Point(13, 270)
        Me.lblMPer.Name = "lblMPer"
        Me.lblMPer.Size = New System.Drawing.Size(190, 18)
        Me.lblMPer.TabIndex = 14
        Me.lblMPer.Text = "Match Share (%):"
        '
        'txtMPer
        '
        Me.txtMPer.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMPer.Location = New System.Drawing.Point(203, 267)
        Me.txtMPer.Name = "txtMPer"
        Me.txtMPer.Size = New System.Drawing.Size(150, 26)
        Me.txtMPer.TabIndex = 15
        Me.txtMPer.Tag = "M_Per"
        '
        'lblMComm
        '
        Me.lblMComm.AutoSize = True
        Me.lblMComm.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblMComm.Location = New System.Drawing.Point(13, 15)
        Me.lblMComm.Name = "lblMComm"
        Me.lblMComm.Size = New System.Drawing.Size(190, 18)
        Me.lblMComm.TabIndex = 0
        Me.lblMComm.Text = "Match Comm. (%):"
        '
        'txtMComm
        '
        Me.txtMComm.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMComm.Location = New System.Drawing.Point(203, 12)
        Me.txtMComm.Name = "txtMComm"
        Me.txtMComm.Size = New System.Drawing.Size(100, 26)
        Me.txtMComm.TabIndex = 1
        Me.txtMComm.Tag = "M_Comm"
        '
        'lblMComm2
        '
        Me.lblMComm2.AutoSize = True
        Me.lblMComm2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblMComm2.Location = New System.Drawing.Point(333, 15)
        Me.lblMComm2.Name = "lblMComm2"
        Me.lblMComm2.Size = New System.Drawing.Size(190, 18)
        Me.lblMComm2.TabIndex = 2
        Me.lblMComm2.Text = "Match Comm. 2 (%):"
        '
        'txtMComm2
        '
        Me.txtMComm2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMComm2.Location = New System.Drawing.Point(523, 12)
        Me.txtMComm2.Name = "txtMComm2"
        Me.txtMComm2.Size = New System.Drawing.Size(100, 26)
        Me.txtMComm2.TabIndex = 3
        Me.txtMComm2.Tag = "M_Comm2"
        '
        'lblSComm
        '
        Me.lblSComm.AutoSize = True
        Me.lblSComm.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblSComm.Location = New System.Drawing.Point(13, 49)
        Me.lblSComm.Name = "lblSComm"
        Me.lblSComm.Size = New System.Drawing.Size(190, 18)
        Me.lblSComm.TabIndex = 4
        Me.lblSComm.Text = "Session Comm. (%):"
        '
        'txtSComm
        '
        Me.txtSComm.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSComm.Location = New System.Drawing.Point(203, 46)
        Me.txtSComm.Name = "txtSComm"
        Me.txtSComm.Size = New System.Drawing.Size(100, 26)
        Me.txtSComm.TabIndex = 5
        Me.txtSComm.Tag = "S_Comm"
        '
        'lblTrfAcTo
        '
        Me.lblTrfAcTo.AutoSize = True
        Me.lblTrfAcTo.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTrfAcTo.Location = New System.Drawing.Point(13, 100)
        Me.lblTrfAcTo.Name = "lblTrfAcTo"
        Me.lblTrfAcTo.Size = New System.Drawing.Size(190, 18)
        Me.lblTrfAcTo.TabIndex = 6
        Me.lblTrfAcTo.Text = "Transfer A/c To:"
        '
        'cmbTrfAcTo
        '
        Me.cmbTrfAcTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrfAcTo.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTrfAcTo.FormattingEnabled = True
        Me.cmbTrfAcTo.Location = New System.Drawing.Point(203, 97)
        Me.cmbTrfAcTo.Name = "cmbTrfAcTo"
        Me.cmbTrfAcTo.Size = New System.Drawing.Size(300, 26)
        Me.cmbTrfAcTo.TabIndex = 7
        '
        'lblTrfCommTo
        '
        Me.lblTrfCommTo.AutoSize = True
        Me.lblTrfCommTo.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTrfCommTo.Location = New System.Drawing.Point(13, 151)
        Me.lblTrfCommTo.Name = "lblTrfCommTo"
        Me.lblTrfCommTo.Size = New System.Drawing.Size(190, 18)
        Me.lblTrfCommTo.TabIndex = 8
        Me.lblTrfCommTo.Text = "Comm. To:"
        '
        'cmbTrfCommTo
        '
        Me.cmbTrfCommTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrfCommTo.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTrfCommTo.FormattingEnabled = True
        Me.cmbTrfCommTo.Location = New System.Drawing.Point(203, 148)
        Me.cmbTrfCommTo.Name = "cmbTrfCommTo"
        Me.cmbTrfCommTo.Size = New System.Drawing.Size(300, 26)
        Me.cmbTrfCommTo.TabIndex = 9
        '
        'lblTMComm
        '
        Me.lblTMComm.AutoSize = True
        Me.lblTMComm.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTMComm.Location = New System.Drawing.Point(13, 185)
        Me.lblTMComm.Name = "lblTMComm"
        Me.lblTMComm.Size = New System.Drawing.Size(190, 18)
        Me.lblTMComm.TabIndex = 10
        Me.lblTMComm.Text = "Comm. (%):"
        '
        'txtTMComm
        '
        Me.txtTMComm.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTMComm.Location = New System.Drawing.Point(203, 182)
        Me.txtTMComm.Name = "txtTMComm"
        Me.txtTMComm.Size = New System.Drawing.Size(100, 26)
        Me.txtTMComm.TabIndex = 11
        Me.txtTMComm.Tag = "TM_Comm"
        '
        'lblTMComm2
        '
        Me.lblTMComm2.AutoSize = True
        Me.lblTMComm2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTMComm2.Location = New System.Drawing.Point(333, 185)
        Me.lblTMComm2.Name = "lblTMComm2"
        Me.lblTMComm2.Size = New System.Drawing.Size(190, 18)
        Me.lblTMComm2.TabIndex = 12
        Me.lblTMComm2.Text = "Comm. 2 (%):"
        '
        'txtTMComm2
        '
        Me.txtTMComm2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTMComm2.Location = New System.Drawing.Point(523, 182)
        Me.txtTMComm2.Name = "txtTMComm2"
        Me.txtTMComm2.Size = New System.Drawing.Size(100, 26)
        Me.txtTMComm2.TabIndex = 13
        Me.txtTMComm2.Tag = "TM_Comm2"
        '
        'lblTrfCommTo_2
        '
        Me.lblTrfCommTo_2.AutoSize = True
        Me.lblTrfCommTo_2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTrfCommTo_2.Location = New System.Drawing.Point(13, 236)
        Me.lblTrfCommTo_2.Name = "lblTrfCommTo_2"
        Me.lblTrfCommTo_2.Size = New System.Drawing.Size(190, 18)
        Me.lblTrfCommTo_2.TabIndex = 14
        Me.lblTrfCommTo_2.Text = "Second Comm. To:"
        '
        'cmbTrfCommTo_2
        '
        Me.cmbTrfCommTo_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrfCommTo_2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTrfCommTo_2.FormattingEnabled = True
        Me.cmbTrfCommTo_2.Location = New System.Drawing.Point(203, 233)
        Me.cmbTrfCommTo_2.Name = "cmbTrfCommTo_2"
        Me.cmbTrfCommTo_2.Size = New System.Drawing.Size(300, 26)
        Me.cmbTrfCommTo_2.TabIndex = 15
        '
        'lblTMComm_2
        '
        Me.lblTMComm_2.AutoSize = True
        Me.lblTMComm_2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTMComm_2.Location = New System.Drawing.Point(13, 270)
        Me.lblTMComm_2.Name = "lblTMComm_2"
        Me.lblTMComm_2.Size = New System.Drawing.Size(190, 18)
        Me.lblTMComm_2.TabIndex = 16
        Me.lblTMComm_2.Text = "Comm. (%):"
        '
        'txtTMComm_2
        '
        Me.txtTMComm_2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTMComm_2.Location = New System.Drawing.Point(203, 267)
        Me.txtTMComm_2.Name = "txtTMComm_2"
        Me.txtTMComm_2.Size = New System.Drawing.Size(100, 26)
        Me.txtTMComm_2.TabIndex = 17
        Me.txtTMComm_2.Tag = "TM_Comm_2"
        '
        'lblTMComm2_2
        '
        Me.lblTMComm2_2.AutoSize = True
        Me.lblTMComm2_2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTMComm2_2.Location = New System.Drawing.Point(333, 270)
        Me.lblTMComm2_2.Name = "lblTMComm2_2"
        Me.lblTMComm2_2.Size = New System.Drawing.Size(190, 18)
        Me.lblTMComm2_2.TabIndex = 18
        Me.lblTMComm2_2.Text = "Comm. 2 (%):"
        '
        'txtTMComm2_2
        '
        Me.txtTMComm2_2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTMComm2_2.Location = New System.Drawing.Point(523, 267)
        Me.txtTMComm2_2.Name = "txtTMComm2_2"
        Me.txtTMComm2_2.Size = New System.Drawing.Size(100, 26)
        Me.txtTMComm2_2.TabIndex = 19
        Me.txtTMComm2_2.Tag = "TM_Comm2_2"
        '
        'lblSelfPatti
        '
        Me.lblSelfPatti.AutoSize = True
        Me.lblSelfPatti.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblSelfPatti.Location = New System.Drawing.Point(13, 15)
        Me.lblSelfPatti.Name = "lblSelfPatti"
        Me.lblSelfPatti.Size = New System.Drawing.Size(160, 18)
        Me.lblSelfPatti.TabIndex = 0
        Me.lblSelfPatti.Text = "Self Patti (%):"
        '
        'txtSelfPatti
        '
        Me.txtSelfPatti.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelfPatti.Location = New System.Drawing.Point(173, 12)
        Me.txtSelfPatti.Name = "txtSelfPatti"
        Me.txtSelfPatti.Size = New System.Drawing.Size(100, 26)
        Me.txtSelfPatti.TabIndex = 1
        Me.txtSelfPatti.Tag = "Self_Patti_Per"
        '
        'lblUnder1
        '
        Me.lblUnder1.AutoSize = True
        Me.lblUnder1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnder1.Location = New System.Drawing.Point(13, 66)
        Me.lblUnder1.Name = "lblUnder1"
        Me.lblUnder1.Size = New System.Drawing.Size(160, 18)
        Me.lblUnder1.TabIndex = 2
        Me.lblUnder1.Text = "Patti 1 Party:"
        '
        'cmbUnder1
        '
        Me.cmbUnder1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnder1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnder1.FormattingEnabled = True
        Me.cmbUnder1.Location = New System.Drawing.Point(173, 63)
        Me.cmbUnder1.Name = "cmbUnder1"
        Me.cmbUnder1.Size = New System.Drawing.Size(300, 26)
        Me.cmbUnder1.TabIndex = 3
        '
        'lblPatti1
        '
        Me.lblPatti1.AutoSize = True
        Me.lblPatti1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblPatti1.Location = New System.Drawing.Point(503, 66)
        Me.lblPatti1.Name = "lblPatti1"
        Me.lblPatti1.Size = New System.Drawing.Size(160, 18)
        Me.lblPatti1.TabIndex = 4
        Me.lblPatti1.Text = "Patti 1 (%):"
        '
        'txtPatti1
        '
        Me.txtPatti1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPatti1.Location = New System.Drawing.Point(663, 63)
        Me.txtPatti1.Name = "txtPatti1"
        Me.txtPatti1.Size = New System.Drawing.Size(100, 26)
        Me.txtPatti1.TabIndex = 5
        Me.txtPatti1.Tag = "Patti_Per"
        '
        'lblUnder2
        '
        Me.lblUnder2.AutoSize = True
        Me.lblUnder2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnder2.Location = New System.Drawing.Point(13, 100)
        Me.lblUnder2.Name = "lblUnder2"
        Me.lblUnder2.Size = New System.Drawing.Size(160, 18)
        Me.lblUnder2.TabIndex = 6
        Me.lblUnder2.Text = "Patti 2 Party:"
        '
        'cmbUnder2
        '
        Me.cmbUnder2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnder2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnder2.FormattingEnabled = True
        Me.cmbUnder2.Location = New System.Drawing.Point(173, 97)
        Me.cmbUnder2.Name = "cmbUnder2"
        Me.cmbUnder2.Size = New System.Drawing.Size(300, 26)
        Me.cmbUnder2.TabIndex = 7
        '
        'lblPatti2
        '
        Me.lblPatti2.AutoSize = True
        Me.lblPatti2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblPatti2.Location = New System.Drawing.Point(503, 100)
        Me.lblPatti2.Name = "lblPatti2"
        Me.lblPatti2.Size = New System.Drawing.Size(160, 18)
        Me.lblPatti2.TabIndex = 8
        Me.lblPatti2.Text = "Patti 2 (%):"
        '
        'txtPatti2
        '
        Me.txtPatti2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPatti2.Location = New System.Drawing.Point(663, 97)
        Me.txtPatti2.Name = "txtPatti2"
        Me.txtPatti2.Size = New System.Drawing.Size(100, 26)
        Me.txtPatti2.TabIndex = 9
        Me.txtPatti2.Tag = "Patti_Per2"
        '
        'lblUnder3
        '
        Me.lblUnder3.AutoSize = True
        Me.lblUnder3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnder3.Location = New System.Drawing.Point(13, 134)
        Me.lblUnder3.Name = "lblUnder3"
        Me.lblUnder3.Size = New System.Drawing.Size(160, 18)
        Me.lblUnder3.TabIndex = 10
        Me.lblUnder3.Text = "Patti 3 Party:"
        '
        'cmbUnder3
        '
        Me.cmbUnder3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnder3.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnder3.FormattingEnabled = True
        Me.cmbUnder3.Location = New System.Drawing.Point(173, 131)
        Me.cmbUnder3.Name = "cmbUnder3"
        Me.cmbUnder3.Size = New System.Drawing.Size(300, 26)
        Me.cmbUnder3.TabIndex = 11
        '
        'lblPatti3
        '
        Me.lblPatti3.AutoSize = True
        Me.lblPatti3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblPatti3.Location = New System.Drawing.Point(503, 134)
        Me.lblPatti3.Name = "lblPatti3"
        Me.lblPatti3.Size = New System.Drawing.Size(160, 18)
        Me.lblPatti3.TabIndex = 12
        Me.lblPatti3.Text = "Patti 3 (%):"
        '
        'txtPatti3
        '
        Me.txtPatti3.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPatti3.Location = New System.Drawing.Point(663, 131)
        Me.txtPatti3.Name = "txtPatti3"
        Me.txtPatti3.Size = New System.Drawing.Size(100, 26)
        Me.txtPatti3.TabIndex = 13
        Me.txtPatti3.Tag = "Patti_Per3"
        '
        'lblUnder4
        '
        Me.lblUnder4.AutoSize = True
        Me.lblUnder4.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnder4.Location = New System.Drawing.Point(13, 168)
        Me.lblUnder4.Name = "lblUnder4"
        Me.lblUnder4.Size = New System.Drawing.Size(160, 18)
        Me.lblUnder4.TabIndex = 14
        Me.lblUnder4.Text = "Patti 4 Party:"
        '
        'cmbUnder4
        '
        Me.cmbUnder4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnder4.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnder4.FormattingEnabled = True
        Me.cmbUnder4.Location = New System.Drawing.Point(173, 165)
        Me.cmbUnder4.Name = "cmbUnder4"
        Me.cmbUnder4.Size = New System.Drawing.Size(300, 26)
        Me.cmbUnder4.TabIndex = 15
        '
        'lblPatti4
        '
        Me.lblPatti4.AutoSize = True
        Me.lblPatti4.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblPatti4.Location = New System.Drawing.Point(503, 168)
        Me.lblPatti4.Name = "lblPatti4"
        Me.lblPatti4.Size = New System.Drawing.Size(160, 18)
        Me.lblPatti4.TabIndex = 16
        Me.lblPatti4.Text = "Patti 4 (%):"
        '
        'txtPatti4
        '
        Me.txtPatti4.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPatti4.Location = New System.Drawing.Point(663, 165)
        Me.txtPatti4.Name = "txtPatti4"
        Me.txtPatti4.Size = New System.Drawing.Size(100, 26)
        Me.txtPatti4.TabIndex = 17
        Me.txtPatti4.Tag = "Patti_Per4"
        '
        'lblPPt1
        '
        Me.lblPPt1.AutoSize = True
        Me.lblPPt1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblPPt1.Location = New System.Drawing.Point(13, 219)
        Me.lblPPt1.Name = "lblPPt1"
        Me.lblPPt1.Size = New System.Drawing.Size(160, 18)
        Me.lblPPt1.TabIndex = 18
        Me.lblPPt1.Text = "Partner Patti 1:"
        '
        'cmbPPt1
        '
        Me.cmbPPt1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPPt1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPPt1.FormattingEnabled = True
        Me.cmbPPt1.Location = New System.Drawing.Point(173, 216)
        Me.cmbPPt1.Name = "cmbPPt1"
        Me.cmbPPt1.Size = New System.Drawing.Size(300, 26)
        Me.cmbPPt1.TabIndex = 19
        '
        'lblPPt1Per
        '
        Me.lblPPt1Per.AutoSize = True
        Me.lblPPt1Per.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblPPt1Per.Location = New System.Drawing.Point(503, 219)
        Me.lblPPt1Per.Name = "lblPPt1Per"
        Me.lblPPt1Per.Size = New System.Drawing.Size(160, 18)
        Me.lblPPt1Per.TabIndex = 20
        Me.lblPPt1Per.Text = "Partner Patti 1 (%):"
        '
        'txtPPt1Per
        '
        Me.txtPPt1Per.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPPt1Per.Location = New System.Drawing.Point(663, 216)
        Me.txtPPt1Per.Name = "txtPPt1Per"
        Me.txtPPt1Per.Size = New System.Drawing.Size(100, 26)
        Me.txtPPt1Per.TabIndex = 21
        Me.txtPPt1Per.Tag = "PPt1_Per"
        '
        'lblPPt2
        '
        Me.lblPPt2.AutoSize = True
        Me.lblPPt2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblPPt2.Location = New System.Drawing.Point(13, 253)
        Me.lblPPt2.Name = "lblPPt2"
        Me.lblPPt2.Size = New System.Drawing.Size(160, 18)
        Me.lblPPt2.TabIndex = 22
        Me.lblPPt2.Text = "Partner Patti 2:"
        '
        'cmbPPt2
        '
        Me.cmbPPt2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPPt2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPPt2.FormattingEnabled = True
        Me.cmbPPt2.Location = New System.Drawing.Point(173, 250)
        Me.cmbPPt2.Name = "cmbPPt2"
        Me.cmbPPt2.Size = New System.Drawing.Size(300, 26)
        Me.cmbPPt2.TabIndex = 23
        '
        'lblPPt2Per
        '
        Me.lblPPt2Per.AutoSize = True
        Me.lblPPt2Per.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblPPt2Per.Location = New System.Drawing.Point(503, 253)
        Me.lblPPt2Per.Name = "lblPPt2Per"
        Me.lblPPt2Per.Size = New System.Drawing.Size(160, 18)
        Me.lblPPt2Per.TabIndex = 24
        Me.lblPPt2Per.Text = "Partner Patti 2 (%):"
        '
        'txtPPt2Per
        '
        Me.txtPPt2Per.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPPt2Per.Location = New System.Drawing.Point(663, 250)
        Me.txtPPt2Per.Name = "txtPPt2Per"
        Me.txtPPt2Per.Size = New System.Drawing.Size(100, 26)
        Me.txtPPt2Per.TabIndex = 25
        Me.txtPPt2Per.Tag = "PPt2_Per"
        '
        'lblProfitRate
        '
        Me.lblProfitRate.AutoSize = True
        Me.lblProfitRate.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblProfitRate.Location = New System.Drawing.Point(13, 15)
        Me.lblProfitRate.Name = "lblProfitRate"
        Me.lblProfitRate.Size = New System.Drawing.Size(190, 18)
        Me.lblProfitRate.TabIndex = 0
        Me.lblProfitRate.Text = "Profit Ratio (%):"
        '
        'txtProfitRate
        '
        Me.txtProfitRate.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProfitRate.Location = New System.Drawing.Point(203, 12)
        Me.txtProfitRate.Name = "txtProfitRate"
        Me.txtProfitRate.Size = New System.Drawing.Size(150, 26)
        Me.txtProfitRate.TabIndex = 1
        Me.txtProfitRate.Tag = "Profit_Rate"
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblStartDate.Location = New System.Drawing.Point(13, 49)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(190, 18)
        Me.lblStartDate.TabIndex = 2
        Me.lblStartDate.Text = "Start Date:"
        '
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(203, 46)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(150, 26)
        Me.txtStartDate.TabIndex = 3
        '
        'fParty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1181, 627)
        Me.Controls.Add(Me.uba1)
        Me.Controls.Add(Me.GridTitle)
        Me.Controls.Add(Me.RGrid)
        Me.Controls.Add(Me.RScroll)
        Me.Controls.Add(Me.RLabel)
        Me.Controls.Add(Me.TabControl)
        Me.KeyPreview = True
        Me.Name = "fParty"
        Me.Text = "Party Master"
        CType(Me.RGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.pgGeneral.ResumeLayout(False)
        Me.pgGeneral.PerformLayout()
        Me.pgComm.ResumeLayout(False)
        Me.pgComm.PerformLayout()
        Me.pgPatti.ResumeLayout(False)
        Me.pgPatti.PerformLayout()
        Me.pgPartner.ResumeLayout(False)
        Me.pgPartner.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uba1 As CalmeZo.UBtnArray
    Friend WithEvents GridTitle As System.Windows.Forms.Label
    Friend WithEvents RGrid As System.Windows.Forms.DataGridView
    Friend WithEvents RScroll As System.Windows.Forms.HScrollBar
    Friend WithEvents RLabel As System.Windows.Forms.Label
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents pgGeneral As System.Windows.Forms.TabPage
    Friend WithEvents pgComm As System.Windows.Forms.TabPage
    Friend WithEvents pgPatti As System.Windows.Forms.TabPage
    Friend WithEvents pgPartner As System.Windows.Forms.TabPage
    Friend WithEvents lblParty As System.Windows.Forms.Label
    Friend WithEvents txtParty As System.Windows.Forms.TextBox
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents cmbGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblPartyType As System.Windows.Forms.Label
    Friend WithEvents cmbPartyType As System.Windows.Forms.ComboBox
    Friend WithEvents lblPartner As System.Windows.Forms.Label
    Friend WithEvents cmbPartner As System.Windows.Forms.ComboBox
    Friend WithEvents lblLimit As System.Windows.Forms.Label
    Friend WithEvents txtLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblCommited As System.Windows.Forms.Label
    Friend WithEvents txtCommited As System.Windows.Forms.TextBox
    Friend WithEvents lblMPer As System.Windows.Forms.Label
    Friend WithEvents txtMPer As System.Windows.Forms.TextBox
    Friend WithEvents lblMComm As System.Windows.Forms.Label
    Friend WithEvents txtMComm As System.Windows.Forms.TextBox
    Friend WithEvents lblMComm2 As System.Windows.Forms.Label
    Friend WithEvents txtMComm2 As System.Windows.Forms.TextBox
    Friend WithEvents lblSComm As System.Windows.Forms.Label
    Friend WithEvents txtSComm As System.Windows.Forms.TextBox
    Friend WithEvents lblTrfAcTo As System.Windows.Forms.Label
    Friend WithEvents cmbTrfAcTo As System.Windows.Forms.ComboBox
    Friend WithEvents lblTrfCommTo As System.Windows.Forms.Label
    Friend WithEvents cmbTrfCommTo As System.Windows.Forms.ComboBox
    Friend WithEvents lblTMComm As System.Windows.Forms.Label
    Friend WithEvents txtTMComm As System.Windows.Forms.TextBox
    Friend WithEvents lblTMComm2 As System.Windows.Forms.Label
    Friend WithEvents txtTMComm2 As System.Windows.Forms.TextBox
    Friend WithEvents lblTrfCommTo_2 As System.Windows.Forms.Label
    Friend WithEvents cmbTrfCommTo_2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblTMComm_2 As System.Windows.Forms.Label
    Friend WithEvents txtTMComm_2 As System.Windows.Forms.TextBox
    Friend WithEvents lblTMComm2_2 As System.Windows.Forms.Label
    Friend WithEvents txtTMComm2_2 As System.Windows.Forms.TextBox
    Friend WithEvents lblSelfPatti As System.Windows.Forms.Label
    Friend WithEvents txtSelfPatti As System.Windows.Forms.TextBox
    Friend WithEvents lblUnder1 As System.Windows.Forms.Label
    Friend WithEvents cmbUnder1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblPatti1 As System.Windows.Forms.Label
    Friend WithEvents txtPatti1 As System.Windows.Forms.TextBox
    Friend WithEvents lblUnder2 As System.Windows.Forms.Label
    Friend WithEvents cmbUnder2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblPatti2 As System.Windows.Forms.Label
    Friend WithEvents txtPatti2 As System.Windows.Forms.TextBox
    Friend WithEvents lblUnder3 As System.Windows.Forms.Label
    Friend WithEvents cmbUnder3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblPatti3 As System.Windows.Forms.Label
    Friend WithEvents txtPatti3 As System.Windows.Forms.TextBox
    Friend WithEvents lblUnder4 As System.Windows.Forms.Label
    Friend WithEvents cmbUnder4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblPatti4 As System.Windows.Forms.Label
    Friend WithEvents txtPatti4 As System.Windows.Forms.TextBox
    Friend WithEvents lblPPt1 As System.Windows.Forms.Label
    Friend WithEvents cmbPPt1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblPPt1Per As System.Windows.Forms.Label
    Friend WithEvents txtPPt1Per As System.Windows.Forms.TextBox
    Friend WithEvents lblPPt2 As System.Windows.Forms.Label
    Friend WithEvents cmbPPt2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblPPt2Per As System.Windows.Forms.Label
    Friend WithEvents txtPPt2Per As System.Windows.Forms.TextBox
    Friend WithEvents lblProfitRate As System.Windows.Forms.Label
    Friend WithEvents txtProfitRate As System.Windows.Forms.TextBox
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
End Class
