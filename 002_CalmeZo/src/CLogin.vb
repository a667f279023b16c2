''' <summary>
''' Holds the signed-in user's name, admin flag and permission string. InitUser loads these, reading
''' the permission string from the USERS table, and it must run before HasPerm gives meaningful
''' answers. HasPerm checks requested permissions against that string and can show a denial message.
''' ChangePassword runs the two-step password dialog.
''' </summary>
Public Class CLogin
    Public DelMode As Boolean
    Private m_Username As String
    Private m_PermStr As String
    Private m_Admin As Boolean

    Public Sub InitUser(ByVal username As String)
        m_Username = username
        ' Admin status depends only on the username, compared case-insensitively.
        If UCase(m_Username) = "ADMIN" Then
            m_Admin = True
        Else
            m_Admin = False
        End If
        ' Apostrophes are doubled so the name fits inside the SQL string literal. Both sides are
        ' upper-cased, so the lookup ignores case.
        m_PermStr = GetQryResult(Conn, "SELECT PERMSTR FROM USERS WHERE UPPER(USERNAME)='" & Replace(username.ToUpper, "'", "''") & "'", Nothing)
    End Sub
    Public ReadOnly Property Username As String
        Get
            Return m_Username
        End Get
    End Property
    Public ReadOnly Property PermStr As String
        Get
            Return m_PermStr
        End Get
    End Property
    Public ReadOnly Property Admin As Boolean
        Get
            Return m_Admin
        End Get
    End Property
    Public Function HasPerm(ByVal sPerm As String, Optional bShowMsg As Boolean = False) As Boolean
        ' A permission counts as granted if its text appears anywhere in the stored string. While
        ' the string is Nothing, every check fails.
        If m_PermStr IsNot Nothing AndAlso m_PermStr.Contains(sPerm) Then
            Return True
        Else
            If bShowMsg Then MsgBox("Access denied", MsgBoxStyle.Critical)
            Return False
        End If
    End Function
    Public Sub ChangePassword()
        Dim [oF] As New fLogin2
        [oF].Text = "Enter old password"
        ' The new-password dialog opens only after the old-password dialog returns OK. It uses a
        ' fresh form instance.
        If [oF].ShowDialog = Windows.Forms.DialogResult.OK Then
            [oF] = New fLogin2
            [oF].ChangePwdMode = True
            [oF].Text = "Enter new password"
            [oF].ShowDialog()
        End If

    End Sub
End Class
