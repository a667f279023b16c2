''' <summary>
''' A form that lists, for the match in MatchID (set by the caller before the form loads), each
''' party's win or loss, commission and net amount, with a grand total row and an overall profit or
''' loss figure. Load checks the permission, adds the toolbar buttons and sets the default period,
''' then builds the grid columns and fills them through RefreshGrid. Double-clicking a party row
''' opens that party's bets for the same match. The toolbar sends print, preview, period, e-mail and
''' close requests to the matching private methods.
''' </summary>
Public Class fPMSummary
    Public FI As CFormInfo
    Public MatchID As Integer
    Private m_Date1 As Date
    Private m_Date2 As Date
    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Enter moves focus to the next control as Tab would, and Escape closes the form; both are
        ' marked handled so the key is not processed again.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub
    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A user without the "RMAT.V" permission gets the form closed before any grid or toolbar
        ' setup runs.
        If mMain.mUser.HasPerm("RMAT.V", True) = False Then
            Me.Close()
            Exit Sub
        End If
        FI = New CFormInfo(Me.Text, Me)
        With Me.uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("Period")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With
        ' The period starts at a fixed date and ends at the latest transaction date. If MAX
        ' returns no date, for example on an empty table, the end falls back to the current time.
        m_Date1 = DateSerial(2000, 4, 1)
        Dim Obj As Object = mProc2.GetQryResult(Conn, "SELECT MAX(TRANSDATE) FROM ACTRANSMASTER", Nothing)
        If IsDate(Obj) = True Then
            m_Date2 = CDate(Obj)
        Else
            m_Date2 = Now
        End If
        MakeGrids()
        RefreshGrid()
    End Sub
    Private Sub MakeGrids()
        ' RefreshGrid, the total row and the double-click handler all address the grid by these
        ' six column positions.
        With Me.Grid.Columns : .Clear() : .Add("", "S.No.") : .Add("", "Party") : .Add("", "Win Amt.") : .Add("", "Lose Amt.") : .Add("", "Comm.") : .Add("", "Net Amount") : End With
        With Me.Grid
            .Columns(0).Width = 50
            .Columns(1).Width = 400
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
    Private Sub RefreshGrid()
        Dim Idx As Integer
        Dim Sno As Integer
        Dim cI As Integer
        Dim GrandPL As Decimal
        Dim GrandComm As Decimal
        Dim Totals(9) As Decimal
        Using M As New CMatch(MatchID)
            lblMatchName.Text = M.MatchName
            lblWonBy.Text = M.WonBy
        End Using


        Using Dt As New DataTable
            ' Each party's rows that are not hidden are summed. The code reads the sums by
            ' position: 2 is ResultAmt, 3 is CommAmt and 4 is Amount.
            mProc2.FillTable(Conn, "Select a.PartyID,p.Party,Sum(ResultAmt),Sum(CommAmt),Sum(Amount) from MatchTrans a " _
                & "Inner Join PartyMaster p on a.PartyID=p.PartyID " _
                & "where (A.HIDDENROW <> 'Y' OR A.HIDDENROW IS NULL) and a.MatchID=" & MatchID & " group by a.PartyID,p.Party", Dt, Nothing)
            ' Two extra rows: the first stays blank as a spacer, and the last holds the grand
            ' total.
            Grid.RowCount = Dt.Rows.Count + 2
            For Idx = 0 To Dt.Rows.Count - 1
                Sno = Sno + 1
                With Grid.Rows(Idx)
                    ' The PartyID kept in the Tag marks a real party row; the spacer and total
                    ' rows have no Tag.
                    .Cells(1).Tag = Dt.Rows(Idx).Item("PartyID")
                    .Cells(0).Value = Sno
                    .Cells(1).Value = Dt.Rows(Idx).Item("Party")
                    ' The sign picks the column: a result of -250 shows 250.00 under Lose and
                    ' leaves Win empty. With commission 10, the net is -250 + 10 = -240.00.
                    If Dt.Rows(Idx).Item(2) >= 0 Then
                        .Cells(2).Value = Format(Dt.Rows(Idx).Item(2), "#0.00")
                    Else
                        .Cells(3).Value = Format(0 - Dt.Rows(Idx).Item(2), "#0.00")
                    End If
                    .Cells(4).Value = Format(Dt.Rows(Idx).Item(3), "#0.00")
                    .Cells(5).Value = Format(Dt.Rows(Idx).Item(2) + Dt.Rows(Idx).Item(3), "#0.00")
                    For cI = 2 To 5
                        ' Totals are summed from the formatted cell text through Val, so an empty
                        ' Win or Lose cell adds 0.
                        Totals(cI) = Totals(cI) + Val(.Cells(cI).Value)
                    Next
                    GrandComm = GrandComm + Dt.Rows(Idx).Item(4)
                    ' The overall figure takes each party's net with its sign reversed, so a party
                    ' net of -240 adds +240.
                    GrandPL = GrandPL - (Dt.Rows(Idx).Item(2) + Dt.Rows(Idx).Item(3))
                End With
            Next
        End Using
        With Grid.Rows(Grid.RowCount - 1)
            .DefaultCellStyle.BackColor = StdColors.GrandTotal
            .DefaultCellStyle.Font = StdColors.Font12Bold
            .Cells(1).Value = "Grand Total"
            For cI = 2 To 5
                .Cells(cI).Value = Totals(cI).ToString("#0.00")
            Next
        End With

        ' Zero counts as Profit; the label colour comes from the same signed total.
        If GrandPL < 0 Then
            Me.lblPLName.Text = "Loss"
        Else
            Me.lblPLName.Text = "Profit"
        End If
        Me.lblPLName.BackColor = GetAmtColor(GrandPL)
        Me.lblPL.Text = GrandPL.ToString("#0.00")


    End Sub
    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        ' Clicks on the header (row -1) and on rows without a PartyID Tag are ignored.
        If e.RowIndex = -1 OrElse Grid.Rows(e.RowIndex).Cells(1).Tag Is Nothing Then Exit Sub
        Dim frm As New fPartyMatchBets
        frm.MatchID = Me.MatchID
        frm.PartyID = Grid.Rows(e.RowIndex).Cells(1).Tag
        frm.MdiParent = fMain
        frm.Show()
    End Sub
    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then HandleGridRightClick(sender, e.X, e.Y)
    End Sub
    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using P As New CPrintGrid()
            P.Vars.Add("Title", Me.Text)
            P.Vars.Add("LTitle1", "Player: " & Me.lblMatchName.Text)
            P.PrintGrid(Grid, Preview)
        End Using
    End Sub
    Private Sub Email()
        Dim Exp As New CExport()
        Exp.Title = "Party Match Bets"
        ' The time stamp uses a 12-hour clock with AM/PM.
        Exp.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        Exp.Subject = Exp.Title
        Exp.Export(Grid)
    End Sub
    Private Sub Period()
        Dim frm As New fGetDate
        frm.Date1 = m_Date1
        frm.Date2 = m_Date2
        ' The dates are kept and the grid is refilled only when the dialog returns OK; the dialog
        ' is disposed in either case.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            m_Date1 = frm.Date1
            m_Date2 = frm.Date2
            RefreshGrid()
        End If
        frm.Dispose()
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        ' The keys match the button names added in Load.
        Select Case e.Key
            Case "Preview" : PrintGrid(True)
            Case "Print" : PrintGrid(False)
            Case "Period"
                Period()
            Case "E-Mail"
                Email()
            Case "Close" : Me.Close()
        End Select
    End Sub
End Class
