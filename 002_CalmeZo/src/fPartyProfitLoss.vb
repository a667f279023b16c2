''' <summary>
''' Shows each party's net result over a chosen match-date range in two grids: Grid1 holds parties
''' whose result plus commission is above zero, Grid2 those below zero, and a label shows the
''' combined profit or loss. Setup runs once, on first activation: the range starts unbounded, the
''' grids and the party-group list are built, and both grids are filled. RefreshGrid fills each grid
''' through RefreshGrid2, which also adds to the shared m_Profit that RefreshGrid then displays.
''' Choosing a period or a group refills both grids, and Print or Preview sends each grid as its own
''' print job.
''' </summary>
Public Class fPartyProfitLoss
    Public FI As CFormInfo 'Declare In Every Form

    Public Property Date1() As Date
    Public Property Date2() As Date

    Private m_Init As Boolean
    Private m_Profit As Decimal
    Private Sub fMatchSummary_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated fires each time the form regains focus, so m_Init limits setup to the first
        ' time.
        If m_Init Then Exit Sub
        m_Init = True
        ' The dates are set before MakeGrids because selecting the combo's last item there can
        ' raise SelectedIndexChanged, which refreshes the grids when the combo is visible.
        Date1 = Date.MinValue
        Date2 = Date.MaxValue
        Call MakeGrids()
        Call RefreshGrid()
    End Sub

    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close() : e.Handled = True
    End Sub

    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without the permission the form closes before FI or the buttons are set up.
        If Not mMain.mUser.HasPerm("RMAT.V", True) Then Me.Close() : Exit Sub
        FI = New CFormInfo(Me.Text, Me)

        With uba1
            ' These captions are the keys that uba1_Click matches on.
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("Period")
            .AddStdButton("Close")
        End With
    End Sub

    Private Sub MakeGrids()
        Call MakeGrid(Grid1)
        Call MakeGrid(Grid2)
        mProc2.FillListControl(mMain.Conn, "Select GroupName,GroupID from GroupMaster where GroupType=" & eGroupType.Party & " order by GroupName", Me.cmbGroups)
        ' The "All" entry is appended last and selected. RefreshGrid2 treats the last index as no
        ' group filter, so this entry must stay at the end.
        Me.cmbGroups.Items.Add(New ComboItem("---All---", -999))
        Me.cmbGroups.SelectedIndex = Me.cmbGroups.Items.Count - 1
    End Sub

    Private Sub MakeGrid(ByVal mGrid As DataGridView)
        With mGrid.Columns
            .Add("", "S.No.")
            .Add("", "Party")
            .Add("", "Result")
            .Add("", "Comm.")
            .Add("", "Net Amount")
        End With
        With mGrid
            .Columns(0).Width = 50
            .Columns(1).Width = 120
            ' Columns 2 to 4 hold amounts and are right-aligned, and the S.No. column is aligned
            ' the same way below.
            For iCol As Integer = 2 To 4
                .Columns(iCol).Width = 100
                .Columns(iCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            Next
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With
    End Sub

    Private Sub RefreshGrid()
        ' Both RefreshGrid2 calls add to m_Profit after this reset, so it is read only after both
        ' have finished.
        m_Profit = 0

        Call RefreshGrid2(1)
        Call RefreshGrid2(2)
        ' A total of exactly zero is labelled Profit.
        If m_Profit < 0 Then
            lblPLName.Text = "Loss"
        Else
            lblPLName.Text = "Profit"
        End If
        lblPLName.BackColor = mMain.GetAmtColor(m_Profit)
        lblPL.Text = m_Profit.ToString("#0.00")
    End Sub

    Private Sub RefreshGrid2(ByVal iMode As Integer)
        Dim i As Integer
        Dim iRow As Integer
        Dim iCol As Integer
        Dim Amt As Decimal
        Dim cTotal(19) As Decimal

        Dim s1 As String
        Dim s2 As String

        s2 = ""


        ' The inner query sums each party's five result figures and five commission figures over
        ' matches dated from Date1 to Date2. The outer query below adds the party name.
        s1 = "SELECT A.PARTYID,SUM(A.SESSION+A.KHADDA+A.PLAYER+A.METER+A.MATCH) AS AMT," & _
             "SUM(A.MCOMM+A.SCOMM+A.PCOMM+A.KCOMM+A.PARTY_PATTI) AS COMM " & _
        "FROM MATCHSUMMARY9 A INNER JOIN MATCHMAIN B ON A.MATCHID=B.MATCHID " & _
         "WHERE B.MATCHDATE BETWEEN " & mMain.FmtFbDate(Date1) & " AND " & mMain.FmtFbDate(Date2) & " GROUP BY A.PARTYID"

        Dim mGrid As DataGridView
        If iMode = 1 Then
            mGrid = Grid1
            ' Net is AMT plus COMM, so a party netting exactly zero matches neither filter and
            ' appears in neither grid.
            s2 = "(Q.AMT+Q.COMM) > 0"
        Else
            mGrid = Grid2
            s2 = "(Q.AMT+Q.COMM) < 0"
        End If

        ' Every index except the last, which is the "All" entry, adds a filter on the item's
        ' ItemData.
        If cmbGroups.SelectedIndex < cmbGroups.Items.Count - 1 Then
            s2 = s2 & " and p.GroupID=" & cmbGroups.SelectedItem.ItemData
        End If

        mGrid.Rows.Clear()
        Dim dt As New DataTable

        Try
            mProc2.FillTable(mMain.Conn, "Select P.PARTY,Q.* from (" & s1 & ") Q Inner Join Partymaster p on Q.PartyID=p.PartyID where " & s2 & " order by P.Party", dt, Nothing)
            ' The two extra rows leave one blank row and put the grand total last. For example,
            ' with 3 parties, rows 0-2 hold data, row 3 is blank and row 4 is the total.
            mGrid.RowCount = dt.Rows.Count + 2
            For iRow = 0 To dt.Rows.Count - 1
                i = i + 1
                With mGrid.Rows(iRow)
                    .Cells(1).Tag = dt.Rows(iRow).Item("PartyID")
                    .Cells(0).Value = i
                    .Cells(1).Value = dt.Rows(iRow).Item("Party")

                    Amt = dt.Rows(iRow).Item("AMT")
                    .Cells(2).Value = Format(Amt, "#0.00")
                    .Cells(3).Value = Format(dt.Rows(iRow).Item("Comm"), "#0.00")
                    Amt = Amt + dt.Rows(iRow).Item("Comm")
                    .Cells(4).Value = Format(Amt, "#0.00")

                    For iCol = 2 To 4
                        ' Totals are re-read from the formatted text. "#0.00" has no thousands
                        ' separator, so CDec reads it back whole.
                        cTotal(iCol) += CDec(.Cells(iCol).Value)
                    Next
                    ' Nets are subtracted, so a positive net in Grid1 lowers profit and a negative
                    ' net in Grid2 raises it. For example, nets of 500 and -200 give m_Profit of
                    ' -300, shown as Loss.
                    m_Profit -= Amt
                End With
            Next
        Finally
            If dt IsNot Nothing Then dt.Dispose()
        End Try

        'Total
        With mGrid.Rows(mGrid.RowCount - 1)
            .DefaultCellStyle.BackColor = mMain.StdColors.GrandTotal
            .DefaultCellStyle.Font = New System.Drawing.Font(mGrid.DefaultCellStyle.Font, FontStyle.Bold)

            .Cells(1).Value = "Grand Total"
            For iCol = 2 To 4
                .Cells(iCol).Value = cTotal(iCol).ToString("#0.00")
            Next
        End With


    End Sub
    ''' <summary>
    ''' Grid1 prints before Grid2, each as a separate job under the form's title.
    ''' </summary>
    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using gPrint As New CPrintGrid
            gPrint.Vars.Add("Title", Me.Text)
            gPrint.CheckTotalCol = 1
            gPrint.PrintGrid(Grid1, Preview)
        End Using

        Using gPrint As New CPrintGrid
            gPrint.Vars.Add("Title", Me.Text)
            gPrint.CheckTotalCol = 1
            gPrint.PrintGrid(Grid2, Preview)
        End Using
    End Sub
    Private Sub Period()
        Using f As New fGetDate
            ' If Date1 is still MinValue, no period has been chosen yet, so the dialog proposes
            ' the year up to today.
            If Date1 = Date.MinValue Then
                f.Date1 = Now.AddYears(-1).Date
                f.Date2 = Now.Date
            Else
                f.Date1 = Date1
                f.Date2 = Date2
            End If
            ' Cancelling leaves the current range and grids unchanged.
            If f.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            Date1 = f.Date1
            Date2 = f.Date2
            Call RefreshGrid()
        End Using
    End Sub

    Private Sub cmbGroups_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroups.SelectedIndexChanged
        If Me.cmbGroups.Visible = True Then Call RefreshGrid()
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Period" : Period()
            Case "Preview" : PrintGrid(True)
            Case "Print" : PrintGrid(False)
            Case "Close" : Close()
        End Select
    End Sub

End Class
