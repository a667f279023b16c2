' Lists, for each party that has other parties placed under it, a header row followed by indented
' rows for those sub-parties and the patti percentage each gives to that party. Load checks the
' permission and adds the action buttons. Shown builds the columns and the group filter, then
' fills the grid. Changing the group refills it, and the buttons print, preview or export whatever
' the grid holds.
Imports System.Data
Imports System.Windows.Forms

Public Class fPartyPattiDetals
    Public FI As CFormInfo
    Public MatchID As Integer
    Public Property MatchIDs As String
    Private m_Init As Boolean
    Private m_MatchDate As Date
    Private m_Profit As Decimal
    Private arTot() As Decimal


    Private Sub fPartyLimitReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close() : e.Handled = True
    End Sub

    Private Sub fPartyPattiDetals_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A user without the view permission gets the form closed before any buttons are added.
        If Not mMain.mUser.HasPerm("RMAT.V", True) Then Me.Close() : Exit Sub
        FI = New CFormInfo(Me.Text, Me)
        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With
    End Sub

    Private Sub fPartyPattiDetals_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        MakeGrids()
        RefreshGrid(-1)
    End Sub

    Private Sub MakeGrids()
        MakeGrid(Grid)
        ' The "---All---" entry is appended after the groups are filled and then selected, so the
        ' last index means no group filter. RefreshGrid relies on this position.
        FillListControl(mMain.Conn, "Select GroupName,GroupID from GroupMaster where GroupType=" & eGroupType.Party & " order by GroupName", cmbGroups)
        cmbGroups.Items.Add(New ComboItem("---All---", -999))
        cmbGroups.SelectedIndex = cmbGroups.Items.Count - 1
    End Sub
    Private Sub MakeGrid(ByVal mGrid As DataGridView)
        With mGrid.Columns
            .Add("", "S.No.")
            .Add("", "Party")
            .Add("", "Patti (%)")
            .Add("", "Limit")
            .Add("", "Group")
        End With
        With mGrid
            .Columns(0).Width = 70
            .Columns(1).Width = 400
            .Columns(2).Width = 100
            .Columns(3).Width = 100
            .Columns(4).Width = 200

        End With
    End Sub
    Private Sub RefreshGrid(ByVal iMode As Integer)
        Dim Sql As String
        Dim sSql As String
        ' Parties with status 'H' are left out of the header list but not out of the sub-party
        ' query below.
        sSql = "SELECT P.*,G.GROUPNAME FROM PARTYMASTER P INNER JOIN GROUPMASTER G ON P.GROUPID=G.GROUPID WHERE STATUS <> 'H'"
        ' Any item other than the last one narrows the headers to the selected group's ID.
        If cmbGroups.SelectedIndex <> cmbGroups.Items.Count - 1 Then
            sSql &= " AND P.GROUPID=" & cmbGroups.SelectedItem.ItemData
        End If
        sSql = sSql & " ORDER BY P.PARTY"
        Dim dr2 As DataRow
        Dim Count As Integer
        Dim RowIdx As Integer
        Grid.SuspendLayout()
        Grid.Rows.Clear()
        Using dt As New DataTable

            FillTable(mMain.Conn, sSql, dt, Nothing)
            ' Each party runs its own query for parties that name it in any of the four
            ' under-party slots. A party with no matches adds no rows at all.
            For Each dr2 In dt.Rows
                Using dt2 As New DataTable
                    Sql = "SELECT PARTYID,PARTY,UNDERPARTYID,PATTI_PER,UNDERPARTYID2,PATTI_PER2,UNDERPARTYID3,PATTI_PER3,UNDERPARTYID4,PATTI_PER4 FROM PARTYMASTER " &
                               "WHERE UNDERPARTYID=" & dr2("PARTYID") & " OR UNDERPARTYID2=" & dr2("PARTYID") & " OR UNDERPARTYID3=" & dr2("PARTYID") & " OR UNDERPARTYID4=" & dr2("PARTYID") &
                                " ORDER BY PARTY,PARTYID"
                    FillTable(mMain.Conn, Sql, dt2, Nothing)
                    If dt2.Rows.Count > 0 Then
                        ' Count numbers only the header rows. If the first and third parties have
                        ' sub-parties, they show serials 1 and 2.
                        Count = Count + 1
                        RowIdx = Grid.Rows.Add
                        With Grid.Rows(RowIdx)
                            ' The tan header row leaves the patti column blank and shows the
                            ' party's limit and group name.
                            .DefaultCellStyle.BackColor = Color.Tan
                            ' Header and sub-party rows both keep their party ID in the first
                            ' cell's Tag.
                            .Cells(0).Tag = dr2!PartyID
                            .Cells(0).Value = Count
                            .Cells(1).Value = dr2!Party
                            .Cells(3).Value = dr2("Limit")
                            .Cells(4).Value = dr2!GroupName
                            For Each dr3 As DataRow In dt2.Rows

                                RowIdx = Grid.Rows.Add
                                With Grid.Rows(RowIdx)
                                    .Cells(0).Tag = dr3!PartyID
                                    .Cells(1).Value = "  " & dr3!party
                                    ' The slots are tested in order 1 to 4, and the first one
                                    ' pointing at the header party supplies the percentage. A
                                    ' sub-party with header 7 in slot 2 shows PATTI_PER2. If 7
                                    ' appears in two slots, only the earlier one is used.
                                    If dr3!UNDERPARTYID = dr2!PARTYID Then
                                        .Cells(2).Value = FmtAmt(dr3!PATTI_PER)
                                    ElseIf dr3!UNDERPARTYID2 = dr2!PARTYID Then
                                        .Cells(2).Value = FmtAmt(dr3!PATTI_PER2)
                                    ElseIf dr3!UNDERPARTYID3 = dr2!PARTYID Then
                                        .Cells(2).Value = FmtAmt(dr3!PATTI_PER3)
                                    ElseIf dr3!UNDERPARTYID4 = dr2!PARTYID Then
                                        .Cells(2).Value = FmtAmt(dr3!PATTI_PER4)
                                    End If
                                End With
                            Next
                        End With
                        ' An empty row is added after each header's block to separate it from the
                        ' next party.
                        RowIdx = Grid.Rows.Add
                    End If
                End Using
            Next
        End Using

        Grid.ResumeLayout()
        Application.DoEvents()
    End Sub

    Private Sub cmbGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroups.SelectedIndexChanged
        ' The Visible check keeps item changes made while the form is hidden from triggering a
        ' refill.
        If cmbGroups.Visible Then RefreshGrid(-1)
    End Sub
    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using mPrintGrid As New CPrintGrid
            With mPrintGrid
                .Vars.Add("Title", Me.Text)
                .Vars.Add("LTitle1", "Party Limit ")
                .CheckTotalCol = 1
                .PrintGrid(Grid, Preview)
            End With
        End Using
    End Sub
    Private Sub EMail()
        Dim Ex As New CExport
        Ex.Title = " Party Limit"
        ' The export date uses day/month/year and a 12-hour clock with AM/PM.
        Ex.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        Ex.Subject = Ex.Title
        Ex.Export(Grid)
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        ' Keys match the captions passed to AddStdButton in Load.
        Select Case e.Key
            Case "Preview" : PrintGrid(True)
            Case "Print" : PrintGrid(False)
            Case "E-Mail" : EMail()
            Case "Close" : Me.Close()
        End Select
    End Sub
End Class
