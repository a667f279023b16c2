''' <summary>
''' Shows betting results for one match and innings, grouped by player and split by party, in a grid
''' with subtotals and a grand total. The caller sets MatchID and optionally Innings before the form
''' loads. Load checks permission, builds the button bar and columns, then calls RefreshGrid, which
''' queries declared players' summed result amounts and fills the grid and the profit/loss label.
''' Changing the innings combo reruns RefreshGrid. Double-clicking a party row opens bet details for
''' that party, and the buttons print, preview or export the grid.
''' </summary>
Public Class fPlayerSummary2
    Public FI As CFormInfo
    Public MatchID As Integer
    Public Innings As Integer
    Private Sub fPartySBets_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Enter moves focus to the next control like Tab, and Escape closes the form.
        If e.KeyCode = Keys.Return Then
            Call SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without the permission the form closes before any grid or query work is done.
        If Not mMain.mUser.HasPerm("RMAT.V", True) Then
            Close()
            Exit Sub
        End If

        cmbInnings.Items.Add("1")
        cmbInnings.Items.Add("2")
        ' An unset Innings becomes 1, so that RefreshGrid can select combo index Innings - 1.
        If Innings = 0 Then Innings = 1

        FI = New CFormInfo(Text, Me)

        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With

        MakeGrids()
        RefreshGrid()
    End Sub

    Private Sub MakeGrids()
        With Grid.Columns
            .Clear()
            .Add("", "S.No.")
            .Add("", "Party")
            .Add("", "Win Amt.")
            .Add("", "Lose Amt.")
            .Add("", "Net Amount")
        End With

        With Grid
            .Columns(0).Width = 100
            .Columns(1).Width = 300
            .Columns(2).Width = 150
            .Columns(3).Width = 150
            .Columns(4).Width = 150

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With
    End Sub

    Private Sub RefreshGrid()
        Dim PlayerID As Integer
        Dim No As Integer
        Dim Price As Integer
        Dim i As Integer
        Dim wAmt, lAmt As Decimal
        Dim PlayerName As String
        Dim Runs As Integer
        Dim Win, Lose As Decimal
        Dim GTotal(9) As Decimal

        ' Only the first refresh picks the combo item from Innings; later refreshes keep whatever
        ' the user chose.
        If cmbInnings.SelectedItem Is Nothing Then cmbInnings.SelectedIndex = Innings - 1

        Using M As New CMatch(MatchID)
            lblMatchName.Text = M.MatchName
            lblWonBy.Text = M.WonBy
        End Using

        Using dt As New DataTable
            ' Ordering by player name then PlayerID keeps each player's party rows adjacent, which
            ' the inner loop below relies on to detect where a player's block ends.
            FillTable(Conn, "Select a.PartyID,p.Party,a.PlayerID,t.PlayerName,Sum(ResultAmt) from ((PlayerTrans a Inner Join PartyMaster p on a.PartyID=p.PartyID) Inner Join PlayerMaster t on a.PlayerID=t.PlayerID) Inner Join PlayerMain pm on a.PlayerID=pm.PlayerID and a.MatchID=pm.MatchID and a.Innings=pm.Innings where a.MatchID=" & MatchID & " and pm.Declared='Y' and a.Innings=" & cmbInnings.Text & " group by a.PartyID,p.Party,a.PlayerID,t.PlayerName order by t.PlayerName,a.PlayerID", dt, Nothing)
            With Grid
                .Rows.Clear()
                ' The grid gets 100 spare rows here and grows in steps of 100 below, and is
                ' trimmed to the used rows at the end.
                .RowCount = dt.Rows.Count + 100
                Win = 0
                Lose = 0
                No = 0
                i = 0
                Do While No <= dt.Rows.Count - 1
                    PlayerID = dt.Rows(No)("PlayerID")
                    PlayerName = dt.Rows(No)("PlayerName")
                    Runs = GetQryResultN(Conn, "Select Runs from PlayerMain where PlayerID=" & PlayerID & " and MatchID=" & MatchID & " and Innings=" & cmbInnings.Text, Nothing)
                    wAmt = 0
                    lAmt = 0
                    Price = 0

                    ' Heading row for the player, showing the player's runs in brackets.
                    With .Rows(i)
                        .DefaultCellStyle.Font = StdColors.Font12Bold
                        .DefaultCellStyle.BackColor = StdColors.SubHeading
                        .Cells(1).Value = PlayerName & " (" & Runs & ")"
                    End With

                    ' Consumes consecutive rows for the same player. The explicit Exit Do below
                    ' stops it from indexing past the last table row.
                    Do While dt.Rows(No)("PlayerID") = PlayerID
                        i = i + 1
                        With .Rows(i)
                            ' Price is the serial number within the current player and restarts at
                            ' 1 for each player.
                            Price += 1
                            ' The PartyID kept in the tag is what Grid_DoubleClick reads, so
                            ' heading and total rows, which have no tag, ignore double-clicks.
                            .Cells(1).Tag = dt.Rows(No)("PartyID")
                            .Cells(0).Value = Price
                            .Cells(1).Value = dt.Rows(No)("Party")
                            ' A non-negative amount goes in Win Amt and a negative one goes in
                            ' Lose Amt as a positive figure. For example, -40 shows 40.00 under
                            ' Lose and -40.00 under Net.
                            If dt.Rows(No)(4) >= 0 Then
                                .Cells(2).Value = Format(dt.Rows(No)(4), "#0.00")
                                wAmt += dt.Rows(No)(4)
                            Else
                                .Cells(3).Value = Format(0 - dt.Rows(No)(4), "#0.00")
                                lAmt -= dt.Rows(No)(4)
                            End If

                            .Cells(4).Value = Format(dt.Rows(No)(4), "#0.00")

                            For j As Integer = 2 To 4
                                ' Grand totals are summed from the formatted cell text, so they
                                ' carry the same two-decimal rounding as the displayed rows.
                                GTotal(j) += Val(.Cells(j).Value)
                            Next j

                            Win += dt.Rows(No)(4)
                            Lose += dt.Rows(No)(4)
                        End With
                        No += 1
                        If No >= dt.Rows.Count Then
                            Exit Do
                        End If
                    Loop
                    i = i + 1
                    With .Rows(i)
                        .DefaultCellStyle.Font = StdColors.Font12Bold
                        .DefaultCellStyle.BackColor = StdColors.SubTotal
                        .Cells(1).Value = "Total (" & PlayerName & ")"
                        .Cells(2).Value = wAmt.ToString("#0.00")
                        .Cells(3).Value = lAmt.ToString("#0.00")
                        .Cells(4).Value = Format(wAmt - lAmt, "#0.00")
                    End With
                    ' Skipping two rows leaves one blank row between player blocks.
                    i = i + 2
                    If i >= .RowCount Then .RowCount = .RowCount + 100
                Loop
                With .Rows(i)
                    .DefaultCellStyle.BackColor = StdColors.GrandTotal
                    .DefaultCellStyle.Font = StdColors.Font12Bold
                    .Cells(1).Value = "Grand Total"
                    For j As Integer = 2 To 4
                        .Cells(j).Value = GTotal(j).ToString("#0.00")
                    Next j
                End With
                ' Trims the grid to end at the grand total row. For example, one player with two
                ' parties uses rows 0 to 3, row 5 holds the grand total, i becomes 7 and RowCount
                ' becomes 6.
                i = i + 2
                If i > 1 Then
                    .RowCount = i - 1
                Else
                    .RowCount = 2
                End If
            End With
        End Using

        ' The overall sum of ResultAmt is negated, so a negative party total shows as Profit. For
        ' example, +100 and -250 give -150, then 150, which shows as Profit. A zero sum also shows
        ' as Profit.
        Win = -Win
        If Win < 0 Then
            lblPLName.Text = "Loss"
        Else
            lblPLName.Text = "Profit"
        End If
        lblPLName.BackColor = GetAmtColor(Win)
        lblPL.Text = Win.ToString("#0.00")
    End Sub
    Private Sub cmbInnings_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbInnings.SelectedIndexChanged
        ' While the form is still loading the combo is not yet visible, so selecting the default
        ' innings in RefreshGrid does not trigger a second refresh.
        If cmbInnings.Visible Then RefreshGrid()
    End Sub
    Private Sub Grid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.DoubleClick
        If Grid.CurrentRow Is Nothing OrElse Grid.CurrentRow.Cells(1).Tag Is Nothing Then Exit Sub
        Dim F As New fBetDetails
        F.BetMode = fBetDetails.enBetMode.Player
        F.PartyID = CInt(Val(Grid.CurrentRow.Cells(1).Tag))
        F.MatchID = MatchID
        F.MdiParent = fMain
        F.Show()
    End Sub
    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Passes the clicked grid and the mouse position to HandleGridRightClick.
            HandleGridRightClick(CType(sender, DataGridView), e.X, e.Y)
        End If
    End Sub
    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using PG As New CPrintGrid
            PG.Vars.Add("Title", Text)
            PG.Vars.Add("LTitle1", "Player: " & lblMatchName.Text)
            PG.PrintGrid(Grid, Preview)
        End Using
    End Sub
    Private Sub Email()
        Dim E As New CExport
        E.Title = "Summary Player Bets"
        ' Stamps the export with the current date and time in 12-hour format.
        E.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        E.Subject = E.Title
        E.Export(Grid)
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        ' These keys must match the captions added to uba1 in the Load handler.
        Select Case e.Key
            Case "Preview" : Call PrintGrid(True)
            Case "Print" : Call PrintGrid(False)
            Case "E-Mail" : Call Email()
            Case "Close" : Close()
        End Select
    End Sub
End Class
