''' <summary>
''' One party's ledger (ACTRANSMASTER/ACTRANSDETAIL) over a period: date, narration, debit, credit
''' and running balance from the opening balance. The caller sets PartyID before Show.
''' </summary>
Public Class fPartyLedger
    Public FI As CFormInfo
    Public PartyID As Integer
    Private m_VChCount As Integer
    Private m_Date1 As Date
    Private m_Date2 As Date
    Private m_MinDate As Date
    Private m_MaxDate As Date
    Private Enum GCol
        TransDate
        Narration
        Debit
        Credit
        Balance
    End Enum

    Private Sub fPartyLedger_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Reloads after a voucher was saved elsewhere (such as one opened by double-click).
        If m_VChCount <> VChCount And PartyID <> 0 Then RefreshGrid()
    End Sub

    Private Sub fPartyLedger_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}") : e.Handled = True : Exit Sub
        If e.KeyCode = Keys.Escape Then Me.Close() : e.Handled = True
    End Sub

    Private Sub fPartyLedger_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If mUser.HasPerm("RLGR.V", True) = False Then Close() : Exit Sub

        FI = New CFormInfo(Text, Me)

        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("Period")
            .AddStdButton("FullPeriod")
            .AddStdButton("FindValue")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With

        Using dt As New DataTable
            Using Adr As New FbDataAdapter("Select p.Party,(Select Min(b.TransDate) from AcTransDetail a Inner Join AcTransMaster b on a.TransID=b.TransID where a.PartyID=@P1)," _
                    & "(Select Max(b.TransDate) from AcTransDetail a Inner Join AcTransMaster b on a.TransID=b.TransID where a.PartyID=@P2) from PartyMaster p where p.PartyID=@P3", Conn)
                Adr.SelectCommand.Parameters.AddWithValue("@P1", PartyID)
                Adr.SelectCommand.Parameters.AddWithValue("@P2", PartyID)
                Adr.SelectCommand.Parameters.AddWithValue("@P3", PartyID)
                Adr.Fill(dt)
            End Using
            lblParty.Text = dt.Rows(0)(0)
            ' A party with no entries keeps today as both ends of the full period.
            m_MinDate = If(IsDBNull(dt.Rows(0)(1)), Now.Date, dt.Rows(0)(1))
            m_MaxDate = If(IsDBNull(dt.Rows(0)(2)), Now.Date, dt.Rows(0)(2))
        End Using

        m_Date1 = DateSerial(2000, 4, 1)
        m_Date2 = If(m_MaxDate > Now.Date, m_MaxDate, Now.Date)

        MakeGrids()
        RefreshGrid()
    End Sub

    Private Sub MakeGrids()
        With Grid.Columns
            .Clear()
            .Add("", "Date")
            .Add("", "Narration")
            .Add("", "Debit")
            .Add("", "Credit")
            .Add("", "Balance")
        End With
        Dim rat As Decimal = Grid.Width / 750
        With Grid
            .Columns(GCol.TransDate).Width = 90 * rat
            .Columns(GCol.Narration).Width = 330 * rat
            .Columns(GCol.Debit).Width = 100 * rat
            .Columns(GCol.Credit).Width = 100 * rat
            .Columns(GCol.Balance).Width = 110 * rat
            .Columns(GCol.Debit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(GCol.Credit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(GCol.Balance).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With
    End Sub

    Private Sub RefreshGrid()
        Dim Bal, Dr, Cr, Amt As Decimal
        Dim dt As New DataTable
        Try
            ' Amt is debit minus credit (fVoucher: paying 500 stores 500), so the balance is its sum.
            Using Cmd As New FbCommand("Select Sum(a.Amt) from AcTransDetail a Inner Join AcTransMaster b on a.TransID=b.TransID where a.PartyID=@PartyID and b.TransDate<@D1", Conn)
                Cmd.Parameters.AddWithValue("@PartyID", PartyID)
                Cmd.Parameters.AddWithValue("@D1", m_Date1)
                Bal = eNullN(Cmd.ExecuteScalar())
            End Using
            Using Adr As New FbDataAdapter("Select a.TransID,a.Narration,a.Amt,b.TransDate from AcTransDetail a Inner Join AcTransMaster b on a.TransID=b.TransID " _
                    & "where a.PartyID=@PartyID and b.TransDate between @D1 and @D2 order by b.TransDate,a.TransID,a.SubID", Conn)
                Adr.SelectCommand.Parameters.AddWithValue("@PartyID", PartyID)
                Adr.SelectCommand.Parameters.AddWithValue("@D1", m_Date1)
                Adr.SelectCommand.Parameters.AddWithValue("@D2", m_Date2)
                Adr.Fill(dt)
            End Using

            Grid.Rows.Clear()
            ' The opening balance row, the entries, a blank row and the grand total row.
            Grid.RowCount = dt.Rows.Count + 3
            With Grid.Rows(0)
                .Cells(GCol.Narration).Value = "Opening Balance"
                .Cells(GCol.Balance).Value = FmtBal(Bal)
            End With
            For i As Integer = 0 To dt.Rows.Count - 1
                Amt = eNullN(dt.Rows(i)("Amt"))
                Bal += Amt
                With Grid.Rows(i + 1)
                    .Tag = dt.Rows(i)("TransID")
                    .Cells(GCol.TransDate).Value = CDate(dt.Rows(i)("TransDate")).ToString("dd/MM/yyyy")
                    .Cells(GCol.Narration).Value = eNull(dt.Rows(i)("Narration"))
                    If Amt > 0 Then .Cells(GCol.Debit).Value = FmtAmt(Amt) : Dr += Amt
                    If Amt < 0 Then .Cells(GCol.Credit).Value = FmtAmt(-Amt) : Cr -= Amt
                    .Cells(GCol.Balance).Value = FmtBal(Bal)
                End With
            Next
        Finally
            dt.Dispose()
        End Try

        With Grid.Rows(Grid.RowCount - 1)
            .DefaultCellStyle.BackColor = StdColors.GrandTotal
            .DefaultCellStyle.Font = StdColors.Font12Bold
            .Cells(GCol.Narration).Value = "Grand Total"
            .Cells(GCol.Debit).Value = FmtAmt(Dr)
            .Cells(GCol.Credit).Value = FmtAmt(Cr)
            .Cells(GCol.Balance).Value = FmtBal(Bal)
        End With

        lblTotal.Text = FmtBal(Bal)
        lblTotalName.BackColor = GetAmtColor(Bal)
        ' The last entry (or the opening row) becomes current, above the blank and total rows.
        Grid.CurrentCell = Grid.Rows(Grid.RowCount - 3).Cells(GCol.Narration)

        lblFromDt.Text = m_Date1.ToString("dd/MM/yyyy")
        lblToDt.Text = m_Date2.ToString("dd/MM/yyyy")
        m_VChCount = VChCount
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        ' Only entry rows carry a TransID; the opening, blank and total rows give 0.
        Dim TransID As Integer = Val(Grid.Rows(e.RowIndex).Tag)
        If TransID > 0 Then EditVoucher(TransID, PartyID)
    End Sub

    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseClick
        If e.Button = MouseButtons.Right Then HandleGridRightClick(Grid, e.X, e.Y)
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using pg As New CPrintGrid
            pg.Vars.Add("Title", Me.Text & ": " & lblParty.Text)
            pg.Vars.Add("LTitle1", "Period: " & lblFromDt.Text & " to " & lblToDt.Text)
            pg.Vars.Add("LTitle2", "Balance: " & lblTotal.Text)
            pg.CheckTotalCol = GCol.Narration
            pg.PrintGrid(Grid, Preview)
        End Using
    End Sub

    Private Sub Period()
        Dim fp As New fGetDate
        fp.Date1 = m_Date1
        fp.Date2 = m_Date2
        If fp.ShowDialog() = Windows.Forms.DialogResult.OK Then
            m_Date1 = fp.Date1
            m_Date2 = fp.Date2
            RefreshGrid()
        End If
        fp.Dispose()
    End Sub

    Private Sub FullPeriod()
        m_Date1 = m_MinDate
        m_Date2 = m_MaxDate
        RefreshGrid()
    End Sub

    Private Sub FindValue()
        Dim f As New ffindValue
        f.Grid = Grid
        f.NarCol = GCol.Narration
        f.DebitCol = GCol.Debit
        f.CreditCol = GCol.Credit
        f.BalanceCol = GCol.Balance
        f.ShowDialog()
    End Sub

    Private Sub EMail()
        Dim o As New CExport
        o.Title = "Party Ledger"
        o.Title1 = lblParty.Text
        o.Title2 = "Period: " & lblFromDt.Text & " to " & lblToDt.Text
        o.Subject = o.Title & " - " & lblParty.Text
        o.Msg = lblTotalName.Text & " (" & lblTotal.Text & ")"
        o.Export(Grid)
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As CalmeZo.UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Period" : Period()
            Case "Preview" : PrintGrid(True)
            Case "Print" : PrintGrid(False)
            Case "FullPeriod" : FullPeriod()
            Case "FindValue" : FindValue()
            Case "E-Mail" : EMail()
            Case "Close" : Me.Close()
        End Select
    End Sub
End Class
