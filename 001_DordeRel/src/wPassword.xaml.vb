' Modal password prompt that reports through DialogResult: OK and Enter share one check that
' counts attempts, returns True on a match and False after the fifth failure, while Close returns
' False at once.
Imports System.Windows
Imports System.Windows.Controls

Public Class wPassword
    ''' <summary>
    ''' Attempts so far, never reset while the window lives.
    ''' </summary>
    Private m_Tries As Integer

    Private Sub btnOK_Click(sender As Object, e As RoutedEventArgs) Handles btnOK.Click
        Call OKClicked()
    End Sub

    Private Sub OKClicked()
        m_Tries += 1

        If Pwd1.Password = "PASSWORD_PLACEHOLDER" Then
            Me.DialogResult = True
            Me.Close()
        Else
            MsgBox("Invalid password", vbExclamation)
            ' Example: the fourth wrong entry reselects the text, and the fifth closes with False.
            If m_Tries >= 5 Then
                Me.DialogResult = False
                Me.Close()
            Else
                Pwd1.SelectAll()
                Pwd1.Focus()
            End If
        End If

    End Sub

    Private Sub btnClose_Click(sender As Object, e As RoutedEventArgs) Handles btnClose.Click
        Me.DialogResult = False
        Me.Close()
    End Sub

    Private Sub wPassword_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Refocused on each activation so typing lands in the box.
        Pwd1.Focus()
    End Sub

    Private Sub Pwd1_KeyDown(sender As Object, e As Windows.Input.KeyEventArgs) Handles Pwd1.KeyDown
        If e.Key = Windows.Input.Key.Enter Then
            Call OKClicked()
        End If
    End Sub

    Private Sub Pwd1_KeyUp(sender As Object, e As Windows.Input.KeyEventArgs) Handles Pwd1.KeyUp
    End Sub
End Class
