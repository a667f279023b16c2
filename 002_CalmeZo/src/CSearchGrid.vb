Imports System.Windows.Forms

Public Class CSearchGrid
    Public Event RowSelected(e As RowValueEventArgs)

    Private WithEvents m_TxtBox As TextBox
    Private WithEvents m_Grid As DataGridView
    Private m_DataTable1 As DataTable
    Private m_DataTable2 As DataTable ' To store Grid view upon filter
    Private m_SelText As String
    Private m_Qry As String
    Private m_SelID As Integer

    Private m_PchCount As Integer ' Party master change count
    Private m_PlChCount As Integer ' Player master change count

    Private m_Active As Boolean
    Private m_FilterMode As Boolean
    Private m_GMode As enGMode

    Enum enGMode
        PartyMaster
        PlayerMaster
    End Enum

    Public ReadOnly Property DataTable1() As DataTable
        Get
            Return m_DataTable1
        End Get
    End Property

    Public ReadOnly Property DataTable2() As DataTable
        Get
            Return m_DataTable2
        End Get
    End Property

    Public ReadOnly Property SelText() As String
        Get
            Return m_SelText
        End Get
    End Property

    Public Property SelID() As Integer
        Get
            Return m_SelID
        End Get
        Set(ByVal Value As Integer)
            m_SelID = Value
            If Value = 0 Then
                m_SelText = ""
            End If
        End Set
    End Property

    Public ReadOnly Property TxtBox() As TextBox
        Get
            Return m_TxtBox
        End Get
    End Property

    Public ReadOnly Property Grid() As DataGridView
        Get
            Return m_Grid
        End Get
    End Property

    Public Sub New(ByVal TxtBox As TextBox, ByVal Grid As DataGridView)
        ' The grid must be stored before AttachToTextBox runs, because that method positions and
        ' sizes m_Grid against the text box.
        m_Grid = Grid
        AttachToTextBox(TxtBox)
    End Sub

    ''' <summary>
    ''' Places the grid just below the text box in the form's client coordinates. For a Form parent
    ''' the box's own coordinates already are form coordinates. For a TabPage or Panel the location
    ''' is mapped through screen coordinates to the form. Any other parent only adds that parent's
    ''' offset, one level deep. The grid is then made at least 300 pixels high and at least as wide
    ''' as the box.
    ''' </summary>
    Public Sub AttachToTextBox(ByVal TxtBox As TextBox)
        m_TxtBox = TxtBox

        If TypeOf (m_TxtBox.Parent) Is Form Then
            m_Grid.Left = m_TxtBox.Left
            m_Grid.Top = m_TxtBox.Bottom
        ElseIf TypeOf (m_TxtBox.Parent) Is TabPage Then
            Dim p As Point = m_TxtBox.FindForm.PointToClient(m_TxtBox.Parent.PointToScreen(m_TxtBox.Location))
            m_Grid.Left = p.X
            m_Grid.Top = p.Y + m_TxtBox.Height
        ElseIf TypeOf (m_TxtBox.Parent) Is Panel Then
            Dim p As Point = m_TxtBox.FindForm.PointToClient(m_TxtBox.Parent.PointToScreen(m_TxtBox.Location))
            m_Grid.Left = p.X
            m_Grid.Top = p.Y + m_TxtBox.Height
        Else
            m_Grid.Left = m_TxtBox.Parent.Left + m_TxtBox.Left
            m_Grid.Top = m_TxtBox.Parent.Top + m_TxtBox.Bottom
        End If

        If m_Grid.Height < 300 Then m_Grid.Height = 300
        If m_Grid.Width < m_TxtBox.Width Then m_Grid.Width = m_TxtBox.Width
    End Sub

    ''' <summary>
    ''' Loads the query's rows into DataTable1 and gives DataTable2 the same columns but no rows, so
    ''' rows can later be copied across by column index. The grid treats column 0 as the shown text
    ''' and column 1 as the ID, so the query needs at least two columns.
    ''' </summary>
    Public Sub FillFromQry(ByVal sQry As String)
        m_DataTable1 = New DataTable
        m_DataTable2 = New DataTable
        mProc2.FillTable(mMain.Conn, sQry, m_DataTable1, Nothing)
        For Each C As DataColumn In m_DataTable1.Columns
            m_DataTable2.Columns.Add(C.ColumnName, C.DataType, C.Expression)
        Next
        m_Grid.DataSource = m_DataTable1
        ' Column 0 takes the grid width less 20 pixels, and the ID column is hidden.
        m_Grid.Columns(0).Width = m_Grid.Width - 20
        m_Grid.Columns(1).Visible = False
        m_Qry = sQry
        ' Snapshot of the party change count; SearchText compares it to reload after the master
        ' data changes.
        m_PchCount = mMain.PChCount
    End Sub

    Public Sub Refresh()
        If m_Qry.Length > 0 Then FillFromQry(m_Qry)
    End Sub

    Private Sub m_TxtBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_TxtBox.GotFocus
        m_Active = True
    End Sub

    ''' <summary>
    ''' Arrow keys and Enter act only while the grid is showing. Up and Down move the grid's current
    ''' row; Enter commits it.
    ''' </summary>
    Private Sub m_TxtBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_TxtBox.KeyDown
        If m_Active = False Then m_Active = True
        If m_Grid.Visible = False Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Up
                SelectRow(-1)
            Case Keys.Down
                SelectRow(1)
            Case Keys.Enter
                pRowSelected()
        End Select
    End Sub

    ''' <summary>
    ''' The grid index refers to whichever table is bound, so m_FilterMode picks the table to read
    ''' from.
    ''' </summary>
    Private Sub pRowSelected()
        If m_Grid.CurrentRow Is Nothing Then Exit Sub
        Dim iRow As Integer = m_Grid.CurrentRow.Index
        If iRow < 0 Then Exit Sub
        Dim Row As DataRow
        If m_FilterMode Then Row = m_DataTable2.Rows(iRow) Else Row = m_DataTable1.Rows(iRow)
        m_SelText = CStr(Row(0))
        m_SelID = CInt(Row(1))
        ' m_Active is dropped while the text is written so TextChanged does not start a new
        ' search, then the caret goes to the end.
        m_Active = False
        m_TxtBox.Text = m_SelText
        m_Active = True
        m_TxtBox.SelectionStart = m_SelText.Length
        Dim e As New RowValueEventArgs(Row)
        RaiseEvent RowSelected(e)
    End Sub

    Private Sub SelectRow(ByVal iAddSelRow As Short)
        If m_Grid.RowCount < 1 Then Exit Sub
        ' A move out of range is ignored. At row 0, Up gives -1 and the selection stays put.
        ' CurrentRow is read here, which is why SearchText makes sure a filtered grid has a
        ' current row.
        Dim iSel As Integer = m_Grid.CurrentRow.Index + iAddSelRow
        If iSel >= 0 And iSel < m_Grid.RowCount Then
            m_Grid.CurrentCell = m_Grid.Rows(iSel).Cells(0)
        End If
    End Sub

    Private Sub m_TxtBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles m_TxtBox.LostFocus
        If m_Grid.Visible = True Then m_Grid.Visible = False
        m_Active = False
        ' Only empty text clears the selection; edited but non-empty text keeps the previous
        ' SelID.
        If m_TxtBox.Text = "" Then
            m_SelID = 0
            m_SelText = ""
        End If
    End Sub

    Private Sub m_TxtBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_TxtBox.TextChanged
        ' With no match, a backspace removes the last typed character, so the text stays a prefix
        ' of some entry. With "Ram" and "Ravi" loaded, typing "Rx" matches nothing and falls back
        ' to "Ra", which matches both.
        If m_Active = False Then Return
        If SearchText() Then Return
        SendKeys.Send("{BACKSPACE}")
    End Sub

    Private Function SearchText() As Boolean
        ' GMode picks which change counter decides whether to reload.
        If m_GMode = enGMode.PartyMaster Then
            If m_PchCount <> mMain.PChCount Then Refresh()
        ElseIf m_GMode = enGMode.PlayerMaster Then
            If m_PlChCount <> mMain.PlChCount Then Refresh()
        End If

        Dim blnDataAvail As Boolean
        ' Empty text shows the full table and counts as a match even when that table has no rows.
        If String.IsNullOrEmpty(m_TxtBox.Text) Then
            m_Grid.DataSource = m_DataTable1
            m_FilterMode = False
            blnDataAvail = True
        Else
            ' Cleared on every call so each keystroke filters the full table afresh rather than
            ' narrowing the last result. The match is a culture-aware, case-insensitive prefix
            ' test on column 0.
            m_DataTable2.Rows.Clear()
            For i As Integer = 0 To m_DataTable1.Rows.Count - 1
                If m_DataTable1.Rows(i).Item(0).ToString.StartsWith(m_TxtBox.Text, StringComparison.CurrentCultureIgnoreCase) Then
                    Dim Row As DataRow = m_DataTable2.NewRow
                    For j As Integer = 0 To m_DataTable1.Columns.Count - 1
                        Row.Item(j) = m_DataTable1.Rows(i).Item(j)
                    Next
                    m_DataTable2.Rows.Add(Row)
                    blnDataAvail = True
                End If
            Next
            m_Grid.DataSource = m_DataTable2
            m_FilterMode = True
        End If

        If m_Grid.Visible = False Then m_Grid.Visible = True
        ' Mono leaves a filtered grid with no current row, which Enter and the arrows read.
        If m_Grid.CurrentRow Is Nothing AndAlso m_Grid.RowCount > 0 Then m_Grid.CurrentCell = m_Grid.Rows(0).Cells(0)
        Return blnDataAvail
    End Function

    Public Property GMode() As enGMode
        Get
            Return m_GMode
        End Get
        Set(ByVal Value As enGMode)
            m_GMode = Value
        End Set
    End Property
End Class
