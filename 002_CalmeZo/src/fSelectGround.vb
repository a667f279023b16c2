' Lets the user pick a country and ground from matches marked Declared='Y', and hands the choice
' back to the caller through public fields. Load colours the form, adds the Select and Close
' buttons and fills the grid. Enter or a double-click on the grid clicks the Select button, and
' that button's handler reads the current row. A caller should check for DialogResult.OK before
' reading Country and GroundName, because only that path sets them.
Imports System.Windows.Forms

Imports CalmeZo.mMain
Imports CalmeZo.mProc
Imports CalmeZo.mProc2

Public Class fSelectGround

    ''' <summary>
    ''' Set from column 1 of the chosen row, and stays Nothing unless SelectOk gets past its
    ''' empty-row check.
    ''' </summary>
    Public GroundName As String
    Public Country As String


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
            ' Distinct lists each country and ground pair once, even when many declared matches
            ' share it, and ordering by Country then Ground keeps grounds grouped under their
            ' country.
            FillTable(Conn, "Select distinct Country,Ground from MatchMain where Declared='Y' order by Country,Ground", dt, Nothing)

            Grid.DataSource = dt
            Grid.Columns(0).Width = 200
            Grid.Columns(1).Width = 400
            ' With no declared matches there are no rows, so nothing is made current and Select
            ' later shows the warning; otherwise the last row becomes current, e.g. index 4 of 5
            ' rows.
            If Grid.Rows.Count > 0 Then
                Grid.CurrentCell = Grid.Rows(Grid.Rows.Count - 1).Cells(0)
            End If
        End Using
    End Sub

    Private Sub SelectOk()
        If Grid.CurrentRow Is Nothing Then
            MsgBox("Please select an entry.", MsgBoxStyle.Exclamation)
            Return
        End If

        Me.Hide()
        With Grid.CurrentRow
            ' Cell positions follow the select list: 0 is Country and 1 is Ground.
            Country = .Cells(0).Value
            GroundName = .Cells(1).Value
        End With
        ' OK marks a real selection, whereas Escape or Close on a modal form leaves the result as
        ' Cancel.
        dialogresult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        dialogresult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        ' Going through the Select button means a double-click, Enter and the button itself all
        ' reach SelectOk by way of uba1_Click.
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
                SelectOk()
            Case "Close"
                Me.Close()
        End Select
    End Sub

End Class
