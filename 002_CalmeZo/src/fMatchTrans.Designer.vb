<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMatchTrans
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
        Me.components = New System.ComponentModel.Container
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlBtns = New System.Windows.Forms.Panel
        Me.lblSessionInfo = New System.Windows.Forms.Label
        Me.lblTeam3 = New System.Windows.Forms.Label
        Me.lblMatchDate = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblTeamName3 = New System.Windows.Forms.Label
        Me.btnKhadda = New System.Windows.Forms.Button
        Me.lblTeam2 = New System.Windows.Forms.Label
        Me.lblTime = New System.Windows.Forms.Label
        Me.lblTeam1 = New System.Windows.Forms.Label
        Me.btnMeter = New System.Windows.Forms.Button
        Me.lblTeamName1 = New System.Windows.Forms.Label
        Me.lblTeamName2 = New System.Windows.Forms.Label
        Me.btnPlayer = New System.Windows.Forms.Button
        Me.btnSession = New System.Windows.Forms.Button
        Me.btnMatch = New System.Windows.Forms.Button
        Me.lblMatchName = New System.Windows.Forms.Label
        Me.pnlForms = New System.Windows.Forms.Panel
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.pnlBtns.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'pnlBtns
        '
        Me.pnlBtns.Controls.Add(Me.lblSessionInfo)
        Me.pnlBtns.Controls.Add(Me.lblTeam3)
        Me.pnlBtns.Controls.Add(Me.lblMatchDate)
        Me.pnlBtns.Controls.Add(Me.lblDate)
        Me.pnlBtns.Controls.Add(Me.lblTeamName3)
        Me.pnlBtns.Controls.Add(Me.btnKhadda)
        Me.pnlBtns.Controls.Add(Me.lblTeam2)
        Me.pnlBtns.Controls.Add(Me.lblTime)
        Me.pnlBtns.Controls.Add(Me.lblTeam1)
        Me.pnlBtns.Controls.Add(Me.btnMeter)
        Me.pnlBtns.Controls.Add(Me.lblTeamName1)
        Me.pnlBtns.Controls.Add(Me.lblTeamName2)
        Me.pnlBtns.Controls.Add(Me.btnPlayer)
        Me.pnlBtns.Controls.Add(Me.btnSession)
        Me.pnlBtns.Controls.Add(Me.btnMatch)
        Me.pnlBtns.Controls.Add(Me.lblMatchName)
        Me.pnlBtns.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBtns.Location = New System.Drawing.Point(0, 0)
        Me.pnlBtns.Name = "pnlBtns"
        Me.pnlBtns.Size = New System.Drawing.Size(1157, 87)
        Me.pnlBtns.TabIndex = 34
        '
        'lblSessionInfo
        '
        Me.lblSessionInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSessionInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblSessionInfo.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblSessionInfo.ForeColor = System.Drawing.Color.White
        Me.lblSessionInfo.Location = New System.Drawing.Point(821, 63)
        Me.lblSessionInfo.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblSessionInfo.Name = "lblSessionInfo"
        Me.lblSessionInfo.Size = New System.Drawing.Size(308, 19)
        Me.lblSessionInfo.TabIndex = 29
        Me.lblSessionInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSessionInfo.Visible = False
        '
        'lblTeam3
        '
        Me.lblTeam3.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblTeam3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam3.ForeColor = System.Drawing.Color.Black
        Me.lblTeam3.Location = New System.Drawing.Point(760, 62)
        Me.lblTeam3.Name = "lblTeam3"
        Me.lblTeam3.Size = New System.Drawing.Size(225, 24)
        Me.lblTeam3.TabIndex = 118
        Me.lblTeam3.Text = "0.00"
        Me.lblTeam3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTeam3.Visible = False
        '
        'lblMatchDate
        '
        Me.lblMatchDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMatchDate.BackColor = System.Drawing.Color.Transparent
        Me.lblMatchDate.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblMatchDate.ForeColor = System.Drawing.Color.White
        Me.lblMatchDate.Location = New System.Drawing.Point(821, 42)
        Me.lblMatchDate.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblMatchDate.Name = "lblMatchDate"
        Me.lblMatchDate.Size = New System.Drawing.Size(308, 19)
        Me.lblMatchDate.TabIndex = 25
        Me.lblMatchDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate
        '
        Me.lblDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.Color.White
        Me.lblDate.Location = New System.Drawing.Point(809, 9)
        Me.lblDate.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(172, 22)
        Me.lblDate.TabIndex = 30
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTeamName3
        '
        Me.lblTeamName3.BackColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lblTeamName3.Font = New System.Drawing.Font("Segoe UI", 13.75!, System.Drawing.FontStyle.Bold)
        Me.lblTeamName3.ForeColor = System.Drawing.Color.White
        Me.lblTeamName3.Location = New System.Drawing.Point(760, 36)
        Me.lblTeamName3.Name = "lblTeamName3"
        Me.lblTeamName3.Size = New System.Drawing.Size(225, 24)
        Me.lblTeamName3.TabIndex = 117
        Me.lblTeamName3.Text = "Draw"
        Me.lblTeamName3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTeamName3.Visible = False
        '
        'btnKhadda
        '
        Me.btnKhadda.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnKhadda.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKhadda.Location = New System.Drawing.Point(594, 1)
        Me.btnKhadda.Name = "btnKhadda"
        Me.btnKhadda.Size = New System.Drawing.Size(144, 34)
        Me.btnKhadda.TabIndex = 4
        Me.btnKhadda.Text = "Khadda Bets (F9)"
        Me.btnKhadda.UseVisualStyleBackColor = False
        '
        'lblTeam2
        '
        Me.lblTeam2.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblTeam2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam2.ForeColor = System.Drawing.Color.Black
        Me.lblTeam2.Location = New System.Drawing.Point(530, 62)
        Me.lblTeam2.Name = "lblTeam2"
        Me.lblTeam2.Size = New System.Drawing.Size(225, 24)
        Me.lblTeam2.TabIndex = 116
        Me.lblTeam2.Text = "0.00"
        Me.lblTeam2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTeam2.Visible = False
        '
        'lblTime
        '
        Me.lblTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.White
        Me.lblTime.Location = New System.Drawing.Point(986, 9)
        Me.lblTime.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(142, 22)
        Me.lblTime.TabIndex = 29
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTeam1
        '
        Me.lblTeam1.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblTeam1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeam1.ForeColor = System.Drawing.Color.Black
        Me.lblTeam1.Location = New System.Drawing.Point(300, 62)
        Me.lblTeam1.Name = "lblTeam1"
        Me.lblTeam1.Size = New System.Drawing.Size(225, 24)
        Me.lblTeam1.TabIndex = 115
        Me.lblTeam1.Text = "0.00"
        Me.lblTeam1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTeam1.Visible = False
        '
        'btnMeter
        '
        Me.btnMeter.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnMeter.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMeter.Location = New System.Drawing.Point(447, 1)
        Me.btnMeter.Name = "btnMeter"
        Me.btnMeter.Size = New System.Drawing.Size(144, 34)
        Me.btnMeter.TabIndex = 3
        Me.btnMeter.Text = "Meter Bets (F8)"
        Me.btnMeter.UseVisualStyleBackColor = False
        '
        'lblTeamName1
        '
        Me.lblTeamName1.BackColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lblTeamName1.Font = New System.Drawing.Font("Segoe UI", 13.75!, System.Drawing.FontStyle.Bold)
        Me.lblTeamName1.ForeColor = System.Drawing.Color.White
        Me.lblTeamName1.Location = New System.Drawing.Point(300, 36)
        Me.lblTeamName1.Name = "lblTeamName1"
        Me.lblTeamName1.Size = New System.Drawing.Size(225, 24)
        Me.lblTeamName1.TabIndex = 113
        Me.lblTeamName1.Text = "Team1"
        Me.lblTeamName1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTeamName1.Visible = False
        '
        'lblTeamName2
        '
        Me.lblTeamName2.BackColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lblTeamName2.Font = New System.Drawing.Font("Segoe UI", 13.75!, System.Drawing.FontStyle.Bold)
        Me.lblTeamName2.ForeColor = System.Drawing.Color.White
        Me.lblTeamName2.Location = New System.Drawing.Point(530, 36)
        Me.lblTeamName2.Name = "lblTeamName2"
        Me.lblTeamName2.Size = New System.Drawing.Size(225, 24)
        Me.lblTeamName2.TabIndex = 114
        Me.lblTeamName2.Text = "Team2"
        Me.lblTeamName2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTeamName2.Visible = False
        '
        'btnPlayer
        '
        Me.btnPlayer.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnPlayer.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlayer.Location = New System.Drawing.Point(300, 1)
        Me.btnPlayer.Name = "btnPlayer"
        Me.btnPlayer.Size = New System.Drawing.Size(144, 34)
        Me.btnPlayer.TabIndex = 2
        Me.btnPlayer.Text = "Player Bets (F7)"
        Me.btnPlayer.UseVisualStyleBackColor = False
        '
        'btnSession
        '
        Me.btnSession.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnSession.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSession.Location = New System.Drawing.Point(153, 1)
        Me.btnSession.Name = "btnSession"
        Me.btnSession.Size = New System.Drawing.Size(144, 34)
        Me.btnSession.TabIndex = 1
        Me.btnSession.Text = "Session Bets (F6)"
        Me.btnSession.UseVisualStyleBackColor = False
        '
        'btnMatch
        '
        Me.btnMatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnMatch.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMatch.Location = New System.Drawing.Point(6, 1)
        Me.btnMatch.Name = "btnMatch"
        Me.btnMatch.Size = New System.Drawing.Size(144, 34)
        Me.btnMatch.TabIndex = 0
        Me.btnMatch.Text = "Match Bets (F5)"
        Me.btnMatch.UseVisualStyleBackColor = False
        '
        'lblMatchName
        '
        Me.lblMatchName.BackColor = System.Drawing.Color.Transparent
        Me.lblMatchName.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblMatchName.ForeColor = System.Drawing.Color.White
        Me.lblMatchName.Location = New System.Drawing.Point(9, 39)
        Me.lblMatchName.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblMatchName.Name = "lblMatchName"
        Me.lblMatchName.Size = New System.Drawing.Size(283, 41)
        Me.lblMatchName.TabIndex = 24
        Me.lblMatchName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlForms
        '
        Me.pnlForms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlForms.Location = New System.Drawing.Point(0, 87)
        Me.pnlForms.Name = "pnlForms"
        Me.pnlForms.Size = New System.Drawing.Size(1157, 449)
        Me.pnlForms.TabIndex = 36
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 2000
        '
        'fMatchTrans
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(1157, 536)
        Me.Controls.Add(Me.pnlForms)
        Me.Controls.Add(Me.pnlBtns)
        Me.KeyPreview = True
        Me.Name = "fMatchTrans"
        Me.Text = "Match Transactions"
        Me.pnlBtns.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents pnlBtns As System.Windows.Forms.Panel
    Friend WithEvents btnMeter As System.Windows.Forms.Button
    Friend WithEvents btnPlayer As System.Windows.Forms.Button
    Friend WithEvents btnSession As System.Windows.Forms.Button
    Friend WithEvents btnMatch As System.Windows.Forms.Button
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents btnKhadda As System.Windows.Forms.Button
    Friend WithEvents pnlForms As System.Windows.Forms.Panel
    Friend WithEvents lblSessionInfo As System.Windows.Forms.Label
    Friend WithEvents lblMatchDate As System.Windows.Forms.Label
    Friend WithEvents lblTeam3 As System.Windows.Forms.Label
    Friend WithEvents lblTeamName3 As System.Windows.Forms.Label
    Friend WithEvents lblTeam2 As System.Windows.Forms.Label
    Friend WithEvents lblTeam1 As System.Windows.Forms.Label
    Friend WithEvents lblTeamName1 As System.Windows.Forms.Label
    Friend WithEvents lblTeamName2 As System.Windows.Forms.Label
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblMatchName As System.Windows.Forms.Label
End Class
