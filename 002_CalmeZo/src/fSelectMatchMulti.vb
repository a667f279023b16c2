''' <summary>
''' A dialog that lists declared matches in a date range and lets the user tick several, handing
''' back their IDs. Loading sets the range to the month ending at the latest match date, builds the
''' columns, then fills the list, ticking rows whose ID is already in MatchIDs. MatchIDs must be
''' assigned before the form loads, since filling the list reads it. On Select the list is rewritten
''' with the ticked IDs and the form is hidden with DialogResult OK; Escape or Close leave MatchIDs
''' as it was.
''' </summary>
Public Class fSelectMatchMulti
    Public FI As CFormInfo
    Public MatchIDs As List(Of String)

    ''' <summary>
    ''' m_Date1 and m_Date2 bound the MatchDate filter, both ends included by BETWEEN.
    ''' </summary>
    Dim m_Date1 As Date
    Dim m_Date2 As Date
    Dim m_MinDate As Date
    Dim m_MaxDate As Date

    Private Sub fSelectMatch_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fSelSession_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cc As New CColors
        SetFormColors(Me)

        With uba1
            .AddStdButton("SelectAll")
            .AddStdButton("None")
            .AddStdButton("Period")
        End With
        m_Date1 = DateSerial(2000, 4, 1)
        ' MAX gives NULL on an empty table, which IsDate rejects, so the range then ends at Now.
        Dim oDt As Object = GetQryResult(Conn, "SELECT MAX(MATCHDATE) FROM MATCHMAIN", Nothing)
        If IsDate(oDt) Then
            m_Date2 = oDt
        Else
            m_Date2 = Now
        End If
        ' Replaces the value set above; AddMonths clamps the day, so 31/03/2024 gives 29/02/2024.
        m_Date1 = m_Date2.AddMonths(-1)
        lblFromDt.Text = m_Date1
        lblToDate.Text = m_Date2
        ' Columns must exist before LoadMatchList adds sub-items in the same order.
        MakeGridsMatch()
        LoadMatchList()
    End Sub

    Private Sub MakeGridsMatch()
        With lv1
            .Columns.Clear()
            .Columns.Add("Date", 110)
            .Columns.Add("Teams", 290)
            .Columns.Add("Match Type", 120)
            .Columns.Add("Won By", 170)
            .Columns.Add("Ground", 120)
        End With
    End Sub
    Private Sub LoadMatchList()
        Dim lvItem As ListViewItem
        Using t As New DataTable
            ' Inner joins drop matches whose Team1 or Team2 has no TeamMaster row, and only
            ' matches with Declared='Y' are listed.
            Dim qry As String = _
            "Select a.*,t1.TeamName as T1,t2.TeamName as T2, a.Win_Team as wb " & _
            " from MatchMain a " & _
            "Inner Join TeamMaster t1 on a.Team1=t1.TeamID " & _
            "Inner Join TeamMaster t2 on a.Team2=t2.TeamID " & _
            "Where a.Declared='Y' and a.MatchDate between " & FmtFbDate(m_Date1) & " and " & FmtFbDate(m_Date2) & " " & _
            "order by MatchDate,MatchID"
            FillTable(Conn, qry, t, Nothing)
            lv1.Items.Clear()
            For Each r In t.Rows
                lvItem = lv1.Items.Add(Format(r.Item("MatchDate"), "dd/MM/yyyy"))
                ' Tag holds MatchID as text; it is compared with MatchIDs below and copied out in
                ' SelectOK.
                lvItem.Tag = r.Item("MatchID").ToString
                lvItem.SubItems.Add(r.Item("T1") & " vs. " & r.Item("T2"))
                ' Choose is 1-based: MatchType 1 gives One Day and 4 gives T-10; other values give
                ' Nothing.
                lvItem.SubItems.Add(Choose(r.item("MatchType"), "One Day", "Twenty-20", "Test Match", "T-10"))
                ' Win_Team 1 names Team1, 2 names Team2 and 3 means a draw. Other values add an
                ' empty Won By cell for this row.
                If eNullN(r.Item("wb")) = 1 Then
                    lvItem.SubItems.Add(r.Item("T1"))
                ElseIf eNullN(r.Item("wb")) = 2 Then
                    lvItem.SubItems.Add(r.Item("T2"))
                ElseIf eNullN(r.Item("wb")) = 3 Then
                    lvItem.SubItems.Add("DRAW")
                Else
                    lvItem.SubItems.Add("")
                End If

                lvItem.SubItems.Add(r.item("Ground"))
                ' Ticks come from MatchIDs, not from the current ticks, so a reload after a period
                ' change drops ticks made since the form opened.
                If MatchIDs.Contains(lvItem.Tag) Then
                    lvItem.Checked = True
                End If

            Next
            ' Selects and scrolls to the last row, the latest match by the query's ordering.
            If lv1.Items.Count > 0 Then
                lv1.Items.Item(lv1.Items.Count - 1).Selected = True
                lv1.Items.Item(lv1.Items.Count - 1).EnsureVisible()
            End If
        End Using
    End Sub
    Private Sub SelectOK()
        ' With nothing ticked the dialog stays open and MatchIDs is untouched.
        If lv1.CheckedItems.Count = 0 Then
            MsgBox("Select match to add.", MsgBoxStyle.Exclamation)
            Return
        End If
        Hide()

        ' Clears and refills the caller's own list, so its reference sees the new IDs in list
        ' order.
        MatchIDs.Clear()
        For Each li In lv1.CheckedItems
            MatchIDs.Add(li.tag.ToString)
        Next

        ' Setting DialogResult ends a modal ShowDialog; hiding keeps the form alive for the
        ' caller.
        DialogResult = Windows.Forms.DialogResult.OK
        Hide()
    End Sub

    Private Sub Period()
        Using f As New fGetDate
            f.Date1 = m_Date1
            f.Date2 = m_Date2
            ' On cancel the range and list stay as they were; the labels are rewritten either way.
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                m_Date1 = f.Date1
                m_Date2 = f.Date2
                LoadMatchList()
            End If
        End Using
        lblFromDt.Text = m_Date1
        lblToDate.Text = m_Date2
    End Sub

    Private Sub SelectAll()
        For Each i As ListViewItem In lv1.Items
            i.Checked = True
        Next
    End Sub

    Private Sub None()
        For Each i As ListViewItem In lv1.Items
            i.Checked = False
        Next
    End Sub


    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        SelectOK()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
    Private Sub lv1_DrawColumnHeader(sender As Object, e As DrawListViewColumnHeaderEventArgs) Handles lv1.DrawColumnHeader
        Dim sf As New StringFormat
        ' Header background colour; the brush and format are disposed after drawing.
        Dim b As New SolidBrush(Color.FromArgb(&H64, &HDC, &HF5))
        If e.Header.TextAlign = HorizontalAlignment.Center Then sf.Alignment = StringAlignment.Center
        If e.Header.TextAlign = HorizontalAlignment.Right Then sf.Alignment = StringAlignment.Far
        e.DrawBackground()
        e.Graphics.FillRectangle(b, e.Bounds)
        e.Graphics.DrawString(e.Header.Text, StdColors.FontGridHeader, Brushes.Black, e.Bounds, sf)
        b.Dispose()
        sf.Dispose()
    End Sub
    Private Sub lv1_DrawItem(sender As Object, e As DrawListViewItemEventArgs) Handles lv1.DrawItem
        ' Rows use the ListView's default drawing; only headers are painted here.
        e.DrawDefault = True
    End Sub
    Private Sub uba1_Click(sender As Object, e As UBAClickEventArgs) Handles uba1.Click
        ' Keys match the buttons added in the Load handler.
        Select Case e.Key
            Case "SelectAll"
                SelectAll()
            Case "None"
                None()
            Case "Period"
                Period()
        End Select
    End Sub

End Class
