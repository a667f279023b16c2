' Lists teams with their group name and hands the chosen TeamID and TeamName back to the caller
' through public fields. Load colours the form, adds the Select and Close buttons and fills the
' grid from an inner join of TeamMaster and GroupMaster. Enter or a double-click clicks the Select
' button, whose handler runs SelectOK; that reads the current row and sets DialogResult to OK.
' Escape and Close leave the fields untouched.
Imports System.Windows.Forms

Imports CalmeZo.mMain
Imports CalmeZo.mProc
Imports CalmeZo.mProc2

Public Class fSelectTeam

    Public TeamID As Integer
    Public TeamName As String


    Private Sub fSelectMatch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fSelSession_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetFormColors(Me)
        With uba1
            .AddStdButton("Select")
            .AddStdButton("Close")
        End With
        RefreshGrid()
    End Sub

    Private Sub RefreshGrid()
        Using dt As New DataTable
            ' Teams whose GroupID has no GroupMaster row are left out by the inner join, and rows
            ' are sorted by team name only.
            FillTable(Conn, "Select a.TeamName,b.GroupName,a.TeamID from TeamMaster a Inner Join GroupMaster b on a.GroupID=b.GroupiD order by a.TeamName", dt, Nothing)

            Grid.DataSource = dt
            Grid.Columns(0).Width = 300
            Grid.Columns(1).Width = 300
            ' Column 2 holds TeamID, and it stays in the grid so SelectOK can read it from cell 2.
            Grid.Columns(2).Width = 0
            If Grid.Rows.Count > 0 Then
                Grid.CurrentCell = Grid.Rows(Grid.Rows.Count - 1).Cells(0)
            End If
        End Using
    End Sub

    Private Sub SelectOK()
        ' With no teams there is no current row, so the message shows and the form stays open.
        If Grid.CurrentRow Is Nothing Then
            MsgBox("Please select an entry.", MsgBoxStyle.Exclamation)
            Return
        End If

        Me.Hide()
        ' Val parses the ID cell, so text that is not a number yields 0.
        TeamID = Val(Grid.CurrentRow.Cells(2).Value)
        TeamName = Grid.CurrentRow.Cells(0).Value
        dialogresult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        ' PerformClick keeps a single path, since the Select case in uba1_Click calls SelectOK.
        uba1.Item("Select").PerformClick()
    End Sub
    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Grid.KeyDown
        If e.KeyCode = Keys.Enter Then
            uba1.Item("Select").PerformClick()
        End If
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Select"
                SelectOK()
            Case "Close"
                Me.Close()
        End Select
    End Sub

End Class
