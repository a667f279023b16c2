''' <summary>
''' The khadda-bets panel that fMatchTrans hosts (F9): bets on a team's total falling in a khadda, a
''' range of runs (From Runs to To Runs, both included). A Y bet wins its amount times the rate when
''' the team's runs fall in the khadda and loses its amount when they don't; an N bet the other way
''' round. So a bet never loses more than its amount, the loss CCheckLimit counts for it. The team
''' is declared with its runs, which settles its bets. The shared routines are in mSideBets.
''' </summary>
Public Class fKhaddaBets

    Public MatchTrans As fMatchTrans

    Private WithEvents m_SGrid As CSearchGrid
    Private m_MatchID As Integer
    Private m_TransID As Integer
    Private m_PartyID As Integer
    Private m_Declared As Boolean
    Private m_MatchDeclared As Boolean
    Private m_Loaded As Boolean
    Private m_Stamp As String = ""

    Private Sub fKhaddaBets_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        MatchTrans.ShowClientForm(Me)
    End Sub

    Private Sub fKhaddaBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mMain.SetFormColors(Me)
        m_MatchID = MatchTrans.MatchID
        m_SGrid = NewPartySearch(txtParty, SGrid1)
        MakeBetGrid(Grid, "From Runs|To Runs|Rate|Amount|Y/N", {70, 70, 80, 120, 45})
        txtRate.Text = "0.0000"
        txtYN.Text = "Y"
        ' The match panel has filled in the teams when it loaded, before any other panel shows.
        cmbTeam.Items.Add(New ComboItem(MatchTrans.TeamName1, MatchTrans.TeamID1))
        cmbTeam.Items.Add(New ComboItem(MatchTrans.TeamName2, MatchTrans.TeamID2))
        m_Loaded = True
        cmbTeam.SelectedIndex = 0
    End Sub

    Private Sub fKhaddaBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub

    ''' <summary>
    ''' The bets and the declaration of the panel are those of the team chosen in cmbTeam.
    ''' </summary>
    Private Function BetKeys() As Dictionary(Of String, Object)
        Return New Dictionary(Of String, Object) From {{"MATCHID", m_MatchID}, {"TEAMID", CInt(cmbTeam.SelectedItem.ItemData)}}
    End Function

    ''' <summary>
    ''' fMatchTrans's timer calls this every two seconds; the bets are reloaded only when the stored
    ''' ones changed, and never while a bet is loaded for modifying.
    ''' </summary>
    Public Sub RefreshData()
        If Not m_Loaded OrElse m_TransID <> 0 Then Exit Sub
        If BetStamp("KHADDATRANS", "KHADDAMAIN", BetKeys) <> m_Stamp Then LoadBets()
    End Sub

    Private Sub LoadBets()
        SuspendLayout()
        txtDeclRuns.Text = BetState("KHADDAMAIN", BetKeys, m_Declared, m_MatchDeclared)
        For Each c As Control In New Control() {txtRuns1, txtRuns2, txtRate, txtAmount, txtYN, txtParty, btnAdd}
            c.Enabled = Not (m_Declared Or m_MatchDeclared)
        Next
        txtDeclRuns.ReadOnly = m_Declared
        btnDeclare.Enabled = Not m_MatchDeclared
        btnDeclare.Text = IIf(m_Declared, "Un&declare", "&Declare")

        txtSNo.Text = FillBets(Grid, "KHADDATRANS", BetKeys, "PUVRAY", m_Declared, _
            Sub(r, dr)
                r.Cells(2).Value = eNullN(dr("Runs"))
                r.Cells(3).Value = eNullN(dr("Runs2"))
                r.Cells(4).Value = Format(eNullN(dr("Rate")), "#0.0000")
                r.Cells(5).Value = FmtAmtC(eNullN(dr("Amount")))
                r.Cells(6).Value = eNull(dr("YN"))
            End Sub) + 1
        m_Stamp = BetStamp("KHADDATRANS", "KHADDAMAIN", BetKeys)
        ResumeLayout()
    End Sub

    Private Sub cmbTeam_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTeam.SelectedIndexChanged
        If Not m_Loaded Then Exit Sub
        m_TransID = 0
        ClearData()
        LoadBets()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If String.IsNullOrEmpty(txtParty.Text) Or m_PartyID = 0 Then
            MsgBox("Party not selected.", MsgBoxStyle.Exclamation)
            txtParty.Focus()
            Exit Sub
        End If
        If Val(txtRuns1.Text) <= 0 Or Val(txtRuns2.Text) < Val(txtRuns1.Text) Then
            MsgBox("Runs not entered.", MsgBoxStyle.Exclamation)
            txtRuns1.Focus()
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
    ''' Saves the bet in the entry boxes, new or over the bet m_TransID, with the party's khadda
    ''' commissions (K_Comm, TK_Comm, TK_Comm_2) while Add Comm. is ticked. A Y amount is held in
    ''' AMT1 and an N amount in AMT2, as for a session bet; the commission amounts wait for the
    ''' declaration.
    ''' </summary>
    Private Function AddRec() As Boolean
        If Not mMain.mUser.HasPerm(IIf(m_TransID = 0, "TMAT.A", "TMAT.M"), True) Then Return False
        Dim oParty As New CParty(m_PartyID)
        Dim Amt As Decimal = Val(txtAmount.Text)
        Dim F As New Dictionary(Of String, Object) From {{"RUNS", CInt(Val(txtRuns1.Text))}, {"RUNS2", CInt(Val(txtRuns2.Text))}, {"RATE", CDec(Val(txtRate.Text))}, _
            {"AMOUNT", Amt}, {"YN", txtYN.Text}, {"AMT1", IIf(txtYN.Text = "Y", Amt, 0D)}, {"AMT2", IIf(txtYN.Text = "Y", 0D, Amt)}}
        For Each s As String In New String() {"COMM", "TCOMM", "TCOMM_2"}
            F(s) = IIf(chkAddComm.Checked, eNullN(oParty.dRow(s.Replace("COMM", "K_COMM"))), 0D)
        Next
        For Each s As String In New String() {"COMMAMT1", "COMMAMT2", "TCOMMAMT1", "TCOMMAMT2", "TCOMMAMT1_2", "TCOMMAMT2_2"}
            F(s) = 0D
        Next
        If Not SaveBet("KHADDATRANS", "KHADDAMAIN", BetKeys, m_TransID, F, "PUVRAY", {"PARTYID", "RUNS", "RUNS2", "RATE", "AMOUNT", "YN"}, oParty, MatchTrans) Then Return False

        m_TransID = 0
        ClearData()
        LoadBets()
        If Grid.RowCount > 0 Then Grid.CurrentCell = Grid.Rows(Grid.RowCount - 1).Cells(0)
        ' Add commission is ticked again after every save unless StopAddComm is "1".
        If Cfg("StopAddComm") <> "1" Then chkAddComm.Checked = True
        txtRuns1.Focus()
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

    Private Sub txtRuns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRuns1.KeyPress, txtRuns2.KeyPress, txtRate.KeyPress, txtDeclRuns.KeyPress
        e.Handled = HandleNumKey(e.KeyChar)
    End Sub

    Private Sub txtRate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.LostFocus
        txtRate.Text = Val(txtRate.Text).ToString("#0.0000")
    End Sub

    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
        mMain.HandleAmtChange(txtAmount)
    End Sub

    Private Sub txtYN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYN.KeyPress
        YNKeyPress(txtYN, e)
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If m_Declared Or m_MatchDeclared Then Exit Sub
        If Not AskModify(Grid, e.RowIndex) Then Exit Sub
        With Grid.Rows(e.RowIndex)
            txtSNo.Text = .Cells(0).Value
            txtRuns1.Text = .Cells(2).Value
            txtRuns2.Text = .Cells(3).Value
            txtRate.Text = .Cells(4).Value
            txtAmount.Text = Replace(.Cells(5).Value, ",", "")
            txtYN.Text = .Cells(6).Value
            txtParty.Text = .Cells(1).Value
            m_TransID = Val(.Tag)
            m_PartyID = Val(.Cells(1).Tag)
        End With
        txtParty.Focus()
        txtParty.SelectAll()
    End Sub

    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyDown
        If e.KeyCode = Keys.Delete AndAlso Grid.CurrentRow IsNot Nothing AndAlso Not (m_Declared Or m_MatchDeclared) Then
            ' The amount stays, as a deleted match bet keeps its amount; CCheckLimit leaves status D out.
            If DeleteBets(Grid, "KHADDATRANS", "AMT1=0,AMT2=0") Then LoadBets()
        End If
    End Sub

    ''' <summary>
    ''' In the khadda a bet's result is AMT1 * RATE less AMT2, out of it AMT2 * RATE less AMT1: Y
    ''' 1000 at 150 to 155 and rate 4 gives +4000 at 152 runs and -1000 at 160. A deleted bet has
    ''' both at 0. The commissions follow the session rule.
    ''' </summary>
    Private Sub btnDeclare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeclare.Click
        If m_MatchDeclared Then Exit Sub
        If Not AskDeclare(btnDeclare, "khadda of " & cmbTeam.Text, txtDeclRuns.Text, m_Declared) Then Exit Sub
        Dim Runs As Integer = CInt(Val(txtDeclRuns.Text))
        DeclareBets("KHADDATRANS", "KHADDAMAIN", BetKeys, Not m_Declared, Runs, _
                    Function(dr)
                        Dim A1 As Decimal = eNullN(dr("Amt1")), A2 As Decimal = eNullN(dr("Amt2")), Rate As Decimal = eNullN(dr("Rate"))
                        If Runs >= eNullN(dr("Runs")) And Runs <= eNullN(dr("Runs2")) Then Return A1 * Rate - A2
                        Return A2 * Rate - A1
                    End Function, True)
        MatchTrans.RefreshLimitChart()
        LoadBets()
    End Sub

    Private Sub btnSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSummary.Click
        ' The report is made fMain's MDI child before it shows, as its Load (CFormInfo) makes it;
        ' Mono would run a Load again if that came after.
        Dim f As New fKhaddaSummary With {.MatchID = m_MatchID, .MdiParent = fMain}
        f.Show()
    End Sub

End Class
