''' <summary>
''' Maintains the group records of one kind, party groups when GroupType is 1 and team groups when
''' it is 2, through a CMaster2 helper bound to the GroupMaster table. GroupType must be set before
''' the form loads, because Load uses it for the title and the record filter. The helper then raises
''' events: BeforeSave checks the name, SaveValues stamps the type onto the row, and BeforeDelete
''' guards the DEFAULT group.
''' </summary>
Public Class fGroup
    Public FI As CFormInfo
    Public GroupType As Integer
    Private WithEvents mCM As CMaster2

    Private Sub fPartner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Enter is turned into Tab so that it moves focus to the next control.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fParty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If mMain.mUser.HasPerm("MOTH.V", True) = False Then
            Me.Close()
            Return
        End If

        FI = New CFormInfo(Me.Text, Me)

        Select Case GroupType
            Case 1 : Me.Text = "Party Groups Master"
            Case 2 : Me.Text = "Team Groups Master"
        End Select

        mCM = New CMaster2
        With mCM
            .Conn = mMain.Conn
            .FocusCtrl = txtGroup
            .HasRGrid = True
            ' Only rows of the current GroupType are listed, for example "GroupType=2" for teams.
            .QryFilter = "GroupType=" & GroupType
            .PermType = "MOTH"
            .Init(Me, "GroupMaster", "GroupID", "GroupName", 0)
        End With
    End Sub

    Private Sub mCM_BeforeSave(ByVal e As ValidationEventArgs) Handles mCM.BeforeSave
        ' Trimming first means a name of only spaces ends up empty and is rejected.
        txtGroup.Text = txtGroup.Text.Trim
        If String.IsNullOrEmpty(txtGroup.Text) Then
            MsgBox("Please enter Group name", MsgBoxStyle.Critical)
            e.Cancel = True : txtGroup.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub mCM_SaveValues(ByVal e As RowValueEventArgs) Handles mCM.SaveValues
        ' Stamping the type keeps new rows visible under the form's filter.
        e.DataRow.Item("GroupType") = GroupType
    End Sub

    Private Sub txtGroup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGroup.KeyPress
        ' Typed letters are uppercased, so names match the "DEFAULT" check on delete.
        e.KeyChar = CChar(e.KeyChar.ToString.ToUpper)
    End Sub

    Private Sub mCM_BeforeDelete(ByRef e As ValidationEventArgs) Handles mCM.BeforeDelete
        If txtGroup.Text = "DEFAULT" Then
            e.Cancel = True
            MsgBox("Can't delete this group.")
            Exit Sub
        End If

        ' Before a party group is deleted, its parties are moved to the party DEFAULT group.
        If GroupType = 1 Then
            Dim lSql As String = "SELECT GROUPID FROM GROUPMASTER WHERE GROUPNAME='DEFAULT' AND GROUPTYPE=1"
            Dim lGroup As Integer = CInt(GetQryResultN(mMain.Conn, lSql, Nothing))

            lSql = "UPDATE PARTYMASTER SET GROUPID=" & lGroup & " WHERE GROUPID=" & mCM.ID
            ExecuteImmediate(mMain.Conn, lSql, Nothing)
        End If
    End Sub
End Class
