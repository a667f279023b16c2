''' <summary>
''' Shows parties with their group, running or stopped status and up to four "patti under" links to
''' other parties, filtered by a group combo and a status combo, and lets the user print, preview or
''' e-mail the grid. Load checks permission, builds the button bar and both filters, creates the
''' grid columns and then fills the grid. The combo handlers refill the grid only once the form is
''' shown and the combos are visible, so the selections set during load do not each trigger a query.
''' Printing and e-mail both work from the grid as currently displayed.
''' </summary>
Public Class fPartyReport

    Public FI As CFormInfo
    Dim m_Country, m_Ground As String
    Dim m_Init As Boolean

    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form and marks the key handled so it goes no further.
        If e.KeyCode = Keys.Escape Then Me.Close() : e.Handled = True
    End Sub

    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The permission check comes first, so a denied user never causes any setup or database
        ' query.
        If Not mMain.mUser.HasPerm("RMAT.V", True) Then Me.Close() : Return
        FI = New CFormInfo(Me.Text, Me)
        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With
        With Me.cmbStatus
            .Items.Add("Running Only")
            .Items.Add("Stop Only")
            .Items.Add("All")
            .SelectedIndex = 0
        End With
        mProc2.FillListControl(mMain.Conn, "Select GroupName,GroupID from GroupMaster where GroupType=" & eGroupType.Party & " order by GroupName", Me.cmbGroups)
        ' The "All" entry is appended after the database groups, so it is always last; RefreshGrid
        ' detects it by position, not by its -999 value.
        Me.cmbGroups.Items.Add(New ComboItem("---All---", -999))
        ' This selection fires cmbGroups_SelectedIndexChanged, but its guard skips the refresh
        ' while the form is still loading.
        Me.cmbGroups.SelectedIndex = Me.cmbGroups.Items.Count - 1
        ' The columns must exist before RefreshGrid, which writes cells by index 0 to 5.
        MakeGrids()
        RefreshGrid()
        ' Both combos become visible only now, which is what lets their change handlers start
        ' refreshing.
        Me.cmbGroups.Visible = True
        Me.cmbStatus.Visible = True
    End Sub

    Private Sub MakeGrids()
        With Me.Grid
            .Columns.Clear()
            .Columns.Add("", "Sr. No.")
            .Columns.Add("", "Party")
            .Columns.Add("", "Patti Under")
            .Columns.Add("", "Patti")
            .Columns.Add("", "Group Name")
            .Columns.Add("", "Stop/Running")
            .Columns(0).Width = 60
            .Columns(1).Width = 250
            .Columns(2).Width = 200
            .Columns(3).Width = 80
            .Columns(4).Width = 120
            .Columns(5).Width = 120
            ' Right-aligns the patti percentage column.
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    ''' <summary>
    ''' Each party gives one main row carrying its PartyID in Tag. Each non-zero second, third or
    ''' fourth under-party adds a following row with only columns 2 and 3 filled. The serial number
    ''' n counts parties, not rows.
    ''' </summary>
    Private Sub RefreshGrid()
        Dim n, i As Integer
        Dim PartyDr As DataRow
        Dim Party As String
        Dim d As New DataTable
        Using d
            Dim Query As String
            Query = "SELECT P.*,G.GROUPNAME FROM PARTYMASTER P INNER JOIN GROUPMASTER G ON P.GROUPID=G.GROUPID WHERE P.PARTYID>0"
            ' With five groups plus "All", Count is 6 and "All" is index 5. Index 2 adds a GroupID
            ' filter, while index 5 adds none.
            If Me.cmbGroups.SelectedIndex < Me.cmbGroups.Items.Count - 1 Then
                Query &= " and P.GroupID=" & Me.cmbGroups.SelectedItem.ItemData
            End If
            ' Index 0 keeps status 'R', index 1 keeps 'S', and index 2 ("All") adds no status
            ' filter.
            Select Case Me.cmbStatus.SelectedIndex
                Case 0
                    Query += " and P.Status='R'"
                Case 1
                    Query += " and P.Status='S'"
            End Select
            Query += " ORDER BY PARTY"
            mProc2.FillTable(mMain.Conn, Query, d)
            Me.Grid.Rows.Clear()
            For Each PartyDr In d.Rows
                n += 1
                i = Me.Grid.Rows.Add
                With Me.Grid.Rows(i)
                    .Tag = PartyDr("PartyID")
                    .Cells(0).Value = n
                    .Cells(1).Value = PartyDr("Party")
                    .Cells(4).Value = PartyDr("GROUPNAME")
                    .Cells(5).Value = PartyDr("STATUS")
                    ' The first under-party sits on the party's own row. Its name is looked up
                    ' with a separate query for each link.
                    If mProc2.eNullN(PartyDr("UNDERPARTYID")) <> 0 Then
                        Party = "SELECT PARTY FROM PARTYMASTER WHERE PARTYID=" & PartyDr("UNDERPARTYID")
                        .Cells(2).Value = mProc2.GetQryResult(mMain.Conn, Party)
                        .Cells(3).Value = mMain.FmtAmt(PartyDr("PATTI_PER"))
                    End If
                End With
                ' Later links get rows of their own, so they list beneath the party.
                If mProc2.eNullN(PartyDr("UNDERPARTYID2")) <> 0 Then
                    i = Me.Grid.Rows.Add
                    With Me.Grid.Rows(i)
                        Party = "SELECT PARTY FROM PARTYMASTER WHERE PARTYID=" & PartyDr("UNDERPARTYID2")
                        .Cells(2).Value = mProc2.GetQryResult(mMain.Conn, Party)
                        .Cells(3).Value = mMain.FmtAmt(PartyDr("PATTI_PER2"))
                    End With
                End If
                If mProc2.eNullN(PartyDr("UNDERPARTYID3")) <> 0 Then
                    i = Me.Grid.Rows.Add
                    With Me.Grid.Rows(i)
                        Party = "SELECT PARTY FROM PARTYMASTER WHERE PARTYID=" & PartyDr("UNDERPARTYID3")
                        .Cells(2).Value = mProc2.GetQryResult(mMain.Conn, Party)
                        .Cells(3).Value = mMain.FmtAmt(PartyDr("PATTI_PER3"))
                    End With
                End If
                If mProc2.eNullN(PartyDr("UNDERPARTYID4")) <> 0 Then
                    i = Me.Grid.Rows.Add
                    With Me.Grid.Rows(i)
                        Party = "SELECT PARTY FROM PARTYMASTER WHERE PARTYID=" & PartyDr("UNDERPARTYID4")
                        .Cells(2).Value = mProc2.GetQryResult(mMain.Conn, Party)
                        .Cells(3).Value = mMain.FmtAmt(PartyDr("PATTI_PER4"))
                    End With
                End If
            Next
        End Using
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using p As New CPrintGrid
            ' The form caption becomes the printed title.
            p.Vars.Add("Title", Me.Text)
            p.PrintGrid(Me.Grid, Preview)
        End Using
    End Sub

    Private Sub cmbStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStatus.SelectedIndexChanged
        If Me.cmbStatus.Visible And Me.Visible Then
            RefreshGrid()
        End If
    End Sub

    Private Sub Email()
        Dim x As CExport
        x = New CExport
        x.Title = "Patti Details"
        ' The format uses a 12-hour clock with an AM/PM marker.
        x.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        x.Subject = x.Title
        x.Export(Me.Grid)
    End Sub

    Private Sub cmbGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroups.SelectedIndexChanged
        ' This checks cmbStatus, not cmbGroups, for visibility; both are made visible together at
        ' the end of load.
        If Me.cmbStatus.Visible And Me.Visible Then
            RefreshGrid()
        End If
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        ' These keys must match the captions passed to AddStdButton in load.
        Select Case e.Key
            Case "Preview"
                PrintGrid(True)
            Case "Print"
                PrintGrid(False)
            Case "E-Mail"
                Email()
            Case "Close"
                Me.Close()
        End Select
    End Sub
End Class
