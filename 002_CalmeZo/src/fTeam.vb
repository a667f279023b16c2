' Edits team records, each with a group and a grid of player names, while CMaster2 handles
' browsing and saving TeamMaster rows. The form reacts to CMaster2's events: ShowValues loads the
' group and players, BeforeSave checks the input, SaveValues gives new player rows IDs and stores
' the group, and AfterSave writes the players using mCM.Trn. Each player's ID is kept in the Tag
' of its grid cell, and a Tag of zero means the row has never been saved. Enter moves on like Tab,
' Escape closes the form, and typed text is turned to upper case.
Imports System.Windows.Forms

Public Class fTeam
    Public FI As CFormInfo

    Private WithEvents mCM As CMaster2
    Private WithEvents ECtrl As DataGridViewTextBoxEditingControl

    Private Sub fTeam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}") : e.Handled = True : Exit Sub
        If e.KeyCode = Keys.Escape Then Me.Close() : e.Handled = True : Exit Sub
    End Sub

    Private Sub fParty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without the view permission the form closes before setup, so FI and mCM stay Nothing.
        If Not mMain.mUser.HasPerm("MOTH.V", True) Then Me.Close() : Exit Sub
        FI = New CFormInfo(Me.Text, Me)
        FillListControl(Conn, "Select GroupName,GroupID from GroupMaster where GroupType=" & eGroupType.Team & " order by GroupName", cmbGroup)
        ' Picks the first group when none is shown, so a new team starts with a group.
        If cmbGroup.Text = "" Then cmbGroup.SelectedIndex = 0
        PGrid.Columns.Add("PlayerName", "Player Name")
        PGrid.Columns(0).Width = PGrid.Width - 25
        mCM = New CMaster2
        With mCM
            .Conn = Conn
            .FocusCtrl = txtTeam
            .HasRGrid = True
            .QryFilter = "TeamID>1000"
            .PermType = "MOTH"
            .Init(Me, "TeamMaster", "TeamID", "TeamName", 7)
        End With
    End Sub

    Private Sub mCM_AfterSave(ByVal e As CalmeZo.RowValueEventArgs) Handles mCM.AfterSave
        SavePlayers()
        ' The counter wraps to 0 once it passes 99999; otherwise it goes up by one on every save.
        If mMain.PlChCount > 99999 Then mMain.PlChCount = 0 Else mMain.PlChCount = mMain.PlChCount + 1
    End Sub

    Private Sub mCM_BeforeSave(ByVal e As CalmeZo.ValidationEventArgs) Handles mCM.BeforeSave
        txtTeam.Text = txtTeam.Text.Trim
        If String.IsNullOrEmpty(txtTeam.Text) Then MsgBox("Please enter Team name", MsgBoxStyle.Critical) : e.Cancel = True : txtTeam.Focus() : Exit Sub
        ' Quotes are doubled for the SQL text. The TeamID<>mCM.ID term leaves out the current
        ' record, so saving a team under its own name passes, and only a nonzero result from
        ' another team is a duplicate.
        If GetQryResultN(Conn, "Select TeamID from TeamMaster where TeamName='" & txtTeam.Text.Replace("'", "''") & "' and TeamID<>" & mCM.ID, Nothing) <> 0 Then
            MsgBox("This team name already exists.", MsgBoxStyle.Exclamation, "Duplicate Entry") : e.Cancel = True : txtTeam.Focus() : Exit Sub
        End If
        If cmbGroup.Text = "" Then MsgBox("Team Group Not Seleted...", MsgBoxStyle.Critical) : e.Cancel = True : Exit Sub
    End Sub

    Private Sub mCM_ModeChanged(ByVal e As ModeChangeEventArgs) Handles mCM.ModeChanged
        PGrid.Enabled = e.Enable
    End Sub

    Private Sub mCM_NewClick() Handles mCM.NewClick
        PGrid.Rows.Clear()
        ' A new team starts with 20 empty player rows.
        PGrid.RowCount = 20
    End Sub

    Private Sub mCM_SaveValues(ByVal e As CalmeZo.RowValueEventArgs) Handles mCM.SaveValues
        ' IDs must be set here, before AfterSave, because SavePlayers skips every row whose Tag is
        ' zero.
        UpdatePlayerIDs()
        e.DataRow("GroupID") = cmbGroup.SelectedItem.ItemData
    End Sub

    Private Sub mCM_ShowValues(ByVal e As CalmeZo.RowValueEventArgs) Handles mCM.ShowValues
        FindComboItemData(cmbGroup, eNullN(e.DataRow("GroupID")), False)
        ShowPlayers()
    End Sub

    Private Sub ShowPlayers()
        Dim tbl As New DataTable
        FillTable(Conn, "Select PlayerName,PlayerID from PlayerMaster where TeamID=" & mCM.ID, tbl, Nothing)
        PGrid.Rows.Clear()
        ' Adds one empty row after the loaded players, with at least 20 rows: 25 players give 26
        ' rows, and 3 players give 20.
        PGrid.RowCount = tbl.Rows.Count + 1
        If PGrid.RowCount < 20 Then PGrid.RowCount = 20
        For I As Integer = 0 To tbl.Rows.Count - 1
            PGrid.Rows(I).Cells(0).Value = tbl.Rows(I)(0)
            PGrid.Rows(I).Cells(0).Tag = tbl.Rows(I)(1)
        Next
    End Sub

    Private Sub SavePlayers()
        Dim nTeamID As Integer = mCM.ID
        Dim nGroupID As Integer = CInt(cmbGroup.SelectedItem.itemdata)
        Dim I As Integer, nPlayerID As Integer
        For I = 0 To PGrid.RowCount - 1
            nPlayerID = Val(PGrid.Rows(I).Cells(0).Tag)
            ' A zero Tag means an empty row that was never saved, so it is skipped.
            If nPlayerID <> 0 Then
                If Len(PGrid.Rows(I).Cells(0).Value) > 0 Then
                    ' The player is inserted or updated by matching TeamID and PlayerID, with
                    ' REVFLAG set to 'Y'.
                    ExecuteImmediate(Conn, "Update or Insert Into PlayerMaster ( TeamID, PlayerID, PlayerName,REVFLAG) " & "values ( " & nTeamID & "," & nPlayerID & ",'" & PGrid.Rows(I).Cells(0).Value.ToString.Replace("'", "''") & "','Y') Matching (TeamID,PlayerID)", mCM.Trn)
                Else
                    ' A row that has an ID but no name means the user cleared it, so the player is
                    ' deleted. If that fails, only a message is shown and the loop goes on.
                    Try
                        DeleteRecords("PLAYERMASTER", "PlayerID=" & nPlayerID, mCM.Trn)
                    Catch ex As Exception
                        MsgBox("Player : " & nPlayerID & " cannot be deleted.", MsgBoxStyle.Critical)
                    End Try
                End If
            End If
        Next
    End Sub

    Private Sub UpdatePlayerIDs()
        For J As Object = 0 To PGrid.Rows.Count - 1
            If String.IsNullOrEmpty(PGrid.Rows(J).Cells(0).Value) = False AndAlso Val(PGrid.Rows(J).Cells(0).Tag) = 0 Then
                PGrid.Rows(J).Cells(0).Tag = GetUniqueID(Conn, mCM.Trn, "UniqueID")
            End If
        Next
    End Sub

    Private Sub txtTeam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTeam.KeyPress
        e.KeyChar = e.KeyChar.ToString.ToUpper
    End Sub

    Private Sub PGrid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles PGrid.EditingControlShowing
        ' Keeps the cell's editing control so its KeyPress handler below can change player names
        ' to upper case.
        ECtrl = e.Control
    End Sub

    Private Sub ECtrl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ECtrl.KeyPress
        e.KeyChar = e.KeyChar.ToString.ToUpper
    End Sub
End Class
