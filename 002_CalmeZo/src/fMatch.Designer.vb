<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMatch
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
        Me.lblDate = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.lblTeam1 = New System.Windows.Forms.Label()
        Me.cmbTeam1 = New System.Windows.Forms.ComboBox()
        Me.lblTeam2 = New System.Windows.Forms.Label()
        Me.cmbTeam2 = New System.Windows.Forms.ComboBox()
        Me.lblMatchType = New System.Windows.Forms.Label()
        Me.cmbMatchType = New System.Windows.Forms.ComboBox()
        Me.lblGround = New System.Windows.Forms.Label()
        Me.txtGround = New System.Windows.Forms.TextBox()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        CType(Me.RGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.pgGeneral.SuspendLayout()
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
        Me.GridTitle.Text = "List of Matches"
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
        Me.pgGeneral.Controls.Add(Me.lblDate)
        Me.pgGeneral.Controls.Add(Me.txtDate)
        Me.pgGeneral.Controls.Add(Me.lblTeam1)
        Me.pgGeneral.Controls.Add(Me.cmbTeam1)
        Me.pgGeneral.Controls.Add(Me.lblTeam2)
        Me.pgGeneral.Controls.Add(Me.cmbTeam2)
        Me.pgGeneral.Controls.Add(Me.lblMatchType)
        Me.pgGeneral.Controls.Add(Me.cmbMatchType)
        Me.pgGeneral.Controls.Add(Me.lblGround)
        Me.pgGeneral.Controls.Add(Me.txtGround)
        Me.pgGeneral.Controls.Add(Me.lblCountry)
        Me.pgGeneral.Controls.Add(Me.txtCountry)
        Me.pgGeneral.Location = New System.Drawing.Point(4, 27)
        Me.pgGeneral.Name = "pgGeneral"
        Me.pgGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pgGeneral.Size = New System.Drawing.Size(859, 526)
        Me.pgGeneral.TabIndex = 0
        Me.pgGeneral.Text = "Match Master"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblDate.Location = New System.Drawing.Point(13, 15)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(190, 18)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Match Date:"
        '
        'txtDate
        '
        Me.txtDate.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.Location = New System.Drawing.Point(203, 12)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(150, 26)
        Me.txtDate.TabIndex = 1
        '
        'lblTeam1
        '
        Me.lblTeam1.AutoSize = True
        Me.lblTeam1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTeam1.Location = New System.Drawing.Point(13, 49)
        Me.lblTeam1.Name = "lblTeam1"
        Me.lblTeam1.Size = New System.Drawing.Size(190, 18)
        Me.lblTeam1.TabIndex = 2
        Me.lblTeam1.Text = "Team 1:"
        '
        'cmbTeam1
        '
        Me.cmbTeam1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTeam1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTeam1.FormattingEnabled = True
        Me.cmbTeam1.Location = New System.Drawing.Point(203, 46)
        Me.cmbTeam1.Name = "cmbTeam1"
        Me.cmbTeam1.Size = New System.Drawing.Size(300, 26)
        Me.cmbTeam1.TabIndex = 3
        '
        'lblTeam2
        '
        Me.lblTeam2.AutoSize = True
        Me.lblTeam2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTeam2.Location = New System.Drawing.Point(13, 83)
        Me.lblTeam2.Name = "lblTeam2"
        Me.lblTeam2.Size = New System.Drawing.Size(190, 18)
        Me.lblTeam2.TabIndex = 4
        Me.lblTeam2.Text = "Team 2:"
        '
        'cmbTeam2
        '
        Me.cmbTeam2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTeam2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTeam2.FormattingEnabled = True
        Me.cmbTeam2.Location = New System.Drawing.Point(203, 80)
        Me.cmbTeam2.Name = "cmbTeam2"
        Me.cmbTeam2.Size = New System.Drawing.Size(300, 26)
        Me.cmbTeam2.TabIndex = 5
        '
        'lblMatchType
        '
        Me.lblMatchType.AutoSize = True
        Me.lblMatchType.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblMatchType.Location = New System.Drawing.Point(13, 117)
        Me.lblMatchType.Name = "lblMatchType"
        Me.lblMatchType.Size = New System.Drawing.Size(190, 18)
        Me.lblMatchType.TabIndex = 6
        Me.lblMatchType.Text = "Match Type:"
        '
        'cmbMatchType
        '
        Me.cmbMatchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMatchType.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMatchType.FormattingEnabled = True
        Me.cmbMatchType.Location = New System.Drawing.Point(203, 114)
        Me.cmbMatchType.Name = "cmbMatchType"
        Me.cmbMatchType.Size = New System.Drawing.Size(200, 26)
        Me.cmbMatchType.TabIndex = 7
        '
        'lblGround
        '
        Me.lblGround.AutoSize = True
        Me.lblGround.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblGround.Location = New System.Drawing.Point(13, 168)
        Me.lblGround.Name = "lblGround"
        Me.lblGround.Size = New System.Drawing.Size(190, 18)
        Me.lblGround.TabIndex = 8
        Me.lblGround.Text = "Ground:"
        '
        'txtGround
        '
        Me.txtGround.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGround.Location = New System.Drawing.Point(203, 165)
        Me.txtGround.Name = "txtGround"
        Me.txtGround.Size = New System.Drawing.Size(300, 26)
        Me.txtGround.TabIndex = 9
        Me.txtGround.Tag = "Ground"
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblCountry.Location = New System.Drawing.Point(13, 202)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(190, 18)
        Me.lblCountry.TabIndex = 10
        Me.lblCountry.Text = "Country:"
        '
        'txtCountry
        '
        Me.txtCountry.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountry.Location = New System.Drawing.Point(203, 199)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(300, 26)
        Me.txtCountry.TabIndex = 11
        Me.txtCountry.Tag = "Country"
        '
        'fMatch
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
        Me.Name = "fMatch"
        Me.Text = "Match Master"
        CType(Me.RGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.pgGeneral.ResumeLayout(False)
        Me.pgGeneral.PerformLayout()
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
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents lblTeam1 As System.Windows.Forms.Label
    Friend WithEvents cmbTeam1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblTeam2 As System.Windows.Forms.Label
    Friend WithEvents cmbTeam2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblMatchType As System.Windows.Forms.Label
    Friend WithEvents cmbMatchType As System.Windows.Forms.ComboBox
    Friend WithEvents lblGround As System.Windows.Forms.Label
    Friend WithEvents txtGround As System.Windows.Forms.TextBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
End Class
