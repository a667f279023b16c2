''' <summary>
''' Maintains cup records by handing a CMaster2 helper the CupMain table and answering its events:
''' loading a row into the controls, validating, writing values back, saving team links and
''' deleting. Choosing a cricket group in cmbGroup lists that group's teams in lv1 with checkboxes.
''' Checked teams are stored as TRELATE rows with RELID 'CUP', MAINID set to the cup ID and SUBID
''' set to the team ID. The form closes at load unless the user holds the "TMAT.V" permission.
''' </summary>
Public Class fCup
    Public FI As CFormInfo
    Private WithEvents mCM As CMaster2
    Private mDI1 As CDateInput
    Private Sub fParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub
    Private Sub fParty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The check runs first, so on failure the form closes before FI and mCM exist and no
        ' master events are wired.
        If Not mUser.HasPerm("TMAT.V", True) Then
            Me.Close()
            Exit Sub
        End If

        FI = New CFormInfo(Me.Text, Me)
        ' Only cricket groups are listed; each item's ItemData holds the GroupID that later
        ' filters TeamMaster and is saved to the row.
        mProc2.FillListControl(Conn, "Select GroupName,GroupID from GroupMaster where GroupType=" & ZGroupType.CRICKET & " order by GroupName", cmbGroup)

        lv1.Columns.Add("Team Name", lv1.Width - 50)
        mDI1 = New CDateInput(txtDate)

        mCM = New CMaster2
        With mCM
            .Conn = Conn
            .FocusCtrl = txtCupName
            .HasRGrid = True
            .PermType = "TMAT"
            ' The connection, focus control, grid flag and permission prefix are all assigned
            ' before Init binds the form to CupMain, keyed on CupID and named by CupName.
            .Init(Me, "CupMain", "CupID", "CupName", mFormats.ZColType.eucGeneral)
        End With
    End Sub

#Region " Master Support "

    Private Sub mCM_AfterSave(ByVal e As RowValueEventArgs) Handles mCM.AfterSave
        'Teams 
        mMain.DeleteRecords("TRELATE", "RELID='CUP' AND MAINID=" & mCM.ID, mCM.Trn)
        For Each item As ListViewItem In lv1.Items
            If item.Checked Then
                ' item.Tag holds the TeamID set when the group's teams were listed.
                ExecuteImmediate(Conn, "INSERT INTO TRELATE (RELID,MAINID,SUBID,REVFLAG) VALUES ('CUP'," & mCM.ID & "," & item.Tag & ",'Y')", mCM.Trn)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Checks run in order and stop at the first failure, which focuses the field and sets
    ''' e.Cancel; a blank date gets its own message before mDI1.IsValid is tried.
    ''' </summary>
    Private Sub mCM_BeforeSave(ByVal e As ValidationEventArgs) Handles mCM.BeforeSave
        If String.IsNullOrEmpty(txtCupName.Text) Then
            MsgBox("Please enter cup name", MsgBoxStyle.Exclamation)
            txtCupName.Focus() : e.Cancel = True : Exit Sub
        End If
        If cmbGroup.SelectedItem Is Nothing Then
            MsgBox("Please select Group", MsgBoxStyle.Exclamation)
            cmbGroup.Focus() : e.Cancel = True : Exit Sub
        End If

        If String.IsNullOrEmpty(txtDate.Text) Then
            MsgBox("Please enter cup date", MsgBoxStyle.Exclamation)
            txtDate.Focus() : e.Cancel = True : Exit Sub
        End If
        If Not mDI1.IsValid() Then
            MsgBox("Cup date is not valid.", MsgBoxStyle.Exclamation)
            txtDate.Focus() : e.Cancel = True : Exit Sub
        End If

    End Sub
    Private Sub mCM_ModeChanged(ByVal e As ModeChangeEventArgs) Handles mCM.ModeChanged
        lv1.Enabled = e.Enable
    End Sub
    Private Sub mCM_NewClick() Handles mCM.NewClick
        txtDate.Text = Now.ToString("dd/MM/yyyy")

        For Each item As ListViewItem In lv1.Items
            item.Checked = False
        Next

    End Sub
    Private Sub mCM_SaveValues(ByVal e As RowValueEventArgs) Handles mCM.SaveValues
        e.DataRow("GroupID") = cmbGroup.SelectedItem.ItemData
        ' Only a null Declared becomes "N", so a value already on the row is kept.
        If IsDBNull(e.DataRow("Declared")) Then e.DataRow("Declared") = "N"
    End Sub
    Private Sub mCM_ShowValues(ByVal e As RowValueEventArgs) Handles mCM.ShowValues
        ' If this changes the selection, cmbGroup_SelectedIndexChanged rebuilds lv1, so the check
        ' pass below must come after it.
        FindComboItemData(cmbGroup, CInt(e.DataRow("GroupID")), False)

        Using table As New DataTable
            FillTable(Conn, "SELECT SUBID FROM TRELATE WHERE RELID='CUP' AND MAINID=" & mCM.ID, table, Nothing)
            For Each item As ListViewItem In lv1.Items
                item.Checked = False
                For i As Integer = 0 To table.Rows.Count - 1
                    ' With SUBID rows 3 and 7, only the teams whose Tag is 3 or 7 end up checked.
                    If item.Tag = table.Rows(i)(0) Then
                        item.Checked = True
                        Exit For
                    End If
                Next
            Next
        End Using

    End Sub
    Private Sub cmbGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.SelectedIndexChanged
        lv1.Items.Clear()

        If cmbGroup.SelectedItem Is Nothing Then Exit Sub
        Using table As New DataTable
            FillTable(Conn, "Select Teamname,TeamID from TeamMaster where GroupID=" & cmbGroup.SelectedItem.ItemData & " order by Teamname", table, Nothing)

            For i As Integer = 0 To table.Rows.Count - 1
                Dim item As ListViewItem = lv1.Items.Add(table.Rows(i)("TeamName"))
                item.Tag = table.Rows(i)("TeamID")
                ' A new cup (ID 0) starts with every team checked; for a saved cup ShowValues sets
                ' the checks afterwards.
                If mCM.ID = 0 Then item.Checked = True
            Next

        End Using

    End Sub

    Private Sub mCM_BeforeDelete(ByRef e As ValidationEventArgs) Handles mCM.BeforeDelete
        Dim entryCount As String = "SELECT COUNT(*) FROM CUPTRANS WHERE CUPID=" & mCM.ID
        ' When CUPTRANS rows exist, deletion needs both a Yes answer and an OK from fLogin2 in
        ' EPPMode; otherwise e.Cancel stops it.
        If GetQryResultN(Conn, entryCount, Nothing) > 0 Then
            If MsgBox("Entries found for this Cup. Do you want to delete ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Using fL2 As New fLogin2
                    fL2.EPPMode = True
                    If fL2.ShowDialog <> Windows.Forms.DialogResult.OK Then
                        e.Cancel = True : Exit Sub
                    End If
                End Using
            Else
                e.Cancel = True : Exit Sub
            End If
        End If
    End Sub
    Private Sub mCM_DeleteRecord() Handles mCM.DeleteRecord
        mMain.DeleteRecords("CUPMAIN", "CUPID=" & mCM.ID, mCM.Trn)
        mMain.DeleteRecords("CUPTRANS", "CUPID=" & mCM.ID, mCM.Trn)
        ' ACTRANSDETAIL goes before ACTRANSMASTER because its subquery finds TRANSIDs through the
        ' master rows that the next line removes.
        mMain.DeleteRecords("ACTRANSDETAIL", "TRANSID IN (SELECT DISTINCT TRANSID FROM ACTRANSMASTER WHERE CUPID=" & mCM.ID & ")", mCM.Trn)
        mMain.DeleteRecords("ACTRANSMASTER", "CUPID=" & mCM.ID, mCM.Trn)
    End Sub

#End Region

    Private Sub txtCupName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCupName.KeyPress
        ' Each typed key is upper-cased, so cup names are stored in capitals.
        e.KeyChar = e.KeyChar.ToString.ToUpper
    End Sub
End Class
