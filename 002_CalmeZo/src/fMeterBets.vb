''' <summary>
''' The meter-bets panel that fMatchTrans hosts (F8): bets on a team's total runs at so much a run.
''' A Y bet at a line of runs wins its amount for every run the team makes above the line and loses
''' it for every run below; an N bet the other way round. The team is declared with its runs, which
''' settles its bets. The bets, the shared routines and the main row are as in mSideBets.
''' </summary>
Public Class fMeterBets

    Public MatchTrans As fMatchTrans

    Private WithEvents m_SGrid As CSearchGrid
    Private m_MatchID As Integer
    Private m_TransID As Integer
    Private m_PartyID As Integer
    Private m_Declared As Boolean
    Private m_MatchDeclared As Boolean
    Private m_Loaded As Boolean
    Private m_Stamp As String = ""

    Private Sub fMeterBets_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        MatchTrans.ShowClientForm(Me)
    End Sub

    Private Sub fMeterBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mMain.SetFormColors(Me)
        m_MatchID = MatchTrans.MatchID
        m_SGrid = NewPartySearch(txtParty, SGrid1)
        MakeBetGrid(Grid, "Runs|Amount|Y/N", {70, 120, 45})
        txtYN.Text = "Y"
        ' The match panel has filled in the teams when it loaded, before any other panel shows.
        cmbTeam.Items.Add(New ComboItem(MatchTrans.TeamName1, MatchTrans.TeamID1))
        cmbTeam.Items.Add(New ComboItem(MatchTrans.TeamName2, MatchTrans.TeamID2))
        m_Loaded = True
        cmbTeam.SelectedIndex = 0
    End Sub

    Private Sub fMeterBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
        If BetStamp("METERTRANS", "METERMAIN", BetKeys) <> m_Stamp Then LoadBets()
    End Sub

    Private Sub LoadBets()
        SuspendLayout()
        txtDeclRuns.Text = BetState("METERMAIN", BetKeys, m_Declared, m_MatchDeclared)
        For Each c As Control In New Control() {txtRuns, txtAmount, txtYN, txtParty, btnAdd}
            c.Enabled = Not (m_Declared Or m_MatchDeclared)
        Next
        txtDeclRuns.ReadOnly = m_Declared
        btnDeclare.Enabled = Not m_MatchDeclared
        btnDeclare.Text = IIf(m_Declared, "Un&declare", "&Declare")

        txtSNo.Text = FillBets(Grid, "METERTRANS", BetKeys, "PUAY", m_Declared, _
            Sub(r, dr)
                r.Cells(2).Value = eNullN(dr("Runs"))
                r.Cells(3).Value = FmtAmtC(eNullN(dr("Amount")))
                r.Cells(4).Value = eNull(dr("YN"))
            End Sub) + 1
        m_Stamp = BetStamp("METERTRANS", "METERMAIN", BetKeys)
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
        If Val(txtRuns.Text) <= 0 Then
            MsgBox("Runs not entered.", MsgBoxStyle.Exclamation)
            txtRuns.Focus()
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
    ''' Saves the bet in the entry boxes, new or over the bet m_TransID. A Y amount is held in AMT1
    ''' and an N amount in AMT2, as for a session bet.
    ''' </summary>
    Private Function AddRec() As Boolean
        If Not mMain.mUser.HasPerm(IIf(m_TransID = 0, "TMAT.A", "TMAT.M"), True) Then Return False
        Dim Amt As Decimal = Val(txtAmount.Text)
        Dim F As New Dictionary(Of String, Object) From {{"RUNS", CInt(Val(txtRuns.Text))}, {"AMOUNT", Amt}, {"YN", txtYN.Text}, _
            {"AMT1", IIf(txtYN.Text = "Y", Amt, 0D)}, {"AMT2", IIf(txtYN.Text = "Y", 0D, Amt)}}
        If Not SaveBet("METERTRANS", "METERMAIN", BetKeys, m_TransID, F, "PUAY", {"PARTYID", "RUNS", "AMOUNT", "YN"}, New CParty(m_PartyID), MatchTrans) Then Return False

        m_TransID = 0
        ClearData()
        LoadBets()
        If Grid.RowCount > 0 Then Grid.CurrentCell = Grid.Rows(Grid.RowCount - 1).Cells(0)
        txtRuns.Focus()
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

    Private Sub txtRuns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRuns.KeyPress, txtDeclRuns.KeyPress
        e.Handled = HandleNumKey(e.KeyChar)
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
            txtRuns.Text = .Cells(2).Value
            txtAmount.Text = Replace(.Cells(3).Value, ",", "")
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
            If DeleteBets(Grid, "METERTRANS", "AMT1=0,AMT2=0") Then LoadBets()
        End If
    End Sub

    ''' <summary>
    ''' A bet's result is the runs above its line times its AMT1 less AMT2: Y 100 at 150 gives +1000
    ''' at 160 runs and -500 at 145; an N bet the opposite. A deleted bet has both at 0.
    ''' </summary>
    Private Sub btnDeclare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeclare.Click
        If m_MatchDeclared Then Exit Sub
        If Not AskDeclare(btnDeclare, "meter of " & cmbTeam.Text, txtDeclRuns.Text, m_Declared) Then Exit Sub
        Dim Runs As Integer = CInt(Val(txtDeclRuns.Text))
        DeclareBets("METERTRANS", "METERMAIN", BetKeys, Not m_Declared, Runs, _
                    Function(dr) (Runs - eNullN(dr("Runs"))) * (eNullN(dr("Amt1")) - eNullN(dr("Amt2"))), False)
        MatchTrans.RefreshLimitChart()
        LoadBets()
    End Sub

    Private Sub btnSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSummary.Click
        ' The report is made fMain's MDI child before it shows, as its Load (CFormInfo) makes it;
        ' Mono would run a Load again if that came after.
        Dim f As New fMeterSummary With {.MatchID = m_MatchID, .MdiParent = fMain}
        f.Show()
    End Sub

End Class
