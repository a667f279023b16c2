''' <summary>
''' Hosts the bet-entry screens for one match. On first show it asks the user to pick a match, then
''' creates five child bet forms, embeds them in a panel and gives each a reference back to this
''' form. The user switches among them with buttons or F5–F9. Only one child is visible at a time,
''' and its button is highlighted. A timer refreshes all five. Load runs first and checks
''' permission. Shown then builds the children, and every switch handler, ChangeActiveForm and the
''' refresh timer dereference all five, so none of these may run before Shown has created them.
''' </summary>
Public Class fMatchTrans


    Public FI As CFormInfo
    Public TeamName1 As String
    Public TeamName2 As String
    ''' <summary>
    ''' Set from the match-selection dialog in Shown and concatenated directly into the SQL in
    ''' UpdatePartyPatti, so it must be a real ID before any party update runs.
    ''' </summary>
    Public MatchID As Integer
    Public TeamID1 As Integer
    Public TeamID2 As Integer
    Public TestMatch As Boolean
    Public MatchDate As Date

    ''' <summary>
    ''' All five are created together in Shown, closed in FormClosing and set to Nothing in
    ''' FormClosed.
    ''' </summary>
    Dim m_MatchBets As fMatchBets
    Dim m_SessionBets As fSessionBets
    Dim m_PlayerBets As fPlayerBets
    Dim m_MeterBets As fMeterBets
    Dim m_KhaddaBets As fKhaddaBets

    ''' <summary>
    ''' Created on first use by ShowLimitChart and reused afterwards; it stays Nothing until then.
    ''' </summary>
    Dim m_LimitChart As fPartyLimit

    ''' <summary>
    ''' Makes sure the match selection and child-form setup happen only once for this form instance.
    ''' </summary>
    Dim m_Init As Boolean

    Private Sub fMatchTrans_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not m_Init Then
            m_Init = True
            ' If the dialog is cancelled, the form closes and returns at once, so no children are
            ' created and the timer never starts.
            Dim f As New fSelectMatch

            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                MatchID = f.MatchID : f.Close() : f.Dispose()
            Else
                f.Dispose()
                Try : Me.Close() : Catch ex As Exception : End Try : Return
            End If

            ' A dialog that returns OK but leaves MatchID at 0 is rejected, because everything
            ' below keys on the match.
            If MatchID = 0 Then
                MsgBox("Error: MatchID is 0 can't continue.", MsgBoxStyle.Critical)
                Me.Close()
                Exit Sub
            End If

            ' Each hidden button hands its Left position to the next one, so the visible buttons
            ' close up. The order matters: if Player and Meter are both hidden, Meter first takes
            ' Player's Left, and Khadda then takes that same position.
            If mMain.Cfg("ShowPlayerBets") = "0" Then btnPlayer.Visible = False : btnMeter.Left = btnPlayer.Left
            If mMain.Cfg("ShowMeterBets") = "0" Then btnMeter.Visible = False : btnKhadda.Left = btnMeter.Left
            If mMain.Cfg("ShowKhaddaBets") = "0" Then btnKhadda.Visible = False

            m_MatchBets = New fMatchBets
            m_SessionBets = New fSessionBets
            m_PlayerBets = New fPlayerBets
            m_MeterBets = New fMeterBets
            m_KhaddaBets = New fKhaddaBets
            ' Typed as Object so TopLevel, Parent, the matchtrans back-reference and Dock can be
            ' set by name on five different form types. TopLevel must be False before a form can
            ' be parented to the panel.
            For Each fB As Object In New Object() {m_MatchBets, m_SessionBets, m_MeterBets, m_PlayerBets, m_KhaddaBets}
                fB.toplevel = False
                fB.Parent = pnlForms
                fB.matchtrans = Me
                fB.dock = DockStyle.Fill
            Next fB

            ' The match form is not yet visible, so this click takes the show path: it hides the
            ' others, highlights btnMatch and focuses the rate box.
            Me.btnMatch.PerformClick()
            ' Started only after all five children exist, because each tick calls RefreshData on
            ' every one of them.
            Me.tmrRefresh.Start()
            m_MatchBets.Focus()
        End If
        lblTeamName1.Font = mMain.StdColors.FontSiBold13
        lblTeamName2.Font = mMain.StdColors.FontSiBold13
        lblTeamName3.Font = mMain.StdColors.FontSiBold13
        lblTeam1.Font = mMain.StdColors.FontSiBold13
        lblTeam2.Font = mMain.StdColors.FontSiBold13
        lblTeam3.Font = mMain.StdColors.FontSiBold13

    End Sub

    Private Sub fMatchTrans_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        m_MatchBets = Nothing
        m_SessionBets = Nothing
        m_PlayerBets = Nothing
        m_MeterBets = Nothing
        m_KhaddaBets = Nothing
    End Sub

    ''' <summary>
    ''' The children and the limit chart are closed before this form goes. The Nothing checks cover
    ''' closes that happen before Shown's setup, such as a failed permission check or a cancelled
    ''' match selection.
    ''' </summary>
    Private Sub fMatchTrans_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_MatchBets IsNot Nothing Then m_MatchBets.Close()
        If m_SessionBets IsNot Nothing Then m_SessionBets.Close()
        If m_PlayerBets IsNot Nothing Then m_PlayerBets.Close()
        If m_MeterBets IsNot Nothing Then m_MeterBets.Close()
        If m_KhaddaBets IsNot Nothing Then m_KhaddaBets.Close()
        If m_LimitChart IsNot Nothing Then m_LimitChart.Close()
    End Sub

    Private Sub fMatchTrans_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Because the If line uses a colon, both Close and Handled belong to the Escape branch.
        ' HandleKeyDown still runs afterwards for every key.
        If e.KeyCode = Keys.Escape Then Me.Close() : e.Handled = True
        HandleKeyDown(e.KeyCode, e.Handled)
    End Sub

    Private Sub fMatchTrans_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' When permission is refused the form closes here, and FI is never assigned.
        If Not mMain.mUser.HasPerm("TMAT.V", True) Then Me.Close() : Exit Sub
        FI = New CFormInfo(Me.Text, Me)
        mMain.SetIcons(Me)
        pnlBtns.BackColor = mMain.StdColors.Titlecolor
        lblDate.Text = Now.Date

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Twelve-hour clock with seconds and AM/PM, for example "02:05:09 PM".
        lblTime.Text = Now.ToString("hh:mm:ss tt")
    End Sub

    ''' <summary>
    ''' Highlights each button from its child's current Visible state, green for the one shown and
    ''' light grey for the rest. It can therefore be called after any switch.
    ''' </summary>
    Private Sub ChangeActiveForm()
        If m_MatchBets.Visible Then
            btnMatch.BackColor = Color.FromArgb(0, 200, 0)
        Else
            btnMatch.BackColor = Color.FromArgb(235, 235, 235)
        End If

        If m_SessionBets.Visible Then
            btnSession.BackColor = Color.FromArgb(0, 200, 0)
        Else
            btnSession.BackColor = Color.FromArgb(235, 235, 235)
        End If

        If m_KhaddaBets.Visible Then
            btnKhadda.BackColor = Color.FromArgb(0, 200, 0)
        Else
            btnKhadda.BackColor = Color.FromArgb(235, 235, 235)
        End If

        If m_PlayerBets.Visible Then
            btnPlayer.BackColor = Color.FromArgb(0, 200, 0)
        Else
            btnPlayer.BackColor = Color.FromArgb(235, 235, 235)
        End If

        If m_MeterBets.Visible Then
            btnMeter.BackColor = Color.FromArgb(0, 200, 0)
        Else
            btnMeter.BackColor = Color.FromArgb(235, 235, 235)
        End If
    End Sub
    ''' <summary>
    ''' Does nothing if the match form is already showing. Otherwise it hides the other four
    ''' children, the session caption and the team labels.
    ''' </summary>
    Private Sub btnMatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMatch.Click
        If m_MatchBets.Visible = False Then
            m_SessionBets.Visible = False
            m_PlayerBets.Visible = False
            m_MeterBets.Visible = False
            m_KhaddaBets.Visible = False
            lblSessionInfo.Visible = False
            m_MatchBets.Show() : m_MatchBets.txtRate.Focus()
            ChangeActiveForm()
            lblTeamName1.Visible = False
            lblTeamName2.Visible = False
            lblTeamName3.Visible = False

            lblTeam1.Visible = False
            lblTeam2.Visible = False
            lblTeam3.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' While sessions are already showing, a click reopens session selection. Otherwise the form
    ''' switches only if a session is already chosen or SelectSession returns True. For example,
    ''' with CurrentSessionID 0 and a cancelled selection, nothing changes. Focus goes to the rate
    ''' box when the TabStopRate setting is "1", and to the runs box otherwise.
    ''' </summary>
    Private Sub btnSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSession.Click
        If m_SessionBets.Visible Then
            m_SessionBets.SelectSession()
        Else
            If m_SessionBets.CurrentSessionID <> 0 OrElse m_SessionBets.SelectSession() Then
                m_MatchBets.Visible = False
                m_PlayerBets.Visible = False
                m_MeterBets.Visible = False
                m_KhaddaBets.Visible = False
                lblSessionInfo.Visible = True
                m_SessionBets.Show()
                If mMain.Cfg("TabStopRate") = "1" Then
                    m_SessionBets.txtRate.Focus()
                Else
                    m_SessionBets.txtRuns.Focus()
                End If

                ChangeActiveForm()
                lblTeamName1.Visible = True
                lblTeamName2.Visible = True
                lblTeamName3.Visible = True

                lblTeam1.Visible = True
                lblTeam2.Visible = True
                lblTeam3.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same switch pattern as the match button, but the team labels are shown. The same holds for
    ''' the Meter and Khadda handlers below.
    ''' </summary>
    Private Sub btnPlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlayer.Click
        If m_PlayerBets.Visible = False Then
            m_SessionBets.Visible = False
            m_MatchBets.Visible = False
            m_MeterBets.Visible = False
            m_KhaddaBets.Visible = False
            lblSessionInfo.Visible = False
            m_PlayerBets.Show() : m_PlayerBets.txtPRuns.Focus()
            ChangeActiveForm()
            lblTeamName1.Visible = True
            lblTeamName2.Visible = True
            lblTeamName3.Visible = True

            lblTeam1.Visible = True
            lblTeam2.Visible = True
            lblTeam3.Visible = True
        End If
    End Sub

    Private Sub btnMeter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMeter.Click
        If m_MeterBets.Visible = False Then
            m_SessionBets.Visible = False
            m_MatchBets.Visible = False
            m_PlayerBets.Visible = False
            m_KhaddaBets.Visible = False
            lblSessionInfo.Visible = False
            m_MeterBets.Show() : m_MeterBets.txtRuns.Focus()
            ChangeActiveForm()
            lblTeamName1.Visible = True
            lblTeamName2.Visible = True
            lblTeamName3.Visible = True

            lblTeam1.Visible = True
            lblTeam2.Visible = True
            lblTeam3.Visible = True
        End If
    End Sub

    Private Sub btnKhadda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKhadda.Click
        If m_KhaddaBets.Visible = False Then
            m_SessionBets.Visible = False
            m_MatchBets.Visible = False
            m_PlayerBets.Visible = False
            m_MeterBets.Visible = False
            lblSessionInfo.Visible = False
            m_KhaddaBets.Show() : m_KhaddaBets.txtRuns1.Focus()
            ChangeActiveForm()
            lblTeamName1.Visible = True
            lblTeamName2.Visible = True
            lblTeamName3.Visible = True

            lblTeam1.Visible = True
            lblTeam2.Visible = True
            lblTeam3.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the panel, then sizes the given form to fill it from the top-left corner.
    ''' </summary>
    Public Sub ShowClientForm(ByVal f As Form)
        pnlForms.Refresh()
        f.SetBounds(0, 0, pnlForms.Width, pnlForms.Height)
    End Sub
    ''' <summary>
    ''' Builds the session caption from a Firebird query that joins the session to its team with
    ''' "||". The result reads "Session :  &lt;team&gt; - &lt;session&gt;". SessionID is
    ''' concatenated into the SQL text.
    ''' </summary>
    Public Sub SelectSession(ByVal SessionID As Integer)
        lblSessionInfo.Text = "Session :  " & mProc2.GetQryResult(mMain.Conn, "Select t.Teamname || ' - ' || a.SessionName from SessionMain a Inner Join TeamMaster t on a.TeamID=t.TeamID where a.SessionID=" & SessionID, Nothing)
    End Sub

    ''' <summary>
    ''' Public and takes Handled ByRef, so other code holding this form can route keys through it.
    ''' F5 and F6 always switch. F7–F9 switch and set Handled only while their button is visible, so
    ''' a tab hidden by configuration can't be reached by key.
    ''' </summary>
    Public Sub HandleKeyDown(ByVal eKey As Keys, ByRef Handled As Boolean)
        Select Case eKey
            Case Keys.F5
                btnMatch.PerformClick() : Handled = True
            Case Keys.F6
                btnSession.PerformClick() : Handled = True
            Case Keys.F7
                If btnPlayer.Visible Then btnPlayer.PerformClick() : Handled = True
            Case Keys.F8
                If btnMeter.Visible Then btnMeter.PerformClick() : Handled = True
            Case Keys.F9
                If btnKhadda.Visible Then btnKhadda.PerformClick() : Handled = True
        End Select
    End Sub

    Private Sub fMatchTrans_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    Private Sub pnlForms_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlForms.Paint

    End Sub

    ''' <summary>
    ''' Refreshes the children in a fixed order. An exception skips the remaining refreshes for that
    ''' tick only, because it is swallowed here and the timer keeps running.
    ''' </summary>
    Private Sub tmrRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
        Try
            m_MatchBets.RefreshData()
            m_SessionBets.RefreshData()
            m_MeterBets.RefreshData()
            m_PlayerBets.RefreshData()
            m_KhaddaBets.RefreshData()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores a party's share settings for this match. The INSERT's errors are swallowed so the
    ''' UPDATE below always runs against the MatchID/PartyID row. Both statements use trn when one
    ''' is given.
    ''' </summary>
    Public Sub UpdatePartyPatti(ByVal Party As CParty, Optional ByVal trn As FirebirdSql.Data.FirebirdClient.FbTransaction = Nothing)

        Dim dRow As DataRow = Party.dRow
        Dim ptPer, pptPer As Decimal

        Try
            mProc2.ExecuteImmediate(mMain.Conn, "INSERT INTO MATCHPPT (MATCHID,PARTYID) VALUES (" & MatchID & "," & Party.PartyID & ")", trn)
        Catch ex As Exception
        End Try

        ' Totals are the sums of the four share percentages and the two secondary percentages. For
        ' example, 10, 5, 2.5 and 0 give a ptPer of 17.5.
        ptPer = mProc2.eNullN(dRow("Patti_Per")) + mProc2.eNullN(dRow("Patti_Per2")) + mProc2.eNullN(dRow("Patti_Per3")) + mProc2.eNullN(dRow("Patti_Per4"))
        pptPer = mProc2.eNullN(dRow("PPt1_Per")) + mProc2.eNullN(dRow("PPt2_Per"))

        ' Columns map by position: PT1 takes UnderPartyID and Patti_Per, and PT2–PT4 take the
        ' numbered fields. All values are concatenated into the statement text.
        mProc2.ExecuteImmediate(mMain.Conn, "UPDATE MATCHPPT SET " & _
                                 "SELF_PATTI_PER=" & mProc2.eNullN(dRow("Self_Patti_Per")) & ", " & _
                                 "PT1_PARTYID=" & mProc2.eNullN(dRow("UnderPartyID")) & ", " & _
                                 " PT1_PER=" & mProc2.eNullN(dRow("Patti_Per")) & ", " & _
                                 "PT2_PARTYID=" & mProc2.eNullN(dRow("UnderPartyID2")) & ", " & _
                                 "PT2_PER=" & mProc2.eNullN(dRow("Patti_Per2")) & ", " & _
                                 "PT3_PARTYID=" & mProc2.eNullN(dRow("UnderPartyID3")) & ", " & _
                                 "PT3_PER=" & mProc2.eNullN(dRow("Patti_Per3")) & ", " & _
                                 "PT4_PARTYID=" & mProc2.eNullN(dRow("UnderPartyID4")) & ", " & _
                                 "PT4_PER=" & mProc2.eNullN(dRow("Patti_Per4")) & ", " & _
                                 "PPT1_PARTYID=" & mProc2.eNullN(dRow("PPT1_PARTYID")) & ", " & _
                                 "PPT1_PER=" & mProc2.eNullN(dRow("PPt1_Per")) & ", " & _
                                 "PPT2_PARTYID=" & mProc2.eNullN(dRow("PPT2_PARTYID")) & ", " & _
                                 "PPT2_PER=" & mProc2.eNullN(dRow("PPt2_Per")) & ", " & _
                                "PT_TOT_PER=" & ptPer & ", " & _
                                "PPT_TOT_PER=" & pptPer & ", " & _
                                "TRFACTO=" & mProc2.eNullN(dRow("TrfAcTo")) & ", " & _
                                "TRFCOMMTO=" & mProc2.eNullN(dRow("TrfCommTo")) & ", " & _
                                "TRFCOMMTO_2=" & mProc2.eNullN(dRow("TrfCommTo_2")) & " " & _
                                 "WHERE MATCHID=" & MatchID & " AND PARTYID=" & Party.PartyID, trn)

    End Sub

    ''' <summary>
    ''' Reuses the existing chart. It resets the back-reference each time and shows the chart owned
    ''' by this form.
    ''' </summary>
    Public Sub ShowLimitChart()
        If m_LimitChart Is Nothing Then m_LimitChart = New fPartyLimit
        m_LimitChart.MatchTrans = Me
        m_LimitChart.Show(Me)
    End Sub

    ''' <summary>
    ''' Lets pending window messages be processed before hiding. The chart is kept, not closed.
    ''' </summary>
    Public Sub HideLimitChart()
        System.Windows.Forms.Application.DoEvents()
        If m_LimitChart IsNot Nothing Then m_LimitChart.Hide()
    End Sub

    ''' <summary>
    ''' Returns Nothing until ShowLimitChart has been called once.
    ''' </summary>
    Public ReadOnly Property LimitChartForm() As fPartyLimit
        Get
            Return m_LimitChart
        End Get
    End Property

    ''' <summary>
    ''' A no-op unless the chart exists and is currently visible, so callers need not check.
    ''' </summary>
    Public Sub RefreshLimitChart()
        If m_LimitChart IsNot Nothing Then
            If m_LimitChart.Visible Then
                m_LimitChart.RefreshGrid()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Forwards one party's limit update to the chart, but only while the chart exists and is
    ''' visible.
    ''' </summary>
    Public Sub UpdatePartyLimit(ByVal PartyID As Integer)
        If m_LimitChart IsNot Nothing Then
            If m_LimitChart.Visible Then
                m_LimitChart.UpdateLimit(PartyID)
            End If
        End If
    End Sub

End Class
