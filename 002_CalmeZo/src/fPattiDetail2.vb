Imports System.Windows.Forms
''' <summary>
''' For each match, shows a bold header row with the match name, followed by each party's non-zero
''' patti percentage under its parent party.
''' </summary>
Public Class fPattiDetail2
    Public FI As CFormInfo
    Public MatchID As Integer
    Public MatchIDs As String
    Public PartyID As Integer
    Public Runs As Integer

    Dim m_MultiSession As Boolean
    Dim m_Summary As Boolean

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' With no MatchID set, the user picks one. Cancelling closes the form before any grid is
        ' built.
        If MatchID = 0 Then
            Dim f As New fSelectMatch
            f.DeclaredOnly = True
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                MatchID = f.MatchID
                f.Close()
                f.Dispose()
            Else
                f.Dispose()
                Try
                    Me.Close()
                Catch ex As Exception
                End Try

                Exit Sub
            End If
        End If

        MakeGrids()
        RefreshGrid()

        Grid.Visible = True
    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Return Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without RMAT.V permission the form closes before any buttons are added.
        If Not mUser.HasPerm("RMAT.V", True) Then Me.Close() : Exit Sub

        FI = New CFormInfo(Me.Text, Me)

        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With


        m_Summary = True
    End Sub

    Private Sub MakeGrids()
        With Grid.Columns
            .Clear()


            .Add("", "S.No.")
            .Add("", "Patti of")
            .Add("", "Party")
            .Add("", "Patti (%)")
        End With

        With Grid
            .Columns(0).Width = 70
            .Columns(1).Width = 400
            .Columns(2).Width = 300
            .Columns(3).Width = 80

            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


        End With
    End Sub

    Private Sub RefreshGrid()

        Dim iMatchIDs As String()

        ' A comma-separated MatchIDs list takes precedence over MatchID, so "12,15" gives two
        ' sections. Each piece is converted to Integer by the loop below.
        If String.IsNullOrEmpty(MatchIDs) Then
            iMatchIDs = {CStr(MatchID)}
        Else
            iMatchIDs = MatchIDs.Split(","c)
        End If

        Grid.Rows.Clear()

        Dim iRow As Integer = -1, iSrNo As Integer

        For Each iMatchID As Integer In iMatchIDs

            With Grid
                ' Rows are allocated ahead of iRow, and each header reuses the spare row left by
                ' the previous section. The surplus is trimmed after the loop.
                .RowCount += 2
                iRow += 1

                With Grid.Rows(iRow)
                    .DefaultCellStyle.Font = StdColors.Font12Bold
                    .DefaultCellStyle.BackColor = StdColors.SubTotal

                    Using m As New CMatch(iMatchID)
                        .Cells(1).Value = m.MatchName
                    End Using
                End With
            End With


            ' Parties with a zero percentage are left out.
            Dim w As String = "a.Patti_Per<>0 and a.MatchID=" & iMatchID

            Using dt As New DataTable
                ' Distinct collapses repeated MatchTrans rows with the same party, parent and
                ' percentage. The left join keeps parties without a parent, whose "Patti of" cell
                ' is then empty. Sorting by parent groups each parent's parties together.
                FillTable(Conn, "Select distinct a.PartyID,a.UnderPartyID,a.MatchID,p.Party,up.Party as UParty,a.Patti_Per from MatchTrans a" _
                & " Inner Join PartyMaster p on a.PartyID=p.PartyID" _
                & " Left Join PartyMaster up on a.UnderPartyID=up.PartyID" _
                & " where " & w _
                & " order by up.Party,p.Party", dt, Nothing)

                With Grid
                    .RowCount += dt.Rows.Count

                    For Each r As DataRow In dt.Rows
                        ' The serial number keeps counting across matches rather than restarting
                        ' for each section.
                        iSrNo += 1
                        iRow += 1

                        With Grid.Rows(iRow)
                            .Cells(1).Tag = r("UnderPartyID")
                            .Cells(2).Tag = r("PartyID")

                            .Cells(0).Value = iSrNo
                            .Cells(1).Value = r("UParty")
                            .Cells(2).Value = r("Party")
                            ' The percentage is shown as a whole number, so 12.4 appears as 12.
                            .Cells(3).Value = CDec(r("Patti_Per")).ToString("#0")
                        End With

                    Next
                End With
            End Using
        Next

        ' Trims to the last filled row. With no parties at all, two rows remain: the header and
        ' one blank row.
        If iRow > 1 Then
            Grid.RowCount = iRow + 1
        Else
            Grid.RowCount = 2
        End If
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If e.RowIndex <> -1 AndAlso Grid.Rows(e.RowIndex).Cells(1).Tag IsNot Nothing Then
            With New fBetDetails
                .MatchID = MatchID
                ' Opens session bets for the row's "Patti of" party.
                .PartyID = CInt(Grid.Rows(e.RowIndex).Cells(1).Tag)
                .Runs = Runs
                .BetMode = fBetDetails.enBetMode.Session
                .MdiParent = fMain
                .Show()
            End With
        End If
    End Sub

    Private Sub Grid_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            HandleGridRightClick(Grid, e.X, e.Y)
        End If
    End Sub


    Private Sub PrintGrid(ByVal Preview As Boolean)
        Dim sMatch As String
        Dim sDate As String

        ' The match name and date in the print header come from MatchID alone.
        Using ma As New CMatch(MatchID)
            sMatch = ma.MatchName
            sDate = CDate(ma.dRow("MatchDate")).ToString("dd/MM/yyyy")
        End Using

        Using pg As New CPrintGrid
            pg.Vars.Add("Title", Text)
            pg.Vars.Add("LTitle1", "Match: " & sMatch)
            pg.Vars.Add("LTitle2", "Date: " & sDate)
            pg.CheckTotalCol = 1
            pg.PrintGrid(Grid, Preview)
        End Using
    End Sub

    Private Sub Email()
        Dim oEx As New CExport
        oEx.Title = "Patti Details"

        oEx.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")

        oEx.Subject = oEx.Title
        oEx.Export(Grid)

    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Print" : PrintGrid(False)
            Case "Preview" : PrintGrid(True)
            Case "E-Mail" : Email()
            Case "Close" : Me.Close()

        End Select
    End Sub


End Class
