' Shows a trial balance as of the period's end date. Parties with a positive summed amount are
' listed on the left half of the grid and those with a negative sum on the right, and the net of
' both halves is shown in a label. Load checks the permission, builds the toolbar, reads the
' earliest and latest transaction dates, sets the period, and then runs MakeGrids and
' RefreshGrids. RefreshGrids must call RefreshGrid2 for part 1 before part 2, because part 1
' clears the rows and sets the row count while part 2 can only enlarge it. Activation reloads
' whenever mMain.VChCount differs from the value saved at the last refresh. Double-clicking a
' party opens its ledger.
Imports VB = Microsoft.VisualBasic

Public Class fTrial

    Inherits System.Windows.Forms.Form

    Public FI As CFormInfo
    ''' <summary>
    ''' Copy of mMain.VChCount taken at the end of RefreshGrids. The Activated handler compares the
    ''' two to decide whether the data must be reloaded.
    ''' </summary>
    Public m_VChCount As Integer
    ''' <summary>
    ''' The queries filter only on TransDate &lt;= m_Date2. m_Date1 appears only in the labels and
    ''' the print heading.
    ''' </summary>
    Private m_Date1 As Date
    Private m_Date2 As Date
    ''' <summary>
    ''' Filled at load from the earliest and latest TRANSDATE. If either lookup throws, the
    ''' exception is swallowed and the remaining fields keep their default Date value.
    ''' </summary>
    Private m_MinDate As Date
    Private m_MaxDate As Date
    ''' <summary>
    ''' m_TotBal1 and m_TotBal2 hold the left and right column totals, and m_TotBal holds their sum.
    ''' RefreshGrids resets all three before it rebuilds the grid.
    ''' </summary>
    Private m_TotBal1 As Decimal
    Private m_TotBal2 As Decimal
    Private m_TotBal As Decimal

    Private Sub fPartyBalances_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If (m_VChCount <> mMain.VChCount) Then RefreshGrids()

    End Sub

    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = System.Windows.Forms.Keys.Enter) Then
            ' Enter is turned into Tab so it moves focus forward instead of acting on the control.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf (e.KeyCode = Keys.Escape) Then
            Me.Close() : e.Handled = True
        End If
    End Sub

    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Closing inside Load stops the form for users without the view permission, and Exit Sub
        ' skips all setup.
        If (mMain.mUser.HasPerm("RLGR.V", True) = False) Then Me.Close() : Exit Sub

        Me.Text = "Trial Balance"
        Me.FI = New CFormInfo(Me.Text, Me)

        With Me.uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("Period")
            .AddStdButton("FullPeriod")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With

        Try
            m_MinDate = CDate(mProc2.GetQryResult(mMain.Conn, "SELECT MIN(TRANSDATE) FROM ACTRANSMASTER", Nothing))
            m_MaxDate = CDate(mProc2.GetQryResult(mMain.Conn, "SELECT MAX(TRANSDATE) FROM ACTRANSMASTER", Nothing))
        Catch ex As Exception
        End Try
        ' The default period starts on a fixed date and ends today.
        m_Date1 = DateSerial(2000, 4, 1)
        m_Date2 = Now.Date

        Me.lblFromDt.Text = CStr(Me.m_Date1)
        Me.lblToDt.Text = CStr(Me.m_Date2)

        MakeGrids()
        RefreshGrids()
    End Sub

    ''' <summary>
    ''' Builds two mirrored blocks of four columns: serial, party, balance and T flag. Columns 0-3
    ''' hold positive balances and columns 4-7 hold negative ones. RefreshGrid2 and the double-click
    ''' handler depend on these index positions.
    ''' </summary>
    Private Sub MakeGrids()
        With Me.Grid.Columns
            .Clear()
            .Add("", "Sr.")
            .Add("", "Party")
            .Add("", "Balance")
            .Add("", "T")
            .Add("", "Sr.")
            .Add("", "Party")
            .Add("", "Balance")
            .Add("", "T")
        End With
        With Me.Grid
            .Columns(0).Width = 70
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            .Columns(1).Width = 300
            .Columns(2).Width = 150
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(3).Width = 30
            .Columns(4).Width = 70
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            .Columns(5).Width = 300
            .Columns(6).Width = 150
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(7).Width = 30
        End With
    End Sub

    Private Sub MakeGrids4Col()
        Dim col As Integer
        Dim i As Integer

        With Me.Grid.Columns
            .Clear()
            col = 0
            ' Five passes each add three columns. col advances by 3 so the width settings apply to
            ' the columns just added; for example, the third pass formats columns 6, 7 and 8.
            For i = 1 To 5
                .Add("", "")
                .Add("", "Account")
                .Add("", "Balance")
                .Item(col + 0).Width = 25
                .Item(col + 0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
                .Item(col + 1).Width = 125
                .Item(col + 2).Width = 65
                .Item(col + 2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                col += 3
            Next
        End With
        With Me.Grid
            .DefaultCellStyle.Font = New Drawing.Font("Arial", 8)
            .AlternatingRowsDefaultCellStyle.Font = New Drawing.Font("Arial", 8)
        End With
    End Sub

    Private Sub RefreshGrids()
        Me.m_TotBal = 0
        Me.m_TotBal1 = 0
        Me.m_TotBal2 = 0
        ' Rebuilding the columns also discards the previous rows.
        MakeGrids()
        Me.RefreshGrid2(1)
        Me.RefreshGrid2(2)

        ' The grid's last row is the grand-total row. For example, with 5 positive and 8 negative
        ' parties the row count becomes 11. The left subtotal lands on row 5, the right subtotal
        ' on row 8, and the grand total on row 10.
        Dim row As DataGridViewRow = Me.Grid.Rows(Me.Grid.RowCount - 1)
        row.DefaultCellStyle.BackColor = mMain.StdColors.GrandTotal
        row.DefaultCellStyle.Font = mMain.StdColors.Font12Bold
        row.Cells(1).Value = "Grand Total"
        row.Cells(2).Value = mMain.FmtBal(Me.m_TotBal1)
        row.Cells(5).Value = "Grand Total"
        row.Cells(6).Value = mMain.FmtBal(Me.m_TotBal2)
        Me.lblTotalName.Text = "Net Balance"
        ' The net amount is shown without its minus sign, and the colour from GetAmtColor on the
        ' signed value carries the sign instead.
        Me.lblTotal.Text = CStr(mMain.FmtBal(Me.m_TotBal))
        Me.lblTotalName.BackColor = mMain.GetAmtColor(m_TotBal)
        If Me.lblTotal.Text.StartsWith("-") Then
            Me.lblTotal.Text = Me.lblTotal.Text.Substring(1)
        End If
        Me.lblFromDt.Text = CStr(Me.m_Date1)
        Me.lblToDt.Text = CStr(Me.m_Date2)

        Me.m_VChCount = mMain.VChCount
    End Sub

    ''' <summary>
    ''' iPart 1 fills the positive-balance columns 0-3. Any other value fills the negative-balance
    ''' columns 4-7.
    ''' </summary>
    Private Sub RefreshGrid2(ByVal iPart As Integer)
        Dim q As String
        Dim i As Integer
        Dim j As Integer
        Dim cParty As Integer
        Dim cBal As Integer
        Dim cT As Integer
        Dim TotBal As Decimal
        Dim sCond As String

        If (iPart = 2) Then
            sCond = "a.CBal < 0"
            cParty = 5
            cBal = 6
            cT = 7
        Else
            sCond = "a.CBal > 0"
            cParty = 1
            cBal = 2
            cT = 3
        End If

        Using dt As New DataTable
            ' Sums Amt per party over all transactions dated up to m_Date2, excludes parties with
            ' TypeID 1, keeps only the chosen sign, and orders the result by party name. The
            ' formatted date is concatenated into the SQL text.
            q = "Select a.PartyID,p.Party,p.City,a.CBal from ( " & _
                "Select a1.PartyID,Sum(a1.Amt) as CBal from AcTransDetail a1 " & _
                "Inner Join AcTransMaster a2 on a1.TransID=a2.TransID " & _
                "where a2.TransDate<=" & mMain.FmtFbDate(Me.m_Date2) & " group by a1.PartyID) a " & _
                "Inner Join PartyMaster p on a.PartyID=p.PartyID where p.TypeID<>" & 1 & " and " & sCond & " order by p.Party"
            mProc2.FillTable(mMain.Conn, q, dt, Nothing)
            ' The 3 extra rows are the subtotal row, a spacer and the grand-total row. Part 2
            ' enlarges the grid only when it has more rows than part 1.
            If (iPart = 1) Then
                Me.Grid.Rows.Clear()
                Me.Grid.RowCount = dt.Rows.Count + 3
            ElseIf (iPart = 2) Then
                If (dt.Rows.Count > (Me.Grid.RowCount - 3)) Then Me.Grid.RowCount = dt.Rows.Count + 3
            End If

            TotBal = 0
            j = 0
            ' After the loop, i equals the row count, so the subtotal at Grid.Rows(i) lands
            ' directly under the last party. With no parties it lands on row 0.
            For i = 0 To dt.Rows.Count - 1
                With Me.Grid.Rows(i)
                    j += 1
                    .Cells(cParty - 1).Value = j
                    .Cells(cParty).Tag = dt.Rows(i)("PartyID")
                    .Cells(cParty).Value = dt.Rows(i)("Party")
                    .Cells(cBal).Value = mMain.FmtBal(CDec(dt.Rows(i)("CBal")))
                    TotBal += dt.Rows(i)("CBal")

                    ' A separate query runs for each listed party and reads TALLYAC from that
                    ' party's most recent transaction. The T cell is set only when the value is
                    ' "Y".
                    If (CStr(mProc2.GetQryResult(mMain.Conn, "SELECT FIRST 1 A.TALLYAC FROM ACTRANSDETAIL A INNER JOIN ACTRANSMASTER B ON A.TRANSID=B.TRANSID WHERE A.PARTYID=" & dt.Rows(i)("PARTYID") & " ORDER BY B.TRANSDATE DESC", Nothing)) = "Y") Then
                        .Cells(cT).Value = "Y"
                    End If
                End With
            Next
        End Using
        Using dt As New DataTable
            ' Sums, with the same sign filter, only the parties whose TypeID equals eTypes.Party.
            ' The subtotal row shows just this sum, but TotBal adds it on top of the per-row sums,
            ' so the grand-total row carries both.
            q = "Select sum(a.CBal) from (" & _
            "Select a1.PartyID, Sum(a1.Amt) as CBal from AcTransDetail a1 " & _
                "Inner Join AcTransMaster a2 on a1.TransID=a2.TransID where a2.TransDate<=" & mMain.FmtFbDate(Me.m_Date2) & _
                " Group By a1.PartyID ) a " & _
                "Inner Join PartyMaster p on a.PartyID=p.PartyID where p.TypeID=" & eTypes.Party & " and " & sCond
            mProc2.FillTable(mMain.Conn, q, dt, Nothing)
            With Me.Grid.Rows(i)
                j += 1
                .Cells(cParty - 1).Value = j
                If (iPart = 1) Then
                    .Cells(cParty).Value = "Total Debtors"
                Else
                    .Cells(cParty).Value = "Total Creditors"
                End If
                .Cells(cBal).Value = mMain.FmtBal(mProc2.eNullN(dt.Rows(0).Item(0)))
                TotBal += mProc2.eNullN(dt.Rows(0).Item(0))
            End With
        End Using

        ' The per-side total is stored separately for the grand-total row. m_TotBal accumulates
        ' across both calls.
        If (iPart = 2) Then
            Me.m_TotBal2 = TotBal
        Else
            Me.m_TotBal1 = TotBal
        End If
        Me.m_TotBal += TotBal
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        Dim PartyID As Integer

        ' Clicks on a column header report a negative row index and are ignored.
        If (e.RowIndex < 0) Then Exit Sub
        ' The click position picks the half of the grid: columns 0-3 read the PartyID stored in
        ' column 1's Tag, and later columns read column 5's Tag. Only a positive ID opens a
        ' ledger.
        If (e.ColumnIndex <= 3) Then
            PartyID = CInt(Val(Me.Grid.Rows(e.RowIndex).Cells(1).Tag))
        ElseIf (e.ColumnIndex > 3) Then
            PartyID = CInt(Val(Me.Grid.Rows(e.RowIndex).Cells(5).Tag))
        End If
        If (PartyID > 0) Then
            With New fPartyLedger
                .PartyID = PartyID
                .MdiParent = fMain
                Try
                    .Show()
                Catch ex As Exception
                End Try
            End With
        End If
    End Sub

    Private Sub Grid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Grid.KeyPress
        ' Keystrokes are passed to the shared grid key handler with column 0.
        mMain.GridKeyPress(e.KeyChar, Me.Grid, 0)
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using pg As New CPrintGrid
            With pg
                .Vars.Add("Title", Me.Text)
                ' The printed period line uses both dates even though only the end date filters
                ' the data.
                .Vars.Add("LTitle1", "Period: " & CStr(Me.m_Date1) & " " & CStr(Me.m_Date2))
                .CheckTotalCol = 0
                .PrintGrid(Me.Grid, Preview)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' The new dates and a refresh are applied only when the dialog returns OK. The labels are
    ''' rewritten in either case.
    ''' </summary>
    Private Sub Period()
        Using dlg As New fGetDate
            With dlg
                .Date1 = Me.m_Date1
                .Date2 = Me.m_Date2
                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    Me.m_Date1 = .Date1
                    Me.m_Date2 = .Date2
                    Me.RefreshGrids()
                End If
            End With
        End Using
        Me.lblFromDt.Text = CStr(Me.m_Date1)
        Me.lblToDt.Text = CStr(Me.m_Date2)
    End Sub

    ''' <summary>
    ''' Uses the date range read once at load, so transactions added later outside that range are
    ''' not covered until the form is reopened.
    ''' </summary>
    Private Sub FullPeriod()
        Me.m_Date1 = Me.m_MinDate
        Me.m_Date2 = Me.m_MaxDate
        Me.lblFromDt.Text = CStr(Me.m_Date1)
        Me.lblToDt.Text = CStr(Me.m_Date2)
        Me.RefreshGrids()
    End Sub

    Private Sub EMail()
        With New CExport
            .Title = "TRAIL BALANCE "
            .Title1 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
            .Subject = .Title
            ' The mail body reuses the label text, so the net amount is sent without its sign.
            .Msg = Me.lblTotalName.Text & " (" & Me.lblTotal.Text & ")"
            .Export(Me.Grid)
        End With
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As CalmeZo.UBAClickEventArgs) Handles uba1.Click
        ' These keys must match the names passed to AddStdButton in Load.
        Select Case e.Key
            Case "Period" : Me.Period()
            Case "Preview" : Me.PrintGrid(True)
            Case "Print" : Me.PrintGrid(False)
            Case "FullPeriod" : Me.FullPeriod()
            Case "E-Mail" : Me.EMail()
            Case "Close" : Me.Close()
        End Select
    End Sub

End Class
