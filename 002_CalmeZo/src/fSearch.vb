''' <summary>
''' The list behind CMaster2's Find: ShowSearch lists the records of one master, with the filter
''' its form uses, and returns True when a row is picked; SelID is then that record's ID.
''' </summary>
Public Class fSearch
    ''' <summary>
    ''' The values the CMaster2 forms pass to Init. The last column of each list is the ID.
    ''' </summary>
    Public Enum SearchTypes
        Groups = 0
        ExpenseHeads = 1
        Cups = mFormats.ZColType.eucGeneral
        Companies = CMaster2.DelModes.Flag
        Parties = 4
        Vouchers = 5
        Partners = 6
        Teams = 7
        Users = 8
        Matches = 9
    End Enum

    Public SelID As Integer

    Public Function ShowSearch(ByVal SearchType As SearchTypes) As Boolean
        Dim Sql As String = ""
        Dim Heads() As String = Nothing
        Select Case SearchType
            Case SearchTypes.Groups
                ' fGroup lists one group type; the open group form tells which.
                Dim G As fGroup = TryCast(fMain.ActiveMdiChild, fGroup)
                Sql = "Select GroupName,GroupID from GroupMaster"
                If G IsNot Nothing Then Sql &= " where GroupType=" & G.GroupType
                Sql &= " order by GroupName"
                Heads = {"Group Name"}
            Case SearchTypes.ExpenseHeads
                Sql = "Select Party,PartyID from PartyMaster where TypeID=" & eTypes.Expense & " order by Party"
                Heads = {"Expense Name"}
            Case SearchTypes.Parties
                Sql = "Select p.Party,g.GroupName,p.PartyID from PartyMaster p Left Join GroupMaster g on p.GroupID=g.GroupID where p.TypeID=" & eTypes.Party & " order by p.Party"
                Heads = {"Party Name", "Group"}
            Case SearchTypes.Partners
                Sql = "Select Party,Profit_Rate,PartyID from PartyMaster where TypeID=" & eTypes.Partner & " order by Party"
                Heads = {"Partner Name", "Profit %"}
            Case SearchTypes.Vouchers
                Sql = "Select b.TransDate,p.Party,a.Narration,a.Amt,b.TransID from (AcTransMaster b Inner Join AcTransDetail a on a.TransID=b.TransID and a.SubID=1) " _
                    & "Inner Join PartyMaster p on a.PartyID=p.PartyID where b.TransSrc=" & eTransSrc.Journal & " order by b.TransDate,b.TransID"
                Heads = {"Date", "Party", "Narration", "Amount"}
            Case SearchTypes.Teams
                Sql = "Select TeamName,TeamID from TeamMaster where TeamID>1000 order by TeamName"
                Heads = {"Team Name"}
            Case SearchTypes.Users
                Sql = "Select UserName,FullName,UserID from Users order by UserName"
                Heads = {"User Name", "Full Name"}
            Case SearchTypes.Cups
                Sql = "Select CupDate,CupName,CupID from CupMain order by CupDate,CupID"
                Heads = {"Date", "Cup Name"}
            Case SearchTypes.Matches
                Sql = "Select MatchDate,MatchName,MatchID from MatchMain order by MatchDate,MatchID"
                Heads = {"Date", "Match"}
            Case SearchTypes.Companies
                Sql = "Select CompName,CompCode,CompID from CompMaster order by CompName"
                Heads = {"Company Name", "Code"}
        End Select

        Dim dt As New DataTable
        If SearchType = SearchTypes.Companies Then
            ' fCompMaster keeps its list in COMP.fdb, not in the company database.
            Using Cn As New FbConnection(GetConnString("COMP.fdb"))
                Cn.Open()
                FillTable(Cn, Sql, dt, Nothing)
            End Using
        Else
            FillTable(mMain.Conn, Sql, dt, Nothing)
        End If

        Grid.Columns.Clear()
        For Each H As String In Heads
            Grid.Columns.Add("", H)
        Next
        Dim IDCol As Integer = dt.Columns.Count - 1
        For Each R As DataRow In dt.Rows
            Dim V(IDCol - 1) As Object
            For C As Integer = 0 To IDCol - 1
                If TypeOf R(C) Is Date Then
                    V(C) = CDate(R(C)).ToString("dd/MM/yyyy")
                ElseIf TypeOf R(C) Is Decimal Then
                    V(C) = FmtAmt(R(C))
                Else
                    V(C) = eNull(R(C))
                End If
            Next
            Grid.Rows(Grid.Rows.Add(V)).Tag = R(IDCol)
        Next
        Grid.AutoResizeColumns()
        Grid.Columns(Grid.ColumnCount - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Return ShowDialog() = DialogResult.OK
    End Function

    Private Sub fSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFormColors(Me)
        With uba1
            .AddStdButton("Select")
            .AddStdButton("Close")
        End With
        txtFind.Focus()
    End Sub

    Private Sub fSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on the list picks the row; elsewhere it moves on like Tab.
            If ActiveControl Is Grid Then SelectRow() Else SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub SelectRow()
        If Grid.CurrentRow Is Nothing Then Exit Sub
        SelID = Grid.CurrentRow.Tag
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub txtFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        ' Rows that hold the typed text in any column stay; the first of them becomes current.
        Grid.CurrentCell = Nothing
        Dim First As DataGridViewRow = Nothing
        For Each R As DataGridViewRow In Grid.Rows
            R.Visible = False
            For Each C As DataGridViewCell In R.Cells
                If InStr(1, CStr(C.Value), txtFind.Text, CompareMethod.Text) > 0 Then R.Visible = True : Exit For
            Next
            If R.Visible AndAlso First Is Nothing Then First = R
        Next
        If First IsNot Nothing Then Grid.CurrentCell = First.Cells(0)
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If e.RowIndex >= 0 Then SelectRow()
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Select" : SelectRow()
            Case "Close" : Me.Close()
        End Select
    End Sub
End Class
