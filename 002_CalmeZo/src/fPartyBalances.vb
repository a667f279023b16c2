' Lists each party's (or partner's) closing balance as of m_Date2, summing AcTransDetail amounts
' in the Firebird database, with positive balances and negative balances shown as separate parts.
' Two layouts share one grid. One has two side-by-side lists of Sr./Party/Balance/T with a
' grand-total row. The other packs five parties per row, with a debit block followed by a credit
' block. RefreshGrids is the single entry point: it resets the totals, rebuilds the columns, fills
' part 1 and then part 2 using PartyFilter plus a status condition, and sets the net-balance
' label. Filter changes, the period dialog, the layout toggle and reactivation after new vouchers
' all funnel into it, and a double-click reads the PartyID stored in a cell's Tag to open that
' party's ledger.
Imports FirebirdSql.Data.FirebirdClient

Public Class fPartyBalances
    Public FI As CFormInfo
    Public TypeID As Integer
    ''' <summary>
    ''' Snapshot of mMain.VChCount taken at the end of RefreshGrids; Activated compares it with the
    ''' live count to decide whether the balances are stale.
    ''' </summary>
    Public m_VChCount As Integer

    ''' <summary>
    ''' The balance queries filter only on m_Date2, so m_Date1 affects just the period dialog and
    ''' the printed period line.
    ''' </summary>
    Dim m_Date1 As Date
    Dim m_Date2 As Date
    ''' <summary>
    ''' Sum of part 1 (positive) balances; m_TotBal2 holds the part 2 sum, which is negative;
    ''' m_TotBal holds their net.
    ''' </summary>
    Dim m_TotBal1 As Decimal
    Dim m_TotBal2 As Decimal
    Dim m_TotBal As Decimal

    ''' <summary>
    ''' False selects the two-list layout, True the five-per-row layout; it is flipped by
    ''' FiveColumns.
    ''' </summary>
    Dim m_5Col As Boolean

    Private Sub fPartyBalances_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Reloads only when vouchers were counted differently since the last refresh, so switching
        ' between windows does not requery every time.
        If m_VChCount <> mMain.VChCount Then RefreshGrids()
    End Sub

    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter acts as Tab to move focus to the next control.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fPartyBalances_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If mMain.mUser.HasPerm("RLGR.V", True) = False Then
            Me.Close()
            Exit Sub
        End If

        FI = New CFormInfo(Me.Text, Me)

        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("Period")
            .AddStdButton("5Columns")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With

        ' A form opened without a TypeID defaults to parties.
        If TypeID = 0 Then TypeID = eTypes.Party

        ' The item order must match the Select Case indices in RefreshGrid2 and RefreshGrid4Col: 0
        ' running, 1 stopped, 2 hidden. Index 3 "All" adds no status condition.
        With Me.cmbStatus
            .Items.Add("Running Only")
            .Items.Add("Stop Only")
            .Items.Add("Hide Only")
            .Items.Add("All")
            .SelectedIndex = 0
        End With

        If TypeID = eTypes.Party Then
            FillListControl(mMain.Conn, "Select GroupName,GroupID from GroupMaster where GroupType=" & eGroupType.Party & " order by GroupName", cmbGroups)
            ' "---All---" is appended last. PartyFilter treats the last index as "no group filter"
            ' by position, not by its -999 value.
            cmbGroups.Items.Add(New ComboItem("---All---", -999))
            cmbGroups.SelectedIndex = cmbGroups.Items.Count - 1

            ' Partners with status 'S' are left out of the partner list.
            FillListControl(mMain.Conn, "Select Party,PartyID from PartyMaster where TypeID=" & eTypes.Partner & " and (Status is Null or Status<>'S') order by Party", cmbPartner)
            cmbPartner.Items.Add(New ComboItem("---All---", -999))
            cmbPartner.SelectedIndex = cmbPartner.Items.Count - 1
            Me.Text = "Partywise Balances"

        ElseIf TypeID = eTypes.Partner Then
            Me.Text = "Partnerwise Balances"

        End If

        m_Date1 = DateSerial(2000, 4, 1)
        Dim Dr As Object = GetQryResult(mMain.Conn, "SELECT MAX(TRANSDATE) FROM ACTRANSMASTER", Nothing)
        ' MAX over an empty table is null, which fails IsDate, so the cut-off falls back to the
        ' current date and time.
        If IsDate(Dr) Then m_Date2 = CType(Dr, Date) Else m_Date2 = Now

        MakeGrids()
        RefreshGrids()

        GridSettings(Me.Grid)
    End Sub

    Private Sub MakeGrids()

        ' Columns 0-3 hold part 1 (positive balances) and 4-7 hold part 2 (negative). RefreshGrid2
        ' addresses them through c1-1, c1, c2 and c3.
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

    ''' <summary>
    ''' Builds five blocks of three columns (15 in all): block k starts at column 3k, and its Party
    ''' column, which carries the PartyID tag, is 3k+1 (1, 4, 7, 10, 13).
    ''' </summary>
    Private Sub MakeGrids4Col()

        With Me.Grid.Columns
            .Clear()

            Dim i As Integer, ii As Integer
            ii = 0
            For i = 1 To 5
                .Add("", "")
                .Add("", "Party")
                .Add("", "Balance")

                .Item(ii + 0).Width = 25
                .Item(ii + 0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
                .Item(ii + 1).Width = 125
                .Item(ii + 2).Width = 65
                .Item(ii + 2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                ii += 3
            Next i

        End With

        With Me.Grid
            .DefaultCellStyle.Font = New Font("Arial", 8)
            .AlternatingRowsDefaultCellStyle.Font = New Font("Arial", 8)
        End With
    End Sub

    Private Sub RefreshGrids()
        ' The fills add into these totals, so they must start at zero on every refresh.
        m_TotBal = 0
        m_TotBal1 = 0
        m_TotBal2 = 0

        If m_5Col Then
            MakeGrids4Col()
            ' Rows are cleared here because RefreshGrid4Col only appends rows.
            Grid.Rows.Clear()

            RefreshGrid4Col(1)
            RefreshGrid4Col(2)
        Else
            MakeGrids()

            ' Order matters: part 1 clears and sizes the rows, and part 2 only enlarges them, so
            ' part 1's entries survive.
            RefreshGrid2(1)
            RefreshGrid2(2)

            ' The last row is always left empty by both fills. Example: 3 positive and 5 negative
            ' balances give 7 rows; rows 0-4 hold data, row 5 stays blank, and row 6 becomes the
            ' grand total.
            With Me.Grid.Rows(Me.Grid.RowCount - 1)
                .DefaultCellStyle.BackColor = mMain.StdColors.GrandTotal
                .DefaultCellStyle.Font = mMain.StdColors.Font12Bold
                .Cells(1).Value = "Grand Total"
                .Cells(2).Value = mMain.FmtBal(m_TotBal1)
                .Cells(5).Value = "Grand Total"
                .Cells(6).Value = mMain.FmtBal(m_TotBal2)
            End With
        End If

        If TypeID = eTypes.Partner Then
            ' For partners the net is sign-flipped before it is judged. A net balance of +500
            ' becomes -500 and reads as "Total Loss".
            m_TotBal = -m_TotBal

            If m_TotBal < 0 Then
                lblTotalName.Text = "Total Loss"
            Else
                lblTotalName.Text = "Total Profit"
            End If
        Else
            lblTotalName.Text = "Net Balance"
        End If

        Me.lblTotal.Text = mMain.FmtBal(m_TotBal)
        lblTotalName.BackColor = mMain.GetAmtColor(m_TotBal)
        ' The label shows only the magnitude; the sign is carried by the label name and by the
        ' colour chosen from the signed total.
        If Me.lblTotal.Text.StartsWith("-") Then
            Me.lblTotal.Text = lblTotal.Text.Substring(1)
        End If

        m_VChCount = mMain.VChCount
    End Sub

    Private Sub fPartyBalances_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        lblGroupT.Visible = True
        lblStatus.Visible = True
        cmbGroups.Visible = True
        cmbStatus.Visible = True

        ' The partner combo appears only when the "ShowPatnerCombo" setting is exactly "1".
        If mMain.Cfg.Item("ShowPatnerCombo") = "1" Then
            lblPartnerT.Visible = True
            cmbPartner.Visible = True
        Else
            lblPartnerT.Visible = False
            cmbPartner.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The type, partner and group conditions that both layouts put on the balance query.
    ''' </summary>
    Private Function PartyFilter() As String

        ' The base condition limits rows to the form's own TypeID.
        Dim where As String = "p.TypeID=" & Me.TypeID

        If TypeID = eTypes.Party Then

            ' An empty setting is stored as "0", so the numeric comparison on the next line has a
            ' convertible value.
            If mMain.Cfg("ShowPatnres") = "" Then mMain.Cfg("ShowPatnres") = "0"

            If mMain.Cfg("ShowPatnres") = 1 Then
                ' With the setting on, the party view also lists partners.
                where = "p.TypeID in (" & eTypes.Party & "," & eTypes.Partner & ")"
            End If


            ' Any selection other than the trailing "---All---" item adds the partner's ID as a
            ' condition.
            If Me.cmbPartner.SelectedIndex < cmbPartner.Items.Count - 1 Then
                where = where & " and p.PartnerID=" & Me.cmbPartner.SelectedItem.ItemData
            End If

            If Me.cmbGroups.SelectedIndex < cmbGroups.Items.Count - 1 Then
                where = where & " and p.GroupID=" & cmbGroups.SelectedItem.ItemData
            End If
        End If
        Return where
    End Function

    Private Sub RefreshGrid2(ByVal iPart As Integer)

        Dim where As String = PartyFilter()


        Dim c1, c2, c3 As Integer
        ' Part 2 takes only negative balances and fills columns 4-7; part 1 takes only positive
        ' balances and fills columns 0-3. Zero balances appear in neither part.
        If iPart = 2 Then
            where += " and a.CBal < 0"

            c1 = 5
            c2 = 6
            c3 = 7
        Else
            where += " and a.CBal > 0"

            c1 = 1
            c2 = 2
            c3 = 3
        End If

        Select Case Me.cmbStatus.SelectedIndex
            Case 0
                ' A null status counts as running; both stopped ('S') and hidden ('H') parties are
                ' excluded.
                where = where & " and (p.Status is null or p.Status not in ('S','H'))"
            Case 1
                where = where & " and p.Status='S'"
            Case 2
                where = where & " and p.Status='H'"
        End Select

        Dim qry As String
        Dim Bal As Decimal
        Dim Dt As New Data.DataTable
        Try
            ' The inner query sums every detail amount per PartyID over transactions dated on or
            ' before m_Date2, so each CBal is a closing balance as of that date. It is then joined
            ' to PartyMaster for the name and filters.
            qry = "Select a.PartyID,p.Party,p.City,a.CBal from ( Select a1.PartyID,Sum(a1.Amt) as CBal from AcTransDetail a1 Inner Join AcTransMaster a2 on a1.TransID=a2.TransID where a2.TransDate <= " & FmtFbDate(m_Date2) & " group by a1.PartyID) a " & _
                "Inner Join PartyMaster p on a.PartyID=p.PartyID where " & where & " order by p.Party"

            FillTable(mMain.Conn, qry, Dt, Nothing)

            If iPart = 1 Then
                Me.Grid.Rows.Clear()

                ' Two spare rows are reserved: one blank row and the grand-total row that
                ' RefreshGrids writes into the last row.
                Me.Grid.RowCount = Dt.Rows.Count + 2
            ElseIf iPart = 2 Then
                ' Part 2 grows the grid only when it has more rows than part 1, keeping part 1's
                ' data in place.
                If Dt.Rows.Count > Me.Grid.RowCount - 2 Then
                    Me.Grid.RowCount = Dt.Rows.Count + 2
                End If
            End If

            Dim i, iii As Integer
            Dim Dr As DataGridViewRow

            Bal = 0
            iii = 0
            For i = 0 To Dt.Rows.Count - 1
                Dr = Me.Grid.Rows(i)

                iii += 1
                Dr.Cells(c1 - 1).Value = iii

                ' The Tag on the Party cell is what Grid_CellDoubleClick reads to find the party
                ' to open.
                Dr.Cells(c1).Tag = Dt.Rows(i).Item("PartyID")
                Dr.Cells(c1).Value = Dt.Rows(i).Item("Party")
                Dr.Cells(c2).Value = mMain.FmtBal(CDec(Dt.Rows(i).Item("CBal")))

                ' The raw signed balance is accumulated, so the part 2 total comes out negative.
                Bal += Dt.Rows(i).Item("CBal")
                ' Runs one extra query per party, reading TALLYAC from its latest-dated detail
                ' row; only the value "Y" marks the T column.
                If CStr(GetQryResult(mMain.Conn, "SELECT FIRST 1 A.TALLYAC FROM ACTRANSDETAIL A INNER JOIN ACTRANSMASTER B ON A.TRANSID=B.TRANSID WHERE A.PARTYID=" & Dt.Rows(i).Item("PARTYID") & " ORDER BY B.TRANSDATE DESC", Nothing)) = "Y" Then
                    Dr.Cells(c3).Value = "Y"
                End If
            Next i

        Finally
            If Not Dt Is Nothing Then
                Dt.Dispose()
            End If

        End Try

        If iPart = 2 Then
            Me.m_TotBal2 = Bal
        Else
            Me.m_TotBal1 = Bal
        End If
        ' The net of both parts builds up here across the two calls.
        m_TotBal += Bal

    End Sub

    Private Sub RefreshGrid4Col(ByVal iPart As Integer)
        Dim where As String = PartyFilter()

        If iPart = 2 Then
            where += " and a.CBal < 0"
        Else
            where += " and a.CBal > 0"
        End If

        Select Case Me.cmbStatus.SelectedIndex
            Case 0
                ' Unlike RefreshGrid2, "Running Only" here excludes only 'S', so hidden parties
                ' still appear in this layout.
                where = where & " and (p.Status is null or p.Status<>'S')"
            Case 1
                where = where & " and p.Status='S'"
            Case 2
                where = where & " and p.Status='H'"
        End Select

        Dim Dt As New Data.DataTable
        Dim Qry As String

        Try
            Qry = "Select a.PartyID,p.Party,p.City,a.CBal from ( Select a1.PartyID,Sum(a1.Amt) as CBal from AcTransDetail a1 Inner Join AcTransMaster a2 on a1.TransID=a2.TransID where a2.TransDate<=" & FmtFbDate(m_Date2) & " group by a1.PartyID) a " & _
                "Inner Join PartyMaster p on a.PartyID=p.PartyID where " & where & " order by p.Party"

            FillTable(mMain.Conn, Qry, Dt, Nothing)

            Dim Bal As Decimal = 0
            Dim iCol As Integer
            iCol = 1

            Dim iSrno As Integer = 0
            Dim Dr As DataGridViewRow
            ' Entries run left to right starting from a freshly appended row.
            Dr = Me.Grid.Rows(Grid.Rows.Add)

            For Each Rw In Dt.Rows
                iSrno += 1

                With Dr
                    .Cells(iCol - 1).Value = iSrno

                    .Cells(iCol).Tag = Rw.Item("PartyID")
                    .Cells(iCol).Value = Rw.Item("Party")
                    ' The displayed amount is negated, so a balance of 250 is formatted from -250;
                    ' the same flip is applied to the block total.
                    .Cells(iCol + 1).Value = mMain.FmtAmt(0 - Rw.Item("CBal"))

                    Bal = Bal + Rw.Item("CBal")
                End With

                iCol += 3


                ' After the fifth entry iCol reaches 16 and a new row starts. Seven parties
                ' therefore fill one row of five and a second row of two. Exactly five parties
                ' leave an empty row before the total row.
                If iCol > 13 Then
                    iCol = 1
                    Dr = Me.Grid.Rows(Me.Grid.Rows.Add)
                End If
            Next

            Dr = Me.Grid.Rows(Me.Grid.Rows.Add)
            With Dr
                .DefaultCellStyle.BackColor = mMain.StdColors.SubTotal
                .DefaultCellStyle.Font = mMain.StdColors.Font12Bold

                If iPart = 1 Then
                    .Cells(1).Value = "Total Debit"
                Else
                    .Cells(1).Value = "Total Credit"
                End If

                .Cells(2).Value = mMain.FmtAmt(0 - Bal)
            End With
            Dr = Nothing

            If iPart = 2 Then
                Me.m_TotBal2 = Bal
            Else
                Me.m_TotBal1 = Bal
                ' A blank row after the debit total separates it from the credit block appended by
                ' the second call.
                Me.Grid.Rows.Add()
            End If
            m_TotBal += Bal

        Finally
            If Not Dt Is Nothing Then
                Dt.Dispose()
            End If
        End Try

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        Dim iPartyID As Integer

        If e.RowIndex < 0 Then Exit Sub

        ' Two-list layout: columns 0-3 map to part 1's Party cell (1) and columns 4-7 to part 2's
        ' Party cell (5).
        If e.ColumnIndex <= 3 Then
            iPartyID = Val(Me.Grid.Rows(e.RowIndex).Cells(1).Tag)
        ElseIf e.ColumnIndex > 3 Then
            iPartyID = Val(Me.Grid.Rows(e.RowIndex).Cells(5).Tag)
        End If

        If m_5Col Then
            ' In the five-block layout the block is chosen by column range, and its Party cell is
            ' taken as 3k+1. Example: column 8 falls in the ">= 6" branch and reads cell 7.
            If e.ColumnIndex <= 2 Then
                iPartyID = Val(Me.Grid.Rows(e.RowIndex).Cells(1).Tag)
            ElseIf e.ColumnIndex >= 12 Then
                iPartyID = Val(Me.Grid.Rows(e.RowIndex).Cells(13).Tag)
            ElseIf e.ColumnIndex >= 9 Then
                iPartyID = Val(Me.Grid.Rows(e.RowIndex).Cells(10).Tag)
            ElseIf e.ColumnIndex >= 6 Then
                iPartyID = Val(Me.Grid.Rows(e.RowIndex).Cells(7).Tag)
            ElseIf e.ColumnIndex >= 3 Then
                iPartyID = Val(Me.Grid.Rows(e.RowIndex).Cells(4).Tag)
            End If
        End If

        ' Blank and total rows carry no PartyID tag and give 0, so they open nothing.
        If iPartyID > 0 Then
            Dim FBL As New fPartyLedger
            FBL.PartyID = iPartyID
            FBL.MdiParent = fMain
            Try
                FBL.Show()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub Grid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Grid.KeyPress
        mMain.GridKeyPress(e.KeyChar, Grid, 0)
    End Sub

    Private Sub cmbGroups_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroups.SelectedIndexChanged
        If cmbGroups.Visible Then RefreshGrids()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PrintGrid(True)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PrintGrid(False)
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using prn As New CPrintGrid
            prn.Vars.Add("Title", Me.Text)

            If TypeID = eTypes.Party Then
                prn.Vars.Add("LTitle1", "Group: " & cmbGroups.Text)
            End If

            prn.Vars.Add("LTitle2", "Status: " & cmbStatus.Text)
            prn.Vars.Add("LTitle3", "Period: " & m_Date1 & " " & m_Date2)
            ' The five-block layout is printed landscape with CheckTotalCol set to 1.
            prn.CheckTotalCol = 0

            If m_5Col Then
                prn.CheckTotalCol = 1
                prn.Landscape = True
            End If

            prn.PrintGrid(Grid, Preview)
        End Using
    End Sub

    Private Sub Period()
        Dim FGD As New fGetDate
        FGD.Date1 = m_Date1
        FGD.Date2 = m_Date2
        ' Dates and the grid change only when the dialog is confirmed.
        If FGD.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_Date1 = FGD.Date1
            m_Date2 = FGD.Date2
            RefreshGrids()
        End If
        FGD.Dispose()
    End Sub

    Private Sub cmbPartner_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPartner.SelectedIndexChanged
        If Me.cmbPartner.Visible Then
            ' Hiding cmbGroups while it is refilled stops its Visible-guarded handler from
            ' refreshing once per change. RefreshGrids then runs a single time at the end.
            Me.cmbGroups.Visible = False

            ' -999 marks the "---All---" partner item, which restores the full group list. Any
            ' other partner limits the groups to those used by its parties.
            If Me.cmbPartner.SelectedItem.ItemData = -999 Then
                FillListControl(mMain.Conn, "Select GroupName,GroupID from GroupMaster where GroupType=" & eGroupType.Party & " order by GroupName", cmbGroups)
            Else
                FillListControl(mMain.Conn, "Select g.GroupName,g.GroupID from PartyMaster p Inner Join GroupMaster g on p.GroupID=g.GroupID where p.PartnerID=" & cmbPartner.SelectedItem.ItemData & " order by g.GroupName", cmbGroups)
            End If
            cmbGroups.Items.Add(New ComboItem("---All---", -999))
            cmbGroups.SelectedIndex = cmbGroups.Items.Count - 1

            cmbGroups.Visible = True
            RefreshGrids()
        End If
    End Sub

    Private Sub EMail()
        Dim R As New CExport()
        R.Title = "PARTY BALANCE"
        R.Title1 = "Group: " & cmbGroups.Text
        R.Title2 = "Status: " & cmbStatus.Text
        R.Title3 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        R.Subject = R.Title
        ' The mail message repeats the on-screen total label and its magnitude as shown.
        R.Msg = Me.lblTotalName.Text & " (" & lblTotal.Text & ")"

        R.Export(Me.Grid)
    End Sub

    Private Sub FiveColumns()
        m_5Col = Not m_5Col
        RefreshGrids()
    End Sub

    Private Sub cmbStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStatus.SelectedIndexChanged
        If Me.cmbStatus.Visible Then RefreshGrids()
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        ' The keys match the button names added in Load.
        Select Case e.Key
            Case "Preview"
                PrintGrid(True)
            Case "Print"
                PrintGrid(False)
            Case "Period"
                Period()
            Case "5Columns"
                FiveColumns()
            Case "E-Mail"
                EMail()
            Case "Close"
                Me.Close()
        End Select
    End Sub


End Class
