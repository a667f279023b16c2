''' <summary>
''' A picker dialog that lists either matches or cups from the database in a grid and hands back the
''' chosen row's ID. The caller sets CupMode and DeclaredOnly before the form loads. The Load
''' handler then builds the columns and fills the rows for that mode, storing each record's ID in
''' the row Tag. The Select button, a double-click and Enter all lead to SelectOK, which copies the
''' Tag into MatchID or CupID and sets DialogResult to OK. Toggling ChkShowAll reloads the same list
''' with or without the undeclared-only filter.
''' </summary>
Public Class fSelectMatch

    Public FI As CFormInfo
    ''' <summary>
    ''' Filled only when a match row is chosen with Select, so it is read after the dialog returns
    ''' OK.
    ''' </summary>
    Public MatchID As Integer
    Public CupID As Integer
    ''' <summary>
    ''' Read at load, on every checkbox reload and in SelectOK, so it must be set before the form is
    ''' shown.
    ''' </summary>
    Public CupMode As Boolean
    ''' <summary>
    ''' When set, only rows with Declared='Y' are listed and the show-all checkbox is hidden.
    ''' </summary>
    Public DeclaredOnly As Boolean

    Private Sub fSelectMatch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Closing here never reaches SelectOK, so DialogResult does not become OK and the ID
        ' fields are not updated.
        If e.KeyCode = Keys.Escape Then Me.Close() : e.Handled = True
    End Sub

    Private Sub fSelSession_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim C As New CColors
        SetFormColors(Me)
        If CupMode Then
            MakeGridsCup()
            LoadCupList()
            Me.Text = "Select Cup"
        Else
            MakeGridsMatch()
            LoadMatchList()
        End If
        Grid.ColumnHeadersDefaultCellStyle.Font = C.Font12Bold
        Grid.RowsDefaultCellStyle.Font = C.Font12Normal
    End Sub

    Private Sub MakeGridsMatch()
        With Grid
            .Columns.Clear()
            .Columns.Add("", "Date")
            .Columns.Add("", "Teams")
            .Columns.Add("", "Match Type")
            .Columns.Add("", "Winner")
            .Columns.Add("", "Ground")
            .Columns(0).Width = 100
            .Columns(1).Width = 300
            .Columns(2).Width = 120
            .Columns(3).Width = 170
            .Columns(4).Width = 120
        End With
    End Sub

    Private Sub MakeGridsCup()
        With Grid
            .Columns.Add("", "Date")
            .Columns.Add("", "Cup Name")
            .Columns.Add("", "Winner")
            .Columns.Add("", "Cup Type")
            .Columns(0).Width = 100
            .Columns(1).Width = 290
            .Columns(2).Width = 200
            .Columns(3).Width = 200
        End With
    End Sub

    Private Sub LoadMatchList()
        Using DT As New DataTable
            Dim i As Integer
            Dim j As Integer
            Dim strWhere As String = ""

            ' Three cases: DeclaredOnly lists only declared matches. An unchecked box lists
            ' undeclared ones, where a null Declared counts as undeclared. A checked box leaves
            ' strWhere empty, so every match is listed.
            If DeclaredOnly = True Then
                strWhere = "Where a.Declared='Y'"
                ChkShowAll.Visible = False
            Else
                If ChkShowAll.Checked = False Then strWhere = "Where (a.Declared is null or a.Declared<>'Y')"
            End If

            FillTable(Conn, "Select a.*,t1.TeamName as T1,t2.TeamName as T2, a.Win_Team as wb " & _
            "from MatchMain a Inner Join TeamMaster t1 on a.Team1=t1.TeamID " & _
            "Inner Join TeamMaster t2 on a.Team2=t2.TeamID  " & strWhere & " order by MatchDate,MatchID", DT, Nothing)

            Grid.Rows.Clear()
            For i = 0 To DT.Rows.Count - 1
                Grid.Rows.Add()
                For j = 0 To Grid.ColumnCount - 1
                    Grid.Rows(i).Tag = DT.Rows(i)("MatchID")
                    Grid.Rows(i).Cells(0).Value = Format(DT.Rows(i)("MatchDate"), "dd/MM/yyyy")
                    Grid.Rows(i).Cells(1).Value = DT.Rows(i)("T1") & " vs. " & DT.Rows(i)("T2")
                    ' Choose maps MatchType 1 to 4 onto the labels, e.g. 2 gives "Twenty-20". A
                    ' value outside 1 to 4 yields Nothing, leaving the cell blank.
                    Grid.Rows(i).Cells(2).Value = Choose(DT.Rows(i)("MatchType"), "One Day", "Twenty-20", "Test Match", "T-10")
                    ' Win_Team 1 names the first team, 2 the second and 3 means a draw. Any other
                    ' value leaves Winner empty.
                    If eNullN(DT.Rows(i)("wb")) = 1 Then
                        Grid.Rows(i).Cells(3).Value = DT.Rows(i)("T1")
                    ElseIf eNullN(DT.Rows(i)("wb")) = 2 Then
                        Grid.Rows(i).Cells(3).Value = DT.Rows(i)("T2")
                    ElseIf eNullN(DT.Rows(i)("wb")) = 3 Then
                        Grid.Rows(i).Cells(3).Value = "Draw"
                    End If
                    Grid.Rows(i).Cells(4).Value = DT.Rows(i)("Ground")
                Next
            Next
            ' The rows are ordered by date, so this selects and scrolls to the newest entry.
            If Grid.Rows.Count > 0 Then
                Grid.CurrentCell = Grid.Rows(Grid.Rows.Count - 1).Cells(0)
                Grid.FirstDisplayedScrollingRowIndex = Grid.RowCount - 1
            End If
        End Using
    End Sub

    Private Sub LoadCupList()
        Using DT As New DataTable
            Dim i As Integer
            Dim j As Integer
            Dim strWhere As String = ""

            If DeclaredOnly = True Then
                strWhere = "Where a.Declared='Y'"
                ChkShowAll.Visible = False
            Else
                ' Cups count as undeclared when Declared is 'N' or null.
                If ChkShowAll.Checked = False Then strWhere = "WHERE (A.DECLARED='N' OR A.DECLARED IS NULL)"
            End If

            ' The Winner subquery takes one team name from CupDeclare whose TeamResult is 'W'. It
            ' is null when no winner is recorded.
            FillTable(Conn, "Select a.*,g.GroupName,(Select First 1 t.TeamName from CupDeclare d Inner Join TeamMaster t on d.TeamID=t.TeamID where d.CupID=a.CupID and d.TeamResult='W') as Winner from CupMain a Inner Join GroupMaster g on a.GroupID=g.GroupID " & strWhere & " order by a.CupDate,a.CupID", DT, Nothing)
            Grid.Rows.Clear()
            For i = 0 To DT.Rows.Count - 1
                Grid.Rows.Add()
                For j = 0 To Grid.ColumnCount - 1
                    Grid.Rows(i).Tag = DT.Rows(i)("CupID") : Grid.Rows(i).Cells(0).Value = Format(DT.Rows(i)("CupDate"), "dd/MM/yyyy") : Grid.Rows(i).Cells(1).Value = DT.Rows(i)("CupName") : Grid.Rows(i).Cells(2).Value = DT.Rows(i)("Winner") : Grid.Rows(i).Cells(3).Value = DT.Rows(i)("GroupName")
                Next
            Next
            If Grid.Rows.Count > 0 Then Grid.CurrentCell = Grid.Rows(Grid.Rows.Count - 1).Cells(0)
        End Using
    End Sub

    Private Sub SelectOK()
        Dim R As DataGridViewRow
        If Grid.CurrentRow Is Nothing Then MsgBox("Please select an entry.", vbExclamation) : Exit Sub
        ' The form is hidden rather than closed, so the caller can still read CupID or MatchID
        ' once ShowDialog returns.
        Me.Hide()
        R = Grid.CurrentRow
        If CupMode Then
            ' Val turns the stored Tag into a number.
            CupID = Val(R.Tag)
        Else
            MatchID = Val(R.Tag)
        End If
        R = Nothing
        ' Setting DialogResult to OK is what tells the caller that a selection was made.
        Me.DialogResult = Windows.Forms.DialogResult.OK : Me.Hide()
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        ' A double-click goes through the button, so every way of choosing an entry ends in
        ' SelectOK.
        btnSelect.PerformClick()
    End Sub

    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyDown
        If e.KeyCode = Keys.Enter Then btnSelect.PerformClick()
    End Sub

    Private Sub ChkShowAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkShowAll.CheckedChanged
        ' The list is rebuilt for the current mode, and the filter follows the new checkbox state.
        If CupMode Then LoadCupList() Else LoadMatchList()
    End Sub

    Private Sub fSelectMatch_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Grid.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(200, 240, 255)
        btnSelect.Focus()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        SelectOK()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
