' Provides a shared set of colours and fonts for grids and labels, plus a small mailer that sends
' one plain-text message through CDO over authenticated SMTP. CColors holds only data, and each
' instance builds its own Font objects. For CEMailCDOone, the caller fills the properties and then
' calls SendMail, which returns whether sending succeeded.
Option Explicit On


Imports FirebirdSql.Data.FirebirdClient

Public Class CColors

    Public SubHeading As Color = Color.FromArgb(130, 210, 250)
    Public SubTotal As Color = Color.FromArgb(255, 200, 225)
    Public GrandTotal As Color = Color.FromArgb(237, 160, 210)
    Public GridColor As Color = Color.FromArgb(200, 240, 255)
    Public GridHeader As Color = Color.FromArgb(190, 190, 190)
    Public DeleteEntry As Color = Color.FromArgb(240, 110, 170)
    Public ModifyEntry As Color = Color.FromArgb(255, 225, 155)
    Public BackDateEntry As Color = Color.FromArgb(210, 240, 110)


    ''' <summary>
    ''' These font fields have no As clause, so they are typed Object, and callers reach the Font
    ''' only by late binding or a cast.
    ''' </summary>
    Public Font8Bold = New Font("Verdana", 8, FontStyle.Bold)
    Public Font10Bold = New Font("Calibri", 10, FontStyle.Bold)
    Public Font11Bold = New Font("Calibri", 11, FontStyle.Bold)
    Public Font12Bold = New Font("Calibri", 12, FontStyle.Bold)
    Public Font14Bold = New Font("Calibri", 14, FontStyle.Bold)
    Public Font16Bold = New Font("Calibri", 16, FontStyle.Bold)
    Public Font18Bold = New Font("Calibri", 18, FontStyle.Bold)

    Public Font10Normal = New Font("Calibri", 10, FontStyle.Regular)
    Public Font12Normal = New Font("Calibri", 12, FontStyle.Regular)
    Public Font13Normal = New Font("Calibri", 13, FontStyle.Regular)
    Public Font14Normal = New Font("Calibri", 14, FontStyle.Regular)
    Public Font16Normal = New Font("Calibri", 16, FontStyle.Regular)
    Public Font18Normal = New Font("Calibri", 18, FontStyle.Regular)


    Public FontSiNormal11 = New Font("Segoe UI", 11, FontStyle.Regular)
    Public FontSiNormal12 = New Font("Segoe UI", 12, FontStyle.Regular)
    Public FontSiNormal13 = New Font("Segoe UI", 13, FontStyle.Regular)
    Public FontSiNormal14 = New Font("Segoe UI", 14, FontStyle.Regular)
    Public FontSiNormal15 = New Font("Segoe UI", 15, FontStyle.Regular)

    Public FontSiBold11 = New Font("Segoe UI", 11, FontStyle.Bold)
    Public FontSiBold12 = New Font("Segoe UI", 12, FontStyle.Bold)
    Public FontSiBold13 = New Font("Segoe UI", 13, FontStyle.Bold)
    Public FontSiBold14 = New Font("Segoe UI", 14, FontStyle.Bold)
    Public FontSiBold15 = New Font("Segoe UI", 15, FontStyle.Bold)

    ''' <summary>
    ''' Field initializers run in declaration order, so Font12Bold already exists at this point.
    ''' Each role field holds the same Font instance as its source, so disposing it through either
    ''' name affects both.
    ''' </summary>
    Public FontGridHeader = Font12Bold
    Public FontGrid = Font12Normal
    Public FontCombo = Font10Bold
    Public FontLabel = Font12Bold
    Public FontText = Font12Normal

    Public Titlecolor As Color = Color.FromArgb(0, 20, 40)

End Class

Public Class CEMailCDOone
    Public Property EMailTo As String
    Public Property CC As String
    Public Property Subject As String
    Public Property Msg As String
    Public Property AttachmentFile As String
    ''' <summary>
    ''' Every message is blind-copied to this default unless the caller sets BCC to Nothing or an
    ''' empty string.
    ''' </summary>
    Public Property BCC As String = "sender@mailhost.example"
    ''' <summary>
    ''' When True, SendMail shows no wait form and no message boxes, and reports only through its
    ''' Boolean result.
    ''' </summary>
    Public Property NoMsg As Boolean

    Public Function SendMail() As Boolean
        If Not NoMsg Then
            fWait.Show()
        End If
        ' Lets the wait form paint before the blocking Send call holds the UI thread.
        Application.DoEvents()
        Try
            Dim objEmail As Object = CreateObject("CDO.Message")
            Dim objConfig As Object = CreateObject("CDO.Configuration")

            ' Configures authenticated delivery to a network SMTP server over SSL. Update commits
            ' these field values so that the message uses them.
            With objConfig.Fields
                .Item("http://schemas.microsoft.com/cdo/configuration/smtpauthenticate") = 1
                .Item("http://schemas.microsoft.com/cdo/configuration/sendusing") = 2
                .Item("http://schemas.microsoft.com/cdo/configuration/smtpserver") = "send.one.com"
                .Item("http://schemas.microsoft.com/cdo/configuration/smtpserverport") = 465
                .Item("http://schemas.microsoft.com/cdo/configuration/sendusername") = "sender@mailhost.example"
                .Item("http://schemas.microsoft.com/cdo/configuration/sendpassword") = "YOUR_SMTP_PASSWORD"
                .Item("http://schemas.microsoft.com/cdo/configuration/smtpusessl") = 1
                .Update()
            End With
            ' Commas become semicolons, the recipient separator CDO expects, so "a,b" is sent as
            ' "a;b". The property itself is rewritten. A null EMailTo throws here, and the Catch
            ' turns that into False.
            If EMailTo.Contains(",") Then
                EMailTo = EMailTo.Replace(",", ";")
            End If
            With objEmail
                .Configuration = objConfig
                .To = EMailTo
                ' CC and BCC are assigned only when they are non-empty.
                If Not String.IsNullOrEmpty(CC) Then
                    .cc = CC
                End If
                If Not String.IsNullOrEmpty(BCC) Then
                    .bcc = BCC
                End If
                .From = "sender@mailhost.example"
                .Subject = Subject
                .TextBody = Msg
                If Not String.IsNullOrEmpty(AttachmentFile) Then
                    .AddAttachment(AttachmentFile)
                End If
                .Send()
            End With

            objEmail = Nothing
            objConfig = Nothing
            If Not NoMsg Then
                MsgBox("E-Mail sent", MsgBoxStyle.Information)
            End If
            ' Finally still runs before this return, so the wait form is hidden on success too.
            Return True

        Catch ex As Exception
            ' Errors are not rethrown, so a silent caller learns of a failure only from the False
            ' returned below.
            If Not NoMsg Then
                MsgBox("Error: Can't send e-mail" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            End If
        Finally
            If Not NoMsg Then
                fWait.Hide()
            End If

        End Try
        Return False
    End Function

End Class
