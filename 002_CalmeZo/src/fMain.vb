''' <summary>
''' The main window: the screens open inside it as MDI children, each with a tab on UTabStrip1.
''' </summary>
Public Class fMain

    Private Sub fMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mMain.TabStrip = UTabStrip1
        lblScrollMsg.Text = mRegInfo.Reminder
        pnlScrollMsg.Visible = Not String.IsNullOrEmpty(mRegInfo.Reminder)

        Dim m As ToolStripMenuItem = AddMenu("&Masters")
        AddItem(m, "Company Master", Sub() Call New fCompMaster().Show())
        AddItem(m, "Party Groups", Sub() ShowGroup(eGroupType.Party))
        AddItem(m, "Team Groups", Sub() ShowGroup(eGroupType.Team))
        AddItem(m, "Teams and Players", Sub() Call New fTeam().Show())
        AddItem(m, "Expense Heads", Sub() Call New fExpense().Show())
        AddItem(m, "Cups", Sub() Call New fCup().Show())
        AddItem(m, "Users", Sub() Call New fUser().Show())
        AddItem(m, "Change Password", Sub() mUser.ChangePassword())

        m = AddMenu("&Transactions")
        AddItem(m, "Match Entry", Sub() Call New fMatchTrans().Show())
        AddItem(m, "Voucher", Sub() Call New fVoucher().Show())

        m = AddMenu("&Match Reports")
        AddItem(m, "Match Ledger", Sub() Call New fMatchLedger().Show())
        AddItem(m, "Match Results", Sub() Call New fMatchResults().Show())
        AddItem(m, "Match Summary", Sub() Call New fMatchSummary2().Show())
        AddItem(m, "Khadda Summary", Sub() Call New fKhaddaSummary().Show())
        AddItem(m, "Meter Summary", Sub() Call New fMeterSummary().Show())
        AddItem(m, "Player Summary", Sub() Call New fPlayerSummary2().Show())
        AddItem(m, "Cup Summary", Sub() Call New fCupSummary().Show())
        AddItem(m, "Cup Party Summary", Sub() Call New fCupPSummary().Show())
        AddItem(m, "Bets Modify Report", Sub() Call New fBetsModifyReport().Show())
        AddItem(m, "Ground Report", Sub() Call New fGroundReport().Show())
        AddItem(m, "Patti Detail", Sub() Call New fPattiDetail().Show())
        AddItem(m, "Patti Detail 2", Sub() Call New fPattiDetail2().Show())
        AddItem(m, "Schedule", Sub() Call New fSchedule().Show())

        m = AddMenu("&Party Reports")
        AddItem(m, "Party Balances", Sub() Call New fPartyBalances With {.TypeID = eTypes.Party}.Show())
        AddItem(m, "Partner Balances", Sub() Call New fPartyBalances With {.TypeID = eTypes.Partner}.Show())
        AddItem(m, "Commited Balances (Parties)", Sub() Call New fCommitedBalances With {.TypeID = eTypes.Party}.Show())
        AddItem(m, "Commited Balances (Partners)", Sub() Call New fCommitedBalances With {.TypeID = eTypes.Partner}.Show())
        AddItem(m, "Party Attendance", Sub() Call New fPartyAttendes().Show())
        AddItem(m, "Hide Parties", Sub() Call New fPartyHide().Show())
        AddItem(m, "Party Limit Report", Sub() Call New fPartyLimitReport().Show())
        AddItem(m, "Party Patti Details", Sub() Call New fPartyPattiDetals().Show())
        AddItem(m, "Party Profit / Loss", Sub() Call New fPartyProfitLoss().Show())
        AddItem(m, "Party Report", Sub() Call New fPartyReport().Show())
        AddItem(m, "Profit Summary", Sub() Call New fProfitSummary().Show())
        AddItem(m, "Profit Summary (Partner Wise)", Sub() Call New fProfitSummary With {.PartnerWise = True}.Show())

        m = AddMenu("&Accounts")
        AddItem(m, "Cash Book", Sub() Call New fCashBook().Show())
        AddItem(m, "Day Book", Sub() Call New fDayBook().Show())
        AddItem(m, "Trial Balance", Sub() Call New fTrial().Show())

        m = AddMenu("&Utilities")
        AddItem(m, "Backup", Sub() Call New fBackup().Show())
        AddItem(m, "Remove Old Data", Sub() Call New fDelData().ShowDialog())
        AddItem(m, "Migrate Old Data", Sub() Call New CMigrate().Start())

        ' The portal is asked for a new version; without an answer the program starts as usual.
        If String.IsNullOrEmpty(App_Portal) Then GetAppPortal()
        Dim sVer As String = ""
        Dim wc As New CWebClient With {.TimeOut = 3000}
        Try
            sVer = wc.DownloadString(App_Portal & "/cbl/ver.php?app=CBM&ver=" & My.Application.Info.Version.ToString)
        Catch ex As Exception
        End Try
        If sVer.StartsWith("ok:") AndAlso sVer.Length > 3 Then
            m_Downloads = New fDownloads
            m_Downloads.NewVer = sVer.Substring(3)
            m_Downloads.Show(Me)
        End If
    End Sub

    Private Function AddMenu(ByVal Text As String) As ToolStripMenuItem
        Dim m As New ToolStripMenuItem(Text)
        MenuStrip1.Items.Add(m)
        Return m
    End Function

    Private Sub AddItem(ByVal Menu As ToolStripMenuItem, ByVal Text As String, ByVal Action As Action)
        Menu.DropDownItems.Add(Text, Nothing, Sub() Action())
    End Sub

    Private Sub ShowGroup(ByVal GroupType As Integer)
        Dim F As New fGroup
        F.GroupType = GroupType
        F.Show()
    End Sub

    ''' <summary>
    ''' The backup through CBackup, mailed to the address that fBackup keeps, as fBackup does.
    ''' </summary>
    Public Sub AutoBackupGMail()
        Dim sTo As String = mMain.Cfg.Item("EMail-SendTo")
        If String.IsNullOrEmpty(sTo) Then Exit Sub
        Dim oBack As New CBackup
        oBack.ShowWait = False
        oBack.AutoBackup(True, 0)
        If Not oBack.BackupComplete Then Exit Sub
        Dim cm As New CEMailCDO
        cm.NoMsg = True
        cm.EMailTo = sTo
        cm.Subject = "(" & mRegInfo.Company & ")(BACKUP) : " & Now.ToString("dd-MMM-yy hh:mm tt")
        cm.AttachmentFile = oBack.BackupFile
        cm.SendMail()
    End Sub

    Private m_Downloads As fDownloads

    ''' <summary>
    ''' Saves the version that fDownloads offers as CalmeZo-(version).zip in the Downloads folder
    ''' beside the program, and says where.
    ''' </summary>
    Public Sub DownloadNewVersion()
        Dim sFile As String = IO.Path.Combine(Application.StartupPath, "Downloads", "CalmeZo-" & m_Downloads.NewVer & ".zip")
        Try
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(sFile))
            Using wc As New CWebClient
                wc.DownloadFile(App_Portal & "/cbl/download.php?app=CBM&ver=" & Uri.EscapeDataString(m_Downloads.NewVer), sFile)
            End Using
            m_Downloads.ProgressBar1.Value = 100
            MsgBox("New version " & m_Downloads.NewVer & " is downloaded to " & sFile, MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox("Can't download the new version : " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        m_Downloads.Close()
    End Sub
End Class
