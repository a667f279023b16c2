''' <summary>
''' The mail dialog of the exports: the caller sets Subject, Message and Attachments before
''' ShowDialog and, on OK, reads EMail (comma-separated addresses), CC, BCC, Subject and Message.
''' </summary>
Public Class fInputEMail
    Public Property EMail As String
    Public Property CC As String
    Public Property BCC As String
    Public Property Subject As String
    Public Property Message As String
    Public Property Attachments As String

    Private Sub fInputEMail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFormColors(Me)
        With uba1
            .AddStdButton("Ok")
            .AddStdButton("Cancel")
        End With
        CancelButton = uba1("Cancel")
        txtEMail.Text = EMail
        txtCC.Text = CC
        txtBCC.Text = BCC
        txtSubject.Text = Subject
        txtMessage.Text = Message
        lblAttachments.Text = IO.Path.GetFileName(Attachments)
    End Sub

    Private Sub fInputEMail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Enter AndAlso ActiveControl IsNot txtMessage Then
            ' Enter moves on like Tab, except in the message, where it starts a new line.
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub btnEMails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEMails.Click
        ' The addresses ticked in the EMAILLIST dialog replace the To line.
        Dim f As New fInputMultiEMail
        If f.ShowDialog() = DialogResult.OK Then txtEMail.Text = f.EMailIDs
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Ok"
                If txtEMail.Text.Trim = "" Then
                    MsgBox("Enter E-Mail ID", MsgBoxStyle.Exclamation)
                    txtEMail.Focus()
                    Exit Sub
                End If
                EMail = txtEMail.Text.Trim
                CC = txtCC.Text.Trim
                BCC = txtBCC.Text.Trim
                Subject = txtSubject.Text
                Message = txtMessage.Text
                Me.DialogResult = DialogResult.OK
            Case "Cancel"
                Me.Close()
        End Select
    End Sub
End Class
