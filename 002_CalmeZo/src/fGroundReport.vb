''' <summary>
''' Shows every declared match played at one ground and country, with its date, teams, match type,
''' highest session score and winner, plus the highest and average of those scores. On load the form
''' checks a permission, sets up its toolbar buttons and grid columns, and fills the grid. On its
''' first activation it asks for a ground through fSelectGround and closes if that is cancelled. The
''' chosen country and ground are held in m_Country and m_Ground, which RefreshGrid reads to build
''' its query. The toolbar's SelectGround button repeats the prompt and refresh at any later time.
''' </summary>
Public Class fGroundReport
    Public FI As CFormInfo
    Dim m_Country As String
    Dim m_Ground As String
    ''' <summary>
    ''' Set on first activation so the ground prompt runs only once, not each time the form regains
    ''' focus.
    ''' </summary>
    Dim m_Init As Boolean
    Private Sub fGroundReport_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If m_Init = False Then
            m_Init = True
            Dim f As New fSelectGround
            ' Cancelling the selection leaves nothing to report, so the form closes.
            If f.ShowDialog = DialogResult.OK Then
                m_Country = f.Country
                m_Ground = f.GroundName
                lblCountry.Text = m_Country
                lblGround.Text = m_Ground
                RefreshGrid()
            Else
                ' Any exception raised by closing from inside Activated is swallowed.
                Try
                    Me.Close()
                Catch ex As Exception
                End Try
            End If
            f.Dispose()
        End If
    End Sub
    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form and marks the key as handled.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without the permission the form closes before any toolbar or grid setup.
        If mMain.mUser.HasPerm("RMAT.V", True) = False Then
            Me.Close()
        Else
            FI = New CFormInfo(Me.Text, Me)
            With Me.uba1
                .AddStdButton("Print")
                .AddStdButton("Preview")
                .AddStdButton("SelectGround")
                .AddStdButton("Close")
            End With
            MakeGrids()
            ' This first fill runs before any ground is chosen, so it uses the still unset country
            ' and ground fields.
            RefreshGrid()
        End If
    End Sub
    ''' <summary>
    ''' Column order matters, because RefreshGrid writes date, teams, type, highest score and winner
    ''' by index 0 to 4.
    ''' </summary>
    Private Sub MakeGrids()
        With Grid
            .Columns.Clear()
            .Columns.Add("", "Date")
            .Columns.Add("", "Teams")
            .Columns.Add("", "Match Type")
            .Columns.Add("", "Highest Score")
            .Columns.Add("", "Won by")
            .Columns(0).Width = 110
            .Columns(1).Width = 280
            .Columns(2).Width = 120
            .Columns(3).Width = 180
            .Columns(4).Width = 150
        End With
    End Sub
    Private Sub RefreshGrid()
        Using f As New DataTable
            ' Reads only declared matches and joins TeamMaster twice to get both team names.
            ' Single quotes in the ground and country are doubled so they stay inside the SQL
            ' literals, and rows are ordered by date, then ID.
            mProc2.FillTable(mMain.Conn, "Select a.*,t1.TeamName as T1,t2.TeamName as T2 from MatchMain a Inner Join TeamMaster t1 on a.Team1=t1.TeamID Inner Join TeamMaster t2 on a.Team2=t2.TeamID where a.Declared='Y' and a.Ground='" & Replace(m_Ground, "'", "''") & "' and a.Country='" & Replace(m_Country, "'", "''") & "' order by MatchDate,MatchID", f, Nothing)

            Dim maxscore, avgscore As Integer
            Dim r, c, maxscore1, avgscore1, TotScore, TotM As Integer
            maxscore = 0 : avgscore = 0 : TotScore = 0
            Grid.Rows.Clear()
            For r = 0 To f.Rows.Count - 1
                Grid.Rows.Add()
                For c = 0 To Grid.ColumnCount - 1
                    With Grid.Rows(r)
                        .Tag = f.Rows(r)("MatchID")
                        .Cells(0).Value = Format(f.Rows(r)("MatchDate"), "dd/MM/yyyy")
                        .Cells(1).Value = f.Rows(r)("T1") & " vs. " & f.Rows(r)("T2")
                        ' MatchType 1 to 4 picks its label by position from the Choose list.
                        .Cells(2).Value = Choose(f.Rows(r)("MatchType"), "One Day", "Twenty-20", "Test Match", "T-10")
                        ' Win_Team 1 or 2 names that team; any other value is shown as abandoned.
                        Select Case f.Rows(r)("Win_Team")
                            Case 1
                                .Cells(4).Value = f.Rows(r)("T1")
                            Case 2
                                .Cells(4).Value = f.Rows(r)("T2")
                            Case Else
                                .Cells(4).Value = "Abandon"
                        End Select
                        Using ss As New DataTable
                            ' Fetches the one declared session with the most runs for this match,
                            ' and its runs and team fill the Highest Score cell.
                            mProc2.FillTable(mMain.Conn, "Select First 1 a.Runs,a.TeamID from SessionMain a where a.Declared='Y' and a.MatchID=" & f.Rows(r)("MatchID") & " Order by a.Runs desc", ss, Nothing)
                            If ss.Rows.Count > 0 Then
                                maxscore1 = ss.Rows(0).Item(0)
                                ' The scoring team is labelled T1 when its ID equals Team1,
                                ' otherwise T2.
                                If ss.Rows(0).Item(1) = f.Rows(r)("Team1") Then
                                    .Cells(3).Value = CStr(maxscore1) & " (" & f.Rows(r)("T1") & ")"
                                Else
                                    .Cells(3).Value = CStr(maxscore1) & " (" & f.Rows(r)("T2") & ")"
                                End If

                                If maxscore1 > maxscore Then
                                    maxscore = maxscore1
                                End If
                                ' Matches with no declared session add to neither the total nor
                                ' the count, so they do not lower the average.
                                TotScore = TotScore + maxscore1
                                TotM += 1
                            End If
                        End Using
                    End With
                Next
            Next

            ' Rows are in date order, so this focuses the most recent match.
            If Grid.Rows.Count > 0 Then Grid.CurrentCell = Grid.Rows(Grid.Rows.Count - 1).Cells(0)
            If TotM > 0 Then
                ' Integer division truncates; for example, highest scores of 250, 180 and 301 give
                ' 731/3, shown as 243, while the maximum label shows 301.
                avgscore = TotScore \ TotM
            End If


            Me.lblMax.Text = maxscore
            Me.lblAvg.Text = avgscore
        End Using
    End Sub
    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using pg As New CPrintGrid
            ' Title, ground and country are passed as named variables for the printed header;
            ' Preview chooses an on-screen preview instead of printing.
            pg.Vars.Add("Title", Me.Text)
            pg.Vars.Add("LTitle1", "Ground: " + Me.lblGround.Text)
            pg.Vars.Add("LTitle2", "Country: " + Me.lblCountry.Text)
            pg.PrintGrid(Me.Grid, Preview)
        End Using
    End Sub
    Private Sub SelectGround()
        Dim f As New fSelectGround
        ' Cancelling keeps the current ground and grid unchanged.
        If f.ShowDialog = DialogResult.OK Then
            m_Country = f.Country
            m_Ground = f.GroundName
            Me.lblCountry.Text = m_Country
            Me.lblGround.Text = m_Ground
            RefreshGrid()
        End If
        f.Dispose()
    End Sub
    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        ' The keys match the button names added in Load.
        Select Case e.Key
            Case "Preview"
                Me.PrintGrid(True)
            Case "Print"
                Me.PrintGrid(False)
            Case "SelectGround"
                Me.SelectGround()
            Case "Close"
                Me.Close()
        End Select
    End Sub
End Class
