''' <summary>
''' The player-bets panel that fMatchTrans hosts (F7): bets on a player's runs in an innings at a rate
''' of so much a run. A Y bet at a line of runs wins its rate for every run the player makes above
''' the line and loses it for every run below; an N bet the other way round. The player is picked
''' through fSelectPlayer and declared with his runs, which settles his bets of the innings. The
''' table's trigger PLAYERTRANS_BIU0 keeps AMT1/AMT2 (the rate by Y/N) and the commission amounts
''' (COMM, TCOMM, TCOMM_2 times the rate). The shared routines are in mSideBets.
''' </summary>
Public Class fPlayerBets

    Public MatchTrans As fMatchTrans

    Private WithEvents m_SGrid As CSearchGrid
    Private m_MatchID As Integer
    Private m_PlayerID As Integer
    Private m_PlayerName As String = ""
    Private m_TransID As Integer
    Private m_PartyID As Integer
    Private m_Declared As Boolean
    Private m_MatchDeclared As Boolean
    Private m_Loaded As Boolean
    Private m_Stamp As String = ""

    Private Sub fPlayerBets_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        MatchTrans.ShowClientForm(Me)
    End Sub

    Private Sub fPlayerBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mMain.SetFormColors(Me)
        m_MatchID = MatchTrans.MatchID
        m_SGrid = NewPartySearch(txtParty, SGrid1)
        MakeBetGrid(Grid, "Runs|Rate|Y/N", {70, 100, 45})
        txtRate.Text = "0.0000"
        txtYN.Text = "Y"
        cmbInnings.Items.Add("1")
        cmbInnings.Items.Add("2")
        cmbInnings.SelectedIndex = 0
        m_Loaded = True
        LoadBets()
    End Sub

    Private Sub fPlayerBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub

    ''' <summary>
    ''' The bets and the declaration of the panel are those of the picked player in the innings
    ''' chosen in cmbInnings.
    ''' </summary>
    Private Function BetKeys() As Dictionary(Of String, Object)
        Return New Dictionary(Of String, Object) From {{"MATCHID", m_MatchID}, {"PLAYERID", m_PlayerID}, {"INNINGS", cmbInnings.SelectedIndex + 1}}
    End Function

    ''' <summary>
    ''' fMatchTrans's timer calls this every two seconds; the bets are reloaded only when the stored
    ''' ones changed, and never while a bet is loaded for modifying.
    ''' </summary>
    Public Sub RefreshData()
        If Not m_Loaded OrElse m_PlayerID = 0 OrElse m_TransID <> 0 Then Exit Sub
        If BetStamp("PLAYERTRANS", "PLAYERMAIN", BetKeys) <> m_Stamp Then LoadBets()
    End Sub

    Private Sub LoadBets()
        SuspendLayout()
        lblPlayer.Text = IIf(m_PlayerID = 0, "Player", m_PlayerName & " (Innings " & cmbInnings.Text & ")")
        txtDeclRuns.Text = BetState("PLAYERMAIN", BetKeys, m_Declared, m_MatchDeclared)
        For Each c As Control In New Control() {txtPRuns, txtRate, txtYN, txtParty, btnAdd}
            c.Enabled = Not (m_Declared Or m_MatchDeclared)
        Next
        txtDeclRuns.ReadOnly = m_Declared
        btnDeclare.Enabled = Not m_MatchDeclared
        btnDeclare.Text = IIf(m_Declared, "Un&declare", "&Declare")

        txtSNo.Text = FillBets(Grid, "PLAYERTRANS", BetKeys, "PURY", m_Declared, _
            Sub(r, dr)
                r.Cells(2).Value = eNullN(dr("Runs"))
                r.Cells(3).Value = Format(eNullN(dr("Rate_Show")), "#0.0000")
                r.Cells(4).Value = eNull(dr("YN"))
            End Sub) + 1
        m_Stamp = BetStamp("PLAYERTRANS", "PLAYERMAIN", BetKeys)
        ResumeLayout()
    End Sub

    Private Sub btnPlayer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlayer.Click
        Dim f As New fSelectPlayer
        If f.ShowDialog(MatchTrans) <> Windows.Forms.DialogResult.OK Then Exit Sub
        m_PlayerID = f.PlayerID
        m_PlayerName = f.PlayerName
        f.Close()
        m_TransID = 0
        ClearData()
        LoadBets()
        txtPRuns.Focus()
    End Sub

    Private Sub cmbInnings_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInnings.SelectedIndexChanged
        If Not m_Loaded Then Exit Sub
        m_TransID = 0
        ClearData()
        LoadBets()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If m_PlayerID = 0 Then
            MsgBox("Player not selected.", MsgBoxStyle.Exclamation)
            btnPlayer.Focus()
            Exit Sub
        End If
        If String.IsNullOrEmpty(txtParty.Text) Or m_PartyID = 0 Then
            MsgBox("Party not selected.", MsgBoxStyle.Exclamation)
            txtParty.Focus()
            Exit Sub
        End If
        If Val(txtPRuns.Text) <= 0 Then
            MsgBox("Runs not entered.", MsgBoxStyle.Exclamation)
            txtPRuns.Focus()
            Exit Sub
        End If
        If Val(txtRate.Text) = 0 Then
            MsgBox("Rate not entered.", MsgBoxStyle.Exclamation)
            txtRate.Focus()
            Exit Sub
        End If
        AddRec()
    End Sub

    ''' <summary>
    ''' Saves the bet in the entry boxes, new or over the bet m_TransID. RATE_SHOW keeps the typed
    ''' rate and RATE the booked one: P_Per is the percent of it that is booked, as M_Per is for a
    ''' match bet (100 at 50 books 50). The party's player commissions (P_Comm, TP_Comm, TP_Comm_2)
    ''' go in while Add Comm. is ticked.
    ''' </summary>
    Private Function AddRec() As Boolean
        If Not mMain.mUser.HasPerm(IIf(m_TransID = 0, "TMAT.A", "TMAT.M"), True) Then Return False
        Dim oParty As New CParty(m_PartyID)
        Dim Rate As Decimal = Val(txtRate.Text)
        Dim PPer As Decimal = eNullN(oParty.dRow("P_Per"))
        If PPer > 0 Then Rate = Math.Round(Rate * PPer / 100, 2)
        Dim F As New Dictionary(Of String, Object) From {{"RUNS", CDec(Val(txtPRuns.Text))}, {"RATE_SHOW", CDec(Val(txtRate.Text))}, {"RATE", Rate}, {"YN", txtYN.Text}, _
            {"AMT1", IIf(txtYN.Text = "Y", Rate, 0D)}, {"AMT2", IIf(txtYN.Text = "Y", 0D, Rate)}}
        For Each s As String In New String() {"COMM", "TCOMM", "TCOMM_2"}
            F(s) = IIf(chkAddComm.Checked, eNullN(oParty.dRow(s.Replace("COMM", "P_COMM"))), 0D)
        Next
        If Not SaveBet("PLAYERTRANS", "PLAYERMAIN", BetKeys, m_TransID, F, "PURY", {"PARTYID", "RUNS", "RATE_SHOW", "YN"}, oParty, MatchTrans) Then Return False

        m_TransID = 0
        ClearData()
        LoadBets()
        If Grid.RowCount > 0 Then Grid.CurrentCell = Grid.Rows(Grid.RowCount - 1).Cells(0)
        ' Add commission is ticked again after every save unless StopAddComm is "1".
        If Cfg("StopAddComm") <> "1" Then chkAddComm.Checked = True
        txtPRuns.Focus()
        Return True
    End Function

    Private Sub ClearData()
        txtParty.Text = ""
        m_PartyID = 0
    End Sub

    Private Sub txtParty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.TextChanged
        ' Typing over the party drops the picked one, so btnAdd's check holds.
        m_PartyID = 0
    End Sub

    Private Sub m_SGrid_RowSelected(ByVal e As RowValueEventArgs) Handles m_SGrid.RowSelected
        m_PartyID = m_SGrid.SelID
    End Sub

    Private Sub txtPRuns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPRuns.KeyPress, txtRate.KeyPress, txtDeclRuns.KeyPress
        e.Handled = HandleNumKey(e.KeyChar)
    End Sub

    Private Sub txtRate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.LostFocus
        txtRate.Text = Val(txtRate.Text).ToString("#0.0000")
    End Sub

    Private Sub txtYN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYN.KeyPress
        YNKeyPress(txtYN, e)
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If m_Declared Or m_MatchDeclared Then Exit Sub
        If Not AskModify(Grid, e.RowIndex) Then Exit Sub
        With Grid.Rows(e.RowIndex)
            txtSNo.Text = .Cells(0).Value
            txtPRuns.Text = .Cells(2).Value
            txtRate.Text = .Cells(3).Value
            txtYN.Text = .Cells(4).Value
            txtParty.Text = .Cells(1).Value
            m_TransID = Val(.Tag)
            m_PartyID = Val(.Cells(1).Tag)
        End With
        txtParty.Focus()
        txtParty.SelectAll()
    End Sub

    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyDown
        If e.KeyCode = Keys.Delete AndAlso Grid.CurrentRow IsNot Nothing AndAlso Not (m_Declared Or m_MatchDeclared) Then
            ' The trigger takes AMT1/AMT2 and the commission amounts from RATE, so RATE goes to 0
            ' too; RATE_SHOW keeps the rate that was bet.
            If DeleteBets(Grid, "PLAYERTRANS", "RATE=0,AMT1=0,AMT2=0") Then LoadBets()
        End If
    End Sub

    ''' <summary>
    ''' A bet's result is the runs above its line times its AMT1 less AMT2: Y at 30 and rate 100 gives
    ''' +1500 at 45 runs and -1000 at 20; an N bet the opposite. A deleted bet has both at 0.
    ''' </summary>
    Private Sub btnDeclare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeclare.Click
        If m_MatchDeclared Or m_PlayerID = 0 Then Exit Sub
        If Not AskDeclare(btnDeclare, lblPlayer.Text, txtDeclRuns.Text, m_Declared) Then Exit Sub
        Dim Runs As Integer = CInt(Val(txtDeclRuns.Text))
        DeclareBets("PLAYERTRANS", "PLAYERMAIN", BetKeys, Not m_Declared, Runs, _
                    Function(dr) (Runs - eNullN(dr("Runs"))) * (eNullN(dr("Amt1")) - eNullN(dr("Amt2"))), False)
        MatchTrans.RefreshLimitChart()
        LoadBets()
    End Sub

    Private Sub btnSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSummary.Click
        ' The report is made fMain's MDI child before it shows, as its Load (CFormInfo) makes it;
        ' Mono would run a Load again if that came after.
        Dim f As New fPlayerSummary2 With {.MatchID = m_MatchID, .Innings = cmbInnings.SelectedIndex + 1, .MdiParent = fMain}
        f.Show()
    End Sub

End Class
