''' <summary>
''' One party's bets of one match: match bets (MATCHTRANS), session bets (SESSIONTRANS, only those
''' at Runs when Runs is set) or player bets (PLAYERTRANS). The caller sets MatchID, PartyID,
''' BetMode (and Runs) before Show.
''' </summary>
Public Class fBetDetails
    Public Enum enBetMode
        Match
        Session
        Player
    End Enum

    Public FI As CFormInfo
    Public MatchID As Integer
    Public PartyID As Integer
    Public Runs As Integer
    Public BetMode As enBetMode

    ''' <summary>
    ''' The columns whose amounts are summed into the total row.
    ''' </summary>
    Private Shared ReadOnly AmtCols() As String = {"AMOUNT", "AMT1", "AMT2", "AMT3", "COMMAMT", "RESULTAMT"}

    Private Sub fBetDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}") : e.Handled = True : Exit Sub
        If e.KeyCode = Keys.Escape Then Me.Close() : e.Handled = True
    End Sub

    Private Sub fBetDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not mUser.HasPerm("RMAT.V", True) Then Me.Close() : Exit Sub
        Me.Text = Choose(BetMode + 1, "Match Bets", "Session Bets", "Player Bets")
        FI = New CFormInfo(Me.Text, Me)
        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("Close")
        End With

        Dim Sql As String = ""
        Dim Cols(,) As String = Nothing
        Dim NoDraw As Boolean
        Using M As New CMatch(MatchID)
            lblTitle.Text = M.MatchName
            Select Case BetMode
                Case enBetMode.Match
                    ' Hidden rows are the commission rows of the declaration, not bets.
                    Sql = "Select a.*,t.TeamName from MatchTrans a Left Join TeamMaster t on a.TeamID=t.TeamID where a.MatchID=@MatchID and a.PartyID=@PartyID " _
                        & "and (a.Status is Null or a.Status<>'D') and (a.HiddenRow is Null or a.HiddenRow<>'Y') order by a.TransID"
                    Cols = {{"Time", "TransTime"}, {"Team", "TeamName"}, {"Rate", "Rate"}, {"Amount", "Amount"}, {"L/K", "LK"},
                            {M.TeamName1, "Amt1"}, {M.TeamName2, "Amt2"}, {"Draw", "Amt3"}, {"Result", "ResultAmt"}}
                    NoDraw = Not M.IsTestMatch
                Case enBetMode.Session
                    Sql = "Select a.*,s.SessionName from SessionTrans a Left Join SessionMain s on a.SessionID=s.SessionID where a.MatchID=@MatchID and a.PartyID=@PartyID " _
                        & "and (a.Status is Null or a.Status<>'D')" & IIf(Runs <> 0, " and a.Runs=@Runs", "") & " order by a.SessionID,a.TransID"
                    Cols = {{"Session", "SessionName"}, {"Time", "TransTime"}, {"Runs", "Runs"}, {"Rate", "Rate"}, {"Amount", "Amount"}, {"Y/N", "YN"}, {"Result", "ResultAmt"}}
                Case enBetMode.Player
                    Sql = "Select a.*,p.PlayerName from PlayerTrans a Left Join PlayerMaster p on a.PlayerID=p.PlayerID where a.MatchID=@MatchID and a.PartyID=@PartyID " _
                        & "and (a.Status is Null or a.Status<>'D') order by a.PlayerID,a.Innings,a.TransID"
                    Cols = {{"Player", "PlayerName"}, {"Inn.", "Innings"}, {"Time", "TransTime"}, {"Runs", "Runs"}, {"Rate", "Rate"}, {"Y/N", "YN"},
                            {"Amt1", "Amt1"}, {"Amt2", "Amt2"}, {"Result", "ResultAmt"}}
            End Select
        End Using

        Using Adr As New FbDataAdapter(Sql, Conn)
            Adr.SelectCommand.Parameters.AddWithValue("@MatchID", MatchID)
            Adr.SelectCommand.Parameters.AddWithValue("@PartyID", PartyID)
            If Runs <> 0 AndAlso BetMode = enBetMode.Session Then Adr.SelectCommand.Parameters.AddWithValue("@Runs", Runs)
            Dim dt As New DataTable
            Adr.Fill(dt)
            ShowBets(Grid, dt, Cols, PartyID, lblParty, lblTotal, lblTotalName)
            ' Only a test match has a draw column.
            If NoDraw Then Grid.Columns(8).Visible = False
        End Using
    End Sub

    ''' <summary>
    ''' Fills the grid with S.No. and the given (heading, column) pairs, a blank row and a total
    ''' row, and shows the party and its result (the last column); fCupPartyBets uses it too.
    ''' </summary>
    Friend Shared Sub ShowBets(ByVal Grid As DataGridView, ByVal dt As DataTable, ByVal Cols(,) As String, ByVal PartyID As Integer, ByVal lblParty As Label, ByVal lblTotal As Label, ByVal lblTotalName As Label)
        Using Cmd As New FbCommand("Select Party from PartyMaster where PartyID=@PartyID", Conn)
            Cmd.Parameters.AddWithValue("@PartyID", PartyID)
            lblParty.Text = eNull(Cmd.ExecuteScalar())
        End Using

        Dim NC As Integer = Cols.GetLength(0)
        Dim Tot(NC) As Decimal
        Grid.Rows.Clear()
        Grid.Columns.Clear()
        Grid.Columns.Add("", "S.No.")
        For C As Integer = 0 To NC - 1
            Grid.Columns.Add("", Cols(C, 0))
            If Array.IndexOf(AmtCols, Cols(C, 1).ToUpper) >= 0 Or Cols(C, 1) = "Rate" Then Grid.Columns(C + 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        Next
        Grid.RowCount = dt.Rows.Count + 2
        For R As Integer = 0 To dt.Rows.Count - 1
            With Grid.Rows(R)
                .Tag = dt.Rows(R)("TransID")
                .Cells(0).Value = R + 1
                For C As Integer = 0 To NC - 1
                    Dim V As Object = dt.Rows(R)(Cols(C, 1))
                    If Array.IndexOf(AmtCols, Cols(C, 1).ToUpper) >= 0 Then
                        Tot(C) += eNullN(V)
                        .Cells(C + 1).Value = FmtAmt(eNullN(V))
                    ElseIf Cols(C, 1) = "Rate" Then
                        .Cells(C + 1).Value = Format(eNullN(V), "#0.00")
                    ElseIf TypeOf V Is Date Then
                        .Cells(C + 1).Value = CDate(V).ToString("dd/MM/yyyy")
                    Else
                        .Cells(C + 1).Value = eNull(V)
                    End If
                Next
            End With
        Next
        With Grid.Rows(Grid.RowCount - 1)
            .DefaultCellStyle.BackColor = StdColors.GrandTotal
            .DefaultCellStyle.Font = StdColors.Font12Bold
            .Cells(1).Value = "Total"
            For C As Integer = 0 To NC - 1
                If Array.IndexOf(AmtCols, Cols(C, 1).ToUpper) >= 0 Then .Cells(C + 1).Value = FmtAmt(Tot(C))
            Next
        End With
        Dim Result As Decimal = Tot(NC - 1)
        lblTotal.Text = FmtBal(Result)
        lblTotalName.BackColor = GetAmtColor(Result)
    End Sub

    Friend Shared Sub PrintBets(ByVal F As Form, ByVal Grid As DataGridView, ByVal Preview As Boolean, ByVal Party As String, ByVal Title As String)
        Using pg As New CPrintGrid
            pg.Vars.Add("Title", F.Text)
            pg.Vars.Add("LTitle1", "Party: " & Party)
            pg.Vars.Add("LTitle2", Title)
            pg.CheckTotalCol = 1
            pg.PrintGrid(Grid, Preview)
        End Using
    End Sub

    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseClick
        If e.Button = MouseButtons.Right Then HandleGridRightClick(Grid, e.X, e.Y)
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Print" : PrintBets(Me, Grid, False, lblParty.Text, lblTitle.Text)
            Case "Preview" : PrintBets(Me, Grid, True, lblParty.Text, lblTitle.Text)
            Case "Close" : Me.Close()
        End Select
    End Sub
End Class
