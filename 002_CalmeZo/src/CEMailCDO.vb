''' <summary>
''' Sends one plain-text e-mail through the CDO COM objects over authenticated SSL to a fixed SMTP
''' server and returns whether it succeeded. Callers set the properties, then call SendMail.
''' SendMail rewrites EMailTo in place and, unless NoMsg is set, shows the shared fWait window and a
''' result message box.
''' </summary>
Public Class CEMailCDO
    Public Property EMailTo As String
    Public Property CC As String
    Public Property Subject As String
    Public Property Msg As String
    Public Property AttachmentFile As String
    Public Property BCC As String
    ''' <summary>
    ''' When true, SendMail opens no window at all: no wait form and neither message box.
    ''' </summary>
    Public Property NoMsg As Boolean

    Public Sub New()
        ' Every message gets this blind copy unless the caller sets BCC to Nothing or empty.
        BCC = "archive@vendor.example"
    End Sub

    Public Function SendMail() As Boolean
        If Not NoMsg Then fWait.Show()

        ' Lets the wait window paint before the blocking send starts.
        Windows.Forms.Application.DoEvents()
        Try
            Dim CDO_Message = CreateObject("CDO.Message")
            Dim CDO_Configuration = CreateObject("CDO.Configuration")
            With CDO_Configuration.Fields
                .Item("http://schemas.microsoft.com/cdo/configuration/smtpauthenticate") = 1
                .Item("http://schemas.microsoft.com/cdo/configuration/sendusing") = 2
                .Item("http://schemas.microsoft.com/cdo/configuration/smtpserver") = "mail.mailhost.example"
                .Item("http://schemas.microsoft.com/cdo/configuration/smtpserverport") = 465
                .Item("http://schemas.microsoft.com/cdo/configuration/sendusername") = "sender@mailhost.example"
                .Item("http://schemas.microsoft.com/cdo/configuration/sendpassword") = "<SMTP_PASSWORD>"
                .Item("http://schemas.microsoft.com/cdo/configuration/smtpusessl") = 1
                .Update()
            End With
            If EMailTo.Contains(",") Then
                EMailTo = EMailTo.Replace(",", ";")
            End If
            With CDO_Message
                .Configuration = CDO_Configuration
                .To = EMailTo
                If Not String.IsNullOrEmpty(CC) Then .cc = CC
                If Not String.IsNullOrEmpty(BCC) Then .bcc = BCC
                .From = "noreply@vendor.example"
                .Subject = Subject
                .TextBody = Msg
                If Not String.IsNullOrEmpty(AttachmentFile) Then .AddAttachment(AttachmentFile)
                .Send()
            End With
            CDO_Message = Nothing
            CDO_Configuration = Nothing
            If Not NoMsg Then MsgBox("E-Mail sent", MsgBoxStyle.Information)
            Return True
        Catch ex As Exception
            If Not NoMsg Then MsgBox("Error: Can't send e-mail" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        Finally
            ' Runs on success and failure, so the wait window is always closed. A hidden one would
            ' stay the shared fWait, which Mono disables in a later dialog and then will not close.
            If Not NoMsg Then fWait.Close()
        End Try
        ' Reached only after an exception, since success returns inside the Try.
        Return False
    End Function

End Class
