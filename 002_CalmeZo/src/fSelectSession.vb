' A dialog for picking, adding, renaming or deleting a session of the match in MatchTrans, for
' either of its two teams, stored in a Firebird database. On load it fills the team combo from
' MatchTrans, builds a four-column grid with two hidden id columns, and loads that match's
' sessions. Modify copies the current row into the edit fields and sets m_SessionID, so the next
' AddRec updates that session instead of inserting one. Select hands the ID, name and info to the
' caller and closes with OK.
Imports FirebirdSql.Data.FirebirdClient
Public Class fSelectSession
	Public MatchTrans As fMatchTrans
	Public SessionName As String
    Public SessionInfo As String

    Private m_TeamID As Integer
    ''' <summary>
    ''' Nonzero means edit mode for AddRec. After SelectOK it holds the chosen session for the
    ''' caller.
    ''' </summary>
    Private m_SessionID As Integer
    Private Sub fSelectSession_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter moves focus to the next control by sending a Tab keystroke.
            SendKeys.Send("{TAB}")
        End If
    End Sub
    Private Sub fSelSession_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mMain.SetFormColors(Me)
        With uba1
            .AddStdButton("Modify")
			.AddStdButton("Select")
			.AddStdButton("Close")
		End With

        ' Each item carries the team name as text and the team id as item data, which AddRec reads
        ' back through itemdata.
        cmbTeam.Items.Add(New ComboItem(MatchTrans.TeamName1, MatchTrans.TeamID1))
        cmbTeam.Items.Add(New ComboItem(MatchTrans.TeamName2, MatchTrans.TeamID2))
        cmbTeam.SelectedIndex = 0


        MakeGrids()
        LoadSessions()
    End Sub

    Private Sub MakeGrids()
		With Grid
			.Columns.Clear()
			.Columns.Add("", "Team")
			.Columns.Add("", "Session Name")
			.Columns.Add("", "SessionID")
            .Columns.Add("", "TeamID")
			.Columns(0).Width = 120
			.Columns(1).Width = 250
			.Columns(2).Visible = False
            .Columns(3).Visible = False
        End With
    End Sub
    Private Sub LoadSessions()
        Using dt As New DataTable
            ' The query's columns are in the same order as the grid columns, so the loop below
            ' copies cells by index. Ordering by SessionID puts the highest id last.
            FillTable(Conn, "Select t.TeamName,a.SessionName,a.SessionID,a.TeamID from SessionMain a Inner Join TeamMaster t on a.TeamID=t.TeamID where a.MatchID=" & MatchTrans.MatchID & " order by a.SessionID", dt, Nothing)
            Dim nRow As Integer
            Grid.Rows.Clear()
            For nRow = 0 To dt.Rows.Count - 1 Step 1
                Grid.Rows.Add()
                Dim nCol As Integer
                For nCol = 0 To Grid.ColumnCount - 1
                    Grid.Rows(nRow).Cells(nCol).Value = dt.Rows(nRow).Item(nCol)
                Next
            Next
            If Grid.Rows.Count > 0 Then
                ' Places the cursor on the last row, the session with the highest SessionID.
                Grid.CurrentCell = Grid.Rows(Grid.Rows.Count - 1).Cells(0)
            End If
        End Using
    End Sub
    Private Sub SelectOK()
        If Grid.CurrentRow Is Nothing Then MsgBox("Select session.") : Exit Sub
        With Grid.CurrentRow
            ' Val turns the hidden id cell into a number. An empty cell gives 0.
            m_SessionID = Val(.Cells(2).Value)
            SessionName = .Cells(1).Value
            ' A name of FIRST for team LIONS gives "FIRST (LIONS)".
            SessionInfo = .Cells(1).Value & " (" & .Cells(0).Value & ")"
        End With
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddRec()
    End Sub

    Private Function AddRec() As Boolean
        If cmbTeam.SelectedItem Is Nothing Then
            MsgBox("Select Team", MsgBoxStyle.Exclamation) : cmbTeam.Focus() : Return False
        End If
        If txtSessionName.Text.Length = 0 Then
            MsgBox("Enter session name", MsgBoxStyle.Exclamation) : txtSessionName.Focus() : Return False
        End If
        m_TeamID = cmbTeam.SelectedItem.itemdata
        ' Rejects a name already used by the same team in this match, skipping the row whose id is
        ' m_SessionID, which is the session being edited.
        If GetQryResultN(Conn, "SELECT COUNT(SESSIONID) FROM SESSIONMAIN WHERE MATCHID=" & MatchTrans.MatchID & " AND TEAMID=" & m_TeamID & " AND SESSIONNAME='" _
            & txtSessionName.Text.Replace("'", "''") & "' AND SESSIONID<>" & m_SessionID, Nothing) > 0 Then
            MsgBox("This Session name already exists.", MsgBoxStyle.Critical) : Return False
        End If
        Dim tr As FbTransaction
        tr = Conn.BeginTransaction
        Dim id As Integer
        id = m_SessionID
        If id = 0 Then
            ' A new id is drawn inside the same transaction as the write that uses it.
            id = GetUniqueID(Conn, tr, "UniqueID")
        End If
        Try
            ' UPDATE OR INSERT ... MATCHING (SESSIONID) updates the row when the id exists and
            ' inserts it otherwise. DECLARED 'N' and REVFLAG 'Y' are written on both paths.
            ExecuteImmediate(Conn, "UPDATE OR INSERT INTO SESSIONMAIN (SESSIONID,TEAMID,SESSIONNAME,MATCHID,DECLARED,REVFLAG) VALUES (" & _
                id & "," & m_TeamID & ",'" & txtSessionName.Text.Replace("'", "''") & "'," & MatchTrans.MatchID & ",'N','Y') MATCHING (SESSIONID)", tr)
            tr.Commit()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            tr.Rollback()
            Return False
        End Try
        ' A nonzero m_SessionID means an edit, so the grid is reloaded to show the changed row.
        ' Resetting it to 0 makes the next save an insert. A new session is instead appended to
        ' the grid without querying again.
        If m_SessionID Then
            LoadSessions()
            m_SessionID = 0
        Else
            With Grid
                .Rows.Add()
                With .Rows(.RowCount - 1)
                    .Cells(0).Value = cmbTeam.Text
                    .Cells(1).Value = txtSessionName.Text
                    .Cells(2).Value = id
                    .Cells(3).Value = m_TeamID
                End With
            End With
            ' The name is kept and selected, so the next entry can overwrite it at once.
            txtSessionName.SelectAll()
            Grid.CurrentCell = Grid.Rows(Grid.RowCount - 1).Cells(0)
        End If
        cmbTeam.Focus()
        Return True
    End Function

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        uba1("Select").PerformClick()
    End Sub

    ''' <summary>
    ''' Read by the caller after the dialog closes with OK. SelectOK sets the value.
    ''' </summary>
    Public ReadOnly Property SessionID() As Integer
        Get
            Return m_SessionID
        End Get
    End Property

    Private Sub ModifyOK()
        If Grid.CurrentRow Is Nothing Then MsgBox("Select session.") : Exit Sub
        If Not Grid.CurrentRow Is Nothing Then
            With Grid.CurrentRow
                ' Loads the row into the edit fields. m_TeamID and m_SessionID come from the
                ' hidden columns, which switches AddRec into update mode.
                cmbTeam.Text = .Cells(0).Value
                txtSessionName.Text = .Cells(1).Value
                m_SessionID = Val(.Cells(2).Value)
                m_TeamID = Val(.Cells(3).Value)
            End With
            cmbTeam.Focus()
        End If
    End Sub

    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyDown
        If e.KeyCode = Keys.Delete Then
            If Not Grid.CurrentRow Is Nothing Then
                DeleteRow(Grid.CurrentRow.Index)
            End If
        ElseIf e.KeyCode = Keys.Enter Then
            uba1("Select").PerformClick()
        End If
    End Sub
    Private Sub DeleteRow(ByVal gRow As Integer)
        If MsgBox("Are you sure to delete this session?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Delete Row") = MsgBoxResult.Yes Then
            Dim nSID As Integer
            nSID = Val(Grid.CurrentRow.Cells(2).Value)
            ' RDB$DATABASE has a single row, so this returns 1 only when some SessionTrans row
            ' refers to the session.
            If GetQryResultN(Conn, "SELECT 1 FROM RDB$DATABASE WHERE EXISTS ( SELECT TRANSID FROM SESSIONTRANS WHERE SESSIONID=" & nSID & ")", Nothing) = 1 Then
                If MsgBox("Transactions related to this Record found. Do you want to delete related transactions?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
                If MsgBox("Are you sure to delete all entries in this session?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then Exit Sub
                ' Child rows go first, and only after both prompts are answered Yes. Answering No
                ' at either prompt leaves everything in place.
                DeleteRecords("SESSIONTRANS", "SESSIONID=" & nSID, Nothing)
            End If
            Try
                DeleteRecords("SESSIONMAIN", "SessionID=" & Val(Grid.CurrentRow.Cells(2).Value), Nothing)
            Catch
                ' The error text is searched for "Foreign" to tell a constraint failure apart from
                ' other errors.
                If InStr(1, Err.Description, "Foreign", vbTextCompare) > 0 Then
                    MsgBox("Transactions related to this Record found. You cannot delete this record.", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("Error Occured while Delete." & vbCrLf & Err.Description, MsgBoxStyle.Exclamation, "Can't Delete")
                End If
                Exit Sub
            End Try
            ' The grid row is removed only after the database delete has succeeded.
            Grid.Rows.RemoveAt(gRow)
            Grid.Focus()
        End If
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Modify" : ModifyOK()
            Case "Select" : SelectOK()
			Case "Close" : Me.Close()
		End Select
	End Sub

    Private Sub cmbTeam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTeam.KeyDown
		Select Case e.KeyCode
		End Select
	End Sub

    Private Sub txtSessionName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSessionName.KeyPress
		' Upper-cases each typed character as it is entered.
		e.KeyChar = e.KeyChar.ToString.ToUpper
	End Sub
End Class
