' Prepares the match bets form on load by taking the match ID from MatchTrans, binding a party
' search box to active party records, reading two config switches, building the grids and loading
' the match, and it makes Enter move focus like Tab.
Partial Public Class fMatchBets
    Inherits System.Windows.Forms.Form

    Private WithEvents m_SGrid As CSearchGrid
    Private Sub fMatchBets_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        MatchTrans.ShowClientForm(Me)
    End Sub

    Private Sub fMatchBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mMain.SetFormColors(Me)

        m_MatchID = MatchTrans.MatchID
        m_SGrid = New CSearchGrid(txtParty, SGrid1)
        m_SGrid.GMode = CSearchGrid.enGMode.PartyMaster
        ' Only parties of type eTypes.Party whose Status is null or not 'S' or 'H' are listed,
        ' sorted by name.
        m_SGrid.FillFromQry("Select Party,PartyID from Partymaster Where TypeID=" & eTypes.Party & " and (Status not in ('S','H') or Status is null) Order by Party")
        ' The book and day combos stay hidden while MakeGrids and LoadMatch run, and are shown
        ' again after.
        cmbBookNo.Visible = False
        cmbDay.Visible = False
        ' Only the exact value "1" turns on always-cutting, which also hides the cutting checkbox.
        If Cfg("AlwaysCuttingBook") = "1" Then
            AlwaysCutting = True
            chkCutting.Visible = False
        End If

        If Cfg("ShowPartyLimitChart") = "1" Then
            ShowLimitChart = True
        End If

        MakeGrids()

        LoadMatch()
        cmbBookNo.Visible = True
        cmbDay.Visible = True

    End Sub
    Private Sub fMatchTrans_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter is sent on as Tab, so it moves to the next control.
            SendKeys.Send("{TAB}")
        End If
    End Sub
End Class
