''' <summary>
''' The main window: the screens open inside it as MDI children, each with a tab on UTabStrip1.
''' </summary>
Public Class fMain

    Private Sub fMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mMain.TabStrip = UTabStrip1
        lblScrollMsg.Text = mRegInfo.Reminder
        pnlScrollMsg.Visible = Not String.IsNullOrEmpty(mRegInfo.Reminder)

        Dim m As ToolStripMenuItem = AddMenu("&Masters")
        AddItem(m, "Company Master", Function() New fCompMaster)
        AddItem(m, "Party Master", Function() New fParty With {.TypeID = eTypes.Party})
        AddItem(m, "Partner Master", Function() New fParty With {.TypeID = eTypes.Partner})
        AddItem(m, "Party Groups", Function() New fGroup With {.GroupType = eGroupType.Party})
        AddItem(m, "Team Groups", Function() New fGroup With {.GroupType = eGroupType.Team})
        AddItem(m, "Teams and Players", Function() New fTeam)
        AddItem(m, "Expense Heads", Function() New fExpense)
        AddItem(m, "Cups", Function() New fCup)
        AddItem(m, "Users", Function() New fUser)
        AddItem(m, "Change Password", Sub() mUser.ChangePassword())

        m = AddMenu("&Transactions")
        AddItem(m, "Match Master", Function() New fMatch)
        AddItem(m, "Match Entry", Function() New fMatchTrans)
        AddItem(m, "Cup Entry", Function() New fCupBets)
        AddItem(m, "Voucher", Function() New fVoucher)

        m = AddMenu("&Match Reports")
        AddItem(m, "Match Ledger", Function() New fMatchLedger)
        AddItem(m, "Match Results", Function() New fMatchResults)
        AddMatchItem(m, "Match Summary", Function(ID) New fMatchSummary2 With {.MatchID = ID}, DeclaredOnly:=True)
        AddMatchItem(m, "Khadda Summary", Function(ID) New fKhaddaSummary With {.MatchID = ID})
        AddMatchItem(m, "Meter Summary", Function(ID) New fMeterSummary With {.MatchID = ID})
        AddMatchItem(m, "Player Summary", Function(ID) New fPlayerSummary2 With {.MatchID = ID})
        AddItem(m, "Cup Summary", Function() New fCupSummary)
        AddMatchItem(m, "Cup Party Summary", Function(ID) New fCupPSummary With {.CupID = ID}, True, True)
        AddItem(m, "Bets Modify Report", Function() New fBetsModifyReport)
        AddItem(m, "Ground Report", Function() New fGroundReport)
        AddItem(m, "Patti Detail", Function()
                                       Dim S As New fSearch
                                       If Not S.ShowSearch(fSearch.SearchTypes.Parties) Then Return Nothing
                                       Return New fPattiDetail With {.PartyID = S.SelID}
                                   End Function)
        AddItem(m, "Patti Detail 2", Function() New fPattiDetail2)
        AddMatchesItem(m, "Match Summary (Multiple Matches)", Function(IDs) New fMatchSummary2 With {.MatchID = IDs(0), .MatchIDs = String.Join(",", IDs)})
        AddMatchesItem(m, "Patti Detail (Multiple Matches)", Function(IDs)
                                                                 Dim S As New fSearch
                                                                 If Not S.ShowSearch(fSearch.SearchTypes.Parties) Then Return Nothing
                                                                 Return New fPattiDetail With {.PartyID = S.SelID, .MatchID = IDs(0), .MatchIDs = String.Join(",", IDs)}
                                                             End Function)
        AddItem(m, "Schedule", Function() New fSchedule)

        m = AddMenu("&Party Reports")
        AddItem(m, "Party Balances", Function() New fPartyBalances With {.TypeID = eTypes.Party})
        AddItem(m, "Partner Balances", Function() New fPartyBalances With {.TypeID = eTypes.Partner})
        AddItem(m, "Commited Balances (Parties)", Function() New fCommitedBalances With {.TypeID = eTypes.Party})
        AddItem(m, "Commited Balances (Partners)", Function() New fCommitedBalances With {.TypeID = eTypes.Partner})
        AddItem(m, "Party Attendance", Function() New fPartyAttendes)
        AddItem(m, "Hide Parties", Function() New fPartyHide)
        AddItem(m, "Party Limit Report", Function() New fPartyLimitReport)
        AddItem(m, "Party Patti Details", Function() New fPartyPattiDetals)
        AddItem(m, "Party Profit / Loss", Function() New fPartyProfitLoss)
        AddItem(m, "Party Report", Function() New fPartyReport)
        AddItem(m, "Profit Summary", Function() New fProfitSummary)
        AddItem(m, "Profit Summary (Partner Wise)", Function() New fProfitSummary With {.PartnerWise = True})

        m = AddMenu("&Accounts")
        AddItem(m, "Cash Book", Function() New fCashBook)
        AddItem(m, "Day Book", Function() New fDayBook)
        AddItem(m, "Trial Balance", Function() New fTrial)

        m = AddMenu("&Utilities")
        AddItem(m, "Backup", Function() New fBackup)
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

    ''' <summary>
    ''' The screen becomes a child of this window before it is shown, so that CFormInfo, setting
    ''' MdiParent again in Load, does not make Mono create the window and run Load a second time.
    ''' </summary>
    Private Sub AddItem(ByVal Menu As ToolStripMenuItem, ByVal Text As String, ByVal MakeForm As Func(Of Form))
        AddItem(Menu, Text, Sub()
                                Dim F As Form = MakeForm()
                                If F Is Nothing Then Exit Sub
                                F.MdiParent = Me
                                ' Mono ends the program when a child closes itself while Show runs (Access denied
                                ' in Load, a cancelled dialog in Activated), so that close waits until Show is over.
                                Dim Loading As Boolean = True
                                AddHandler F.FormClosing, Sub(s, e) If Loading Then e.Cancel = True : F.BeginInvoke(New Action(AddressOf F.Close))
                                F.Show()
                                Loading = False
                            End Sub)
    End Sub

    ''' <summary>
    ''' A screen of one match, or of one cup, gets it picked through fSelectMatch first; a report
    ''' of a declared one only lists the declared ones.
    ''' </summary>
    Private Sub AddMatchItem(ByVal Menu As ToolStripMenuItem, ByVal Text As String, ByVal MakeForm As Func(Of Integer, Form), Optional ByVal CupMode As Boolean = False, Optional ByVal DeclaredOnly As Boolean = False)
        AddItem(Menu, Text, Function()
                                Using S As New fSelectMatch With {.CupMode = CupMode, .DeclaredOnly = DeclaredOnly}
                                    If S.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
                                    S.Close()
                                    Return MakeForm(If(CupMode, S.CupID, S.MatchID))
                                End Using
                            End Function)
    End Sub

    Private m_MatchIDs As New List(Of String)

    ''' <summary>
    ''' A screen of several declared matches gets them ticked in fSelectMatchMulti first, which
    ''' starts with the ticks of the last pick.
    ''' </summary>
    Private Sub AddMatchesItem(ByVal Menu As ToolStripMenuItem, ByVal Text As String, ByVal MakeForm As Func(Of List(Of String), Form))
        AddItem(Menu, Text, Function()
                                Using S As New fSelectMatchMulti With {.MatchIDs = m_MatchIDs}
                                    If S.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
                                    S.Close()
                                    Return MakeForm(m_MatchIDs)
                                End Using
                            End Function)
    End Sub

    ''' <summary>
    ''' The backup through CBackup, mailed to the address that fBackup keeps, through fBackup.MailBackup.
    ''' </summary>
    Public Sub AutoBackupGMail()
        Dim sTo As String = mMain.Cfg.Item("EMail-SendTo")
        If String.IsNullOrEmpty(sTo) Then Exit Sub
        Dim oBack As New CBackup
        oBack.ShowWait = False
        oBack.AutoBackup(True, 0)
        If oBack.BackupComplete Then fBackup.MailBackup(sTo, oBack.BackupFile)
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
