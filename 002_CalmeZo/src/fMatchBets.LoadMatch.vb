' Loads one match and its bets for a chosen day into a betting form, and mirrors the match header
' onto the MatchTrans form. LoadMatch reads the match and both team names, sets up labels, grid
' headers and the team, book and day lists, and then calls LoadMatchBets. LoadMatchBets locks or
' unlocks entry by the match's declared flag, fills Grid with that day's transactions, sums the
' team totals into m_CTTeam1 to m_CTTeam3, and stores the highest TransID in m_LastTransID.
' RefreshData compares that TransID with the database to decide whether to reload. MakeGrids has
' to run first, because both loaders address Grid and PGrid columns by index.
Partial Public Class fMatchBets
    Inherits System.Windows.Forms.Form

    Private Sub LoadMatch()
        Dim dt As New DataTable

        ' TeamMaster is joined twice so that both team names come back in one row, as T1 and T2;
        ' m_MatchID is concatenated into the text, so it has to be numeric.
        mProc2.FillTable(Conn, "Select First 1 a.*,t1.TeamName as T1,t2.TeamName as T2 from MatchMain a" & _
            " Inner Join TeamMaster t1 on a.Team1=t1.TeamID Inner Join TeamMaster t2 on a.Team2=t2.TeamID where MatchID=" & m_MatchID, dt, Nothing)

        ' When no match row is found, the labels and lists keep their old contents, but ClearData
        ' and LoadMatchBets below still run.
        If dt.Rows.Count > 0 Then

            Dim dr = dt.Rows(0)


            MatchTrans.TeamID1 = dr("Team1")
            MatchTrans.TeamID2 = dr("Team2")
            MatchTrans.TeamName1 = dr("T1")
            MatchTrans.TeamName2 = dr("T2")
            MatchTrans.MatchDate = dr("MatchDate")

            ' Choose is 1-based: MatchType 1 gives "One Day" and 4 gives "T-10". A value outside 1
            ' to 4 returns Nothing, so the match label ends with an empty second line.
            Dim MatchType As String = Choose(dr("MatchType"), "One Day", "Twenty-20", "Test Match", "T-10")

            Dim s As String = dr("T1") & " vs. " & dr("T2") & vbCrLf & MatchType

            MatchTrans.lblMatchName.Text = s
            MatchTrans.lblMatchDate.Text = "Match Date :  " & dr("MatchDate")

            lblAvgL.Text = FmtAmt(0)
            lblAvgK.Text = FmtAmt(0)
            lblTeamName1.Text = dr("T1")
            lblTeamName2.Text = dr("T2")

            ' Grid columns 8 and 9 are the Team1 and Team2 amount columns added by MakeGrids;
            ' their headers are replaced by the real team names.
            Grid.Columns(8).HeaderText = dr("T1")
            Grid.Columns(9).HeaderText = dr("T2")


            PGrid.Columns(1).HeaderText = dr("T1")
            PGrid.Columns(2).HeaderText = dr("T2")


            lblTeam1.Text = FmtAmt(0)
            lblTeam2.Text = FmtAmt(0)
            cmbTeam.Items.Clear()
            cmbTeam.Items.Add(New ComboItem(dr("T1"), CInt(dr("Team1"))))
            cmbTeam.Items.Add(New ComboItem(dr("T2"), CInt(dr("Team2"))))

            cmbBookNo.Items.Clear()
            ' Lists the book numbers this match already uses, in ascending order, leaving out book
            ' 0.
            FillListControl(Conn, "Select DISTINCT A.BOOKNO FROM MATCHTRANS A WHERE A.BOOKNO>0 And A.MATCHID=" & m_MatchID & " ORDER BY BOOKNO", cmbBookNo)

            ' "--All--" goes to index 0, and one more than the last book is appended as a fresh
            ' book. For books 1, 2 and 5 the list becomes --All--, 1, 2, 5, 6, and book 1 is
            ' selected. With no books, the last item is "--All--", Val gives 0, and 1 is appended
            ' and selected.
            cmbBookNo.Items.Insert(0, "--All--")
            cmbBookNo.Items.Add(Val(cmbBookNo.Items(cmbBookNo.Items.Count - 1)) + 1)
            cmbBookNo.SelectedIndex = 1

            cmbDay.Items.Clear()
            cmbDay.Items.Add("1")
            ' MatchType 3 gets five days, a DRAW choice with team id 201, and visible draw columns
            ' in both grids. Every other type has one day, and those columns are hidden.
            If dr("MatchType") = 3 Then
                lblTeamName3.Text = "DRAW"
                lblTeam3.Text = FmtAmt(0)
                lblTeam23.Text = FmtAmt(0)
                cmbDay.Items.Add("2")
                cmbDay.Items.Add("3")
                cmbDay.Items.Add("4")
                cmbDay.Items.Add("5")
                Grid.Columns(10).Visible = True
                cmbTeam.Items.Add(New ComboItem("DRAW", 201))
                PGrid.Columns(3).Visible = True
                MatchTrans.TestMatch = True
            Else
                lblTeamName3.Text = ""
                lblTeam3.Text = ""
                lblTeam23.Text = ""
                Grid.Columns(10).Visible = False
                PGrid.Columns(3).Visible = False
                MatchTrans.TestMatch = False
            End If
            ' Index 0 means day 1, because LoadMatchBets adds one to the index.
            cmbDay.SelectedIndex = 0

            ' Copied after the branch, so the third label on MatchTrans shows "DRAW" or blank to
            ' match this form.
            With MatchTrans
                .lblTeamName1.Text = lblTeamName1.Text
                .lblTeamName2.Text = lblTeamName2.Text
                .lblTeamName3.Text = lblTeamName3.Text
            End With
        End If

        ' Resets the entry fields, with the rate at zero and the first team preselected, and then
        ' loads the day's bets.
        ClearData()
        txtRate.Text = "0.0000"
        cmbTeam.SelectedIndex = 0
        LoadMatchBets()

    End Sub

    ''' <summary>
    ''' Adds 13 Grid columns and 4 PGrid columns. The loaders rely on this order: 8 to 10 are the
    ''' team and draw amounts, 11 is the entry time and 12 is the modification time.
    ''' </summary>
    Private Sub MakeGrids()
        With Grid.Columns
            .Clear()
            .Add("", "S.No.")
            .Add("", "Party")
            .Add("", "Rate")
            .Add("", "Amount")
            .Add("", "L/K")
            .Add("", "Team")
            .Add("", "C")
            .Add("", "Patti %")
            .Add("", "Team1")
            .Add("", "Team2")
            .Add("", "DRAW")
            .Add("", "Time")
            .Add("", "Mod Time")
        End With

        With Grid
            .Columns(0).Width = 50
            .Columns(1).Width = 200
            .Columns(2).Width = 70
            .Columns(3).Width = 110
            .Columns(4).Width = 40
            .Columns(5).Width = 120
            .Columns(6).Width = 25
            .Columns(7).Width = 55
            .Columns(8).Width = 120
            .Columns(9).Width = 120
            .Columns(10).Width = 120
            .Columns(11).Width = 150
            .Columns(12).Width = 150

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With

        With PGrid
            .Columns.Add("", "Party")
            .Columns.Add("", "Team1")
            .Columns.Add("", "Team2")
            .Columns.Add("", "DRAW")
            .Columns(0).Width = 90
            .Columns(1).Width = 88
            .Columns(2).Width = 88
            .Columns(3).Width = 88
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With
    End Sub

    Private Sub LoadMatchBets()

        ' Layout is held while the rows are filled and resumed at the end.
        SuspendLayout()

        Using dt1 As New DataTable
            FillTable(Conn, "Select * from MatchMain where MatchID=" & m_MatchID, dt1, Nothing)

            ' Expects the match row to exist. "Y" stores the winning team in m_WTeam and locks
            ' entry; any other value unlocks it.
            If dt1.Rows(0)("Declared") = "Y" Then
                m_Declared = True
                m_WTeam = dt1.Rows(0)("Win_Team")
                DisableMatch()
            Else
                m_Declared = False
                EnableMatch()
            End If
        End Using

        ' These totals are reset on every reload because the loop below adds to them.
        m_CTTeam1 = 0 : m_CTTeam2 = 0 : m_CTTeam3 = 0


        ' The day index is turned into the MatchDay number, so index 2 gives "3".
        Dim ChDate As String = cmbDay.SelectedIndex + 1
        Dim Wh1 = "a.MatchID=" & m_MatchID & " and a.MatchDay=" & ChDate


        ' Ordering by TransID keeps the grid in entry order, which the serial count and the jump
        ' to the last row depend on.
        Dim sql As String = "Select a.*,p.Party,t.TeamName from (MatchTrans a" & _
            " Inner Join PartyMaster p on a.PartyID=p.PartyID)" & _
            " Inner Join TeamMaster t on a.TeamID=t.TeamID" & _
            " where " & Wh1 & " order by a.TransID"

        Dim row, i As Integer

        Using dt As New DataTable

            FillTable(Conn, sql, dt, Nothing)

            Grid.Rows.Clear()
            ' Setting RowCount first creates every row, so Grid.Rows(i) exists for each data row.
            Grid.RowCount = dt.Rows.Count

            For i = 0 To dt.Rows.Count - 1


                ' Counts every row, deleted ones included; after the loop it is raised once more
                ' to give the next serial. For seven bets, txtSNo becomes 8.
                row += 1

                ' Totals add the negated Amt*_Show values for every row, whatever its Status. For
                ' example, Amt1_Show 500 subtracts 500 from m_CTTeam1.
                m_CTTeam1 += 0 - dt.Rows(i)("Amt1_Show")
                m_CTTeam2 += 0 - dt.Rows(i)("Amt2_Show")
                m_CTTeam3 += 0 - dt.Rows(i)("Amt3_Show")

                Dim dr = dt.Rows(i)
                With Grid.Rows(i)
                    ' Status "D" or "M" tints the whole row; any other status leaves the default
                    ' color.
                    If eNull(dt.Rows(i)("Status")) = "D" Then
                        .DefaultCellStyle.BackColor = StdColors.DeleteEntry
                    ElseIf eNull(dt.Rows(i)("Status")) = "M" Then
                        .DefaultCellStyle.BackColor = StdColors.ModifyEntry
                    End If

                    ' The tags carry the row's ids: TransID on the row, PartyID on the Party cell
                    ' and Status on the Rate cell. The Amount cell holds the raw Amount, while it
                    ' shows the formatted Amt_Show.
                    .Tag = dt.Rows(i)("TransID")
                    .Cells(1).Tag = dt.Rows(i)("PartyID")
                    .Cells(2).Tag = eNull(dt.Rows(i)("Status"))
                    .Cells(0).Value = eNullN(dt.Rows(i)("SrNo"))
                    .Cells(1).Value = dt.Rows(i)("Party")
                    .Cells(2).Value = Format(eNullN(dt.Rows(i)("Rate")), "#0.0000")
                    .Cells(3).Value = FmtAmtC(eNullN(dt.Rows(i)("Amt_Show")))
                    .Cells(3).Tag = dt.Rows(i)("Amount")
                    .Cells(4).Value = dt.Rows(i)("LK")
                    .Cells(5).Value = dt.Rows(i)("TeamName")

                    ' In the C column, a negative value in any of the four commission fields gives
                    ' green, even if another is positive. Otherwise any positive value gives pink,
                    ' and all zero or null gives white.
                    If eNullN(dr("Comm")) < 0 Or eNullN(dr("TComm")) < 0 Or eNullN(dr("Comm2")) < 0 Or eNullN(dr("TComm2")) < 0 Then
                        .Cells(6).Style.BackColor = Color.Green
                    ElseIf eNullN(dr("Comm")) > 0 Or eNullN(dr("TComm")) > 0 Or eNullN(dr("Comm2")) > 0 Or eNullN(dr("TComm2")) > 0 Then
                        .Cells(6).Style.BackColor = Color.Pink
                    Else
                        .Cells(6).Style.BackColor = Color.White
                    End If

                    ' The five patti percentages are summed and shown only when nonzero; 10 and 5
                    ' show as 15.
                    Dim Pat As Decimal = eNullN(dr("Self_Patti_Per")) + eNullN(dr("Patti_Per")) + eNullN(dr("Patti_Per2")) + eNullN(dr("Patti_Per3")) + eNullN(dr("Patti_Per4"))
                    If Pat <> 0 Then .Cells(7).Value = Pat
                    ' Cells show the negated per-team amounts, so a stored 300 appears as -300.
                    .Cells(8).Value = FmtAmt(0 - dt.Rows(i)("Amt1"))
                    .Cells(9).Value = FmtAmt(0 - dt.Rows(i)("Amt2"))
                    .Cells(10).Value = FmtAmt(0 - dt.Rows(i)("Amt3"))
                    .Cells(11).Value = Trim(dt.Rows(i)("TransTime")) & " " & CDate(dt.Rows(i)("TransDate")).ToString("dd/MM")

                    ' The modification time is filled only when EdTime is present; otherwise the
                    ' cell stays empty.
                    If eNull(dt.Rows(i)("EdTime")) <> "" Then
                        .Cells(12).Value = CDate(dt.Rows(i)("EdTime")).ToString("hh:mm:ss tt dd/MM")
                    End If

                    ' Each letter found in EdStatus tints one cell: P the Party cell, R Rate, A
                    ' Amount, L the L/K cell and T Team.
                    Dim EdStat As String = eNull(dt.Rows(i)("EdStatus"))
                    If Not String.IsNullOrEmpty(EdStat) Then
                        If EdStat.Contains("P") Then .Cells(1).Style.BackColor = Color.LightPink
                        If EdStat.Contains("R") Then .Cells(2).Style.BackColor = Color.LightPink
                        If EdStat.Contains("A") Then .Cells(3).Style.BackColor = Color.LightPink
                        If EdStat.Contains("L") Then .Cells(4).Style.BackColor = Color.LightPink
                        If EdStat.Contains("T") Then .Cells(5).Style.BackColor = Color.LightPink
                    End If

                End With
            Next

        End Using

        row += 1
        txtSNo.Text = row
        CalcTotals()
        ' The maximum is taken over all of MATCHTRANS, not just this match, so an entry saved in
        ' any match makes RefreshData reload.
        m_LastTransID = GetQryResultN(Conn, "SELECT MAX(TRANSID) FROM MATCHTRANS", Nothing)

        ResumeLayout()

    End Sub

    ''' <summary>
    ''' The checks run in order, and the first failure shows a message, focuses that field and
    ''' stops. Val treats non-numeric text as 0, so "abc" counts as not entered.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As System.EventArgs) Handles btnAdd.Click
        If String.IsNullOrEmpty(txtParty.Text) Then
            MsgBox("Party not selected.", MsgBoxStyle.Exclamation)
            txtParty.Focus()
            Exit Sub
        End If

        ' The party text alone is not enough; it must also have been resolved to a nonzero
        ' m_PartyID.
        If m_PartyID = 0 Then
            MsgBox("Party not selected.", MsgBoxStyle.Exclamation)
            txtParty.Focus()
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

        If String.IsNullOrEmpty(txtLK.Text) Then
            MsgBox("L/K not entered.", MsgBoxStyle.Exclamation)
            txtLK.Focus()
            Exit Sub
        End If

        If String.IsNullOrEmpty(cmbTeam.Text) Then
            MsgBox("Team not selected.", MsgBoxStyle.Exclamation)
            cmbTeam.Focus()
            Exit Sub
        End If
        AddRec()
    End Sub

    ''' <summary>
    ''' Called by fMatchTrans's timer: the bets are reloaded when an entry was saved elsewhere since
    ''' this panel last loaded or saved, which moves the highest TransID. Not while a bet is loaded
    ''' for change, as the reload would put the next serial number in txtSNo, which AddRec saves.
    ''' </summary>
    Public Sub RefreshData()
        If m_TransID <> 0 Then Exit Sub
        If GetQryResultN(Conn, "SELECT MAX(TRANSID) FROM MATCHTRANS", Nothing) = m_LastTransID Then Exit Sub
        LoadMatchBets()
        ' Moves the current cell to the last row, so the newest bet is in view after the reload.
        If Grid.RowCount > 0 Then Grid.CurrentCell = Grid.Rows(Grid.RowCount - 1).Cells(0)
    End Sub

    ''' <summary>
    ''' A declared match takes no new bets and no changes; its party summary can be opened.
    ''' </summary>
    Private Sub DisableMatch()
        EnableEntry(False)
    End Sub

    Private Sub EnableMatch()
        EnableEntry(True)
    End Sub

    ''' <summary>
    ''' The party summary button is always set opposite to the entry controls, so it is usable only
    ''' while entry is locked.
    ''' </summary>
    Private Sub EnableEntry(ByVal bEnable As Boolean)
        For Each c As Control In New Control() {txtRate, txtAmount, txtLK, cmbTeam, txtParty, btnAdd}
            c.Enabled = bEnable
        Next
        btnPartySummary.Enabled = Not bEnable
    End Sub

End Class
