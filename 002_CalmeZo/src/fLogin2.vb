' A password dialog that checks typed text against an expected password chosen on load, or, in
' change mode, stores a new password for the current user. Load reads the mode flags to pick the
' expected value: the user's stored password, the configured EPP value, or a fixed literal.
' Callers must therefore set the flags before the form loads. Login compares case-insensitively
' and sets DialogResult to OK on a match. EPPMode becomes true when the EPP value matched, so
' callers can read it after the form closes.
Imports System.Windows.Forms

Public Class fLogin2
    Public ChangePwdMode As Boolean
    Public AllowEPP As Boolean
    Public EPPMode As Boolean
    Public ConfigMode As Boolean
    Public DelMode As Boolean

    Private m_CPP As String
    Private m_EPP As String
    Private m_Tries As Integer

    Private Sub fLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFormColors(Me)
        With uba1
            .AddStdButton("Login")
            .AddStdButton("Close")
        End With
        ' Doubling quotes keeps a username with an apostrophe inside the SQL literal. A Nothing
        ' result is turned into an empty string further down, so the later ToUpper calls have a
        ' string to work on.
        m_CPP = CStr(GetQryResult(Conn, "SELECT PWD FROM USERS WHERE UPPER(USERNAME)='" & mUser.Username.ToUpper.Replace("'", "''") & "'", Nothing))
        If AllowEPP Then
            m_EPP = Cfg("EPP")
            ' An empty EPP setting turns the alternate password off, so an empty entry cannot
            ' match it.
            If m_EPP = "" Then
                AllowEPP = False
            End If
        ElseIf EPPMode OrElse DelMode Then
            m_CPP = Cfg("EPP")
            If m_CPP = "" Then
                m_CPP = "EPP-PASSWORD"
            End If
        End If
        ' Applied last, so ConfigMode overrides whatever the earlier branches chose.
        If ConfigMode Then
            m_CPP = "CONFIG-PASSWORD"
        End If
        If m_CPP Is Nothing Then m_CPP = ""
        If ChangePwdMode Then
            Label2.Visible = True
            txtPwd2.Visible = True
        Else
            Label1.Top += 10
            txtPwd.Top += 10
        End If
    End Sub

    Private Sub Login()
        If ChangePwdMode Then
            If txtPwd.Text <> txtPwd2.Text Then
                txtPwd.SelectAll() : txtPwd2.SelectAll() : txtPwd.Focus()
                MsgBox("Password and confirm password does not match. Please enter same password in confirm also.", MsgBoxStyle.Exclamation)
            Else
                ExecuteImmediate(Conn, "UPDATE USERS SET PWD='" & txtPwd.Text.Replace("'", "''") & "' WHERE UPPER(USERNAME)='" & UCase(mUser.Username).Replace("'", "''") & "'", Nothing)
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
                MsgBox("Your password has been successfully changed.", MsgBoxStyle.Information)
            End If
        ElseIf AllowEPP AndAlso txtPwd.Text.ToUpper = m_EPP.ToUpper Then
            EPPMode = True
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Else
            ' Only this branch counts tries. The fifth mismatch closes the form without setting
            ' OK.
            m_Tries += 1
            If txtPwd.Text.ToUpper = m_CPP.ToUpper Then
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            Else
                MsgBox("Password is not correct. Please try again.", MsgBoxStyle.Critical)
                txtPwd.SelectAll() : txtPwd.Focus()
                If m_Tries = 5 Then Me.Close()
            End If
        End If
    End Sub

    Private Sub fLogin2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus to the next control instead of submitting.
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close() : e.Handled = True
        End If
    End Sub

    Private Sub uba1_Click(ByVal sender As System.Object, ByVal e As CalmeZo.UBAClickEventArgs) Handles uba1.Click
        ' The keys match the button labels added on load.
        Select Case e.Key
            Case "Login"
                Login()
            Case "Close"
                Me.Close()
        End Select
    End Sub

End Class
