''' <summary>
''' Lets the user move parties' match totals between an unbooked list (Grid1) and a booked list
''' (Grid2) for one match and one day, and saves each move to the database. On load, MakeGrids
''' builds the columns and the day list. RefreshGrids then fills Grid1 with per-party MatchTrans
''' sums that have no MatchBook row for the chosen day, and fills Grid2 from MatchBook for that day.
''' btnOK upserts the selected Grid1 rows into MatchBook and flags their MatchTrans rows, while
''' btnRemove deletes the selected Grid2 rows from MatchBook; both move the grid rows across without
''' re-querying. Match must be set before the form loads, and each grid row's Tag carries the
''' PartyID that every query and the detail form use.
''' </summary>
Public Class fMatchBook
    Public FI As CFormInfo
    Private WithEvents mCM As CMaster2
    Public Property Match As CMatch

    Private Sub fMatchBook_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub


    Private Sub fMatchBook_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FI = New CFormInfo(Me.Text, Me)


        Panel1.BackColor = StdColors.Titlecolor

        ' MakeGrids must run first because it creates the four columns that RefreshGrids indexes.
        ' Setting cmbDay.SelectedIndex inside MakeGrids already raises
        ' cmbDay_SelectedIndexChanged, so the grids are filled once there and again by the next
        ' line.
        MakeGrids()
        RefreshGrids()
    End Sub


    Private Sub MakeGrids()
        With Grid1
            .Columns.Add("", "Party")
            .Columns.Add("", "Team1")
            .Columns.Add("", "Team2")
            .Columns.Add("", "DRAW")

            ' Widths are fractions of the grid's current width, so the four columns take 96% of
            ' it. For a 500-pixel grid, Party gets 150 pixels and each amount column gets 110.
            .Columns(0).Width = .Width * 0.3
            .Columns(1).Width = .Width * 0.22
            .Columns(2).Width = .Width * 0.22
            .Columns(3).Width = .Width * 0.22

            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With

        ' Grid2 gets the same layout as Grid1, so a row copied between the grids lines up cell for
        ' cell.
        With Grid2
            .Columns.Add("", "Party")
            .Columns.Add("", "Team1")
            .Columns.Add("", "Team2")
            .Columns.Add("", "DRAW")

            .Columns(0).Width = .Width * 0.3
            .Columns(1).Width = .Width * 0.22
            .Columns(2).Width = .Width * 0.22
            .Columns(3).Width = .Width * 0.22

            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With

        With cmbDay
            ' Test matches offer days 1 to 5, and any other match offers only day 1. Selecting
            ' index 0 therefore always starts on day "1".
            If Match.IsTestMatch Then
                For i As Integer = 1 To 5
                    .Items.Add(CStr(i))
                Next
            Else
                .Items.Add("1")
            End If

            .SelectedIndex = 0
        End With
    End Sub


    ''' <summary>
    ''' Rebuilds both grids from the database for the current Match and the day shown in cmbDay. It
    ''' runs on load and on every day change.
    ''' </summary>
    Sub RefreshGrids()
        Dim S As String

        'Unbooked
        Using dt As New DataTable
            lblMatchName.Text = Match.MatchName

            Dim Total1 As Decimal
            Dim Total2 As Decimal
            Dim Total3 As Decimal

            ' The left join to MatchBook is restricted to the chosen day, and "b.MatchID is null"
            ' then keeps only parties with no booking for that day. Table a has no MatchDay
            ' filter, so each party's MatchTrans amounts are summed across the whole match. For
            ' example, rows of 100 and -40 in Amt1 show as 60.
            S = "Select a.PartyID,p.Party,Sum(a.Amt1),Sum(a.Amt2),Sum(a.Amt3)" & _
            " from (MatchTrans a Inner Join PartyMaster p on a.PartyID=p.PartyID)" & _
            " Left Join MatchBook b on a.MatchID=b.MatchID and a.PartyID=b.PartyID and b.MatchDay=" & Val(cmbDay.Text) & _
            " where a.MatchID=" & Match.ID & _
            " and b.MatchID is null Group By a.PartyID,p.Party order by p.Party"

            FillTable(Conn, S, dt, Nothing)

            With Grid1
                .Columns(1).HeaderText = Match.TeamName1
                .Columns(2).HeaderText = Match.TeamName2

                ' The DRAW column is shown only for test matches. For other matches the third
                ' amount is never read into the grid.
                If Match.IsTestMatch Then
                    .Columns(3).Visible = True
                Else
                    .Columns(3).Visible = False
                End If

                ' Setting RowCount sizes the grid to the query result, so repeated refreshes
                ' replace rows instead of appending to them.
                .RowCount = dt.Rows.Count
                For I = 0 To dt.Rows.Count - 1
                    Total1 = eNullN(dt.Rows(I).Item(2))
                    Total2 = eNullN(dt.Rows(I).Item(3))

                    ' The Tag keeps the PartyID. btnOK, btnRemove and the double-click handler
                    ' read the Tag rather than the displayed party name.
                    .Rows(I).Tag = dt.Rows(I).Item(0)
                    .Rows(I).Cells(0).Value = dt.Rows(I).Item(1)
                    .Rows(I).Cells(1).Value = FmtAmt(Total1)
                    .Rows(I).Cells(2).Value = FmtAmt(Total2)
                    .Rows(I).Cells(1).Style.BackColor = GetAmtColor2(Total1)
                    .Rows(I).Cells(2).Style.BackColor = GetAmtColor2(Total2)

                    If Match.IsTestMatch Then
                        Total3 = eNullN(dt.Rows(I).Item(4))
                        .Rows(I).Cells(3).Value = FmtAmt(Total3)
                        .Rows(I).Cells(3).Style.BackColor = GetAmtColor2(Total3)
                    End If
                Next
            End With
        End Using

        'Booked
        Using dt As New DataTable
            Dim Total1 As Decimal
            Dim Total2 As Decimal
            Dim Total3 As Decimal

            ' Booked rows come straight from MatchBook for the match and day, using the amounts
            ' stored at booking time rather than sums recomputed from MatchTrans.
            S = "Select a.PartyID,p.Party,a.Amt1,a.Amt2,a.Amt3 from MatchBook a" & _
            " Inner Join PartyMaster p on a.PartyID=p.PartyID" & _
            " where a.MatchID=" & Match.ID & _
            " and a.MatchDay=" & cmbDay.Text & _
            " order by p.Party"

            FillTable(Conn, S, dt, Nothing)

            With Grid2
                .Columns(1).HeaderText = Match.TeamName1
                .Columns(2).HeaderText = Match.TeamName2

                If Match.IsTestMatch Then
                    .Columns(3).Visible = True
                Else
                    .Columns(3).Visible = False
                End If

                .RowCount = dt.Rows.Count
                For I = 0 To dt.Rows.Count - 1
                    Total1 = eNullN(dt.Rows(I).Item(2))
                    Total2 = eNullN(dt.Rows(I).Item(3))

                    .Rows(I).Tag = dt.Rows(I).Item(0)
                    .Rows(I).Cells(0).Value = dt.Rows(I).Item(1)
                    .Rows(I).Cells(1).Value = FmtAmt(Total1)
                    .Rows(I).Cells(2).Value = FmtAmt(Total2)
                    .Rows(I).Cells(1).Style.BackColor = GetAmtColor2(Total1)
                    .Rows(I).Cells(2).Style.BackColor = GetAmtColor2(Total2)

                    If Match.IsTestMatch Then
                        Total3 = eNullN(dt.Rows(I).Item(4))
                        .Rows(I).Cells(3).Value = FmtAmt(Total3)
                        .Rows(I).Cells(3).Style.BackColor = GetAmtColor2(Total3)
                    End If
                Next
            End With
        End Using
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim S As String
        Dim Row As DataGridViewRow
        Dim J As Integer
        Dim RowCount As Integer

        ' Only selected rows that carry a Tag are booked. Rows without a Tag are skipped and not
        ' counted.
        For Each Row In Grid1.SelectedRows()
            If Not Row.Tag Is Nothing Then
                ' The row is copied into Grid2 with its formatted cell text and PartyID Tag, which
                ' keeps the display in step without calling RefreshGrids.
                J = Grid2.Rows.Add(New Object() {Row.Cells(0).Value, Row.Cells(1).Value, Row.Cells(2).Value, Row.Cells(3).Value})
                Grid2.Rows(J).Tag = Row.Tag

                ' UPDATE OR INSERT ... MATCHING is a Firebird upsert keyed on match, day and
                ' party. Booking the same party twice for a day overwrites the row instead of
                ' adding a second one.
                S = "UPDATE OR INSERT INTO MATCHBOOK (MATCHID,MATCHDAY,PARTYID,AMT1,AMT2,AMT3,REVFLAG)" & _
                 " VALUES (" & Match.ID & "," & Val(cmbDay.Text) & "," & _
                 Row.Tag & "," & _
                 Val(Row.Cells(1).Value) & "," & _
                 Val(Row.Cells(2).Value) & "," & _
                 Val(Row.Cells(3).Value) & ",'Y') MATCHING (MATCHID,MATCHDAY,PARTYID)"

                ExecuteImmediate(Conn, S, Nothing)

                ' Marks the party's MatchTrans rows for this match and day as tallied (TALLY_OK)
                ' and sets REVFLAG, matching the flag written to MatchBook above.
                S = "UPDATE MATCHTRANS SET TALLY_OK='Y',REVFLAG='Y'" & _
                " WHERE PARTYID=" & Row.Tag & _
                " AND MATCHID=" & Match.ID & _
                " AND MATCHDAY=" & cmbDay.Text

                ExecuteImmediate(Conn, S, Nothing)
                RowCount += 1
                Grid1.Rows.Remove(Row)
            End If
        Next
        ' RowCount counts only rows actually moved, so the message appears when nothing usable was
        ' selected.
        If RowCount = 0 Then
            MsgBox("No rows selected.")
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim S As String
        Dim Row As DataGridViewRow
        Dim J As Integer
        Dim RowCount As Integer

        For Each Row In Grid2.SelectedRows()
            If Not Row.Tag Is Nothing Then
                ' Mirrors btnOK: the row goes back to Grid1 with its Tag before the booking is
                ' deleted.
                J = Grid1.Rows.Add(New Object() {Row.Cells(0).Value, Row.Cells(1).Value, Row.Cells(2).Value, Row.Cells(3).Value})
                Grid1.Rows(J).Tag = Row.Tag

                ' Builds only the condition text, which DeleteRecords applies to MATCHBOOK, so
                ' exactly the one booking for this match, day and party is removed.
                S = "MATCHID=" & Match.ID & _
                " AND MATCHDAY=" & Val(cmbDay.Text) & _
                " AND PARTYID=" & Row.Tag
                DeleteRecords("MATCHBOOK", S, Nothing)

                RowCount += 1

                Grid2.Rows.Remove(Row)
            End If
        Next

        If RowCount = 0 Then
            MsgBox("No rows selected.")
        End If
    End Sub


    Private Sub Grid1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellDoubleClick
        ' A double-click on the header row gives RowIndex -1 and is ignored.
        If e.RowIndex = -1 Then Exit Sub

        Dim PartyID As Integer
        PartyID = Val(Grid1.Rows(e.RowIndex).Tag)

        ' Opens the party's bet details for this match as a non-modal MDI child of fMain, so
        ' several detail windows can stay open alongside this form.
        Dim f As New fBetDetails
        f.MatchID = Match.ID
        f.PartyID = PartyID
        f.BetMode = fBetDetails.enBetMode.Match
        f.MdiParent = fMain
        f.Show()
    End Sub

    ''' <summary>
    ''' Every day change re-runs both queries, so the grids always show the bookings for the
    ''' selected day only.
    ''' </summary>
    Private Sub cmbDay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDay.SelectedIndexChanged
        RefreshGrids()
    End Sub

    Private Sub BtnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEmail.Click
        Dim XPO As New CExport
        XPO.Title = "Tally Bets"
        ' The second title line stamps the export with the current local time in 12-hour form with
        ' AM/PM.
        XPO.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        XPO.Subject = XPO.Title
        ' Only the booked grid is exported.
        XPO.Export(Grid2)
    End Sub


    Private Sub Grid2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid2.MouseClick
        ' Right-clicks on either grid are passed to the shared HandleGridRightClick with the click
        ' position relative to the grid.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            HandleGridRightClick(CType(sender, System.Windows.Forms.DataGridView), e.X, e.Y)
        End If
    End Sub

    Private Sub Grid1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            HandleGridRightClick(CType(sender, System.Windows.Forms.DataGridView), e.X, e.Y)
        End If
    End Sub
End Class
