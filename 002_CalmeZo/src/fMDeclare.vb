''' <summary>
''' Dialog for choosing the result of the match whose ID the caller puts in MatchID before showing
''' it. On load it reads the match once to label three outcome buttons and to highlight the stored
''' winner in gold. A result button stores 1, 2 or 3 in SelID and closes with DialogResult.OK.
''' Escape or the Close bar button closes without setting SelID.
''' </summary>
Public Class fMDeclare
    Public MatchID As Integer
    ''' <summary>
    ''' Holds 0 unless a result button was clicked, so callers should check DialogResult first.
    ''' </summary>
    Public SelID As Integer


    Private Sub fMDeclare_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fMDeclare_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mMain.SetFormColors(Me)
        uba1.AddStdButton("Close")

        Using objM As New CMatch(Me.MatchID)
            btnTeam1.Text = objM.TeamName1
            btnTeam2.Text = objM.TeamName2
            ' The third outcome is a draw for test matches and an abandonment otherwise; both
            ' return SelID 3.
            If (objM.IsTestMatch) Then
                btnTeam3.Text = "Draw"
            Else
                btnTeam3.Text = "Abandon"
            End If
            ' Win_Team uses SelID's 1–3 numbering; null means no recorded result, so nothing is
            ' highlighted.
            If (Not IsDBNull(objM.dRow("Win_Team"))) Then
                If (objM.dRow("Win_Team") = 1) Then
                    btnTeam1.BackColor = Color.Gold
                    btnTeam1.ForeColor = Color.Black
                ElseIf (objM.dRow("Win_Team") = 2) Then
                    btnTeam2.BackColor = Color.Gold
                    btnTeam2.ForeColor = Color.Black
                ElseIf (objM.dRow("Win_Team") = 3) Then
                    btnTeam3.BackColor = Color.Gold
                    btnTeam3.ForeColor = Color.Black
                End If
            End If
        End Using
    End Sub
    Private Sub btnTeam1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTeam1.Click
        Me.SelID = 1
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnTeam2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTeam2.Click
        Me.SelID = 2
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnTeam3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTeam3.Click
        Me.SelID = 3
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub uba1_Click(ByVal sender As Object, ByVal e As CalmeZo.UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Close"
                Me.Close()
        End Select
    End Sub
End Class
