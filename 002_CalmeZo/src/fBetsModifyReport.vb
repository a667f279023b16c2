''' <summary>
''' Lists every bet on one chosen match whose Status is not 'N', in a single grid with three headed
''' sections: match, session and player bets. Load checks the view permission and builds the seven
''' columns. Shown then asks for a match through a selection dialog, keeps its MatchID and calls
''' LoadMatchBets to fill the rows. The match-name label that LoadMatchBets sets is reused as the
''' e-mail title, and the button bar prints, previews or exports the grid as shown.
''' </summary>
Public Class fBetsModifyReport
    Public FI As CFormInfo
    ''' <summary>
    ''' Set only when the selection dialog in the Shown handler returns OK, then joined straight
    ''' into the three SQL queries of LoadMatchBets.
    ''' </summary>
    Public MatchID As Integer

    Private WithEvents m_SGrid As CSearchGrid

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter is turned into a Tab key press, so it moves focus to the next control instead
            ' of acting on the current one.
            SendKeys.Send("{TAB}")
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without the permission the form closes before FI is created and before any columns
        ' exist.
        If Not mMain.mUser.HasPerm("RMAT.V", True) Then Me.Close() : Exit Sub
        FI = New CFormInfo(Me.Text, Me)
        MakeGrids()

    End Sub
    ''' <summary>
    ''' LoadMatchBets writes cells by index 0 to 6, so these columns must keep this order and count.
    ''' </summary>
    Private Sub MakeGrids()
        With Grid.Columns
            .Clear()
            .Add("", "S.No.")
            .Add("", "Party")
            .Add("", "Team / Player")
            .Add("", "Rate")
            .Add("", "Amount")
            .Add("", "L/K")
            .Add("", "Time")
        End With

        With Grid
            .Columns(0).Width = 60
            .Columns(1).Width = 200
            .Columns(2).Width = 200
            .Columns(3).Width = 80
            .Columns(4).Width = 120
            .Columns(5).Width = 60
            .Columns(6).Width = 120
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With
    End Sub

    Private Sub LoadMatchBets()
        Dim i As Integer
        Dim r As Integer

        ' r always holds the index of the last row written; the section heading takes the first
        ' row.
        Grid.Rows.Clear()
        r = Grid.Rows.Add
        Grid.Rows(r).DefaultCellStyle.BackColor = Color.LightBlue
        Grid.Rows(r).Cells(1).Value = "MATCH BETS"

        Using dt = New DataTable()
            mProc2.FillTable(mMain.Conn, "Select a.*,p.Party,t.TeamName from (MatchTrans a Inner Join PartyMaster p on a.PartyID=p.PartyID) Inner Join TeamMaster t on a.TeamID=t.TeamID where a.MatchID=" & MatchID & " and a.Status<>'N' order by a.TransID", dt, Nothing)
            With Grid
                ' Raising RowCount appends blank rows up front, and the loop then fills them by
                ' stepping r. For example, a heading at row 0 with three bets fills rows 1, 2 and
                ' 3.
                .RowCount += dt.Rows.Count
                For Each dr As DataRow In dt.Rows
                    ' i is never reset between sections, so serial numbers run on: after three
                    ' match bets, the first session bet gets number 4.
                    i += 1
                    r += 1
                    With .Rows(r)
                        .Tag = dr!TransID
                        .Cells(0).Value = i
                        .Cells(1).Value = dr!Party
                        .Cells(2).Value = dr!TeamName
                        .Cells(3).Value = Format(mProc2.eNullN(dr!Rate), "#0.0000")
                        .Cells(4).Value = mMain.FmtAmt(mProc2.eNullN(dr!Amount))
                        .Cells(5).Value = dr!LK
                        .Cells(6).Value = dr!TransTime
                    End With
                Next
            End With
        End Using

        ' A blank spacer row separates sections; Rows.Add below then returns the new heading's
        ' index, so r is brought back in line.
        Grid.Rows.Add()

        r = Grid.Rows.Add
        Grid.Rows(r).DefaultCellStyle.BackColor = Color.LightBlue
        Grid.Rows(r).Cells(1).Value = "SESSION BETS"

        Using dt = New DataTable()
            mProc2.FillTable(mMain.Conn, "Select a.*,p.Party,b.SessionName from (SessionTrans a Inner Join SessionMain b on a.SessionID=b.SessionID) Inner Join PartyMaster p on a.PartyID=p.PartyID where a.MatchID=" & MatchID & " and a.Status<>'N' order by a.TransID", dt, Nothing)

            With Grid
                .RowCount += dt.Rows.Count
                For Each dr As DataRow In dt.Rows
                    i += 1
                    r += 1
                    With .Rows(r)
                        .Tag = dr!TransID
                        .Cells(0).Value = i
                        .Cells(1).Value = dr!Party
                        .Cells(2).Value = dr!SessionName
                        .Cells(3).Value = Format(mProc2.eNullN(dr!Rate), "#0.0000")
                        .Cells(4).Value = mMain.FmtAmt(mProc2.eNullN(dr!Amount))
                        ' Session bets put their YN value in the L/K column, in place of the LK
                        ' value used for match bets.
                        .Cells(5).Value = dr!YN
                        .Cells(6).Value = dr!TransTime
                    End With
                Next
            End With
        End Using

        Grid.Rows.Add()

        r = Grid.Rows.Add
        Grid.Rows(r).DefaultCellStyle.BackColor = Color.LightBlue
        Grid.Rows(r).Cells(1).Value = "PLAYER BETS"

        Using dt = New DataTable()
            ' Unlike the other two queries this one has no ORDER BY, so player bets appear in
            ' whatever order the database returns.
            mProc2.FillTable(mMain.Conn, "Select a.*,p.Party,pl.PlayerName from (PlayerTrans a Inner Join PartyMaster p on a.PartyID=p.PartyID) Inner Join PlayerMaster pl on a.PlayerID=pl.PlayerID where a.MatchID=" & MatchID & " and a.Status<>'N'", dt, Nothing)
            With Grid
                .RowCount += dt.Rows.Count
                For Each dr As DataRow In dt.Rows
                    i += 1
                    r += 1
                    With .Rows(r)
                        .Tag = dr!TransID
                        .Cells(0).Value = i
                        .Cells(1).Value = dr!Party
                        .Cells(2).Value = dr!PlayerName
                        .Cells(3).Value = Format(mProc2.eNullN(dr!Rate), "#0.0000")
                        ' For player bets the Amount column shows Runs as a plain number, without
                        ' FmtAmt formatting.
                        .Cells(4).Value = mProc2.eNullN(dr!Runs)
                        .Cells(5).Value = dr!YN
                        .Cells(6).Value = dr!TransTime
                    End With
                Next
            End With
        End Using

        ' The label is filled only after the grid, and EMail reads it for its title.
        Using m As New CMatch(MatchID)
            lblMatchName.Text = m.MatchName
        End Using

    End Sub

    ''' <summary>
    ''' Rebuilds all three sections from scratch for the current MatchID.
    ''' </summary>
    Private Sub m_SGrid_RowSelected(ByVal e As RowValueEventArgs) Handles m_SGrid.RowSelected
        LoadMatchBets()
    End Sub

    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mMain.HandleGridRightClick(CType(sender, DataGridView), e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' The match is chosen here rather than in Load, so the dialog opens over the already visible
    ''' form as its owner.
    ''' </summary>
    Private Sub fBetsModifyReport_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim f = New fSelectMatch
        f.DeclaredOnly = True
        Dim dr = f.ShowDialog(Me)
        If dr = Windows.Forms.DialogResult.OK Then
            MatchID = f.MatchID
            f.Close()
            f.Dispose()
        Else
            f.Dispose()
            ' Any error raised by closing from inside Shown is swallowed, and Exit Sub keeps
            ' LoadMatchBets from running without a chosen match.
            Try : Me.Close() : Catch ex As Exception : End Try
            Exit Sub
        End If

        LoadMatchBets()
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using ob As New CPrintGrid
            ob.Vars.Add("Title", Me.Text)

            ob.CheckTotalCol = 1
            ob.Landscape = False
            ob.PrintGrid(Grid, Preview)
        End Using
    End Sub

    Private Sub EMail()
        Dim e = New CExport() With {.Title = "Session Details " & lblMatchName.Text}
        ' The date uses day/month/year with a 12-hour clock and AM/PM marker.
        e.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        e.Subject = e.Title
        e.Export(Grid)
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        ' These cases must match the button keys exactly; any other key does nothing.
        Select Case e.Key
            Case "Preview"
                PrintGrid(True)
            Case "Print"
                PrintGrid(False)
            Case "E-Mail"
                EMail()
            Case "Close"
                Me.Close()
        End Select

    End Sub

End Class
