''' <summary>
''' Shows declared matches within a date range in a three-column grid, with the winning team or an
''' abandon or draw marker, and lets the user print, preview, e-mail an export or change the period.
''' Load checks the "RMAT.V" permission, adds the toolbar buttons, reads the earliest and latest
''' transaction dates and sets a default range. Shown then builds the columns and fills the rows.
''' Toolbar clicks are dispatched by button key. Period and FullPeriod change the two range fields,
''' update the labels and reload the grid.
''' </summary>
Public Class fMatchResults
    Public FI As CFormInfo
    Public PartnerWise As Boolean
    Private m_Date1 As Date
    Private m_Date2 As Date
    Private m_MinDate As Date
    Private m_MaxDate As Date

#Region "Form Events"
    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Closing and exiting here skips the rest of the setup when the user lacks the permission.
        If Not mMain.mUser.HasPerm("RMAT.V", True) Then
            Me.Close()
            Exit Sub
        End If
        FI = New CFormInfo(Me.Text, Me)
        ' These keys must match the strings in uba1_Click exactly, or the button triggers nothing.
        With Me.uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("Period")
            .AddStdButton("FullPeriod")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With

        ' The earliest and latest transaction dates are kept only for FullPeriod. If a query
        ' throws, its field keeps its prior value.
        Try
            m_MinDate = GetQryResult(mMain.Conn, "SELECT MIN(TRANSDATE) FROM ACTRANSMASTER", Nothing)
            m_MaxDate = GetQryResult(mMain.Conn, "SELECT MAX(TRANSDATE) FROM ACTRANSMASTER", Nothing)
        Catch ex As Exception
        End Try

        ' The default range runs from 1 April 2000 to today, so the first load lists every
        ' declared match since then.
        m_Date1 = DateSerial(2000, 4, 1)
        m_Date2 = Now.Date

        lblFromDt.Text = m_Date1
        lblToDt.Text = m_Date2

    End Sub

    Private Sub fProfitSummary_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' The columns must exist before RefreshGrid adds rows, because cells are addressed by
        ' index 0 to 2.
        MakeGrids()
        RefreshGrid()
    End Sub

    Private Sub MakeGrids()
        With Me.Grid.Columns
            .Clear()
            .Add("", "Date")
            .Add("", "Match Name")
            .Add("", "Winner Team")
        End With
        With Me.Grid
            .Columns(0).Width = 100
            .Columns(1).Width = 700
            .Columns(2).Width = 300
        End With
    End Sub

    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub RefreshGrid()

        ' Clearing first makes each refresh replace the rows rather than append to them.
        Me.Grid.Rows.Clear()

        Dim iRow As Integer
        Using DT As New DataTable
            ' Both team joins are LEFT joins, so a match whose team id has no TEAMMASTER row still
            ' appears with a null name. BETWEEN includes both end dates.
            Dim Qry As String = "SELECT B.MATCHID,B.MATCHDATE,B.MATCHNAME,B.WIN_TEAM,B.ABANDON,T1.TEAMNAME AS TEAMNAME1,T2.TEAMNAME AS TEAMNAME2 FROM MATCHMAIN B LEFT JOIN TEAMMASTER T1 ON B.TEAM1=T1.TEAMID LEFT JOIN TEAMMASTER T2 ON B.TEAM2=T2.TEAMID " +
            "WHERE B.DECLARED='Y' AND B.MATCHDATE BETWEEN " & mMain.FmtFbDate(m_Date1) & " AND " & mMain.FmtFbDate(m_Date2) & " ORDER BY B.MATCHDATE,B.MATCHID"
            FillTable(mMain.Conn, Qry, DT, Nothing)
            For Each DR As DataRow In DT.Rows
                iRow = Me.Grid.Rows.Add()
                With Me.Grid.Rows(iRow)
                    ' The match id rides in the name cell's Tag and is not displayed.
                    .Cells(1).Tag = DR("MatchID")
                    .Cells(0).Value = CDate(DR("MATCHDATE")).ToString("dd/MM/yyyy")
                    .Cells(1).Value = DR("MatchName")
                    ' Abandon is tested first, so an abandoned match shows the marker whatever
                    ' WIN_TEAM holds. WIN_TEAM 1 or 2 picks that team's name, 3 marks a draw, and
                    ' any other value leaves the cell empty. For example, Abandon 'N' with
                    ' WIN_TEAM 2 shows TEAMNAME2.
                    If eNull(DR("Abandon")) = "Y" Then
                        .Cells(2).Value = "*** ABANDON ***"
                    ElseIf DR("WIN_TEAM") = 1 Then
                        .Cells(2).Value = DR("TEAMNAME1")
                    ElseIf DR("WIN_TEAM") = 2 Then
                        .Cells(2).Value = DR("TEAMNAME2")
                    ElseIf DR("WIN_TEAM") = 3 Then
                        .Cells(2).Value = "*** MATCH DRAW ***"
                    End If

                End With
            Next
        End Using

    End Sub
#End Region

#Region "Control Events"


    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PrintGrid(True)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PrintGrid(False)
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using obj As New CPrintGrid
            obj.Vars.Add("Title", Me.Text)
            obj.CheckTotalCol = 1
            obj.PrintGrid(Me.Grid, Preview)
        End Using
    End Sub

    Private Sub Period()
        Dim frm As New fGetDate
        ' Load always sets m_Date1 first, so the dialog normally opens on the current range.
        If m_Date1 = Nothing Then
            frm.Date1 = Now.AddYears(-1).Date
            frm.Date2 = Now.Date
        Else
            frm.Date1 = m_Date1
            frm.Date2 = m_Date2
        End If
        ' Cancelling leaves the range and grid unchanged, although the labels are rewritten either
        ' way.
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_Date1 = frm.Date1
            m_Date2 = frm.Date2
            RefreshGrid()
        End If
        frm.Dispose()
        lblFromDt.Text = m_Date1
        lblToDt.Text = m_Date2
    End Sub

    Private Sub FullPeriod()
        ' The full span comes from ACTRANSMASTER dates read at load, not from MATCHMAIN.
        m_Date1 = m_MinDate
        m_Date2 = m_MaxDate
        lblFromDt.Text = m_Date1
        lblToDt.Text = m_Date2
        RefreshGrid()
    End Sub

    Private Sub EMail()

        Dim obj As New CExport
        obj.Title = "Match Results"
        obj.Title1 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        ' The period is taken from the labels, which track the last applied range.
        obj.Title2 = "Period: " & lblFromDt.Text & " To " & lblToDt.Text
        obj.Subject = obj.Title
        obj.Msg = ""
        obj.Export((Me.Grid))
    End Sub

#End Region

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As CalmeZo.UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Period" : Period()
            Case "Print" : PrintGrid(False)
            Case "Preview" : PrintGrid(True)
            Case "FullPeriod" : FullPeriod()
            Case "E-Mail" : EMail()
            Case "Close" : Me.Close()
        End Select
    End Sub
End Class
