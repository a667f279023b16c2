''' <summary>
''' Shows, for a chosen date range, a running-balance ledger of transaction detail rows in a grid,
''' with print, preview, period, full-period and export actions on a button bar. Load checks a
''' permission, adds the buttons, reads the earliest and latest transaction dates, builds the
''' columns and fills the grid. RefreshGrid is the single fill path; Period and FullPeriod change
''' m_Date1 and m_Date2 and then call it. m_VChCount holds the VChCount value from the last fill, so
''' activating the form reloads only after that counter has changed and PartyID is nonzero.
''' </summary>
Public Class fCashBook

    Public FI As CFormInfo
    Private WithEvents m_SGrid As CSearchGrid
    Private m_DI1 As CDateInput
    Private m_NI1 As CNumInput
    Public PartyID As Int32
    Private m_TVPartyID As Int32
    Private m_VChCount As Int32
    Private m_Date1 As Date
    Private m_Date2 As Date
    Private m_MinDate As Date
    Private m_MaxDate As Date
    Private Enum GCol
        TransDate
        Account
        Narration
        Debit
        Credit
        Balance
    End Enum

    Private Sub fPartyLedger_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The reload is skipped while the snapshot still equals VChCount or PartyID is zero.
        If m_VChCount <> VChCount And PartyID <> 0 Then RefreshGrid()
    End Sub

    Private Sub fCashBook_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter becomes Tab to move focus, and Exit Sub stops the Escape test from running.
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}") : e.Handled = True : Exit Sub
        If e.KeyCode = Keys.Escape Then Me.Close() : e.Handled = True
    End Sub

    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' If the permission is denied, the form closes before any other setup runs.
        If mUser.HasPerm("RLGR.V", True) = False Then Close() : Exit Sub

        FI = New CFormInfo(Text, Me)

        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("Period")
            .AddStdButton("FullPeriod")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With

        Try
            ' A failed query is caught and ignored, so m_MinDate and m_MaxDate keep their default
            ' Date values, and FullPeriod later uses those values.
            m_MinDate = mProc2.GetQryResult(mMain.Conn, "SELECT MIN(TRANSDATE) FROM ACTRANSMASTER", Nothing)
            m_MaxDate = mProc2.GetQryResult(mMain.Conn, "SELECT MAX(TRANSDATE) FROM ACTRANSMASTER", Nothing)
        Catch ex As Exception

        End Try

        ' The default period runs from 1 April 2000 to today.
        m_Date1 = DateSerial(2000, 4, 1)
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
            .Add("", "Balance")
        End With
        ' Widths were designed against a 750-pixel grid. A 1500-pixel grid gives rat 2, so Account
        ' becomes 360. The designed widths add up to 710, so the columns fill about 95% of the
        ' grid.
        Dim rat As Decimal = Grid.Width / 750
        With Grid
            .Columns(GCol.TransDate).Width = 90 * rat
            .Columns(GCol.Account).Width = 180 * rat
            .Columns(GCol.Narration).Width = 160 * rat
            .Columns(GCol.Debit).Width = 90 * rat
            .Columns(GCol.Credit).Width = 90 * rat
            .Columns(GCol.Balance).Width = 100 * rat
            .Columns(GCol.Debit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(GCol.Credit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(GCol.Balance).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With

    End Sub

    Private Sub RefreshGrid()

        Dim i As Integer
        Dim Total, cr, dr As Decimal
        Dim gri As Integer
        Dim dt As New DataTable : Try

            ' Keeps rows with book C and party not 701, or book O and party 701. Rows flagged H
            ' are left out. Dates are embedded through FmtFbDate, and rows are sorted by date and
            ' then TransID so the running balance follows that order.
            FillTable(mMain.Conn, "Select a.*,b.TransDate," _
                & "p.Party from (AcTransDetail a Inner Join AcTransMaster b on a.TransID=b.TransID) " _
                & "Inner Join PartyMaster p on a.PartyID=p.PartyID where ((b.Book='C' and a.PartyID<>701) " _
                & "or (b.book='O' and a.PartyID=701)) and (a.Flag is Null or a.Flag<>'H') and b.TransDate " _
                & "between " & FmtFbDate(m_Date1) & " and " & FmtFbDate(m_Date2) & " order by b.TransDate,a.TransID", dt, Nothing)

            Grid.Rows.Clear()
            gri = 0

            ' Two extra rows follow the data rows: a blank separator and the grand total row,
            ' which is last.
            Grid.RowCount = Grid.RowCount + dt.Rows.Count + 2

            With dt
                For i = 0 To dt.Rows.Count - 1
                    With Grid.Rows(gri)
                        ' The row Tag holds TransID, which the double-click handler reads back.
                        ' Cell 0 carries SubID.
                        .Tag = dt.Rows(i).Item("TransID")
                        .Cells(0).Tag = dt.Rows(i).Item("SubID")
                        .Cells(GCol.TransDate).Value = CDate(dt.Rows(i).Item("TransDate")).ToString("dd/MM/yyyy")
                        .Cells(GCol.Account).Value = dt.Rows(i).Item("Party")
                        .Cells(GCol.Narration).Value = dt.Rows(i).Item("Narration")

                        ' Party 701 rows show Debit and Credit as stored. All other rows swap
                        ' them: a stored Debit of 500 shows under Credit, adds 500 to cr and
                        ' lowers the balance by 500.
                        If dt.Rows(i).Item("PartyID") = 701 Then
                            If dt.Rows(i).Item("Debit") > 0 Then .Cells(GCol.Debit).Value = FmtAmt(dt.Rows(i).Item("Debit"))
                            If dt.Rows(i).Item("Credit") > 0 Then .Cells(GCol.Credit).Value = FmtAmt(dt.Rows(i).Item("Credit"))
                            dr = dr + dt.Rows(i).Item("Debit")
                            cr = cr + dt.Rows(i).Item("Credit")
                        Else

                            If dt.Rows(i).Item("Debit") > 0 Then .Cells(GCol.Credit).Value = FmtAmt(dt.Rows(i).Item("Debit"))
                            If dt.Rows(i).Item("Credit") > 0 Then .Cells(GCol.Debit).Value = FmtAmt(dt.Rows(i).Item("Credit"))
                            dr = dr + dt.Rows(i).Item("Credit")
                            cr = cr + dt.Rows(i).Item("Debit")
                        End If

                        ' The balance is cumulative dr minus cr up to this row. A party 701 debit
                        ' of 1000 followed by another row's stored debit of 300 shows 1000, then
                        ' 700.
                        Total = dr - cr
                        .Cells(GCol.Balance).Value = FmtBal(Total)

                    End With
                    gri += 1
                Next
            End With
        Finally
            ' The table is disposed even if the fill fails, and in that case the total code below
            ' is not reached.
            If dt IsNot Nothing Then dt.Dispose()
        End Try

        ' The last row becomes the grand total and shows the final dr, cr and balance.
        With Grid.Rows(Grid.RowCount - 1)
            .DefaultCellStyle.BackColor = StdColors.GrandTotal
            .DefaultCellStyle.Font = StdColors.Font12Bold
            .Cells(GCol.Account).Value = "Grand Total"
            .Cells(GCol.Debit).Value = FmtAmt(dr)
            .Cells(GCol.Credit).Value = FmtAmt(cr)
            .Cells(GCol.Balance).Value = FmtAmt(Total)
        End With

        ' The closing balance also drives the label colour through GetAmtColor.
        lblTotal.Text = FmtBal(Total)
        lblTotalName.BackColor = GetAmtColor(Total)

        Try
            ' Selects the Account cell of the last data row, three rows from the end, past the
            ' blank and total rows. With no data rows the index is -1, and the error is ignored.
            Grid.CurrentCell = Grid.Rows(Grid.Rows.Count - 3).Cells(GCol.Account)
        Catch ex As Exception

        End Try

        lblFromDt.Text = m_Date1
        lblToDt.Text = m_Date2

        ' Records the counter so that Activated reloads only after it changes.
        m_VChCount = VChCount

    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Dim TransID As Int32 = Val(Grid.Rows(e.RowIndex).Tag)
        ' Only a positive TransID opens the voucher editor, which also receives this form's
        ' PartyID.
        If TransID > 0 Then EditVoucher(TransID, Me.PartyID)
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)

        Using pg As New CPrintGrid : With pg

            .Vars.Add("Title", Me.Text)
            .Vars.Add("LTitle1", "Period: " + m_Date1.ToString("dd/MM/yyyy") + " to " + m_Date2.ToString("dd/MM/yyyy"))
            .Vars.Add("LTitle2", "Cash In Hand: " + lblTotal.Text)
            ' Points at the Account column, which holds the Grand Total caption.
            .CheckTotalCol = GCol.Account
            .PrintGrid(Grid, Preview)

        End With : End Using

    End Sub

    Private Sub Period()
        Dim fp As New fGetDate
        fp.Date1 = m_Date1
        fp.Date2 = m_Date2
        ' Only OK applies the new dates and reloads. The labels are rewritten either way.
        If fp.ShowDialog() = Windows.Forms.DialogResult.OK Then
            m_Date1 = fp.Date1
            m_Date2 = fp.Date2
            RefreshGrid()
        End If
        fp.Dispose()
        lblFromDt.Text = m_Date1
        lblToDt.Text = m_Date2
    End Sub

    Private Sub FullPeriod()
        ' Uses the bounds read at load time, which are not reread here.
        m_Date1 = m_MinDate
        m_Date2 = m_MaxDate
        lblFromDt.Text = m_Date1
        lblToDt.Text = m_Date2
        RefreshGrid()
    End Sub

    Private Sub EMail()
        Dim o As New CExport
        o.Title = "Cash Book"
        o.Title1 = "Date: " + Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        o.Subject = o.Title
        ' The message pairs the total label's caption with the closing balance text.
        o.Msg = lblTotalName.Text + " (" + lblTotal.Text + ")"
        o.Export(Grid)
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As CalmeZo.UBAClickEventArgs) Handles uba1.Click

        ' Each key matches a button name added in Load.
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
