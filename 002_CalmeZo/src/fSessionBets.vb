''' <summary>
''' The session-bets panel that fMatchTrans hosts (F6). A session is a run count of one team in the
''' match; a bet takes a line in runs, a rate, an amount, Y or N and a party. The session is then
''' declared with its actual runs, which settles every bet. The routines it shares with the other
''' side-bet panels are in mSideBets.
''' </summary>
Public Class fSessionBets

    Public MatchTrans As fMatchTrans

    Private WithEvents m_SGrid As CSearchGrid
    Private m_Chart As fSessionChart

    Private m_MatchID As Integer
    Private m_SessionID As Integer
    Private m_SessionName As String = ""
    Private m_TransID As Integer
    Private m_PartyID As Integer
    Private m_Declared As Boolean
    Private m_MatchDeclared As Boolean
    Private m_Loaded As Boolean
    Private m_Stamp As String = ""

    Private ShowLimitChart As Boolean

    ''' <summary>
    ''' The session the panel shows, 0 until one is picked through SelectSession.
    ''' </summary>
    Public ReadOnly Property CurrentSessionID() As Integer
        Get
            Return m_SessionID
        End Get
    End Property

    Private Sub fSessionBets_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        MatchTrans.ShowClientForm(Me)
    End Sub

    ''' <summary>
    ''' fMatchTrans calls SelectSession before the panel is first shown, so the bets of a session
    ''' picked then are loaded here, once the grid has its columns.
    ''' </summary>
    Private Sub fSessionBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mMain.SetFormColors(Me)
        m_MatchID = MatchTrans.MatchID
        m_SGrid = NewPartySearch(txtParty, SGrid1)
        MakeBetGrid(Grid, "Runs|Rate|Amount|Y/N", {70, 80, 120, 45})

        If Cfg("ShowPartyLimitChart") = "1" Then
            ShowLimitChart = True
        End If

        txtRate.Text = "0.0000"
        txtYN.Text = "Y"
        m_Loaded = True
        If m_SessionID <> 0 Then LoadBets()
    End Sub

    Private Sub fSessionBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so Enter moves on from any box the way Tab does.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Opens fSelectSession, where the match's sessions are added, renamed and picked. Returns False
    ''' when the picker is closed without a pick, and the current session then stays.
    ''' </summary>
    Public Function SelectSession() As Boolean
        Dim f As New fSelectSession
        f.MatchTrans = MatchTrans
        If f.ShowDialog(MatchTrans) <> Windows.Forms.DialogResult.OK Then Return False

        m_SessionID = f.SessionID
        m_SessionName = f.SessionName
        lblSession.Text = f.SessionInfo
        MatchTrans.SelectSession(m_SessionID)

        ' A bet loaded for modifying belongs to the old session, so it is dropped.
        m_TransID = 0
        ClearData()
        If m_Loaded Then
            LoadBets()
            FocusEntry()
        End If
        Return True
    End Function

    ''' <summary>
    ''' The bets and the declaration of the panel are those of the picked session.
    ''' </summary>
    Private Function BetKeys() As Dictionary(Of String, Object)
        Return New Dictionary(Of String, Object) From {{"MATCHID", m_MatchID}, {"SESSIONID", m_SessionID}}
    End Function

    ''' <summary>
    ''' fMatchTrans's timer calls this every two seconds on every panel. The bets are reloaded only
    ''' when the stored ones changed, and never while a bet is loaded for modifying.
    ''' </summary>
    Public Sub RefreshData()
        If Not m_Loaded OrElse m_SessionID = 0 OrElse m_TransID <> 0 Then Exit Sub
        If BetStamp("SESSIONTRANS", "SESSIONMAIN", BetKeys) <> m_Stamp Then LoadBets()
    End Sub

    Private Sub FocusEntry()
        If Cfg("TabStopRate") = "1" Then
            txtRate.Focus()
        Else
            txtRuns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reads the session's state and fills the grid with its bets. A declared session takes no bets
    ''' until it is undeclared, and a declared match locks the session altogether.
    ''' </summary>
    Private Sub LoadBets()
        SuspendLayout()
        txtDeclRuns.Text = BetState("SESSIONMAIN", BetKeys, m_Declared, m_MatchDeclared)
        For Each c As Control In New Control() {txtRuns, txtRate, txtAmount, txtYN, txtParty, btnAdd}
            c.Enabled = Not (m_Declared Or m_MatchDeclared)
        Next
        txtDeclRuns.ReadOnly = m_Declared
        btnDeclare.Enabled = Not m_MatchDeclared
        btnDeclare.Text = IIf(m_Declared, "Un&declare", "&Declare")

        ' The letters of EDSTATUS: P party, U runs, R rate, A amount, Y Y/N.
        txtSNo.Text = FillBets(Grid, "SESSIONTRANS", BetKeys, "PURAY", m_Declared, _
            Sub(r, dr)
                r.Cells(2).Value = eNullN(dr("Runs"))
                r.Cells(3).Value = Format(eNullN(dr("Rate")), "#0.0000")
                r.Cells(4).Value = FmtAmtC(eNullN(dr("Amt_Show")))
                r.Cells(5).Value = eNull(dr("YN"))
            End Sub) + 1
        m_Stamp = BetStamp("SESSIONTRANS", "SESSIONMAIN", BetKeys)
        If m_Chart IsNot Nothing AndAlso m_Chart.Visible Then
            m_Chart.SessionID = m_SessionID
            m_Chart.RefreshGrid()
        End If
        ResumeLayout()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If m_SessionID = 0 Then
            MsgBox("Session not selected.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Text in the party box is not enough: a party must have been picked.
        If String.IsNullOrEmpty(txtParty.Text) Or m_PartyID = 0 Then
            MsgBox("Party not selected.", MsgBoxStyle.Exclamation)
            txtParty.Focus()
            Exit Sub
        End If

        If Val(txtRuns.Text) <= 0 Then
            MsgBox("Runs not entered.", MsgBoxStyle.Exclamation)
            txtRuns.Focus()
            Exit Sub
        End If

        If Val(txtRate.Text) = 0 Then
            MsgBox("Rate not entered.", MsgBoxStyle.Exclamation)
            txtRate.Focus()
            Exit Sub
        End If

        If Val(txtAmount.Text) = 0 Then
            MsgBox("Amount not entered.", MsgBoxStyle.Exclamation)
            txtAmount.Focus()
            Exit Sub
        End If
        AddRec()
    End Sub

    ''' <summary>
    ''' Saves the bet in the entry boxes, new or over the bet m_TransID, through SaveBet, with the
    ''' party's commission and patti shares as fMatchBets.AddRec takes them for a match bet. Returns
    ''' False when a right is missing, the limit check refuses the bet or the write fails.
    ''' </summary>
    Private Function AddRec() As Boolean
        If Not mMain.mUser.HasPerm(IIf(m_TransID = 0, "TMAT.A", "TMAT.M"), True) Then Return False

        Dim oParty As New CParty(m_PartyID)
        Dim YN As String = txtYN.Text
        Dim BetAmt As Decimal = Val(txtAmount.Text)
        Dim F As New Dictionary(Of String, Object)

        With oParty.dRow
            ' S_Per is the percent of the typed amount that is booked, as M_Per is for a match bet:
            ' 1000 at 50 books 500. The limit check sees the booked amount.
            If eNullN(.Item("S_Per")) > 0 Then BetAmt = Math.Round(BetAmt * eNullN(.Item("S_Per")) / 100, 2)

            If ShowLimitChart Then
                If eNullN(.Item("Limit")) > 0 Then
                    If (New CCheckLimit With {.MatchTrans = MatchTrans, .Party = oParty, .PartyID = m_PartyID, .MatchID = m_MatchID, .SessionID = m_SessionID, .SessionTransID = m_TransID, .NewRuns = Val(txtRuns.Text), .NewRate = Val(txtRate.Text), .NewAmount = BetAmt, .NewYN = YN}).CheckSessionLoss(False) = False Then
                        Return False
                    End If
                ElseIf Cfg("NoBetWithoutLimit") = "1" Then
                    MsgBox("Enter Limit of Party in Master.")
                    Return False
                End If
            End If

            ' The patti chain is kept level by level, level 1 as UNDERPARTYID1/PATTI_PER1 (DeclareMatch
            ' reads it so), each scaled down by the self share as SaveBet scales PATTI_PER.
            Dim SelfPer As Decimal = eNullN(.Item("Self_Patti_Per"))
            For i As Integer = 1 To 4
                Dim P As Decimal = eNullN(.Item("Patti_Per" & IIf(i = 1, "", i)))
                If Cfg("NoSelfPattiCalc") <> "1" AndAlso SelfPer > 0 AndAlso P > 0 Then P *= (100D - SelfPer) / 100D
                F("UNDERPARTYID" & i) = CInt(eNullN(.Item("UnderPartyID" & IIf(i = 1, "", i))))
                F("PATTI_PER" & i) = P
            Next
            For i As Integer = 1 To 2
                F("PPT" & i & "_PARTYID") = CInt(eNullN(.Item("PPT" & i & "_PARTYID")))
                F("PPT" & i & "_PER") = eNullN(.Item("PPt" & i & "_Per"))
            Next

            ' The commission rates are taken only with Add Comm. ticked.
            F("COMM") = IIf(chkAddComm.Checked, eNullN(.Item("S_Comm")), 0D)
            F("TCOMM") = IIf(chkAddComm.Checked, eNullN(.Item("TS_Comm")), 0D)
            F("TCOMM_2") = IIf(chkAddComm.Checked, eNullN(.Item("TS_Comm_2")), 0D)
        End With

        ' A Y stake is held in AMT1 and an N stake in AMT2, as CCheckLimit and fSessionChart read them.
        F("RUNS") = CInt(Val(txtRuns.Text))
        F("RATE") = CDec(Val(txtRate.Text))
        F("AMOUNT") = BetAmt
        F("AMT_SHOW") = CDec(Val(txtAmount.Text))
        F("YN") = YN
        F("AMT1") = IIf(YN = "Y", BetAmt, 0D)
        F("AMT2") = IIf(YN = "Y", 0D, BetAmt)
        If Not SaveBet("SESSIONTRANS", "SESSIONMAIN", BetKeys, m_TransID, F, "PURAY", {"PARTYID", "RUNS", "RATE", "AMT_SHOW", "YN"}, oParty, MatchTrans) Then Return False

        ' After a modify the cursor returns to the same row; after a new bet it goes to the last.
        Dim k As Integer = If(m_TransID <> 0 AndAlso Grid.CurrentRow IsNot Nothing, Grid.CurrentRow.Index, -1)
        m_TransID = 0
        ClearData()
        LoadBets()
        If k < 0 Then k = Grid.RowCount - 1
        If k >= 0 AndAlso k < Grid.RowCount Then Grid.CurrentCell = Grid.Rows(k).Cells(0)

        ' Add commission is ticked again after every save unless StopAddComm is "1".
        If Cfg("StopAddComm") <> "1" AndAlso chkAddComm.Checked = False Then
            chkAddComm.Checked = True
        End If
        ' The limit chart opens for a party with a limit, as after a match bet.
        If ShowLimitChart AndAlso MatchTrans.LimitChartForm Is Nothing AndAlso eNullN(oParty.dRow("Limit")) <> 0 Then
            MatchTrans.ShowLimitChart()
        End If
        FocusEntry()
        Return True
    End Function

    Private Sub ClearData()
        txtParty.Text = ""
        m_PartyID = 0
    End Sub

    Private Sub txtParty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.TextChanged
        ' Typing over the party drops the picked one, so btnAdd's check holds. A pick from the list
        ' sets the text first and the party after it.
        m_PartyID = 0
    End Sub

    Private Sub m_SGrid_RowSelected(ByVal e As RowValueEventArgs) Handles m_SGrid.RowSelected
        m_PartyID = m_SGrid.SelID
    End Sub

    Private Sub txtRate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRate.KeyPress, txtRuns.KeyPress, txtDeclRuns.KeyPress
        e.Handled = HandleNumKey(e.KeyChar)
    End Sub

    Private Sub txtRate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.LostFocus
        txtRate.Text = Val(txtRate.Text).ToString("#0.0000")
    End Sub

    Private Sub txtAmount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.LostFocus
        txtAmount.Text = FmtAmt(Val(txtAmount.Text))
    End Sub

    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
        mMain.HandleAmtChange(txtAmount)
    End Sub

    Private Sub txtYN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYN.KeyPress
        YNKeyPress(txtYN, e)
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If m_Declared Or m_MatchDeclared Then Exit Sub
        If AskModify(Grid, e.RowIndex) Then ModifyRec(e.RowIndex)
    End Sub

    ''' <summary>
    ''' Loads one bet row into the entry boxes; the next save writes over that bet.
    ''' </summary>
    Private Sub ModifyRec(ByVal gRow As Integer)
        With Grid.Rows(gRow)
            txtSNo.Text = .Cells(0).Value
            txtParty.Text = .Cells(1).Value
            txtRuns.Text = .Cells(2).Value
            txtRate.Text = .Cells(3).Value
            txtAmount.Text = Replace(.Cells(4).Value, ",", "")
            txtYN.Text = .Cells(5).Value
            m_TransID = Val(.Tag)
            m_PartyID = Val(.Cells(1).Tag)
        End With
        txtParty.Focus()
        txtParty.SelectAll()
    End Sub

    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyDown
        ' A deleted bet keeps its row with status 'D' and its stakes zeroed, so the limit check and
        ' the run chart count nothing for it.
        If e.KeyCode = Keys.Delete AndAlso Grid.CurrentRow IsNot Nothing AndAlso Not (m_Declared Or m_MatchDeclared) Then
            If DeleteBets(Grid, "SESSIONTRANS", "AMT1=0,AMT2=0") Then
                LoadBets()
                FocusEntry()
            End If
        End If
    End Sub

    Private Sub btnChart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChart.Click
        If m_SessionID = 0 Then Exit Sub
        ' One chart is kept; closing it only hides it, and LoadBets refreshes it while it shows.
        If m_Chart Is Nothing Then m_Chart = New fSessionChart
        m_Chart.SessionID = m_SessionID
        m_Chart.Show(MatchTrans)
        m_Chart.RefreshGrid()
    End Sub

    ''' <summary>
    ''' Declares the session at the runs in txtDeclRuns, or undeclares it. Each bet is settled by the
    ''' rule CCheckLimit uses for a final score: at or above the bet's runs a Y bet wins AMT1 * RATE
    ''' and an N bet loses AMT2 * RATE; below them a Y bet loses AMT1 and an N bet wins AMT2. For
    ''' example, Y 1000 at 50 runs and rate 0.9 gives +900 at 52 runs and -1000 at 48. The commission
    ''' amounts follow from the result as DeclareBets fills them.
    ''' </summary>
    Private Sub btnDeclare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeclare.Click
        If m_SessionID = 0 Or m_MatchDeclared Then Exit Sub
        If Not AskDeclare(btnDeclare, "session " & m_SessionName, txtDeclRuns.Text, m_Declared) Then Exit Sub
        Dim Runs As Integer = CInt(Val(txtDeclRuns.Text))
        DeclareBets("SESSIONTRANS", "SESSIONMAIN", BetKeys, Not m_Declared, Runs, _
                    Function(dr) If(Runs >= eNullN(dr("Runs")), (eNullN(dr("Amt1")) - eNullN(dr("Amt2"))) * eNullN(dr("Rate")), eNullN(dr("Amt2")) - eNullN(dr("Amt1"))), True)
        MatchTrans.RefreshLimitChart()
        LoadBets()
    End Sub

End Class
