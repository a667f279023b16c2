''' <summary>
''' Shows the bets one party placed on one match, with a running total for each possible outcome.
''' PartyID and MatchID must be set before the form loads. Load checks the view permission, fills
''' the party search box, builds the grid columns and then calls LoadMatchBets. Picking another
''' party in the search grid replaces PartyID and calls LoadMatchBets again, so every refresh
''' rebuilds the grid and the summary labels from the database. The Team1, Team2 and DRAW columns
''' and labels are filled from the same three running sums.
''' </summary>
Public Class fPartyMatchBets
    Public FI As CFormInfo
    Public PartyID As Integer
    Public MatchID As Integer
    Private WithEvents m_SGrid As CSearchGrid

    Private Sub fPartyMatchBets_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus to the next control instead of submitting anything.
            SendKeys.Send("{TAB}")
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without the permission the form closes at once, and Exit Sub skips all later setup, so
        ' no grid or query code runs.
        If Not mMain.mUser.HasPerm("RMAT.V", True) Then Me.Close() : Exit Sub

        FI = New CFormInfo(Me.Text, Me)

        m_SGrid = New CSearchGrid(Me.txtParty, Me.SGrid1)
        ' The search grid works over txtParty and SGrid1, listing only parties of the Party type,
        ' sorted by name.
        m_SGrid.FillFromQry("Select Party,PartyID from Partymaster where TypeID=" & eTypes.Party & " Order by Party")

        MakeGrids()
        LoadMatchBets()
    End Sub

    Private Sub MakeGrids()
        ' Columns 6 to 8 start with placeholder headers; LoadMatchBets later replaces the first
        ' two with the match's team names.
        With Grid.Columns
            .Clear()
            .Add("", "S.No.")
            .Add("", "Rate")
            .Add("", "Amount")
            .Add("", "L/K")
            .Add("", "Team")
            .Add("", "Time")
            .Add("", "Team1")
            .Add("", "Team2")
            .Add("", "DRAW")
        End With

        With Grid
            .Columns(0).Width = 50
            .Columns(1).Width = 80
            .Columns(2).Width = 99
            .Columns(3).Width = 50
            .Columns(4).Width = 120
            .Columns(5).Width = 110
            .Columns(6).Width = 120
            .Columns(7).Width = 120
            .Columns(8).Width = 120

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With

    End Sub

    Private Sub LoadMatchBets()
        ' Shows the current party's name in the search box, so it matches PartyID after both the
        ' first load and a later selection.
        txtParty.Text = mProc2.GetQryResult(mMain.Conn, "Select Party from PartyMaster where PartyID=" & PartyID, Nothing)

        Dim r As Integer
        Dim cnt As Integer
        Dim Amt1 As Decimal
        Dim Amt2 As Decimal
        Dim Amt3 As Decimal

        Using qTbl As New DataTable
            ' Bets come in TransID order, so the running totals follow the order in which the
            ' transactions were recorded.
            mProc2.FillTable(mMain.Conn, "Select a.*,p.Party,t.TeamName from (MatchTrans a Inner Join PartyMaster p on a.PartyID=p.PartyID) Inner Join TeamMaster t on a.TeamID=t.TeamID where a.MatchID=" & MatchID & " and a.PartyID=" & PartyID & " order by a.TransID", qTbl, Nothing)

            ' Setting RowCount first creates the rows that Grid.Rows(r) fills. With no bets the
            ' grid stays empty and all three totals stay 0.
            Grid.RowCount = qTbl.Rows.Count

            For r = 0 To qTbl.Rows.Count - 1
                cnt = cnt + 1

                Amt1 = Amt1 + mProc2.eNullN(qTbl.Rows(r)("Amt1"))
                Amt2 = Amt2 + mProc2.eNullN(qTbl.Rows(r)("Amt2"))
                Amt3 = Amt3 + mProc2.eNullN(qTbl.Rows(r)("Amt3"))

                With Grid.Rows(r)
                    .Tag = qTbl.Rows(r)!TransID
                    .Cells(0).Value = cnt
                    .Cells(1).Value = Format(mProc2.eNullN(qTbl.Rows(r)("Rate")), "#0.0000")
                    .Cells(2).Value = Format(mProc2.eNullN(qTbl.Rows(r)("Amount")), "#0.00")
                    .Cells(3).Value = qTbl.Rows(r)!LK
                    .Cells(4).Value = qTbl.Rows(r)!TeamName
                    .Cells(5).Value = qTbl.Rows(r)!TransTime
                    ' Columns 6 to 8 hold cumulative sums, not the row's own amounts. For example,
                    ' Amt1 values of 100 then -40 show as 100.00 and then 60.00.
                    .Cells(6).Value = Format(Amt1, "#0.00")
                    .Cells(7).Value = Format(Amt2, "#0.00")
                    .Cells(8).Value = Format(Amt3, "#0.00")
                End With

            Next
        End Using

        Using M As New CMatch(MatchID)
            lblTeamName1.Text = M.dRow("TeamName1")
            lblTeamName2.Text = M.dRow("TeamName2")
            ' The headers take the real team names, so the running-total columns are labelled with
            ' the teams they belong to.
            Grid.Columns(6).HeaderText = M.dRow!TeamName1
            Grid.Columns(7).HeaderText = M.dRow!TeamName2

            Me.lblTeam1.Text = Amt1.ToString("#0.00")
            Me.lblTeam2.Text = Amt2.ToString("#0.00")
            Me.lblTeam3.Text = Amt3.ToString("#0.00")

            ' Only the final totals set the label colours; the per-row cells are not coloured.
            Me.lblTeamName1.BackColor = mMain.GetAmtColor(Amt1)
            Me.lblTeamName2.BackColor = mMain.GetAmtColor(Amt2)

            ' Amt3 is always summed, but the DRAW column and the third label are shown only for
            ' test matches.
            If M.IsTestMatch Then
                Me.lblTeamName3.BackColor = mMain.GetAmtColor(Amt3)
                Me.lblTeamName3.Visible = True
                Me.lblTeam3.Visible = True
                Me.Grid.Columns(8).Visible = True
            Else
                Me.lblTeamName3.Visible = False
                Me.lblTeam3.Visible = False
                Me.Grid.Columns(8).Visible = False
            End If
        End Using
    End Sub

    Private Sub m_SGrid_RowSelected(ByVal e As RowValueEventArgs) Handles m_SGrid.RowSelected
        PartyID = m_SGrid.SelID
        LoadMatchBets()
    End Sub

    Private Sub Grid_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellContentClick

    End Sub

    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' A right-click passes the grid and the click position to the shared handler.
            mMain.HandleGridRightClick(sender, e.X, e.Y)
        End If
    End Sub
End Class
