Public Class fMatchLedger

  Public FI As CFormInfo
  Public PartnerWise As Boolean
  Private m_Date1 As Date
  Private m_Date2 As Date
  Private m_MinDate As Date
  Private m_MaxDate As Date

  Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    If (Not mMain.mUser.HasPerm("RMAT.V", True)) Then
      Me.Close()
      Exit Sub
    End If
    FI = New CFormInfo(Me.Text, Me)

    With Me.uba1
      .AddStdButton("Print")
      .AddStdButton("Preview")
      .AddStdButton("Period")
      .AddStdButton("FullPeriod")
      .AddStdButton("E-Mail")
      .AddStdButton("Close")
    End With
    ' If either query fails, both dates keep the default Date value, and FullPeriod then uses it.
    Try
      m_MinDate = mProc2.GetQryResult(mMain.Conn, "SELECT MIN(TDATE) FROM MCOUNTER", Nothing)
      m_MaxDate = mProc2.GetQryResult(mMain.Conn, "SELECT MAX(TDATE) FROM MCOUNTER", Nothing)
    Catch ex As Exception
    End Try

    m_Date1 = DateSerial(2000, 4, 1)
    m_Date2 = Now.Date
    lblFromDt.Text = m_Date1
    lblToDate.Text = m_Date2
  End Sub

  Private Sub fProfitSummary_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    Call MakeGrids()
    Call RefreshGrid()
    ' RefreshGrid always adds the grand total rows, so the grid is never empty here, even when the
    ' period has no matches.
    Grid.CurrentCell = Grid.Rows(Grid.Rows.Count - 1).Cells(1)
  End Sub

  Private Sub MakeGrids()
    With Grid.Columns
      .Clear()
      .Add("", "T.Date")
      .Add("", "Match Name")
      .Add("", "Amount")
    End With
    With Grid
      .Columns(0).Width = 100
      .Columns(1).Width = 500
      .Columns(2).Width = 100
      .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End With
  End Sub

  Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    If (e.KeyCode = Keys.Escape) Then
      Me.Close()
      e.Handled = True
    End If
  End Sub

  Private Sub RefreshGrid()
    Dim sql As String
    Dim GridRow As Integer
    Dim RowNum As Integer
    Dim tot As Decimal
    Dim tmp As Decimal
    Dim month_total As Decimal
    Dim Dt As DataTable
    Dim PartyName As String
    Dim D3 As Date
    Dim Row As DataRow

    Grid.Rows.Clear()
    Dt = New DataTable

    Try
      sql = "SELECT A.TID,A.TDATE,B.MATCHNAME,B.MATCHDATE " & _
        "FROM MCOUNTER A LEFT JOIN MATCHMAIN B ON A.TID=B.MATCHID " & _
        "WHERE A.TDATE BETWEEN " & FmtFbDate(m_Date1) & " AND " & FmtFbDate(m_Date2) & " " & _
        "ORDER BY A.TDATE,A.TID"
      Call FillTable(Conn, sql, Dt, Nothing)

      RowNum = 0
      tmp = 0
      ' Rows come sorted by TDATE, so each pass of this loop takes one whole calendar month and
      ' ends with its subtotal row.
      Do While RowNum < Dt.Rows.Count
        Row = Dt.Rows(RowNum)
        D3 = GetMonthLastDate(Row.Item("TDate"))
        month_total = 0
        ' Row is only reloaded while RowNum is in range, so once the table runs out Row keeps the
        ' last row and the count test ends the loop.
        Do While RowNum < Dt.Rows.Count And Row.Item("TDate") <= D3
          ' The left join leaves MATCHNAME null when no MATCHMAIN row matches the TID.
          If (IsDBNull(Row.Item("MATCHNAME"))) Then
            PartyName = "Entry Deleted"
          Else
            PartyName = Row.Item("MatchName")
          End If
          ' Every match counts a fixed 100, so a month with 3 matches totals 300 and the grand
          ' total is 100 times the row count.
          tot = 100
          GridRow = Grid.Rows.Add()
          With Grid.Rows(GridRow)
            ' The TID is kept on the name cell so a row can be traced back to its entry.
            .Cells(1).Tag = Row.Item("TID")
            .Cells(0).Value = CDate(Row.Item("TDATE")).ToString("dd/MM/yyyy")
            .Cells(1).Value = PartyName
            .Cells(2).Value = FmtAmt(tot)
          End With
          tmp += tot
          month_total += tot
          RowNum += 1
          If (RowNum < Dt.Rows.Count) Then Row = Dt.Rows(RowNum)
        Loop
        'Print month total
        GridRow = Grid.Rows.Add()
        With Grid.Rows(GridRow)
          .DefaultCellStyle.BackColor = StdColors.SubTotal
          .DefaultCellStyle.Font = StdColors.Font12Bold
          .Cells(1).Value = "Month Total (" & D3.ToString("MMM-yyyy") & ")"
          .Cells(2).Value = FmtAmt(month_total)
        End With
      Loop
      'Add Grand Total Row
      GridRow = Grid.Rows.Add(2)
      With Grid.Rows(GridRow)
        .DefaultCellStyle.BackColor = StdColors.GrandTotal
        .DefaultCellStyle.Font = StdColors.Font12Bold
        .Cells(1).Value = "Grand Total"
        .Cells(2).Value = FmtAmt(tmp)
      End With
    Finally
      ' The table is disposed even when the query throws; the exception still reaches the caller.
      If (Not Dt Is Nothing) Then Dt.Dispose()
    End Try
  End Sub

  Private Sub PrintGrid(ByVal Preview As Boolean)
    Using pg As New CPrintGrid
      pg.Vars.Add("Title", Me.Text)
      pg.CheckTotalCol = 1
      pg.PrintGrid(Grid, Preview)
    End Using
  End Sub

  Private Sub Period()
    Dim fg As New fGetDate
    If m_Date1 = Nothing Then
      fg.Date1 = Now.AddYears(-1).Date
      fg.Date2 = Now.Date
    Else
      fg.Date1 = m_Date1
      fg.Date2 = m_Date2
    End If

    If fg.ShowDialog = Windows.Forms.DialogResult.OK Then
      m_Date1 = fg.Date1
      m_Date2 = fg.Date2
      Call RefreshGrid()
    End If
    fg.Dispose()
    ' The labels are rewritten even on Cancel; they then show the unchanged dates.
    lblFromDt.Text = m_Date1
    lblToDate.Text = m_Date2
  End Sub

  Private Sub FullPeriod()
    m_Date1 = m_MinDate
    m_Date2 = m_MaxDate
    lblFromDt.Text = m_Date1
    lblToDate.Text = m_Date2
    Call RefreshGrid()
  End Sub

  Private Sub EMail()
    Dim cexp As New CExport
    With cexp
      .Title = "Match Ledger"
      .Title1 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
      .Title2 = "Period: " & lblFromDt.Text & " To " & lblToDate.Text
      .Subject = .Title
      .Msg = ""
      .Export(Grid)
    End With
  End Sub

  Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
    Select Case e.Key
      Case "Period"
        Call Period()
      Case "Preview"
        Call PrintGrid(True)
      Case "Print"
        Call PrintGrid(False)
      Case "FullPeriod"
        Call FullPeriod()
      Case "E-Mail"
        Call EMail()
      Case "Close"
        Me.Close()
    End Select
  End Sub

End Class
