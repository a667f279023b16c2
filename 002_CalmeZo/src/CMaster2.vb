' Drives a master-record maintenance form: it loads a navigation list of display/ID pairs from one
' table, moves through it with a scrollbar and an optional grid, and copies the chosen row into
' the form's controls. A button array switches between browse mode and new or modify editing, and
' ChangeMode sets which buttons show. Saving and deleting run in a Firebird transaction. The host
' form takes part through events, and the Before events can cancel the action. Conn, HasRGrid,
' HasPreviewPrint and MoreBtns must be set before Init, and FocusCtrl before New or Modify is
' used.
Imports FirebirdSql.Data.FirebirdClient

Public Class CMaster2
    ''' <summary>
    ''' fCompMaster passes Flag to Init as its fSearch.SearchTypes value.
    ''' </summary>
    Public Enum DelModes
        Flag = 3
    End Enum
    ''' <summary>
    ''' NewClick follows the clearing of the fields. SaveValues lets handlers fill extra columns of
    ''' the row before the update, inside Trn. AfterSave is raised only after the commit.
    ''' </summary>
    Public Event NewClick()
    Public Event ModifyClick()
    Public Event ClearValues()
    Public Event ModeChanged(e As ModeChangeEventArgs)
    Public Event ShowValues(e As RowValueEventArgs)

    Public Event BeforeModify(e As ValidationEventArgs)
    Public Event BeforeSave(e As ValidationEventArgs)
    Public Event SaveValues(e As RowValueEventArgs)
    Public Event AfterSave(e As RowValueEventArgs)
    Public Event BeforeDelete(ByRef e As ValidationEventArgs)
    Public Event DeleteRecord()
    ''' <summary>
    ''' If this is still Nothing when Init runs, Init takes mMain.Conn.
    ''' </summary>
    Public Conn As FbConnection
    ''' <summary>
    ''' New and Modify call Focus on this with no null check.
    ''' </summary>
    Public FocusCtrl As Control
    Private WithEvents m_Form As Form
    Private WithEvents m_btnNew As Button
    Private WithEvents m_btnModify As Button
    Private WithEvents m_btnDelete As Button
    Private WithEvents m_btnFind As Button
    Private WithEvents m_btnClose As Button
    Private WithEvents m_RScroll As HScrollBar
    Private WithEvents m_RLabel As Label
    Private WithEvents m_RGrid As DataGridView
    Private WithEvents m_UBA As UBtnArray

    ''' <summary>
    ''' Read only in Init, so it must be set before Init runs.
    ''' </summary>
    Public Property HasPreviewPrint As Boolean

    ''' <summary>
    ''' A comma-separated list of extra buttons. "Copy" and "Export" become standard buttons; any
    ''' other entry becomes a custom button 90 wide, with the entry as both key and caption.
    ''' </summary>
    Public Property MoreBtns As String

    Public Property NoNewBtn As Boolean

    ''' <summary>
    ''' When this is non-empty, browse mode hides New, Modify and Delete if mUser.HasPerm(RCode,
    ''' False) is false.
    ''' </summary>
    Public Property RCode As String

    ''' <summary>
    ''' When True, a new ID is MAX(ID)+1 with a floor of 101, instead of coming from GetUniqueID.
    ''' </summary>
    Public Property UseMaxID As Boolean

    ''' <summary>
    ''' Reads the row for the current ID, copies its values into the form with Scatter and raises
    ''' ShowValues. If there is no row, it clears the fields. Either way the form counts as
    ''' unchanged.
    ''' </summary>
    Public Sub ShowData(ByVal pID As Long)
        Dim tbl As New DataTable
        FillTable(Conn, "Select * from " & m_Table & " where " & m_IDField & "=" & m_CurID, tbl, Nothing)
        If tbl.Rows.Count > 0 Then
            Scatter(m_Form, tbl.Rows(0))
            m_CurID = tbl.Rows(0)(m_IDField)
            RaiseEvent ShowValues(New RowValueEventArgs(tbl.Rows(0)))
        Else
            ClearData()
        End If
        m_Changes = False
    End Sub

    Public Sub ClearData()
        ClearData2(m_Form)
    End Sub
    ''' <summary>
    ''' Walks the controls late-bound and blanks TextBox and ComboBox text. It recurses into Panels
    ''' and into each TabPage of a TabControl; other containers are not entered.
    ''' </summary>
    Private Sub ClearData2(ByVal Obj As Object)
        For Each Ctrl In Obj.Controls
            If TypeOf Ctrl Is TextBox Or TypeOf Ctrl Is ComboBox Then
                Ctrl.text = ""
            ElseIf TypeOf Ctrl Is Panel Then
                ClearData2(Ctrl)
            ElseIf TypeOf Ctrl Is TabControl Then
                Dim tC As TabControl
                tC = Ctrl
                For Each tP As TabPage In tC.TabPages
                    ClearData2(tP)
                Next
            End If
        Next
    End Sub
    Public Sub Enable()
        EnableObject(m_Form, True)
    End Sub
    Public Sub Disable()
        EnableObject(m_Form, False)
    End Sub
    ''' <summary>
    ''' Must be set before Init, because Init binds m_RGrid only when this is True, and every grid
    ''' access checks it.
    ''' </summary>
    Public HasRGrid As Boolean
    ''' <summary>
    ''' Returns False and leaves the list untouched when no ID is available or the write fails. On
    ''' success it updates the list and the grid to match.
    ''' </summary>
    Public Function SaveData() As Boolean
        Dim Adr As FbDataAdapter
        Dim Cmd As New FbCommand
        Dim Tbl As New DataTable
        Dim Row As DataRow
        Dim e As RowValueEventArgs

        If m_Mode = 1 Then
            If UseMaxID Then
                m_CurID = GetQryResultN(Conn, "Select Max(" & m_IDField & ") from " & m_Table, Nothing)
                ' Example: a max of 57 gives 101, and a max of 250 gives 251; an empty table also
                ' gives 101.
                If m_CurID < 101 Then m_CurID = 101 Else m_CurID += 1
            Else
                m_CurID = GetUniqueID(Conn, Nothing, "UniqueID")
            End If
        End If

        ' Zero means no ID was obtained, or that modify mode has no current record.
        If m_CurID = 0 Then
            MsgBox("Error: CurID found 0. Can't save", MsgBoxStyle.Critical)
            Return False
        End If
        ' The transaction starts before the read so that SaveValues handlers can use Trn for their
        ' own work in the same transaction (AfterSave is raised after the commit). Any failure
        ' from here to the commit rolls it back.
        m_Trn = Conn.BeginTransaction
        Try
            Cmd.Connection = Conn
            Cmd.CommandText = "Select * from " & m_Table & " where " & m_IDField & "=" & m_CurID
            Cmd.Transaction = m_Trn
            Adr = New FbDataAdapter(Cmd)
            Dim Cb As New FbCommandBuilder(Adr)
            Adr.Fill(Tbl)
            ' When no row exists, a new one carrying the ID is added, so the command builder's
            ' insert runs; otherwise the existing row is updated.
            If Tbl.Rows.Count = 0 Then
                Row = Tbl.NewRow
                Row(m_IDField) = m_CurID
                Tbl.Rows.Add(Row)
            Else
                Row = Tbl.Rows(0)
            End If
            Gather(m_Form, Row)
            ' Gather may have written a control bound to the ID column, so the chosen ID is put
            ' back afterwards.
            Row(m_IDField) = m_CurID

            ' The flag is set only where the table has a RevFlag column; the missing-column error
            ' is swallowed.
            Try
                Row("RevFlag") = "Y"
            Catch ex As Exception

            End Try

            e = New RowValueEventArgs(Row)
            RaiseEvent SaveValues(e)

            Adr.Update(Tbl)
            m_Trn.Commit()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            m_Trn.Rollback()
            Return False
        End Try
        RaiseEvent AfterSave(e)
        ' A new record is appended at the end of the list, not in sorted order. Setting Value
        ' fires ValueChanged, which shows it. Example: with 3 records, Maximum and Value become 4
        ' and m_CurRow becomes 3.
        If m_Mode = 1 Then
            Dim Rw As DataRow = m_RTable.NewRow
            Rw(0) = Row(m_DispField)
            Rw(1) = Row(m_IDField)
            m_RTable.Rows.Add(Rw)
            m_RScroll.Maximum = m_RTable.Rows.Count
            If HasRGrid Then m_RGrid.Rows.Add(New Object() {Rw(0)})
            m_RScroll.Value = m_RTable.Rows.Count
            ' An empty list's Maximum of 0 took Minimum down with it; record 1 is the first again.
            m_RScroll.Minimum = 1
        Else
            ' In modify mode only the grid caption is refreshed; the list row keeps its old
            ' display text.
            If HasRGrid Then
                m_RGrid.Rows(m_CurRow).Cells(0).Value = Row(m_DispField)
            End If
        End If
        m_Changes = False

        Return True
    End Function
    ''' <summary>
    ''' Mode 0 is browse; modes 1 and 2 edit. The form's CancelButton, and with it the Esc key, is
    ''' mapped to Close in browse mode and to Cancel while editing. The scrollbar is enabled only
    ''' when there is more than one record.
    ''' </summary>
    Public Sub ChangeMode()
        If HasRGrid Then m_RGrid.Enabled = True
        Dim V As Boolean
        If m_RScroll.Maximum > 1 Then V = True Else V = False
        m_RScroll.Enabled = V
        m_RScroll.Enabled = V
        With m_UBA
            If m_Mode = 0 Then
                If NoNewBtn Then .Item("New").Visible = False Else .Item("New").Visible = True
                .Item("Modify").Visible = True
                .Item("Save").Visible = False
                .Item("Cancel").Visible = False
                ' Modify, Delete, Find, Preview and Print need at least one record in the list.
                If m_RTable.Rows.Count > 0 Then
                    .Item("Modify").Visible = True
                    .Item("Delete").Visible = True
                    .Item("Find").Visible = True
                    If .Item("Preview") IsNot Nothing Then .Item("Preview").Visible = True
                    If .Item("Print") IsNot Nothing Then .Item("Print").Visible = True
                Else
                    .Item("Modify").Visible = False
                    .Item("Delete").Visible = False
                    .Item("Find").Visible = False
                    If .Item("Preview") IsNot Nothing Then .Item("Preview").Visible = False
                    If .Item("Print") IsNot Nothing Then .Item("Print").Visible = False
                End If
                If Not String.IsNullOrEmpty(RCode) Then
                    If mUser.HasPerm(RCode, False) = False Then .Item("New").Visible = False
                    If mUser.HasPerm(RCode, False) = False Then .Item("Modify").Visible = False
                    If mUser.HasPerm(RCode, False) = False Then .Item("Delete").Visible = False
                End If
                m_Form.CancelButton = .Item("Close")
                ' An expired registration leaves New visible but disabled and coloured pink.
                If mRegInfo.Expired Then
                    .Item("New").Enabled = False
                    .Item("New").BackColor = Color.Pink
                End If
                Dim e As New ModeChangeEventArgs(False)
                RaiseEvent ModeChanged(e)
            Else
                .Item("New").Visible = False
                .Item("Modify").Visible = False
                .Item("Save").Visible = True
                .Item("Cancel").Visible = True
                If .Item("Preview") IsNot Nothing Then .Item("Preview").Visible = False
                If .Item("Print") IsNot Nothing Then .Item("Print").Visible = False
                .Item("Delete").Visible = False
                .Item("Find").Visible = False
                m_Form.CancelButton = .Item("Cancel")
                Dim e As New ModeChangeEventArgs(True)
                RaiseEvent ModeChanged(e)
            End If
            ' SetButtons runs after the visibility changes so the array is laid out again.
            .SetButtons()
        End With
        m_Changes = False
    End Sub
    ''' <summary>
    ''' The form must hold controls named uba1, RLabel and RScroll, plus RGrid when HasRGrid is set.
    ''' Init ends in browse mode, because m_Mode starts at 0, with the fields disabled.
    ''' </summary>
    Public Sub Init(ByVal oForm As Form, ByVal sTable As String, ByVal sIDField As String, ByVal sDispField As String, ByVal iSearchType As Integer)
        m_Form = oForm
        m_UBA = m_Form.Controls("uba1")
        m_UBA.AddStdButton("New", "Save", "Modify", "Cancel", "Delete", "Find")
        If HasPreviewPrint Then m_UBA.AddStdButton("Preview", "Print", "PDF")
        If MoreBtns IsNot Nothing Then
            Dim SB() As String = MoreBtns.Split(","c)
            For Each S As String In SB
                If S = "Copy" OrElse S = "Export" Then
                    m_UBA.AddStdButton(S)
                Else
                    m_UBA.AddButton(S, S, "", 90)
                End If
            Next
        End If
        m_UBA.AddStdButton("Close")
        m_UBA.SetButtons()
        m_RLabel = m_Form.Controls("RLabel")
        m_RScroll = m_Form.Controls("RScroll")
        ' Read-only, as Mono starts editing the current cell on a click whatever its EditMode.
        If HasRGrid Then m_RGrid = m_Form.Controls("RGrid") : m_RGrid.ReadOnly = True
        m_Table = sTable
        m_IDField = sIDField
        m_DispField = sDispField
        m_SearchType = iSearchType
        ' A LargeChange of 1 lets the user's scrolling reach Maximum, so each Value from 1 to
        ' Maximum is exactly one record.
        m_RScroll.Minimum = 1
        m_RScroll.Maximum = 1
        m_RScroll.LargeChange = 1
        m_RLabel.Text = "0/0"
        If Conn Is Nothing Then Conn = mMain.Conn
        ClearData()
        RefreshRTable()
        Disable()
        ChangeMode()
    End Sub
    Public QryFilter As String
    Public QryOrder As String

    ''' <summary>
    ''' Column 0 holds the display value and column 1 the ID. The ID is made the primary key so
    ''' FindID can use Rows.Find. The filter and order text are appended as they stand.
    ''' </summary>
    Public Sub RefreshRTable()
        Dim Sql As String = "Select distinct " & m_DispField & "," & m_IDField & " from " & m_Table
        If QryFilter = "" Then
        Else
            Sql &= " where " & QryFilter
        End If
        If QryOrder = "" Then
            Sql &= " order by " & m_DispField
        Else
            Sql &= " order by " & QryOrder
        End If
        m_RTable = New DataTable
        FillTable(Conn, Sql, m_RTable, Nothing)

        Dim Col(0) As DataColumn
        Col(0) = m_RTable.Columns.Item(1)
        m_RTable.PrimaryKey = Col
        m_RScroll.Maximum = m_RTable.Rows.Count
        If HasRGrid Then
            m_RGrid.Rows.Clear()
            m_RGrid.ColumnCount = 1
            m_RGrid.Columns(0).Width = m_RGrid.Width - 20
            m_RGrid.RowCount = m_RTable.Rows.Count
            For I As Integer = 0 To m_RTable.Rows.Count - 1
                m_RGrid.Rows(I).Cells(0).Value = m_RTable.Rows(I)(0)
            Next
        End If
        ' This positions the list on the last record. With exactly one record, Value is already 1
        ' and no ValueChanged fires, so the record is shown by force.
        m_RScroll.Value = m_RTable.Rows.Count
        If m_RTable.Rows.Count = 1 Then RScrollChange(True)
    End Sub

    Private Sub btnClick(sender As Object, e As EventArgs) Handles m_btnNew.Click, m_btnModify.Click, m_btnDelete.Click, m_btnFind.Click, m_btnClose.Click
        Dim Nm As String = sender.text
        Nm = Nm.Replace("&", "")
        BtnClick2(Nm)
    End Sub
    ''' <summary>
    ''' Dispatches on the button key for both the button array and the directly wired buttons.
    ''' </summary>
    Private Sub BtnClick2(sName As String)
        Select Case sName
            Case "New"
                ' PermType gets the suffix .A, .M or .D for add, modify and delete. When PermType
                ' is empty, no check is made and the code falls through to the label.
                If Not String.IsNullOrEmpty(m_PermType) Then
                    If mUser.HasPerm(m_PermType & ".A", True) Then
                        GoTo lblNew
                    Else
                        Return
                    End If
                End If
lblNew:
                ClearData()
                Enable()
                m_Mode = 1
                ' A zero ID in mode 1 makes SaveData choose a new one.
                m_CurID = 0
                RaiseEvent NewClick()
                FocusCtrl.Focus()
                m_NewMode = True
                ChangeMode()
            Case "Save"
                Dim ev As New ValidationEventArgs
                RaiseEvent BeforeSave(ev)
                If ev.Cancel Then Exit Sub
                ' When the save fails, the form stays in edit mode so the user can correct the
                ' data and try again.
                If SaveData() = False Then Exit Sub
                Disable()
                m_Mode = 0
                m_UBA.Item("New").Focus()
                ChangeMode()
            Case "Modify"
                If Not String.IsNullOrEmpty(m_PermType) Then
                    If mUser.HasPerm(m_PermType & ".M", True) Then
                        GoTo lblMod
                    Else
                        Return
                    End If
                End If
lblMod:
                Dim ev As New ValidationEventArgs
                RaiseEvent BeforeModify(ev)
                If ev.Cancel Then Exit Sub
                ev = Nothing
                Enable()
                m_Mode = 2
                FocusCtrl.Focus()
                m_NewMode = False
                ChangeMode()
            Case "Cancel"
                If m_Changes Then
                    If MsgBox("Cancel without saving", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
                End If
                Disable()
                m_UBA.Item("New").Focus()
                ClearData()
                ' The forced reload shows the list row at the scrollbar position again, which
                ' discards any edits.
                RScrollChange(True)
                m_Mode = 0
                ChangeMode()
            Case "Delete"
                If Not String.IsNullOrEmpty(m_PermType) Then
                    If mUser.HasPerm(m_PermType & ".D", True) = False Then Exit Sub
                End If
                ' With no current record, nothing is deleted.
                If m_CurID = 0 Then Exit Sub
                m_NewMode = True
                If DeleteCurRow() = False Then Exit Sub
                Disable()
                m_Mode = 0
                m_UBA.Item("New").Focus()
                ChangeMode()
            Case "Find"
                Dim F As New fSearch
                If F.ShowSearch(m_SearchType) Then FindID(F.SelID)
                F.Close()
            Case "Close"
                m_Form.Close()
        End Select
    End Sub
    Public Sub Modify()
        BtnClick2("Modify")
    End Sub
    Private Sub m_RScroll_ValueChanged(sender As Object, e As EventArgs) Handles m_RScroll.ValueChanged
        RScrollChange()
    End Sub
    ''' <summary>
    ''' Maps the 1-based scrollbar Value to the 0-based m_CurRow. Unless forced, it does nothing
    ''' when that row is already shown.
    ''' </summary>
    Private Sub RScrollChange(Optional Force As Boolean = False)
        ' Mono raises ValueChanged when Init sets Minimum, before RefreshRTable makes the list.
        If m_RTable Is Nothing Then Exit Sub
        If m_RTable.Rows.Count = 0 Then
            ' No record is current, so the first one saved is shown as a move.
            m_CurRow = -1
            m_RLabel.Text = "0/0"
            ClearData()
            Exit Sub
        End If
        If Force = False Then
            If m_CurRow = m_RScroll.Value - 1 Then Exit Sub
        End If
        m_CurRow = m_RScroll.Value - 1
        m_CurID = m_RTable.Rows(m_CurRow)(1)
        ShowData(m_CurID)
        m_RLabel.Text = m_RScroll.Value & "/" & m_RScroll.Maximum
        If HasRGrid Then
            ' While the grid's own CellEnter is driving the move, its current cell is left alone.
            If Not m_GClick Then
                m_RGrid.ClearSelection()
                m_RGrid.CurrentCell = m_RGrid.Rows(m_CurRow).Cells(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Example: an ID found at list index 4 sets Value to 5. If that is already the current
    ''' position, ValueChanged does not fire and nothing reloads.
    ''' </summary>
    Public Sub FindID(ByVal ID As Integer)
        Dim Rw As DataRow
        Rw = m_RTable.Rows.Find(ID)
        ' An ID that is not in the loaded list leaves the current record.
        If Rw Is Nothing Then Exit Sub
        Dim Ind As Integer
        Ind = m_RTable.Rows.IndexOf(Rw)
        m_RScroll.Value = Ind + 1
    End Sub
    ''' <summary>
    ''' Entering a row while editing drops back to browse mode with no save and no prompt. When the
    ''' row differs, the scroll has already reloaded that row over the edits.
    ''' </summary>
    Private Sub m_RGrid_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles m_RGrid.CellEnter
        m_GClick = True
        m_RScroll.Value = e.RowIndex + 1
        If m_Mode <> 0 Then
            m_Mode = 0
            ChangeMode()
            Me.Disable()
        End If
        m_GClick = False
    End Sub
    ''' <summary>
    ''' DeleteRecord handlers can delete dependent rows through Trn before the master row goes, all
    ''' in one transaction. The function returns True when the user answers No, so the caller still
    ''' returns to browse mode.
    ''' </summary>
    Private Function DeleteCurRow() As Boolean
        Dim ev As New ValidationEventArgs
        RaiseEvent BeforeDelete(ev)
        If ev.Cancel Then Return False
        ev = Nothing
        If MsgBox("Are you sure to Delete This Record", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, "Delte") = MsgBoxResult.Yes Then
            m_Trn = Conn.BeginTransaction
            Try
                RaiseEvent DeleteRecord()
                DeleteRecords(m_Table, m_IDField & "=" & m_CurID, m_Trn)
                m_Trn.Commit()
            Catch ex As Exception
                ' A database error whose text mentions "Foreign" is reported as existing dependent
                ' transactions.
                If InStr(1, Err.Description, "Foreign", CompareMethod.Text) > 0 Then
                    MsgBox("Transactions related to this Record found. You cannot delete this record.", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("Error Occured while Delete." & vbCrLf & Err.Description, MsgBoxStyle.Exclamation, "Can't Delete")
                End If
                m_Trn.Rollback()
                Return False
            End Try
            m_RTable.Rows.RemoveAt(m_CurRow)
            ' Mono moves the current cell to the next row before it removes this one, and CellEnter
            ' would take that row's old index, one past its place in m_RTable.
            If HasRGrid Then m_RGrid.CurrentCell = Nothing : m_RGrid.Rows.RemoveAt(m_CurRow)
            ' Lowering Maximum clamps the scrollbar Value, and the forced RScrollChange then
            ' recomputes m_CurRow from Value. Example: deleting the third of 5 records leaves
            ' Value at 3, which shows the record that was fourth.
            m_RScroll.Maximum = m_RTable.Rows.Count

            If m_CurRow > m_RTable.Rows.Count - 1 Then m_CurRow = m_RTable.Rows.Count - 1
            RScrollChange(True)
        End If
        Return True
    End Function
    Public ReadOnly Property ID As Integer
        Get
            Return m_CurID
        End Get
    End Property
    ''' <summary>
    ''' The transaction of the latest save or delete. It is open only while SaveValues or
    ''' DeleteRecord handlers run; afterwards it has been committed or rolled back.
    ''' </summary>
    Public ReadOnly Property Trn As FbTransaction
        Get
            Return m_Trn
        End Get
    End Property

    Private Sub m_RGrid_KeyPress(sender As Object, e As KeyPressEventArgs) Handles m_RGrid.KeyPress
        GridKeyPress(e.KeyChar, m_RGrid, 0)
    End Sub
    Private Sub m_UBA_Click(sender As Object, e As UBAClickEventArgs) Handles m_UBA.Click
        BtnClick2(e.Key)
    End Sub
    ''' <summary>
    ''' Find passes this to fSearch.ShowSearch; Init also sets it from its last argument.
    ''' </summary>
    Public Property SearchType As fSearch.SearchTypes
        Get
            Return m_SearchType
        End Get
        Set(value As fSearch.SearchTypes)
            m_SearchType = value
        End Set
    End Property
    Public Property PermType As String
        Get
            Return m_PermType
        End Get
        Set(value As String)
            m_PermType = value
        End Set
    End Property
    ''' <summary>
    ''' Set to True by New and by Delete, and to False by Modify.
    ''' </summary>
    Public ReadOnly Property NewMode As Boolean
        Get
            Return m_NewMode
        End Get
    End Property
    Private m_RTable As DataTable
    Private m_Trn As FbTransaction
    Private m_Table As String
    Private m_IDField As String
    Private m_DispField As String
    ''' <summary>
    ''' 0 is browse, 1 is new and 2 is modify.
    ''' </summary>
    Private m_Mode As Byte
    Private m_CurID As Integer
    ''' <summary>
    ''' A 0-based index into both m_RTable and the grid rows; it is -1 when the list is empty.
    ''' </summary>
    Private m_CurRow As Integer
    Private m_SearchType As Integer
    Private m_Changes As Boolean
    Private m_NewMode As Boolean
    Private m_PermType As String
    Private m_GClick As Boolean
End Class
