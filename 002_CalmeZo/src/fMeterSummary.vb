''' <summary>
''' Shows one match's results, picked by MatchID, as a grid: a block per declared team with each
''' party's win, lose and net amounts and a team subtotal, then a block of party patti and transfer
''' commission amounts, then a grand total. MatchID has to be set before the form loads, because
''' Load checks permission, builds the columns and then calls RefreshGrid once. RefreshGrid fills
''' the team blocks and then calls FillPattiDetail. Both add into the shared arTot and TotPL, so the
''' grand total row and the profit/loss labels include the patti rows. The toolbar keys added in
''' Load route to print, preview, export and close.
''' </summary>
Public Class fMeterSummary
    Public FI As CFormInfo
    Public MatchID As Integer
    ''' <summary>
    ''' Running signed sum of every net amount written to the grid; RefreshGrid flips its sign to
    ''' show profit or loss.
    ''' </summary>
    Private TotPL As Decimal      'Totaling on Form
    ''' <summary>
    ''' Only slots 2 to 4 are used, matching the Win, Lose and Net grid columns by index.
    ''' </summary>
    Private arTot(9) As Decimal

    Private Sub fPartySBets_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter moves focus on by sending a Tab keystroke, and Escape closes the form; both mark
        ' the key handled.
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}") : e.Handled = True : Exit Sub
        If e.KeyCode = Keys.Escape Then Me.Close() : e.Handled = True : Exit Sub
    End Sub

    Private Sub fPartySBets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Closes the form before any grid setup if the user lacks the permission.
        If mMain.mUser.HasPerm("RMAT.V", True) = False Then Me.Close() : Exit Sub
        FI = New CFormInfo(Me.Text, Me)
        'Populate buttonarray
        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With
        ' Columns must exist before RefreshGrid, which writes cells by index 0 to 4.
        MakeGrids()
        RefreshGrid()
    End Sub

    Private Sub MakeGrids()
        With Grid.Columns
            .Clear()
            ' Column order fixes the indexes used everywhere: 0 serial, 1 party or heading, 2 win,
            ' 3 lose, 4 net.
            .Add("", "S.No.")
            .Add("", "Party")
            .Add("", "Win Amt.")
            .Add("", "Lose Amt.")
            .Add("", "Net Amount")
        End With
        With Grid
            .Columns(0).Width = 100
            .Columns(1).Width = 400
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
        Dim dt As DataTable
        Dim cnd As String
        Dim TeamID As Integer
        Dim r, c, x As Integer
        Dim sTeamName As String
        Dim Runs As Integer
        Dim WinAmt, LoseAmt As Decimal
        Using oMatch As New CMatch(Me.MatchID)
            lblMatchName.Text = oMatch.MatchName
            lblWonBy.Text = oMatch.WonBy
        End Using
        'Declared + Teams
        cnd = "a.MatchID=" & Me.MatchID & " and pm.Declared='Y'"
        dt = New DataTable
        Try
            ' One row per party per declared team, with the summed ResultAmt in field 4, ordered
            ' by team name and then TeamID so each team's rows are contiguous; the grouping loop
            ' below depends on that order.
            FillTable(Conn, "Select a.PartyID,p.Party,a.TeamID,t.TeamName,Sum(ResultAmt)" _
                & " from ((MeterTrans a Inner Join PartyMaster p on a.PartyID=p.PartyID)" _
                & " Inner Join TeamMaster t on a.TeamID=t.TeamID)" _
                & " Inner Join MeterMain pm on a.TeamID=pm.TeamID and a.MatchID=pm.MatchID where " & cnd _
                & " group by a.PartyID,p.Party,a.TeamID,t.TeamName" _
                & " order by t.TeamName,a.TeamID,p.Party", dt, Nothing)
            Grid.Rows.Clear()
            ' Rows are written by the running index c rather than by the index Rows.Add returns,
            ' so rows added later only extend the grid past what c reaches.
            Grid.RowCount = dt.Rows.Count
            ' ReDim zeroes the totals so each refresh starts clean.
            ReDim arTot(9)
            TotPL = 0
            r = 0
            c = 0
            Do While r <= dt.Rows.Count - 1
                TeamID = CInt(dt.Rows(r)("TeamID"))
                sTeamName = CStr(dt.Rows(r)("TeamName"))
                ' Runs for the team come from a separate query and appear in the heading, e.g.
                ' "TeamA (150)".
                Runs = CInt(GetQryResultN(Conn, "Select Runs from MeterMain where TeamID=" & TeamID & " and MatchID=" & Me.MatchID, Nothing))
                WinAmt = 0 : LoseAmt = 0
                x = 0
                Grid.Rows.Add()
                With Grid.Rows(c)
                    .DefaultCellStyle.Font = StdColors.Font12Bold
                    .DefaultCellStyle.BackColor = StdColors.SubHeading
                    .Cells(1).Value = sTeamName & " (" & Runs & ")"
                End With
                ' Consumes consecutive rows with the same TeamID; the exit check stops the loop
                ' from reading past the last row.
                Do While dt.Rows(r)("TeamID") = TeamID
                    c += 1
                    With Grid.Rows(c)
                        x += 1
                        .Cells(1).Tag = dt.Rows(r)("PartyID")
                        .Cells(0).Value = x
                        .Cells(1).Value = dt.Rows(r)("Party")
                        ' Sign picks the column: 250 goes to Win as 250.00, while -120 goes to
                        ' Lose as 120.00 and adds 120 to LoseAmt; Net keeps the signed value.
                        If dt.Rows(r)(4) >= 0 Then
                            .Cells(2).Value = Format(dt.Rows(r)(4), "#0.00")
                            WinAmt += dt.Rows(r)(4)
                        Else
                            .Cells(3).Value = Format(0 - dt.Rows(r)(4), "#0.00")
                            LoseAmt -= dt.Rows(r)(4)
                        End If
                        .Cells(4).Value = Format(dt.Rows(r)(4), "#0.00")
                        For i As Integer = 2 To 4
                            ' Totals are taken back from the cell text with Val, so an empty Win
                            ' or Lose cell counts as 0 and Lose adds as a positive figure.
                            arTot(i) += Val(.Cells(i).Value)
                        Next
                        TotPL += dt.Rows(r)(4)
                    End With
                    r += 1
                    If r >= dt.Rows.Count Then Exit Do
                Loop
                'Add SubTotal
                Grid.Rows.Add(2)
                ' Of the two appended rows, the subtotal takes c+1, c+2 stays blank as a spacer,
                ' and c += 2 makes it the next team's heading row.
                With Grid.Rows(c + 1)
                    .DefaultCellStyle.Font = StdColors.Font12Bold
                    .DefaultCellStyle.BackColor = StdColors.SubTotal
                    .Cells(1).Value = "Total (" & sTeamName & ")"
                    .Cells(2).Value = WinAmt.ToString("#0.00")
                    .Cells(3).Value = LoseAmt.ToString("#0.00")
                    ' Example: Win 250 and Lose 120 give a net of 130.00.
                    .Cells(4).Value = Format(WinAmt - LoseAmt, "#0.00")
                End With
                c += 2
            Loop

            'Patti/Comm Amout
            FillPattiDetail(cnd)

            'GrandTotal
            c = Grid.Rows.Add(2)
            ' The grand total goes on the first of the two rows just appended; by now arTot
            ' already holds the patti rows from FillPattiDetail.
            With Grid.Rows(c)
                .DefaultCellStyle.BackColor = StdColors.GrandTotal
                .DefaultCellStyle.Font = StdColors.Font12Bold
                .Cells(1).Value = "Grand Total"
                For i As Integer = 2 To 4
                    .Cells(i).Value = arTot(i).ToString("#0.00")
                Next
            End With
        Finally
            ' The table is disposed even if the query or the grid filling throws, and the
            ' exception still propagates.
            If dt IsNot Nothing Then dt.Dispose()
        End Try

        'Profit/Loss
        TotPL = 0 - TotPL
        ' After the flip, a parties' net of +130 becomes -130 and shows as Loss 130-style
        ' negative, while a negative parties' net shows as Profit.
        If TotPL < 0 Then lblPLName.Text = "Loss" Else lblPLName.Text = "Profit"
        lblPLName.BackColor = GetAmtColor(TotPL)
        lblPL.Text = TotPL.ToString("#0.00")
    End Sub

    ''' <summary>
    ''' Runs seven queries, one per share slot, adds each receiving party's amounts into a
    ''' dictionary keyed by party ID, then appends a heading and one row per party while adding to
    ''' arTot and TotPL. sCnd is RefreshGrid's match and declared-team filter.
    ''' </summary>
    Private Sub FillPattiDetail(ByVal sCnd As String)
        Dim ht As New Dictionary(Of Integer, T_PartyAmt)
        Dim xPA As T_PartyAmt
        Dim sPrefix, sAmt, sComm As String
        Dim sQry As String
        Dim c, i, r As Integer
        Dim PartyID As Integer
        Dim sParty As String
        Dim PattiAmt As Decimal
        Dim dt As DataTable
        Dim dr As DataRow

        For A As Integer = 1 To 7
            sPrefix = ""
            sAmt = "" : sComm = ""
            ' Column names are built from A: for example, A=3 gives mp.Pt3_PartyID and mp.Pt3_Per,
            ' A=6 gives mp.PPt2_PartyID, and A=7 uses the transfer commission fields with no
            ' percentage.
            Select Case A
                Case 1, 2, 3, 4
                    sPrefix = "Pt" & A
                    sAmt = "Sum(a.ResultAmt)" : sComm = "mp." & sPrefix & "_Per"
                    sPrefix = "mp." & sPrefix & "_PartyID"
                Case 5, 6
                    sPrefix = "PPt" & A - 4
                    sAmt = "Sum(a.ResultAmt)" : sComm = "mp." & sPrefix & "_Per"
                    sPrefix = "mp." & sPrefix & "_PartyID"

                Case 7   'Transfer Comm: Update Comm.
                    sPrefix = "mp.TrfCommTo_2"
                    sAmt = "Sum((a.TCommAmt1_2-a.TCommAmt2_2))"
                    sComm = "a.TComm_2"
            End Select
            dt = New DataTable
            Try
                ' Grouped by receiving and source party, so each row is one source party's summed
                ' amount with its highest percentage. Rows with a zero party ID or zero percentage
                ' and rows with Status 'D' are left out, and the ordering keeps each receiving
                ' party's rows together.
                sQry = "Select " & sPrefix & " as PtPartyID,p.Party," & sAmt & " as Amt,Max(" & sComm & ") as Patti_Per" _
                    & " From ((MeterTrans a Inner Join MeterMain pm on a.MatchID=pm.MatchID And a.TeamID=pm.TeamID)" _
                    & " Inner Join MatchPPt mp on a.MatchID=mp.MatchID And a.PartyID=mp.PartyID)" _
                    & " Inner Join PartyMaster p on " & sPrefix & "=p.PartyID" _
                    & " Where " & sCnd & " and " & sPrefix & "<>0 and " & sComm & "<>0 And (a.Status Is Null Or a.Status<>'D')" _
                    & " Group By PtPartyID,p.Party,a.PartyID" _
                    & " Order By p.Party,PtPartyID"
                FillTable(Conn, sQry, dt, Nothing)
                r = 0
                Do While r <= dt.Rows.Count - 1
                    dr = dt.Rows(r)
                    PartyID = dr("PtPartyID")
                    sParty = CStr(dr("Party"))
                    PattiAmt = 0
                    ' Consumes consecutive rows for the same receiving party, stopping at the end
                    ' of the table.
                    Do While dr("PtPartyID") = PartyID
                        Select Case A
                            Case 1, 2, 3, 4
                                ' With Amt 1000 and 10 percent, a Pt slot gives -100, a PPt slot
                                ' gives +100, and slot 7 adds Amt as it stands.
                                PattiAmt -= eNullN(dr("Amt")) * eNullN(dr("Patti_Per")) / 100
                            Case 5, 6
                                PattiAmt += eNullN(dr("Amt")) * eNullN(dr("Patti_Per")) / 100
                            Case 7   'Transfer Comm: Update Comm.
                                PattiAmt += eNullN(dr("Amt"))
                        End Select
                        r += 1
                        If r >= dt.Rows.Count Then Exit Do
                        dr = dt.Rows(r)
                    Loop
                    'Add Party to Dictionary
                    Try
                        ' A missing key throws, and the catch creates and registers a new entry;
                        ' because T_PartyAmt is a class, the changes to xPA below update the
                        ' stored entry.
                        xPA = ht(PartyID)
                    Catch ex As Exception
                        xPA = New T_PartyAmt
                        With xPA
                            .PartyID = PartyID
                            .Party = sParty
                            .Amt = 0 : .CommAmt = 0
                        End With
                        ht.Add(PartyID, xPA)
                    End Try
                    ' Slot 7 goes to CommAmt and the others to Amt; the two are summed for
                    ' display.
                    If A = 7 Then xPA.CommAmt += PattiAmt Else xPA.Amt += PattiAmt
                Loop
            Finally
                If dt IsNot Nothing Then dt.Dispose()
            End Try
        Next
        ' The heading and rows appear only if some slot produced a row.
        If ht.Count > 0 Then
            r = Grid.Rows.Add()
            With Grid.Rows(r)
                .DefaultCellStyle.Font = StdColors.Font12Bold
                .DefaultCellStyle.BackColor = StdColors.SubHeading
                .Cells(1).Value = "Party Patti / T.Commission"
            End With
            c = 0
            For Each xPA In ht.Values
                c += 1
                ' A positive combined amount goes to Win and a negative one goes to Lose as its
                ' magnitude; Net stays signed.
                PattiAmt = xPA.Amt + xPA.CommAmt
                r = Grid.Rows.Add()
                With Grid.Rows(r)
                    ' Here the party ID is kept on the row's Tag, while team party rows keep it on
                    ' the party cell's Tag.
                    .Tag = xPA.PartyID
                    .Cells(0).Value = c
                    .Cells(1).Value = xPA.Party
                    If PattiAmt >= 0 Then
                        .Cells(2).Value = FmtAmt(PattiAmt)  'Amt
                    Else
                        .Cells(3).Value = FmtAmt(Math.Abs(0 - PattiAmt))  'Amt
                    End If
                    .Cells(4).Value = FmtAmt(PattiAmt)  'Net Amt
                    ' Adds to TotPL before RefreshGrid flips its sign.
                    TotPL += PattiAmt
                    For i = 2 To 4
                        arTot(i) += Val(.Cells(i).Value)
                    Next
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mutable reference type, so a value fetched from the dictionary can be updated in place.
    ''' </summary>
    Private Class T_PartyAmt    'Used to make Dictionary of Party-Patti Comm
        Public PartyID As Integer
        Public Party As String
        Public Amt As Decimal
        Public CommAmt As Decimal
    End Class

    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Only the right button is passed on, with the click coordinates, to HandleGridRightClick.
        If e.Button = Windows.Forms.MouseButtons.Right Then HandleGridRightClick(sender, e.X, e.Y)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        ' Uses the form caption as the title and the match name on the "LTitle1" line; Preview
        ' chooses between preview and direct printing.
        Using p As New CPrintGrid
            p.Vars.Add("Title", Me.Text)
            p.Vars.Add("LTitle1", "Player: " & Me.lblMatchName.Text)
            p.PrintGrid(Me.Grid, Preview)
        End Using
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PrintGrid(True)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PrintGrid(False)
    End Sub

    Private Sub Email()
        Dim ex As New CExport
        ex.Title = "Party Meter Bets"
        ' The second title line stamps the current date and time in day/month/year order.
        ex.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        ex.Subject = ex.Title
        ex.Export(Me.Grid)
    End Sub
    Private Sub uba1_Click(ByVal sender As System.Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        ' Keys match the button captions added in Load.
        Select Case e.Key
            Case "Preview" : PrintGrid(True)
            Case "Print" : PrintGrid(False)
            Case "E-Mail" : Email()
            Case "Close" : Me.Close()
        End Select
    End Sub
End Class
