' Lists every party whose status is not 'H' with its credit limit and group, lets the user filter
' by party group and edit limits in place, and prints, previews or e-mails the grid. Load checks
' the permission and adds the toolbar buttons. Shown builds the grid columns and the group combo
' before the first RefreshGrid, because RefreshGrid reads the combo's selection. Changing the
' combo reloads the grid. Each finished edit of a Limit cell is written straight back to
' PARTYMASTER by CellEndEdit, using the party ID kept in the row's first cell.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports VB = Microsoft.VisualBasic
Public Class fPartyLimitReport
    Public FI As CFormInfo
    Public MatchID As Integer
    Private m_Init As Boolean
    Private m_MatchDate As Date, m_Profit As Decimal
    Dim arTot() As Decimal
    Public Property MatchIDs As String

#Region " Form Functions "
    Private Sub fPartyLimitReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without the "RMAT.V" permission the form closes, and Exit Sub skips the rest of the
        ' setup.
        If Not mMain.mUser.HasPerm("RMAT.V", True) Then Me.Close() : Exit Sub
        FI = New CFormInfo(Me.Text, Me)
        Me.KeyPreview = True
        With Me.uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With

    End Sub

    Private Sub fPartyLimitReport_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The order matters here: RefreshGrid needs both the columns and the filled combo.
        MakeGrids()
        RefreshGrid(-1)
    End Sub

    Private Sub fPartyLimitReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close() : e.Handled = True
    End Sub

#End Region

#Region " Make Grids "
    Private Sub MakeGrids()
        MakeGrid(Grid)

        FillListControl(Conn, "Select GroupName,GroupID from GroupMaster where GroupType=" & eGroupType.Party & " order by GroupName", Me.cmbGroups)
        ' The "All" entry is appended after the groups. RefreshGrid treats the last index as "no
        ' filter", so its position matters, not its -999 value.
        Me.cmbGroups.Items.Add(New ComboItem("---All---", -999))
        ' Setting the index can raise SelectedIndexChanged, so that handler only refreshes when
        ' the combo is visible.
        Me.cmbGroups.SelectedIndex = Me.cmbGroups.Items.Count - 1
    End Sub

    Private Sub MakeGrid(ByVal mGrid As DataGridView)
        With mGrid.Columns
            .Add("", "S.No.")
            .Add("", "Party")
            .Add("", "Limit")
            .Add("", "Group")
        End With

        With mGrid
            .Columns(0).Width = 70
            .Columns(1).Width = 400
            .Columns(2).Width = 100
            .Columns(3).Width = 200
        End With

    End Sub

#End Region
 
    ''' <summary>
    ''' The group filter is added only when the selection is not the last item. For example, with
    ''' four groups plus "All" (count 5), index 4 loads every group, while index 1 adds that item's
    ''' GroupID to the WHERE clause.
    ''' </summary>
    Private Sub RefreshGrid(ByVal iMode As Integer)
        Dim sSQL As String = "SELECT P.*,G.GROUPNAME FROM PARTYMASTER P INNER JOIN GROUPMASTER G ON P.GROUPID=G.GROUPID WHERE STATUS <> 'H'"
        If Me.cmbGroups.SelectedIndex <> Me.cmbGroups.Items.Count - 1 Then sSQL &= " AND P.GROUPID=" & Me.cmbGroups.SelectedItem.ItemData
        sSQL &= " ORDER BY P.PARTY"
        Dim dr As DataRow
        Dim I As Integer

        ' The rows are cleared and rebuilt from scratch, so earlier edits are shown only as stored
        ' in the table.
        Me.Grid.SuspendLayout()
        Me.Grid.Rows.Clear()
        Using dt As New DataTable
            FillTable(Conn, sSQL, dt, Nothing)

            For Each dr In dt.Rows
                I = Me.Grid.Rows.Add
                With Me.Grid.Rows(I)
                    ' The Tag holds PartyID so that CellEndEdit can find the record. The serial
                    ' number is the row index plus one.
                    .Cells(0).Tag = dr("PartyID")
                    .Cells(0).Value = I + 1
                    .Cells(1).Value = dr("Party")
                    .Cells(2).Value = dr("Limit")
                    .Cells(3).Value = dr("GroupName")
                End With
            Next
        End Using
        Me.Grid.ResumeLayout()
        Application.DoEvents()
    End Sub

    Private Sub cmbGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroups.SelectedIndexChanged
        If Me.cmbGroups.Visible Then RefreshGrid(-1)
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using pg As New CPrintGrid
            With pg
                .Vars.Add("Title", Me.Text)
                .Vars.Add("LTitle1", "Party Limit ")
                .CheckTotalCol = 1
                .PrintGrid(Me.Grid, Preview)
            End With
        End Using
    End Sub
    Private Sub EMail()
        Dim ce As New CExport
        ce.Title = " Party Limit"
        ' The timestamp is taken at export time, not when the grid was loaded.
        ce.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        ce.Subject = ce.Title
        ce.Export(Grid)
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Preview" : PrintGrid(True)
            Case "Print" : PrintGrid(False)
            Case "E-Mail" : EMail()
            Case "Close" : Me.Close()
        End Select
    End Sub

    Private Sub Grid_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellEnter
        ' Entering the Limit column starts editing at once, since it is the column the user is
        ' meant to change.
        If e.ColumnIndex = 2 Then
            Grid.BeginEdit(True)
        End If
    End Sub
    Private Sub Grid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellEndEdit
        Dim lId As Integer = CInt(Me.Grid.Rows(e.RowIndex).Cells(0).Tag)
        ' Val turns the cell text into a number, so "12x" is saved as 12 and non-numeric text as
        ' 0.
        Dim sSQL As String = "UPDATE PARTYMASTER SET LIMIT=" & Val(Me.Grid.Rows(e.RowIndex).Cells(2).Value) & " WHERE PARTYID=" & lId
        ExecuteImmediate(Conn, sSQL, Nothing)
    End Sub
End Class
