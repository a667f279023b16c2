''' <summary>
''' Shows one match's khadda results as a grid, with a permission check first. Each declared team
''' gets a heading row, one row per party with its summed result split into win or lose, and a
''' subtotal. Patti shares and transfer commission per receiving party come next, then a grand total
''' and a profit or loss label. RefreshGrid and FillPattiDetail share arTot and TotPL, so
''' FillPattiDetail runs after the team rows and before the grand total row and the sign flip. The
''' buttons print, preview or export the finished grid.
''' </summary>
Public Class fKhaddaSummary
    Public FI As CFormInfo
    ''' <summary>
    ''' Must be set before the form loads, because RefreshGrid uses it in every query and in CMatch.
    ''' </summary>
    Public MatchID As Integer

    ''' <summary>
    ''' Running sum of party results plus patti totals, reset on each refresh and negated before it
    ''' is shown.
    ''' </summary>
    Private TotPL As Decimal
    ''' <summary>
    ''' Indexed by grid column, and only 2 to 4 are used. RefreshGrid re-creates it so that totals
    ''' do not pile up across refreshes.
    ''' </summary>
    Private arTot(9) As Decimal

    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter moves focus like Tab, and Escape closes the form.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        ElseIf e.KeyCode = Keys.Escape Then
            Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Without the permission the form closes before any grid or query work is done.
        If mUser.HasPerm("RMAT.V", True) = False Then Close() : Exit Sub

        FI = New CFormInfo(Text, Me)

        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With

        ' RefreshGrid writes cells by index 0 to 4, so the columns must exist first.
        MakeGrids()
        RefreshGrid()

    End Sub

    Private Sub MakeGrids()
        With Grid
            With .Columns
                .Clear()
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
        End With
    End Sub

    Private Sub RefreshGrid()
        ' Limits rows to this match and to teams whose KhaddaMain row has Declared 'Y'.
        ' FillPattiDetail reuses the string, so both queries must keep the aliases a and pm.
        Dim sCnd As String = "a.MatchID = " & MatchID & " And pm.Declared ='Y'"

        Using ma As New CMatch(MatchID)
            lblMatchName.Text = ma.MatchName
            lblWonBy.Text = ma.WonBy
        End Using

        Grid.Rows.Clear()

        Using dt As New DataTable
            ' Gives one row per party per team, with column 4 holding the summed result. Ordering
            ' by team keeps each team's rows next to each other, which the inner loop relies on.
            FillTable(Conn, "Select a.PartyID,p.Party,a.TeamID,t.TeamName,Sum(ResultAmt) " & _
                            "from ((KhaddaTrans a Inner Join PartyMaster p on a.PartyID=p.PartyID) Inner Join TeamMaster t on a.TeamID=t.TeamID) " & _
                            "Inner Join KhaddaMain pm on a.TeamID=pm.TeamID and a.MatchID=pm.MatchID where " & sCnd & " group by a.PartyID,p.Party,a.TeamID,t.TeamName order by t.TeamName,a.TeamID,p.Party", dt, Nothing)
            ' The preset rows plus three added per team give exactly enough rows. For two teams
            ' with 3 and 2 parties, RowCount is 5 and 6 more are added. Rows 0 to 4 are team one's
            ' header, parties and subtotal, row 5 is blank, and rows 6 to 10 are team two.
            Grid.RowCount = dt.Rows.Count

            ReDim arTot(9)
            TotPL = 0
            Dim i, r As Integer
            Dim TeamID As Integer
            Dim TeamName As String, Score As Integer
            Dim CPt, j As Integer
            Dim WinAmt, LoseAmt As Decimal

            i = 0 : r = 0
            While i <= dt.Rows.Count - 1
                TeamID = dt.Rows(i).Item("TeamID") : TeamName = dt.Rows(i).Item("TeamName")
                ' The team's Runs value is shown in brackets on its heading row.
                Score = GetQryResultN(Conn, "Select Runs from KhaddaMain where TeamID=" & TeamID & " and MatchID=" & MatchID, Nothing)
                CPt = 0 : WinAmt = 0 : LoseAmt = 0

                Grid.Rows.Add()
                With Grid.Rows(r)
                    .DefaultCellStyle.Font = StdColors.Font12Bold
                    .DefaultCellStyle.BackColor = StdColors.SubHeading

                    .Cells(1).Value = TeamName & " (" & Score & ")"
                End With

                Dim dr As DataGridViewRow
                Dim dr2 As DataRow
                ' Takes every following row with the same TeamID. The exit at the table's end
                ' stops the condition from reading past the last row.
                Do While dt.Rows(i).Item("TeamID") = TeamID
                    r += 1
                    dr = Grid.Rows(r)
                    dr2 = dt.Rows(i)

                    CPt += 1
                    ' The party cell's Tag carries the PartyID.
                    dr.Cells(1).Tag = dr2.Item("PartyID")
                    dr.Cells(0).Value = CPt
                    dr.Cells(1).Value = dr2.Item("Party")
                    ' A result of -250 puts 250.00 in Lose Amt and -250.00 in Net. A result of 0
                    ' counts as a win.
                    If dr2.Item(4) >= 0 Then
                        dr.Cells(2).Value = Format(dr2.Item(4), "#0.00") : WinAmt += dr2.Item(4)
                    Else
                        dr.Cells(3).Value = Format(0 - dr2.Item(4), "#0.00") : LoseAmt = LoseAmt - dr2.Item(4)
                    End If
                    dr.Cells(4).Value = Format(dr2.Item(4), "#0.00")

                    ' Totals are rebuilt from the cell text through Val, and an empty win or lose
                    ' cell adds 0.
                    For j = 2 To 4
                        arTot(j) += Val(dr.Cells(j).Value)
                    Next
                    TotPL += dr2.Item(4)

                    i += 1
                    If i >= dt.Rows.Count Then
                        Exit Do
                    End If
                Loop

                ' The subtotal goes in the first of two added rows, and the second stays blank
                ' before the next team.
                r += 1
                Grid.Rows.Add(2)
                With Grid.Rows(r)
                    .DefaultCellStyle.Font = StdColors.Font12Bold
                    .DefaultCellStyle.BackColor = StdColors.SubTotal

                    .Cells(1).Value = "S.Total (" & TeamName & ")"
                    .Cells(2).Value = WinAmt.ToString("#0.00")
                    .Cells(3).Value = LoseAmt.ToString("#0.00")
                    ' Net equals the sum of that team's raw results.
                    .Cells(4).Value = Format((WinAmt - LoseAmt), "#0.00")
                End With
                r += 2
            End While
            ' Appends the patti rows and adds into arTot and TotPL, so it must come before the
            ' grand total row and the sign flip.
            FillPattiDetail(sCnd)

            ' Rows.Add(2) returns the index of the first new row, which takes the grand total.
            r = Grid.Rows.Add(2)
            With Grid.Rows(r)
                .DefaultCellStyle.BackColor = StdColors.GrandTotal
                .DefaultCellStyle.Font = StdColors.Font12Bold

                .Cells(1).Value = "Grand Total"
                For j = 2 To 4
                    .Cells(j).Value = arTot(j).ToString("#0.00")
                Next
            End With
        End Using

        ' Shown with the opposite sign to the summed results. Results of 1000 with a patti total
        ' of -200 give 800, shown as -800.00 and labelled Loss.
        TotPL = -TotPL

        If TotPL < 0 Then
            lblPLName.Text = "Loss"
        Else
            lblPLName.Text = "Profit"
        End If
        lblPLName.BackColor = GetAmtColor(TotPL)
        lblPL.Text = TotPL.ToString("#0.00")
    End Sub

    ''' <summary>
    ''' Loops over seven share kinds, sums each receiving party's share across source parties in a
    ''' dictionary, then adds one row per receiving party.
    ''' </summary>
    Private Sub FillPattiDetail(ByVal sCnd As String)
        Dim dic As New Dictionary(Of Integer, T_PartyAmt)
        Dim bNoTrfCom As Boolean = (Cfg("NoTrfCommCalc") = "1")

        Dim ta As T_PartyAmt
        Dim sPtPartyFld, sPtPerFld, sQty As String

        Dim col As Integer

        For col = 1 To 7

            sPtPartyFld = "" : sPtPerFld = "" : sQty = ""
            Select Case col
                ' Kinds 1 to 4 read Pt1 to Pt4, and kinds 5 and 6 read PPt1 and PPt2. Kind 7 reads
                ' the commission target and the difference of the two commission amounts.
                Case 1 To 4 'Patti1-4
                    sPtPartyFld = "mp.Pt" & col & "_PartyID"
                    sPtPerFld = "mp.Pt" & col & "_Per"
                    sQty = "Sum(a.ResultAmt)"
                Case 5, 6 'Pati5-6
                    sPtPartyFld = "mp.PPt" & col - 4 & "_PartyID"
                    sPtPerFld = "mp.PPt" & col - 4 & "_Per"
                    sQty = "Sum(a.ResultAmt)"
                Case 7 'Trf. Commission
                    sPtPartyFld = "mp.TrfCommTo_2"
                    sPtPerFld = "a.TComm_2"
                    sQty = "Sum((a.TCommAmt1_2-a.TCommAmt2_2))"
            End Select

            Using dt As New DataTable
                Dim sSql, sPtParty As String, iPtParty As Integer
                ' Grouping also by source party can give one receiving party several rows. Rows
                ' with no receiving party, a zero percent or status 'D' are left out.
                sSql = "Select " & sPtPartyFld & " as PtPartyID,p.Party," & sQty & " as Amt," & _
                                        "Max(" & sPtPerFld & ") as Patti_Per " & _
                                        "From ((KhaddaTrans a Inner Join KhaddaMain pm on a.MatchID=pm.MatchID And a.TeamID=pm.TeamID) " & _
                                        "Inner Join MatchPPt mp on a.MatchID=mp.MatchID And a.PartyID=mp.PartyID) " & _
                                        "Inner Join PartyMaster p on " & sPtPartyFld & "=p.PartyID " & _
                                        "Where " & sCnd & " and " & sPtPartyFld & "<>0 and " & sPtPerFld & "<>0 " & _
                                        "And (a.Status Is Null Or a.Status<>'D') " & _
                                        "Group By PtPartyID,p.Party,a.PartyID Order By p.Party,PtPartyID"
                FillTable(Conn, sSql, dt, Nothing)

                Dim i As Integer
                Dim PerAmt As Decimal
                i = 0
                Do While i <= dt.Rows.Count - 1
                    Dim dr As DataRow = dt.Rows(i)
                    iPtParty = dr.Item("PtPartyID") : sPtParty = dr.Item("Party") : PerAmt = 0

                    ' Rows with the same PtPartyID sit together because they share a party name in
                    ' the ordering. For an amount of 1000 at 10 percent, Pt kinds add -100 and PPt
                    ' kinds add +100. Commission is added as is.
                    Do While dr.Item("PtPartyID") = iPtParty
                        Select Case col
                            Case 1 To 4 'Patti1-4
                                PerAmt = PerAmt - eNullN(dr.Item("Amt")) * eNullN(dr.Item("Patti_Per")) / 100
                            Case 5, 6 'Pati5-6
                                PerAmt += eNullN(dr.Item("Amt")) * eNullN(dr.Item("Patti_Per")) / 100
                            Case 7 'Trf. Commission
                                PerAmt = PerAmt + eNullN(dr.Item("Amt"))
                        End Select
                        i += 1
                        If i >= dt.Rows.Count Then Exit Do
                        dr = dt.Rows(i)
                    Loop
                    ' A missing key makes the lookup throw, and the catch creates and stores a new
                    ' entry. Since T_PartyAmt is a class, the later += changes the stored entry.
                    Try
                        ta = dic.Item(iPtParty)
                    Catch ex As Exception
                        ta = New T_PartyAmt
                        ta.PartyID = iPtParty : ta.Party = sPtParty
                        ta.Amt = 0 : ta.CommAmt = 0
                        dic.Add(iPtParty, ta)
                    End Try

                    If col = 7 Then
                        ta.CommAmt += PerAmt
                    Else
                        ta.Amt += PerAmt
                    End If
                Loop
            End Using

        Next

        ' The section and its heading appear only when at least one share was found.
        If dic.Count > 0 Then
            Dim r As Integer = Grid.Rows.Add() : Dim gr As DataGridViewRow
            With Grid.Rows(r)
                .DefaultCellStyle.Font = StdColors.Font12Bold
                .DefaultCellStyle.BackColor = StdColors.SubHeading

                .Cells(1).Value = "Party Patti / T.Commission"
            End With

            Dim TotAmt As Decimal
            Dim iCnt, i As Integer

            iCnt = 0
            For Each ta In dic.Values
                iCnt += 1
                TotAmt = ta.Amt + ta.CommAmt
                r = Grid.Rows.Add() : gr = Grid.Rows(r)
                ' Here the PartyID is kept in the row Tag, not the cell Tag.
                gr.Tag = ta.PartyID
                gr.Cells(0).Value = iCnt
                gr.Cells(1).Value = ta.Party
                If TotAmt >= 0 Then
                    gr.Cells(2).Value = FmtAmt(TotAmt)
                Else
                    ' Math.Abs(-TotAmt) puts a negative total into Lose Amt as a positive figure.
                    gr.Cells(3).Value = FmtAmt(Math.Abs(-TotAmt))
                End If
                gr.Cells(4).Value = FmtAmt(TotAmt)
                ' Feeds the grand total row and the profit label that RefreshGrid writes after
                ' this returns.
                TotPL += TotAmt

                For i = 2 To 4
                    arTot(i) += Val(gr.Cells(i).Value)
                Next
            Next
        End If

    End Sub
    ''' <summary>
    ''' Only right clicks are forwarded, with the click position.
    ''' </summary>
    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            HandleGridRightClick(sender, e.X, e.Y)
        End If
    End Sub
    ''' <summary>
    ''' Exports the grid's current contents, titled with the time of export.
    ''' </summary>
    Private Sub Email()
        Dim ex As New CExport
        ex.Title = "Party Khadda Bets"
        ex.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        ex.Subject = ex.Title
        ex.Export(Grid)
    End Sub

    ''' <summary>
    ''' The print heading uses the form caption and the match name label.
    ''' </summary>
    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using pg As New CPrintGrid
            pg.Vars.Add("Title", Text)
            pg.Vars.Add("LTitle1", "Player: " & lblMatchName.Text)
            pg.PrintGrid(Grid, Preview)
        End Using
    End Sub

    ''' <summary>
    ''' The keys match the button captions added in Load.
    ''' </summary>
    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Preview"
                PrintGrid(True)
            Case "Print"
                PrintGrid(False)
            Case "E-Mail"
                Email()
            Case "Close"
                Close()
        End Select
    End Sub

    ''' <summary>
    ''' Holds one receiving party's totals: Amt from kinds 1 to 6 and CommAmt from kind 7, added
    ''' together per row.
    ''' </summary>
    Private Class T_PartyAmt
        Public PartyID As Integer
        Public Party As String
        Public Amt As Decimal
        Public CommAmt As Decimal
    End Class
End Class
