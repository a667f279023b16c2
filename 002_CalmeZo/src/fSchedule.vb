' Fetches a match schedule from the app portal as one pipe-separated string, splits each record on
' tildes and fills a grid, putting a coloured date header row before each new date. On Shown the
' month list is seeded with "All", the grid columns are built, the data is downloaded and the grid
' is filled. That first fill also adds each new month to the list. Later month choices refill the
' grid from the stored records, keeping only that month, and the toolbar prints, previews, exports
' or closes.
Option Strict On

Public Class fSchedule
    Public FI As CFormInfo
    Private WithEvents wc As System.Net.WebClient

    Private m_Table As DataTable
    Private m_AddMonths As Boolean
    ''' <summary>
    ''' Records from the last download; stays Nothing if the download fails or the reply lacks the
    ''' "ok:|" prefix, and RefreshGrid then leaves the grid empty.
    ''' </summary>
    Private arData() As String

    Private Sub MakeGrid()
        With Grid
            .Columns.Add("", "Match")
            .Columns.Add("", "Time")
            .Columns.Add("", "Series")
            .Columns.Add("", "Ground")
            .Columns.Add("", "City")
            .Columns(0).Width = 300
            .Columns(1).Width = 80
            .Columns(2).Width = 270
            .Columns(3).Width = 270
            .Columns(4).Width = 150
        End With
    End Sub

    Private Sub DownloadData()
        If String.IsNullOrEmpty(mMain.App_Portal) Then mMain.GetAppPortal()
        wc = New System.Net.WebClient
        Dim data As String = ""
        Try
            data = wc.DownloadString(mMain.App_Portal & "/cbl/sch.php?do=sch")
        Catch ex As System.Net.WebException
            wc = Nothing
            Exit Sub
        End Try
        ' One leading line break is dropped so a reply such as a line break followed by "ok:|..."
        ' still matches the prefix check.
        If data.StartsWith(vbCrLf) Then
            data = data.Substring(2)
        ElseIf data.StartsWith(vbLf) Then
            data = data.Substring(1)
        End If
        If data.StartsWith("ok:|") Then
            ' For "ok:|r1|r2|" this gives r1, r2 and an empty last item, which RefreshGrid skips.
            arData = data.Substring(4).Split(CChar("|"))
        End If
        wc = Nothing
    End Sub

    Private Sub RefreshGrid()
        Grid.Rows.Clear()
        If arData Is Nothing = False Then
            Dim s As String
            Dim sp() As String
            Dim M As String
            Dim MM As String
            Dim PD As String, Row As Integer
            PD = ""
            MM = ""
            For Each s In arData
                If s.Length = 0 Then Continue For
                ' Fields are date, time, match, series, ground and city in that order, so each
                ' record needs at least six.
                sp = s.Split(CChar("~"))
                Dim xDate As Date = CDate(sp(0))
                M = xDate.ToString("MMMM yyyy")
                If m_AddMonths Then
                    ' A month is added only when it differs from the previous record's month.
                    If M <> MM Then
                        MM = M
                        cmbMonth.Items.Add(M)
                    End If
                Else
                    ' Index 0 is "All", which shows every record.
                    If cmbMonth.SelectedIndex > 0 Then
                        If M <> cmbMonth.Text Then Continue For
                    End If
                End If
                ' The raw date text is compared, so a header is added whenever that text changes
                ' from the previous record.
                If PD <> sp(0) Then
                    PD = sp(0)
                    Row = Grid.Rows.Add()
                    ' Every header after the first gets an empty row above it, which separates the
                    ' date groups.
                    If Row > 0 Then Row = Grid.Rows.Add()
                    With Grid.Rows(Row)
                        .DefaultCellStyle.BackColor = Color.Coral
                        .DefaultCellStyle.Font = New Font("Calibri", 12.0!, FontStyle.Bold)
                        .Cells(0).Value = "Date: " & xDate.ToString("dd/MM/yyyy")
                    End With
                End If
                Row = Grid.Rows.Add()
                With Grid.Rows(Row)
                    .Cells(0).Value = sp(2)
                    Try
                        .Cells(1).Value = CDate(sp(1)).ToString("hh:mm tt")
                    Catch ex As Exception
                        .Cells(1).Value = sp(1)
                    End Try
                    .Cells(2).Value = sp(3)
                    .Cells(3).Value = sp(4)
                    .Cells(4).Value = sp(5)
                End With
            Next
            ' Later refreshes filter by month instead of rebuilding the month list.
            m_AddMonths = False
        End If
    End Sub

    Private Sub fSchedule_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FI = New CFormInfo(Me.Text, Me)

        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With
    End Sub

    Private Sub wc_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles wc.DownloadProgressChanged
        pbar.Value = e.ProgressPercentage
    End Sub

    Private Sub Email()
        Dim ex As CExport = New CExport()
        ex.Title = "Match Schedule"
        ex.Subject = ex.Title
        ex.Export(Grid)
    End Sub

    Private Sub cmbSport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged
        ' Skips refreshes while the form is not visible; the first fill happens in Shown.
        If Me.Visible Then RefreshGrid()
    End Sub

    Private Sub fSchedule_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        m_AddMonths = True
        With cmbMonth
            .Visible = False
            ' "All" is added only when the list is empty.
            If .Items.Count = 0 Then .Items.Add("All")
            .SelectedIndex = 0
            .Visible = True
        End With
        MakeGrid()
        DownloadData()
        RefreshGrid()
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using pr As CPrintGrid = New CPrintGrid()
            pr.Vars.Add("Title", Me.Text)
            pr.CheckTotalCol = 1
            pr.PrintGrid(Grid, Preview)
        End Using
    End Sub

    Private Sub uba1_Click(ByVal sender As System.Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        ' Keys match the button captions added in Load.
        Select Case e.Key
            Case "Preview"
                PrintGrid(True)
            Case "Print"
                PrintGrid(False)
            Case "E-Mail"
                Email()
            Case "Close"
                Me.Close()
        End Select
    End Sub
End Class
