' Shows every player with their team and returns the chosen player's ID and name through public
' fields. Load registers a CFormInfo only when the form is not shown modally, adds the Select and
' Close buttons and fills the grid. Enter, a double-click or the Select button each call SelectOK,
' which reads the hidden ID column of the current row and sets DialogResult to OK. Typed
' characters on the grid are passed to GridKeyPress.
Imports System.Windows.Forms

Imports CalmeZo.mMain
Imports CalmeZo.mProc
Imports CalmeZo.mProc2

Public Class fSelectPlayer

    Public FI As CFormInfo

    Public PlayerID As Integer
    Public PlayerName As String

    Private Sub fSelectMatch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fSelSession_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Modal is true when the form is shown with ShowDialog, so in dialog use FI is never
        ' assigned and stays Nothing.
        If Not Modal Then FI = New CFormInfo(Me.Text, Me)
        With uba1
            .AddStdButton("Select")
            .AddStdButton("Close")
        End With
        RefreshGrid()
    End Sub

    Private Sub RefreshGrid()
        Using dt As New DataTable
            ' The inner join drops players whose TeamID has no TeamMaster row, and the rows come
            ' back sorted by player name and then team.
            FillTable(Conn, "Select a.PlayerName,b.TeamName,a.PlayerID from PlayerMaster a Inner Join TeamMaster b on a.TeamID=b.TeamID order by a.PlayerName,b.TeamName", dt, Nothing)

            Grid.DataSource = dt
            Grid.Columns(0).Width = 300
            Grid.Columns(1).Width = 300
            ' Column 2 carries PlayerID from the select list; hidden, it stays readable in SelectOK.
            Grid.Columns(2).Visible = False
            ' If there are no players, no row becomes current and SelectOK warns instead;
            ' otherwise the last row is selected, e.g. index 9 of 10 rows.
            If Grid.Rows.Count > 0 Then
                Grid.CurrentCell = Grid.Rows(Grid.Rows.Count - 1).Cells(0)
            End If
        End Using
    End Sub

    Private Sub SelectOK()
        ' Without a current row the message shows and the form stays open, with PlayerID and
        ' PlayerName unchanged.
        If Grid.CurrentRow Is Nothing Then
            MsgBox("Please select an entry.", MsgBoxStyle.Exclamation)
            Return
        End If

        Me.Hide()
        ' Val parses the cell into a number, giving 0 for text that does not start with digits,
        ' and the result is converted to Integer, so 17 stays 17.
        PlayerID = Val(Grid.CurrentRow.Cells(2).Value)
        PlayerName = Grid.CurrentRow.Cells(0).Value
        dialogresult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        ' Calls SelectOK directly instead of clicking the Select button, which has the same end
        ' result.
        SelectOK()
    End Sub
    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Grid.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectOK()
        End If
    End Sub
    Private Sub Grid_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Grid.KeyPress
        ' Each typed character is handed to GridKeyPress together with the grid and 0.
        GridKeyPress(e.KeyChar, Grid, 0)
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Select"
                SelectOK()
            Case "Close"
                Close()
        End Select
    End Sub

End Class
