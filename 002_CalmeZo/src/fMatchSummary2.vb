''' <summary>
''' Shows each party's result and commission for one match, or for a comma-separated list of
''' matches, in one grid split into two halves. Parties whose net (result plus commission) is
''' negative fill columns 0 to 4, the rest fill columns 6 to 10, and column 5 is a narrow spacer. On
''' first activation the columns and the group filter are built, then RefreshGrid reads the match
''' header and calls RefreshGrid2 for each half. Both calls add into the shared arTot and m_Profit,
''' and a grand-total row is appended. Changing the group reruns the refresh, and the toolbar
''' prints, previews, emails or closes.
''' </summary>
Public Class fMatchSummary2
    Public FI As CFormInfo
    Public MatchID As Integer

    Private _MatchIDs As String
    Property MatchIDs() As String
        Get
            Return _MatchIDs
        End Get
        Set(ByVal value As String)
            _MatchIDs = value
        End Set
    End Property

    Private m_Init As Boolean
    Private m_MatchDate As Date
    Private m_Profit As Decimal

    Private Sub fMatchSummary_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Activated fires each time the form regains focus, so the flag stops the eleven columns
        ' and the combo items from being added again.
        If Not m_Init Then
            m_Init = True
            MakeGrids()
            RefreshGrid()
        End If
    End Sub

    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not mMain.mUser.HasPerm("RMAT.V", True) Then Me.Close() : Exit Sub
        FI = New CFormInfo(Me.Text, Me)
        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With
    End Sub

    ''' <summary>
    ''' Running totals indexed by grid column number. Only indices 2 to 4 and 8 to 10 receive sums.
    ''' </summary>
    Private arTot() As Decimal

    Private Sub MakeGrids()
        MakeGrid(Grid)
        mProc2.FillListControl(mMain.Conn, "Select GroupName,GroupID from GroupMaster where GroupType=" & eGroupType.Party & " order by GroupName", cmbGroups)
        ' The "---All---" item is added last and selected by default, and RefreshGrid2 treats the
        ' last index as no group filter.
        cmbGroups.Items.Add(New ComboItem("---All---", -999))
        cmbGroups.SelectedIndex = cmbGroups.Items.Count - 1
    End Sub

    Private Sub MakeGrid(ByVal mGrid As DataGridView)
        With mGrid.Columns
            .Add("", "S.No.")
            .Add("", "Party")
            .Add("", "Result")
            .Add("", "Comm.")
            .Add("", "Net Amount")
            .Add("", "") ' Fix Column

            .Add("", "S.No.")
            .Add("", "Party")
            .Add("", "Result")
            .Add("", "Comm.")
            .Add("", "Net Amount")
        End With

        With mGrid
            .Columns(0).Width = 50
            .Columns(1).Width = 150
            For I As Integer = 2 To 4
                .Columns(I).Width = 120
                .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
            ' This runs after the loop set columns 2 to 4 to 120, so the Comm. column ends up at
            ' 100.
            .Columns(3).Width = 100
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns(5).Width = 30
            For I As Integer = 6 To 10
                .Columns(I).Width = 120
                ' Each right-half column copies the width and alignment of the left column six
                ' places before it, replacing the 120 set just above. For example, column 9 gets
                ' column 3's width of 100.
                .Columns(I).Width = .Columns(I - 6).Width
                .Columns(I).DefaultCellStyle.Alignment = .Columns(I - 6).DefaultCellStyle.Alignment
            Next

        End With
    End Sub

    Private Sub RefreshGrid()
        Using BR As New CMatch(MatchID)
            lblMatchName.Text = BR.MatchName
            lblWonBy.Text = BR.WonBy
            m_MatchDate = BR.dRow.Item("MatchDate")
        End Using

        ' Both halves add into these values, so they must be reset before the two RefreshGrid2
        ' calls.
        m_Profit = 0
        Grid.Rows.Clear()
        ReDim arTot(Grid.Columns.Count)
        ' Both modes write from row 0, so each row pairs an unrelated loss party on the left with
        ' a profit party on the right.
        RefreshGrid2(1)
        RefreshGrid2(2)

        Grid.Rows.Add()
        With Grid.Rows(Grid.RowCount - 1)
            .DefaultCellStyle.BackColor = mMain.StdColors.GrandTotal
            .DefaultCellStyle.Font = mMain.StdColors.Font12Bold
            .Cells(1).Value = "Grand Total"
            .Cells(1 + 6).Value = "Grand Total"
            ' Zero totals stay blank, which leaves the S.No. columns and the spacer empty in the
            ' total row.
            For I As Integer = 2 To 10
                If arTot(I) <> 0 Then .Cells(I).Value = mMain.FmtAmt(arTot(I))
            Next
        End With

        If m_Profit < 0 Then
            lblPLName.Text = "Loss"
        Else
            lblPLName.Text = "Profit"
        End If
        lblPLName.BackColor = mMain.GetAmtColor(m_Profit)
        ' m_Profit is the negated sum of every party's net. For example, nets of -500 and +200
        ' give a profit of 300.
        lblPL.Text = m_Profit
    End Sub

    Private Sub RefreshGrid2(ByVal iMode As Integer)
        Dim I, J, S, IncP As Integer
        Dim Amt, tAmt As Decimal
        Dim sCond As String = ""
        Dim sSQL As String
        ' With no MatchIDs the query covers only MatchID. Otherwise entries that do not parse as
        ' integers are dropped, so "12, x,15" becomes "12,15".
        If String.IsNullOrEmpty(MatchIDs) Then
            sSQL = "SELECT A.PARTYID,SUM(A.SESSION+A.KHADDA+A.PLAYER+A.METER+A.MATCH) AS AMT,SUM(A.MCOMM+A.SCOMM+A.PCOMM+A.KCOMM+A.PARTY_PATTI) AS COMM FROM MATCHSUMMARY9 A WHERE A.MATCHID=" & MatchID & " GROUP BY A.PARTYID"
        Else
            Dim IDs As New List(Of String)
            For Each sID As String In MatchIDs.Split(","c)
                Dim iID As Integer
                If Integer.TryParse(sID.Trim, iID) Then IDs.Add(iID.ToString)
            Next
            sSQL = "SELECT A.PARTYID,SUM(A.SESSION+A.KHADDA+A.PLAYER+A.METER+A.MATCH) AS AMT,SUM(A.MCOMM+A.SCOMM+A.PCOMM+A.KCOMM+A.PARTY_PATTI) AS COMM FROM MATCHSUMMARY9 A WHERE A.MATCHID IN (" & String.Join(",", IDs) & ") GROUP BY A.PARTYID"
        End If
        With Grid
            If iMode = 1 Then
                sCond = "(Q.AMT+Q.COMM) < 0"
            Else
                sCond = "(Q.AMT+Q.COMM) >= 0"
                ' The offset of 6 moves every cell write in this call into the right half.
                IncP = 6
            End If
            ' The group filter is added unless the last item ("---All---") is selected.
            If cmbGroups.SelectedIndex < cmbGroups.Items.Count - 1 Then sCond &= " and p.GroupID=" & cmbGroups.SelectedItem.ItemData
            Using DT As New DataTable
                mProc2.FillTable(mMain.Conn, "Select P.PARTY,Q.* from (" & sSQL & ") Q Inner Join Partymaster p on Q.PartyID=p.PartyID where " & sCond & " order by P.Party", DT, Nothing)
                ' The grid only grows here and never shrinks, so whichever half has more parties
                ' sets the row count.
                If .RowCount < DT.Rows.Count + 2 Then
                    .RowCount = DT.Rows.Count + 2
                End If

                For I = 0 To DT.Rows.Count - 1
                    S += 1

                    With .Rows(I)
                        .Cells(1 + IncP).Tag = DT.Rows(I).Item("PartyID")
                        .Cells(0 + IncP).Value = S
                        .Cells(1 + IncP).Value = DT.Rows(I).Item("Party")
                        Amt = DT.Rows(I).Item("AMT")
                        .Cells(2 + IncP).Value = mMain.FmtAmt(Amt)
                        .Cells(3 + IncP).Value = mMain.FmtAmt(DT.Rows(I).Item("Comm"))
                        Amt += DT.Rows(I).Item("Comm")
                        .Cells(4 + IncP).Value = mMain.FmtAmt(Amt)
                        For J = 2 To 4
                            ' The totals are summed from the formatted cell text through Val, so
                            ' they depend on FmtAmt producing text that Val can read back.
                            arTot(J + IncP) += Val(.Cells(J + IncP).Value)
                        Next
                        ' The result is subtracted, so party losses count as this side's profit.
                        m_Profit -= Amt
                    End With
                Next
            End Using
        End With
    End Sub

    Private Sub cmbGroups_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroups.SelectedIndexChanged
        ' The refresh runs only while the combo is visible.
        If cmbGroups.Visible Then
            RefreshGrid()
        End If
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using PG As New CPrintGrid
            PG.Vars.Add("Title", Me.Text)
            PG.Vars.Add("LTitle1", "Match: " & lblMatchName.Text & "    Date: " & m_MatchDate.ToString("dd/MM/yyyy"))
            PG.Vars.Add("LTitle2", "Won By: " & lblWonBy.Text)
            PG.CheckTotalCol = 1
            PG.PrintGrid(Grid, Preview)
        End Using
    End Sub
    Private Sub EMail()
        Dim EX As New CExport
        EX.Title = lblMatchName.Text
        ' Uses the current time, not the match date that printing uses.
        EX.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        EX.Subject = EX.Title
        EX.Export(Grid)
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As CalmeZo.UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Preview"
                PrintGrid(True)
            Case "Print"
                PrintGrid(False)
            Case "E-Mail"
                EMail()
            Case "Close"
                Me.Close()
        End Select
    End Sub

End Class
