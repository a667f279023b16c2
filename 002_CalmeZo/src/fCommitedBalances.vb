''' <summary>
''' Shows, for parties of the current TypeID, the balances that reach their committed amount, in two
''' side-by-side halves of one grid. The left half lists balances at or above the committed amount
''' and the right half lists balances at or below its negative. RefreshGrids fills both halves
''' through RefreshGrid2 and writes a grand-total row. The form stores the global VChCount it last
''' loaded with and reloads on activation when that count has changed. The toolbar changes the
''' cut-off date, prints, or exports the grid.
''' </summary>
Public Class fCommitedBalances
    Public FI As CFormInfo
    Public TypeID As Integer     'TypeID=1 For Party & TypeID=2 For Partner
    Public m_VChCount As Integer
    Dim m_Date1 As Date
    Dim m_Date2 As Date
    Dim m_MinDate As Date
    Dim m_MaxDate As Date

    Dim m_TotBal1 As Decimal
    Dim m_TotBal2 As Decimal
    Dim m_TotBal As Decimal

    Private Sub fPartyBalances_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Reloads only when the voucher count differs from the one stored after the last refresh,
        ' so simply switching back to the form does not re-query.
        If m_VChCount <> VChCount Then RefreshGrids()
    End Sub

    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close() : e.Handled() = True
        End If
    End Sub

    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without the ledger view permission the form closes before any grid or query is set up.
        If mUser.HasPerm("RLGR.V", True) = False Then Me.Close() : Exit Sub
        FI = New CFormInfo(Me.Text, Me)

        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("Period")
            .AddStdButton("FullPeriod")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With

        ' An unset Integer compares equal to Nothing as 0, so an unassigned TypeID falls back to
        ' party balances.
        If TypeID = Nothing Then TypeID = 1  '1:Party     2:Partner
        If TypeID = 1 Then
            Me.Text = "Partywise Balances"
        ElseIf TypeID = 2 Then
            Me.Text = "Partnerwise Balances"
        End If

        Try
            ' Any error reading the date range is ignored and leaves the min and max dates at
            ' their default, which FullPeriod then uses.
            m_MinDate = GetQryResult(Conn, "SELECT MIN(TRANSDATE) FROM ACTRANSMASTER", Nothing)
            m_MaxDate = GetQryResult(Conn, "SELECT MAX(TRANSDATE) FROM ACTRANSMASTER", Nothing)
        Catch ex As Exception
        End Try

        m_Date1 = DateSerial(2000, 4, 1)
        m_Date2 = Now.Date

        ' The columns must exist before RefreshGrids writes cells by index.
        MakeGrids()
        RefreshGrids()
    End Sub

    Private Sub MakeGrids()
        Dim Col As DataGridViewColumnCollection
        Col = Grid.Columns
        Col.Clear()
        Col.Add("", "Party")
        Col.Add("", "Balance")
        Col.Add("", "T")
        ' Column 3 is a blank spacer: double-clicks at index 3 or lower resolve to the left party,
        ' higher indexes to the right party.
        Col.Add("", "")
        Col.Add("", "Party")
        Col.Add("", "Balance")
        Col.Add("", "T")

        With Grid
            .Columns(0).Width = 300
            .Columns(1).Width = 150
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        
            .Columns(2).Width = 30

            .Columns(3).Width = 60

            .Columns(4).Width = 300
            .Columns(5).Width = 150
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
           
            .Columns(6).Width = 30
        End With


    End Sub

    Private Sub RefreshGrids()
        ' All totals are cleared first because each RefreshGrid2 call only assigns its own half.
        m_TotBal = 0
        m_TotBal1 = 0
        m_TotBal2 = 0

        ' Part 1 must run first because it clears the grid and sizes it, and part 2 only grows it.
        RefreshGrid2(1)
        RefreshGrid2(2)
        ' The last row is always the total row, since sizing leaves one blank row and this row
        ' after the longest half.
        With Grid.Rows(Grid.RowCount - 1)
            .DefaultCellStyle.BackColor = StdColors.GrandTotal
            .DefaultCellStyle.Font = StdColors.Font12Bold
            .Cells(0).Value = "Grand Total"
            .Cells(1).Value = FmtBal(m_TotBal1)
            .Cells(4).Value = "Grand Total"
            .Cells(5).Value = FmtBal(m_TotBal2)
        End With
        ' Recording the count here lets Activated detect vouchers posted after this refresh.
        m_VChCount = VChCount
    End Sub

    Private Sub RefreshGrid2(ByVal iPart As Integer)
        Dim I As Integer, SAmtCol As Integer, BalCol As Integer, TCol As Integer
        Dim TBal As Decimal, Str As String
        Str = ""
        ' For a committed amount of 500, a balance of 700 goes left (700 >= 500), -600 goes right
        ' (-600 <= -500), and 200 appears in neither half.
        If iPart = 2 Then Str &= " and a.Cbal <= 0-p.Commited" : SAmtCol = 4 : BalCol = 5 : TCol = 6 _
        Else Str &= " and a.Cbal >= p.Commited" : SAmtCol = 0 : BalCol = 1 : TCol = 2

        Str &= " and p.Status<>'S'"
        Dim Dt As DataTable = New DataTable
        Try
            Dim SQLStr As String
            ' Balances are summed from every transaction up to m_Date2, so m_Date1 only affects
            ' the printed title.
            SQLStr = "Select a.PartyID,p.Party,p.City,a.CBal from ( " & _
                     "Select a1.PartyID,Sum(a1.Amt) as CBal from AcTransDetail a1 " & _
                     "Inner Join AcTransMaster a2 on a1.TransID=a2.TransID " & _
                     "where a2.TransDate<=" & FmtFbDate(m_Date2) & _
                     " group by a1.PartyID) a " & _
                     "Inner Join PartyMaster p on a.PartyID=p.PartyID where p.TypeID=" & TypeID & Str & " order by p.Party"
            FillTable(Conn, SQLStr, Dt, Nothing)

            If iPart = 1 Then
                Grid.Rows.Clear()
                Grid.RowCount = Dt.Rows.Count + 2
            ElseIf iPart = 2 Then
                ' With 5 left rows and 8 right rows the grid goes from 7 to 10 rows, putting the
                ' total at index 9.
                If Dt.Rows.Count > Grid.RowCount - 2 Then Grid.RowCount = Dt.Rows.Count + 2
            End If

            TBal = 0
            For I = 0 To Dt.Rows.Count - 1
                With Grid.Rows(I)

                    ' The party id kept in the Tag is what a double-click reads to open the
                    ' ledger.
                    .Cells(SAmtCol).Tag = Dt.Rows(I).Item("PartyID")
                    .Cells(SAmtCol).Value = Dt.Rows(I).Item("Party")

                    .Cells(BalCol).Value = FmtBal(CDec(Dt.Rows(I).Item("CBal")))
                    TBal += Dt.Rows(I).Item("CBal")

                    ' Runs one query per listed party to read the flag from that party's most
                    ' recent transaction.
                    If GetQryResult(Conn, "SELECT FIRST 1 A.TALLYAC FROM ACTRANSDETAIL A INNER JOIN ACTRANSMASTER B ON A.TRANSID=B.TRANSID WHERE A.PARTYID=" & Dt.Rows(I).Item("PARTYID") & " ORDER BY B.TRANSDATE DESC", Nothing) = "Y" Then
                        .Cells(TCol).Value = "Y"
                    End If

                End With
            Next
        Finally
            If Not Dt Is Nothing Then Dt.Dispose()
        End Try

        ' The half's total is stored after the Try, so it reflects whatever rows were summed
        ' before an error.
        If iPart = 2 Then
            m_TotBal2 = TBal
        Else
            m_TotBal1 = TBal
        End If

        m_TotBal += TBal
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        Dim PartyID As Integer

        If e.RowIndex < 0 Then Exit Sub

        If e.ColumnIndex <= 3 Then
            PartyID = Val(Grid.Rows(e.RowIndex).Cells(0).Tag)
        ElseIf e.ColumnIndex > 3 Then
            PartyID = Val(Grid.Rows(e.RowIndex).Cells(4).Tag)
        End If

        ' Cells with no positive party id, such as blank or total rows, open nothing.
        If PartyID > 0 Then
            Dim fPLedg As New fPartyLedger
            fPLedg.PartyID = PartyID
            fPLedg.MdiParent = fMain
            fPLedg.Show()
        End If

    End Sub

    Private Sub Grid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Grid.KeyPress
        GridKeyPress(e.KeyChar, Grid, 0)
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using PG As New CPrintGrid
            PG.Vars.Add("Title", Me.Text)
            ' The period text shows both dates, although only the second one limits the balances.
            PG.Vars.Add("LTitle1", "Period: " & m_Date1 & " " & m_Date2)
            PG.CheckTotalCol = 0
            PG.PrintGrid(Grid, Preview)
        End Using
    End Sub


    Private Sub Period()
        Dim fGD As New fGetDate
        fGD.Date1 = m_Date1
        fGD.Date2 = m_Date2
        If fGD.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_Date1 = fGD.Date1
            m_Date2 = fGD.Date2
            RefreshGrids()
        End If
        fGD.Dispose()
    End Sub

    Private Sub FullPeriod()
        ' Uses the transaction date range read on load.
        m_Date1 = m_MinDate
        m_Date2 = m_MaxDate
        RefreshGrids()
    End Sub

    Private Sub EMail()
        Dim Exp As New CExport
        Exp.Title = "Commited Balances"
        ' The export is stamped with the current time rather than the selected period.
        Exp.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        Exp.Subject = Exp.Title
        Exp.Export(Grid)
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As CalmeZo.UBAClickEventArgs) Handles uba1.Click
        Dim Key As String = e.Key
        Select Case Key
            Case "Period" : Period()
            Case "Preview" : PrintGrid(True)
            Case "Print" : PrintGrid(False)
            Case "FullPeriod" : FullPeriod()
            Case "E-Mail" : EMail()
            Case "Close" : Me.Close()
        End Select
    End Sub
End Class
