''' <summary>
''' Shows a per-party result summary for one cup, with win, loss, commission and net amounts and an
''' overall profit or loss figure. CupID and DeclareMode must be set before the form loads, because
''' Load reads both. Load checks a permission and then builds the grid columns. It then fills the
''' grid either as one flat list or grouped by team, depending on DeclareMode. Double-clicking a
''' party row opens that party's bets for the same cup, and the toolbar buttons print, preview,
''' e-mail or close the form.
''' </summary>
Public Class fCupPSummary
    Public FI As CFormInfo
    Private _CupID As Integer
    Public Property CupID() As Integer
        Get
            Return _CupID
        End Get
        Set(ByVal value As Integer)
            _CupID = value
        End Set
    End Property

    Private _DeclareMode As Integer
    ''' <summary>
    ''' A value of 1 makes Load fill the team-grouped view from RefreshGrid2, and any other value,
    ''' including the default 0, gives the flat per-party list.
    ''' </summary>
    Public Property DeclareMode() As Integer
        Get
            Return _DeclareMode
        End Get
        Set(ByVal value As Integer)
            _DeclareMode = value
        End Set
    End Property
    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter is turned into a Tab keystroke so it moves focus to the next control, and Escape
        ' closes the form.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub
    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The permission check runs before anything is built, so a user without it never sees
        ' data; Exit Sub stops the rest of Load after Close.
        If mMain.mUser.HasPerm("RMAT.V", True) = False Then Me.Close() : Exit Sub
        FI = New CFormInfo(Me.Text, Me)

        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With

        MakeGrids()
        If DeclareMode = 1 Then
            RefreshGrid2()
        Else
            RefreshGrid()
        End If
    End Sub
    ''' <summary>
    ''' Both refresh methods write by fixed column index: 0 serial number, 1 party (its Tag holds
    ''' PartyID), 2 win, 3 lose, 4 commission, 5 net.
    ''' </summary>
    Private Sub MakeGrids()
        With Grid.Columns
            .Clear()
            .Add("", "S.No.")
            .Add("", "Party")
            .Add("", "Win Amt.")
            .Add("", "Lose Amt.")
            .Add("", "Comm.")
            .Add("", "Net Amount")
        End With

        With Grid
            .Columns(0).Width = 50
            .Columns(1).Width = 200
            .Columns(2).Width = 100
            .Columns(3).Width = 100
            .Columns(4).Width = 100
            .Columns(5).Width = 100

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With
    End Sub
    ''' <summary>
    ''' Fills one row per party with sums over all of the cup's transactions, then a blank row, then
    ''' the grand total in the last row, which is why RowCount is the data row count plus 2.
    ''' </summary>
    Private Sub RefreshGrid()
        Dim i As Integer, Sno As Integer
        Dim WBy As Decimal, PL As Decimal
        Dim ColT(9) As Decimal
        Using c As New CCup(CupID)
            lblMatchName.Text = c.CupName
        End Using

        Using dt As New DataTable
            mProc2.FillTable(mMain.Conn, _
                "Select a.PartyID,p.Party,Sum(ResultAmt),Sum(CommAmt),Sum(Amount) from CupTrans a " & _
                "Inner Join PartyMaster p on a.PartyID=p.PartyID where a.CupID=" & CupID & _
                " group by a.PartyID,p.Party", _
                dt, Nothing)

            Grid.RowCount = dt.Rows.Count + 2

            For i = 0 To dt.Rows.Count - 1
                Sno += 1
                With Grid.Rows(i)
                    .Cells(1).Tag = dt.Rows(i).Item("PartyID")
                    .Cells(0).Value = Sno
                    .Cells(1).Value = dt.Rows(i).Item("Party")

                    ' The summed result goes to Win when it is zero or more, and to Lose as a
                    ' positive number otherwise. For example, a result of -150 with commission 5
                    ' shows Lose 150.00, Comm. 5.00 and Net -145.00.
                    If dt.Rows(i).Item(2) >= 0 Then
                        .Cells(2).Value = Format(dt.Rows(i).Item(2), "#0.00")
                    Else
                        .Cells(3).Value = Format(0 - dt.Rows(i).Item(2), "#0.00")
                    End If
                    .Cells(4).Value = Format(dt.Rows(i).Item(3), "#0.00")
                    .Cells(5).Value = Format(dt.Rows(i).Item(2) + dt.Rows(i).Item(3), "#0.00")

                    Dim q As Integer
                    For q = 2 To 5
                        ' Totals are taken from the formatted cell text, so they add up the
                        ' rounded two-decimal values shown in the cells.
                        ColT(q) += Val(.Cells(q).Value)
                    Next

                    WBy += dt.Rows(i).Item(4)
                    ' PL is the negated sum of the parties' nets, so the -145 net in the example
                    ' above adds 145 to PL. A negative PL means Loss and zero or more means
                    ' Profit.
                    PL -= dt.Rows(i).Item(2) + dt.Rows(i).Item(3)
                End With
            Next
        End Using

        With Grid.Rows(Grid.RowCount - 1)
            .DefaultCellStyle.BackColor = mMain.StdColors.GrandTotal
            .DefaultCellStyle.Font = mMain.StdColors.Font12Bold

            .Cells(1).Value = "Grand Total"
            Dim i2 As Integer
            For i2 = 2 To 5
                .Cells(i2).Value = ColT(i2).ToString("#0.00")
            Next

            If PL < 0 Then
                lblPLName.Text = "Loss"
            Else
                lblPLName.Text = "Profit"
            End If
            lblPLName.BackColor = mMain.GetAmtColor(PL)
            lblPL.Text = PL.ToString("#0.00")
        End With
    End Sub
    ''' <summary>
    ''' Fills the grid grouped by team, giving each team a heading row, its party rows, a subtotal
    ''' row and a blank row, with the grand total in the final row.
    ''' </summary>
    Private Sub RefreshGrid2()
        Dim i As Integer, TeamID As Integer, TRow As Integer
        Dim WBy As Decimal, PL As Decimal
        Dim ColT() As Decimal, ColST() As Decimal
        Using c As New CCup(CupID)
            lblMatchName.Text = c.CupName
        End Using

        Dim SNo2 As Integer
        Dim TeamName As String
        Dim i2 As Integer

        Using dt As New DataTable
            ' The inner join to CupDeclare keeps only teams that have a declare record for this
            ' cup. Ordering by team name and then TeamID keeps each team's rows together, and the
            ' inner loop depends on that.
            mProc2.FillTable(mMain.Conn, _
                "Select a.PartyID,a.TeamID,p.Party,t.TeamName,Sum(ResultAmt),Sum(CommAmt),Sum(Amount) from " & _
                "((CupTrans a Inner Join PartyMaster p on a.PartyID=p.PartyID) " & _
                "Inner Join CupDeclare d on a.CupID=d.CupID And a.TeamID=d.TeamID) " & _
                "Inner Join TeamMaster t on a.TeamID=t.TeamID " & _
                "where a.CupID=" & CupID & _
                " group by a.TeamID,t.TeamName,a.PartyID,p.Party order by t.Teamname,a.TeamID,p.Party", _
                dt, Nothing)

            ' The extra 1 is the grand total row, and each team later adds 3 rows for its heading,
            ' subtotal and blank row. Two teams with 3 and 2 parties give 5 + 1 + 6 = 12 rows:
            ' rows 0-5 hold team one, rows 6-10 hold team two, and row 11 holds the grand total.
            Grid.RowCount = dt.Rows.Count + 1
            ReDim ColT(Grid.ColumnCount)

            i = 0
            ' TRow starts at -1 because it is increased before each write, so the first team
            ' heading lands on row 0.
            TRow = -1
            Do While i < dt.Rows.Count
                Grid.RowCount += 3
                TRow += 1
                TeamID = dt.Rows(i).Item("TeamID")
                SNo2 = 0
                TeamName = dt.Rows(i).Item("TeamName")

                With Grid.Rows(TRow)
                    .DefaultCellStyle.Font = mMain.StdColors.Font12Bold
                    .DefaultCellStyle.BackColor = mMain.StdColors.SubHeading
                    .Cells(1).Value = TeamName
                End With

                ' Redimensioning clears the subtotals for each new team, while ColT keeps
                ' accumulating across all teams.
                ReDim ColST(Grid.ColumnCount)
                ' Moves through consecutive rows while the TeamID stays the same. Result,
                ' commission and amount sit at positions 4, 5 and 6 here because TeamID and
                ' TeamName come before them.
                Do While i < dt.Rows.Count AndAlso dt.Rows(i).Item("TeamID") = TeamID
                    TRow += 1
                    SNo2 += 1

                    With Grid.Rows(TRow)
                        .Cells(1).Tag = dt.Rows(i).Item("PartyID")
                        .Cells(0).Value = SNo2
                        .Cells(1).Value = dt.Rows(i).Item("Party")

                        If dt.Rows(i).Item(4) >= 0 Then
                            .Cells(2).Value = Format(dt.Rows(i).Item(4), "#0.00")
                        Else
                            .Cells(3).Value = Format(0 - dt.Rows(i).Item(4), "#0.00")
                        End If
                        .Cells(4).Value = Format(dt.Rows(i).Item(5), "#0.00")
                        .Cells(5).Value = Format(dt.Rows(i).Item(4) + dt.Rows(i).Item(5), "#0.00")

                        Dim q As Integer
                        For q = 2 To 5
                            ColT(q) += Val(.Cells(q).Value)
                            ColST(q) += Val(.Cells(q).Value)
                        Next

                        WBy += dt.Rows(i).Item(6)
                        PL -= dt.Rows(i).Item(4) + dt.Rows(i).Item(5)
                    End With

                    i += 1
                Loop

                TRow += 1
                With Grid.Rows(TRow)
                    .DefaultCellStyle.Font = mMain.StdColors.Font12Bold
                    .DefaultCellStyle.BackColor = mMain.StdColors.SubTotal
                    .Cells(1).Value = "Total (" & TeamName & ")"

                    For i2 = 2 To 5
                        .Cells(i2).Value = ColST(i2).ToString("#0.00")
                    Next
                End With
                ' Skips the blank separator row, so the next team's heading lands one row further
                ' down.
                TRow += 1
            Loop
        End Using

        With Grid

            With .Rows(.RowCount - 1)
                .DefaultCellStyle.BackColor = mMain.StdColors.GrandTotal
                .DefaultCellStyle.Font = mMain.StdColors.Font12Bold

                .Cells(1).Value = "Grand Total"
                For i2 = 2 To 5
                    .Cells(i2).Value = ColT(i2).ToString("#0.00")
                Next

                If PL < 0 Then
                    lblPLName.Text = "Loss"
                Else
                    lblPLName.Text = "Profit"
                End If
                lblPLName.BackColor = mMain.GetAmtColor(PL)
                lblPL.Text = PL.ToString("#0.00")
            End With
        End With
    End Sub
    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub
        ' Only party rows get a PartyID Tag, so double-clicks on headings, totals and blank rows
        ' do nothing.
        If Grid.Rows(e.RowIndex).Cells(1).Tag Is Nothing Then Exit Sub
        Dim F As New fCupPartyBets
        F.CupID = Me.CupID
        F.PartyID = Grid.Rows(e.RowIndex).Cells(1).Tag
        F.MdiParent = fMain
        F.Show()
    End Sub
    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then mMain.HandleGridRightClick(sender, e.X, e.Y)
    End Sub
    ''' <summary>
    ''' The form title, the cup name and the won-by label are passed as named print variables, and
    ''' Preview chooses between showing a preview and printing directly.
    ''' </summary>
    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using c As New CPrintGrid
            c.Vars.Add("Title", Me.Text)
            c.Vars.Add("LTitle1", "Match: " & lblMatchName.Text)
            c.Vars.Add("LTitle2", "Won By: " & lblWonBy.Text)
            c.CheckTotalCol = 1

            c.PrintGrid(Grid, Preview)
        End Using
    End Sub
    Private Sub EMail()
        Dim eml As New CExport
        eml.Title = " CUP  " & lblMatchName.Text
        ' The date line uses the current time in day/month/year and 12-hour format at the moment
        ' of export.
        eml.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        eml.Subject = eml.Title
        ' The message repeats the won-by text with the Profit or Loss label and amount shown on
        ' the form.
        eml.Msg = lblWonBy.Text & " (" & lblPLName.Text & "    " & lblPL.Text & ")"

        eml.Export(Grid)
    End Sub
    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        ' The keys match the button captions registered in Load, so renaming a button there also
        ' needs the same change here.
        Select Case e.Key
            Case "Preview"
                PrintGrid(True)
            Case "Print"
                PrintGrid(False)
            Case "E-Mail"
                EMail()
            Case "Close"
                Me.Close()
        End Select
    End Sub
End Class
