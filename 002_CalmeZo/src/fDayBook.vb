''' <summary>
''' Shows cash and transfer ledger entries for a date period in a grid, with debit and credit totals
''' and a net balance. On load it checks permission, reads the earliest and latest transaction
''' dates, builds the columns and fills rows through RefreshGrid. Toolbar keys are routed by
''' uba1_Click to period changes, print, preview, e-mail export or close, and each period change
''' runs RefreshGrid again. On activation the grid reloads when the global VChCount differs from the
''' m_VChCount snapshot taken at the last refresh and PartyID is nonzero. Double-clicking a data row
''' opens its voucher by the TransID kept in the row Tag.
''' </summary>
Public Class fDayBook
    ''' <summary>
    ''' Members are used as column indexes, so their order must match the order of Add calls in
    ''' MakeGrids.
    ''' </summary>
    Private Enum GCol
        TransDate
        Account
        Narration
        Debit
        Credit
        Balance
    End Enum

    Public FI As CFormInfo
    Private WithEvents m_SGrid As CSearchGrid
    Private m_DI1 As CDateInput
    Private m_NI1 As CNumInput
    Public PartyID As Integer
    Private m_TVPartyID As Integer
    ''' <summary>
    ''' Holds VChCount as it was at the last RefreshGrid, so Activated can tell whether vouchers
    ''' changed since then.
    ''' </summary>
    Private m_VChCount As Integer

    Private m_Date1 As Date
    Private m_Date2 As Date
    ''' <summary>
    ''' Set at load from the transaction table and used only by FullPeriod.
    ''' </summary>
    Private m_MinDate As Date
    Private m_MaxDate As Date

    Private Sub fPartyLedger_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If m_VChCount <> VChCount And PartyID <> 0 Then RefreshGrid()
    End Sub

    Private Sub fDayBook_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus as Tab would, and Escape closes the form.
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without the permission the form closes before any setup or query runs.
        If Not mMain.mUser.HasPerm("RLGR.V", True) Then Me.Close() : Return

        FI = New CFormInfo(Me.Text, Me)

        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("Period")
            .AddStdButton("FullPeriod")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With

        Try
            ' If the query fails or returns nothing convertible, the empty Catch leaves these at
            ' the default Date value.
            m_MinDate = CDate(mProc2.GetQryResult(mMain.Conn, "SELECT MIN(TRANSDATE) FROM ACTRANSMASTER", Nothing))
            m_MaxDate = CDate(mProc2.GetQryResult(mMain.Conn, "SELECT MAX(TRANSDATE) FROM ACTRANSMASTER", Nothing))
        Catch ex As Exception
        End Try

        ' The initial period is today only.
        m_Date1 = Now.Date
        m_Date2 = Now.Date

        MakeGrids()
        RefreshGrid()
    End Sub

    Private Sub MakeGrids()
        With Grid.Columns
            .Clear()
            .Add("", "Date")
            .Add("", "Account")
            .Add("", "Narration")
            .Add("", "Debit")
            .Add("", "Credit")

            ' Widths are designed for a 750-pixel grid and scaled to the real width, so a
            ' 1500-wide grid gives fact 2 and a Date column of 180.
            Dim fact As Decimal = Grid.Width / 750
            With Grid
                .Columns(GCol.TransDate).Width = 90 * fact
                .Columns(GCol.Account).Width = 180 * fact
                .Columns(GCol.Narration).Width = 160 * fact
                .Columns(GCol.Debit).Width = 90 * fact
                .Columns(GCol.Credit).Width = 90 * fact

                .Columns(GCol.Debit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                .Columns(GCol.Credit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With


        End With
    End Sub

    Private Sub RefreshGrid()
        Dim r As Integer, i As Integer
        Dim DrTotal As Decimal, CrTotal As Decimal, Total As Decimal
        Dim dt As New DataTable

        Try
            ' Dates are inclusive, and ordering by date then TransID keeps the lines of one
            ' voucher together.
            mProc2.FillTable(mMain.Conn, "Select a.*,b.TransDate,p.Party from (AcTransDetail a Inner Join " & _
                                        "AcTransMaster b on a.TransID=b.TransID) Inner Join " & _
                                        "PartyMaster p on a.PartyID=p.PartyID where a.PartyID<>" & _
                                        "701 and b.TransDate between " & _
                                        mMain.FmtFbDate(m_Date1) & " and " & mMain.FmtFbDate(m_Date2) & _
                                        " AND (b.TransSrc=" & eTransSrc.Cash & " OR b.TransSrc=" & eTransSrc.Transfer & _
                                        ") order by b.TransDate,a.TransID", dt, Nothing)

            Grid.Rows.Clear()
            r = 0
            ' Two rows beyond the data are added: the last is filled as the grand total below, and
            ' the one before it stays blank as a spacer.
            Grid.RowCount += dt.Rows.Count + 2
            For i = 0 To dt.Rows.Count - 1
                With Grid.Rows(r)
                    ' TransID on the row is read by the double-click handler, and SubID is kept on
                    ' the date cell.
                    .Tag = dt.Rows(i).Item("TransID")
                    .Cells(GCol.TransDate).Tag = dt.Rows(i).Item("SubID")
                    .Cells(GCol.TransDate).Value = CDate(dt.Rows(i).Item("TransDate")).ToString("dd/MM/yyyy")
                    .Cells(GCol.Account).Value = dt.Rows(i).Item("Party")
                    .Cells(GCol.Narration).Value = dt.Rows(i).Item("Narration")
                    ' Debits are shown with a leading minus, and zero amounts leave the cell
                    ' blank, while both still feed the totals.
                    If dt.Rows(i).Item("Debit") > 0 Then .Cells(GCol.Debit).Value = "-" & mMain.FmtAmt(CDec(dt.Rows(i).Item("Debit")))
                    If dt.Rows(i).Item("Credit") > 0 Then .Cells(GCol.Credit).Value = mMain.FmtAmt(CDec(dt.Rows(i).Item("Credit")))

                    DrTotal += dt.Rows(i).Item("Debit")
                    CrTotal += dt.Rows(i).Item("Credit")
                End With
                r += 1
            Next

        Finally
            ' The table is disposed even when the fill throws, and the exception then skips the
            ' total row and labels.
            If dt IsNot Nothing Then dt.Dispose()
        End Try

        With Grid.Rows(Grid.RowCount - 1)
            .DefaultCellStyle.BackColor = mMain.StdColors.GrandTotal
            .DefaultCellStyle.Font = mMain.StdColors.Font12Bold
            .Cells(GCol.Account).Value = "Grand Total"
            .Cells(GCol.Debit).Value = mMain.FmtAmt(DrTotal)
            .Cells(GCol.Credit).Value = mMain.FmtAmt(CrTotal)
        End With

        ' Net is credits minus debits, so Cr 500 and Dr 200 give 300, which sets both the label
        ' text and its color.
        Total = CrTotal - DrTotal
        lblTotal.Text = mMain.FmtBal(Total)
        lblTotalName.BackColor = mMain.GetAmtColor(Total)

        Try
            ' Selects the last data row, three from the end; with no data the index is negative
            ' and the empty Catch absorbs the error.
            Grid.CurrentCell = Grid.Rows(Grid.Rows.Count - 3).Cells(GCol.Account)
        Catch ex As Exception
        End Try

        lblFromDt.Text = m_Date1
        lblToDt.Text = m_Date2
        m_VChCount = VChCount
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If e.RowIndex < 0 Then Return
        ' Spacer and total rows carry no Tag, so Val yields 0 and no voucher opens.
        Dim VID As Integer = Val(Grid.Rows(e.RowIndex).Tag)
        If VID > 0 Then mMain.EditVoucher(VID, PartyID)
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PrintGrid(True)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PrintGrid(False)
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using pg As New CPrintGrid
            pg.Vars.Add("Title", Me.Text)
            pg.Vars.Add("LTitle1", "Cash Book: ")
            pg.Vars.Add("LTitle2", "Period: ")
            ' Points the printer at the column that holds the Grand Total caption.
            pg.CheckTotalCol = GCol.Account
            pg.PrintGrid(Grid, Preview)
        End Using
    End Sub

    Private Sub Period()
        Dim f As New fGetDate
        f.Date1 = m_Date1 : f.Date2 = m_Date2
        ' Dates change and the grid reloads only on OK, while the labels are rewritten either way.
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then m_Date1 = f.Date1 : m_Date2 = f.Date2 : RefreshGrid()
        f.Dispose()

        lblFromDt.Text = m_Date1
        lblToDt.Text = m_Date2
    End Sub

    Private Sub FullPeriod()
        ' Spans every transaction, from the earliest to the latest date read at load.
        m_Date1 = m_MinDate
        m_Date2 = m_MaxDate
        lblFromDt.Text = m_Date1
        lblToDt.Text = m_Date2
        RefreshGrid()
    End Sub

    Private Sub EMail()
        Dim ex As CExport = New CExport
        ex.Title = "Cash Book"
        ' Stamps the export time, not the chosen period.
        ex.Title1 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")

        ex.Subject = ex.Title
        ex.Msg = lblTotalName.Text & " (" & lblTotal.Text & ")"
        ex.Export(Grid)
    End Sub

    Private Sub uba1_Click(sender As Object, e As UBAClickEventArgs) Handles uba1.Click
        ' Keys match the button names registered in Load.
        Select Case e.Key
            Case "Period" : Period()
            Case "Preview" : PrintGrid(True)
            Case "Print" : PrintGrid(False)
            Case "FullPeriod" : FullPeriod()
            Case "E-Mail" : EMail()
            Case "Close" : Me.Close()
        End Select
    End Sub
End Class
