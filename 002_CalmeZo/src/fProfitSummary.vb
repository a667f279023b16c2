''' <summary>
''' Shows a profit-and-loss summary of declared, non-abandoned matches over a chosen date range,
''' either as one flat list or grouped under each partner. Load checks the permission, builds the
''' button bar, reads the earliest and latest transaction dates and sets the default range. Shown
''' then builds the grid columns and fills them. RefreshGrid picks the flat or partner-wise filler
''' from the public PartnerWise flag, which is read when the grid is filled, so it must be set
''' before the form is shown. m_Date1 and m_Date2 are shared by both fillers, the period buttons and
''' the e-mail export.
''' </summary>
Public Class fProfitSummary
    Public FI As CFormInfo
    Public PartnerWise As Boolean
    ''' <summary>
    ''' m_Date1 and m_Date2 bound the MATCHDATE filter of both queries. m_MinDate and m_MaxDate hold
    ''' the transaction-date extremes used by FullPeriod.
    ''' </summary>
    Dim m_Date1 As Date
    Dim m_Date2 As Date
    Dim m_MinDate As Date
    Dim m_MaxDate As Date

    Private Sub fPartySBets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form closes before any setup when the user lacks the "RMAT.V" permission, so nothing
        ' below runs.
        If Not mMain.mUser.HasPerm("RMAT.V", True) Then
            Me.Close()
            Exit Sub
        End If
        FI = New CFormInfo(Me.Text, Me)

        ' Each button's name is the key uba1_Click matches on, so renaming one here needs the same
        ' change there.
        With uba1
            Call .AddStdButton("Print")
            Call .AddStdButton("Preview")
            Call .AddStdButton("Period")
            Call .AddStdButton("FullPeriod")
            Call .AddStdButton("E-Mail")

            Call .AddStdButton("Close")
        End With

        ' The empty catch leaves m_MinDate and m_MaxDate at the default Date value if either query
        ' throws, and FullPeriod would then use that value.
        Try
            m_MinDate = GetQryResult(Conn, "SELECT MIN(TRANSDATE) FROM ACTRANSMASTER", Nothing)
            m_MaxDate = GetQryResult(Conn, "SELECT MAX(TRANSDATE) FROM ACTRANSMASTER", Nothing)
        Catch ex As Exception

        End Try


        m_Date1 = DateSerial(2000, 4, 1)
        m_Date2 = Now.Date

        lblFromDt.Text = m_Date1
        lblToDt.Text = m_Date2
    End Sub

    Private Sub fProfitSummary_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Columns must exist before RefreshGrid writes cells by index, so MakeGrids runs first.
        MakeGrids()
        RefreshGrid()
    End Sub

    Private Sub MakeGrids()
        ' Both fillers rely on these column indexes: 0 date, 1 match or partner name, 2 profit, 3
        ' loss, 4 running balance.
        With Grid.Columns
            .Clear()
            .Add("", "Date")
            .Add("", "Match / Party")
            .Add("", "Profit")
            .Add("", "Loss")
            .Add("", "Balance")
        End With

        With Grid
            .Columns(0).Width = 100
            .Columns(1).Width = 450
            .Columns(2).Width = 150
            .Columns(3).Width = 150
            .Columns(4).Width = 150

            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With

    End Sub

    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub RefreshGrid()
        If PartnerWise Then
            RefreshGridPartnerWise()
        Else
            RefreshGridSimple()
        End If
    End Sub

    Private Sub RefreshGridSimple()
        Dim rs As Data.DataTable
        Dim sql As String, Xsql As String
        Dim cRow As Integer
        Dim nProfit As Decimal
        Dim nTot(5) As Decimal
        Dim c As Integer
        Dim Balance As Decimal
        Dim r As DataGridViewRow
        Dim nTotProfit As Decimal

        Grid.Rows.Clear()

        rs = New Data.DataTable
        Try
            ' Xsql totals the component columns of MATCHSUMMARY9 for each match. The outer query
            ' keeps only declared, non-abandoned matches dated inside the period and orders them
            ' by date.
            Xsql = "SELECT A.MATCHID,SUM(a.SESSION+a.PLAYER+a.METER+a.KHADDA+a.MATCH+a.MCOMM+A.SCOMM+A.PCOMM+a.PARTY_PATTI+A.KCOMM) AS PROFIT FROM MATCHSUMMARY9 a GROUP BY A.MATCHID"
            sql = "SELECT A.MATCHID,B.MATCHDATE,B.MATCHNAME,A.PROFIT FROM " & _
                            " (" & Xsql & " ) A INNER JOIN MATCHMAIN B ON A.MATCHID=B.MATCHID" & _
                            " WHERE B.DECLARED='Y' AND B.ABANDON='N' AND B.MATCHDATE BETWEEN " & mMain.FmtFbDate(m_Date1) & " AND " & mMain.FmtFbDate(m_Date2) & _
                    " ORDER BY B.MATCHDATE"
            FillTable(Conn, sql, rs, Nothing)

            ' The two extra rows are a blank spacer and, last, the grand total written below.
            Grid.RowCount = rs.Rows.Count + 2

            For cRow = 0 To rs.Rows.Count - 1
                r = Grid.Rows(cRow)

                r.Cells(1).Tag = rs.Rows(cRow)("MatchID")

                r.Cells(0).Value = CType(rs.Rows(cRow)("MATCHDATE"), Date).ToString("dd/MM/yyyy")
                r.Cells(1).Value = rs.Rows(cRow)("MatchName")

                ' The stored sum is the parties' result, so the book's is its negation: a positive
                ' PROFIT sum lands in the Loss column.
                nProfit = -eNullN(rs.Rows(cRow)("Profit"))

                ' Example: stored sums of -100 then 250 give nProfit 100 (Profit column, balance
                ' 100.00) and then -250 (Loss column 250.00, balance -150.00).
                If nProfit < 0 Then
                    r.Cells(3).Value = Format(-nProfit, "#0.00")
                    nTot(3) += -nProfit
                Else
                    r.Cells(2).Value = Format(nProfit, "#0.00")
                    nTot(2) += nProfit
                End If

                ' nTotProfit feeds the running balance column. Balance accumulates the same
                ' amounts and drives the headline label.
                nTotProfit += nProfit

                r.Cells(4).Value = FmtAmtC(nTotProfit)

                Balance += nProfit

                r = Nothing
            Next

        Finally
            If rs IsNot Nothing Then rs.Dispose()
        End Try

        ' The grand total goes in the last row reserved by RowCount above, even when the query
        ' returned no rows.
        r = Grid.Rows(Grid.RowCount - 1)
        r.DefaultCellStyle.BackColor = StdColors.GrandTotal
        r.DefaultCellStyle.Font = StdColors.Font12Bold

        r.Cells(1).Value = "Grand Total"
        For c = 2 To 3
            r.Cells(c).Value = nTot(c).ToString("#0.00")
        Next

        r.Cells(4).Value = FmtBal(nTotProfit)
        r = Nothing

        ' A zero result is labelled Profit.
        If Balance < 0 Then
            lblPLName.Text = "Loss"
        Else
            lblPLName.Text = "Profit"
        End If

        lblPLName.BackColor = GetAmtColor(Balance)
        lblPL.Text = Balance.ToString("#0.00")

    End Sub

    Private Sub RefreshGridPartnerWise()
        Dim rs As Data.DataTable
        Dim nTotProfit As Decimal
        Dim nProfit As Decimal
        Dim nTotTotProfit As Decimal
        Dim nTot(5) As Decimal
        Dim SubTot(5) As Decimal
        Dim SubTot2(5) As Decimal
        Dim sql As String, Xsql As String
        Dim cRow As Integer
        Dim c As Integer
        Dim r1 As Integer
        Dim r2 As Integer
        Dim r As DataGridViewRow
        Dim cp As Integer
        Dim rX As Data.DataRow


        ' Layout is suspended while rows are added one at a time and resumed once the grand total
        ' is written.
        Grid.SuspendLayout()
        Grid.Rows.Clear()

        rs = New Data.DataTable
        Try
            ' Grouping by partner and match through PARTYMASTER gives one row per partner per
            ' match. The outer joins look up the partner's own name in PARTYMASTER and apply the
            ' same declared, not-abandoned and period filters.
            Xsql = "SELECT A.MATCHID,P.PARTNERID,SUM(a.SESSION+a.PLAYER+a.METER+a.KHADDA+a.MATCH+a.MCOMM+A.SCOMM+A.PCOMM+a.PARTY_PATTI+A.KCOMM) AS PROFIT FROM MATCHSUMMARY9 a INNER JOIN PARTYMASTER P ON A.PARTYID=P.PARTYID GROUP BY P.PARTNERID,A.MATCHID"
            sql = "SELECT A.PARTNERID,T.PARTY AS PARTNER,A.MATCHID,B.MATCHDATE,B.MATCHNAME,A.PROFIT FROM " & _
                            " ((" & Xsql & " ) A INNER JOIN MATCHMAIN B ON A.MATCHID=B.MATCHID) INNER JOIN PARTYMASTER T ON A.PARTNERID=T.PARTYID" & _
                            " WHERE B.DECLARED='Y' AND B.ABANDON='N' AND B.MATCHDATE BETWEEN " & mMain.FmtFbDate(m_Date1) & " AND " & mMain.FmtFbDate(m_Date2) & _
                    " ORDER BY T.PARTY,A.PARTNERID,B.MATCHDATE,B.MATCHID"
            FillTable(Conn, sql, rs, Nothing)

            ' Sorting by partner name and then ID keeps each partner's rows contiguous. Each outer
            ' pass starts one partner group, and the inner loop consumes rows until PartnerID
            ' changes or the table ends, leaving cRow on the next partner's first row.
            cRow = 0
            r1 = -1
            While cRow < rs.Rows.Count

                rX = rs.Rows(cRow)
                r1 = rX("PartnerID")
                ' r2 still holds the index of the previous partner total, so a blank spacer is
                ' added only past index 3. A first partner with one match ends at row 2 and the
                ' next heading follows directly. One with three matches ends at row 4 and gets a
                ' spacer.
                If r2 > 3 Then
                    Grid.Rows.Add()

                End If

                r2 = Grid.Rows.Add()
                With Grid.Rows(r2)
                    .DefaultCellStyle.BackColor = Color.Gray
                    .DefaultCellStyle.ForeColor = Color.White
                    .Cells(1).Value = rs.Rows(cRow)("Partner")
                End With

                ' Per-partner subtotals and the running balance restart for every group, while
                ' nTot and nTotTotProfit carry across all partners.
                SubTot = New Decimal(5) {}
                nTotProfit = 0
                While rX("PartnerID") = r1

                    r2 = Grid.Rows.Add()
                    r = Grid.Rows(r2)
                    r.Cells(0).Value = CType(rs.Rows(cRow)("MATCHDATE"), Date).ToString("dd/MM/yyyy")
                    r.Cells(1).Tag = rs.Rows(cRow)("MatchID")
                    r.Cells(1).Value = rs.Rows(cRow)("MatchName")
                    ' As in the flat list, the stored sum is negated before it is split into the
                    ' Profit or Loss column.
                    nProfit = -eNullN(rs.Rows(cRow)("Profit"))

                    If nProfit < 0 Then
                        r.Cells(3).Value = Format(-nProfit, "#0.00")

                        SubTot(3) += -nProfit
                        nTot(3) += -nProfit
                    Else
                        r.Cells(2).Value = Format(nProfit, "#0.00")

                        SubTot(2) += nProfit
                        nTot(2) += nProfit
                    End If

                    nTotProfit += nProfit
                    r.Cells(4).Value = FmtAmtC(nTotProfit)

                    nTotTotProfit += nProfit

                    r = Nothing
                    cRow = cRow + 1
                    ' Leaving here on the last row also ends the outer loop, because its condition
                    ' fails once the partner total is written.
                    If cRow >= rs.Rows.Count Then Exit While
                    rX = rs.Rows(cRow)
                End While

                'Partner Total
                r2 = Grid.Rows.Add()
                With Grid.Rows(r2)
                    .DefaultCellStyle.BackColor = StdColors.SubHeading
                    .DefaultCellStyle.Font = StdColors.Font10Bold
                    .Cells(1).Value = "Partner Total"
                    For cp = 2 To 3
                        .Cells(cp).Value = SubTot(cp).ToString("#0.00")
                    Next
                    .Cells(4).Value = FmtAmtC(nTotProfit)
                End With
            End While

        Finally
            If rs IsNot Nothing Then rs.Dispose()
        End Try


        'Grand Total
        Grid.Rows.Add()
        ' The blank row added just before separates the last partner total from the grand total.
        r2 = Grid.Rows.Add()
        With Grid.Rows(r2)
            .DefaultCellStyle.BackColor = StdColors.GrandTotal
            .DefaultCellStyle.Font = StdColors.Font12Bold
            .Cells(1).Value = "Grand Total"
            For c = 2 To 3
                .Cells(c).Value = nTot(c).ToString("#0.00")
            Next


        End With
        Grid.ResumeLayout()

        If nTotTotProfit < 0 Then
            lblPLName.Text = "Loss"
        Else
            lblPLName.Text = "Profit"
        End If

        lblPLName.BackColor = GetAmtColor(nTotTotProfit)
        lblPL.Text = nTotTotProfit.ToString("#0.00")

        ' Moving the current cell to the grand total row scrolls the grid to its end.
        Grid.CurrentCell = Grid.Rows(Grid.RowCount - 1).Cells(1)
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        ' The Using block disposes the print helper once PrintGrid returns, whether it previewed
        ' or printed.
        Using PG As New CPrintGrid
            PG.Vars.Add("Title", Me.Text)
            PG.CheckTotalCol = 1
            PG.PrintGrid(Grid, Preview)


        End Using

    End Sub

    Private Sub Period()
        Dim fr As New fGetDate
        ' With no start date set, the dialog opens on the last year up to today; otherwise it
        ' opens on the current period.
        If m_Date1 = Nothing Then
            fr.Date1 = Now.AddYears(-1).Date
            fr.Date2 = Now.Date
        Else
            fr.Date1 = m_Date1
            fr.Date2 = m_Date2
        End If

        ' The grid refills only on OK, but the labels are rewritten either way.
        If fr.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_Date1 = fr.Date1
            m_Date2 = fr.Date2

            RefreshGrid()
        End If
        fr.Dispose()

        lblFromDt.Text = m_Date1
        lblToDt.Text = m_Date2
    End Sub

    Private Sub FullPeriod()
        ' The full period spans the earliest to latest ACTRANSMASTER transaction date, while both
        ' fillers filter on MATCHDATE.
        m_Date1 = m_MinDate
        m_Date2 = m_MaxDate

        lblFromDt.Text = m_Date1
        lblToDt.Text = m_Date2
        RefreshGrid()
    End Sub

    Private Sub Email()
        Dim ex As New CExport

        ex.Title = "Profit Summary"
        ' The period line uses the default Date-to-string conversion, unlike the dd/MM/yyyy format
        ' in the grid.
        ex.Title1 = "Period: " & m_Date1 & " " & m_Date2


        ex.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")


        ex.Subject = ex.Title
        ' Export reads the grid as currently filled, so it reflects the layout and period on
        ' screen.
        ex.Export(Grid)
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        ' Keys match the button names added in Load, and an unmatched key does nothing.
        Select Case e.Key
            Case "Preview" : PrintGrid(True)
            Case "Print" : PrintGrid(False)

            Case "Period" : Period()
            Case "FullPeriod" : FullPeriod()
            Case "E-Mail" : Email()

            Case "Close" : Me.Close()
        End Select
    End Sub

End Class
