''' <summary>
''' One party's bets of one cup (CUPTRANS). The caller sets CupID and PartyID before Show.
''' </summary>
Public Class fCupPartyBets
    Public FI As CFormInfo
    Public CupID As Integer
    Public PartyID As Integer

    Private Sub fCupPartyBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}") : e.Handled = True : Exit Sub
        If e.KeyCode = Keys.Escape Then Me.Close() : e.Handled = True
    End Sub

    Private Sub fCupPartyBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not mUser.HasPerm("RMAT.V", True) Then Me.Close() : Exit Sub
        FI = New CFormInfo(Me.Text, Me)
        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("Close")
        End With

        Using c As New CCup(CupID)
            lblTitle.Text = c.CupName
        End Using
        Using Adr As New FbDataAdapter("Select a.*,t.TeamName from CupTrans a Left Join TeamMaster t on a.TeamID=t.TeamID " _
                & "where a.CupID=@CupID and a.PartyID=@PartyID and (a.Status is Null or a.Status<>'D') order by a.TransID", Conn)
            Adr.SelectCommand.Parameters.AddWithValue("@CupID", CupID)
            Adr.SelectCommand.Parameters.AddWithValue("@PartyID", PartyID)
            Dim dt As New DataTable
            Adr.Fill(dt)
            fBetDetails.ShowBets(Grid, dt, {{"Date", "TransDate"}, {"Time", "TransTime"}, {"Team", "TeamName"}, {"Rate", "Rate"}, {"Amount", "Amount"},
                                            {"L/K", "LK"}, {"Comm.", "CommAmt"}, {"Result", "ResultAmt"}}, PartyID, lblParty, lblTotal, lblTotalName)
        End Using
    End Sub

    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseClick
        If e.Button = MouseButtons.Right Then HandleGridRightClick(Grid, e.X, e.Y)
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Print" : fBetDetails.PrintBets(Me, Grid, False, lblParty.Text, lblTitle.Text)
            Case "Preview" : fBetDetails.PrintBets(Me, Grid, True, lblParty.Text, lblTitle.Text)
            Case "Close" : Me.Close()
        End Select
    End Sub
End Class
