' Stand-in for CDO for Windows ("CDO.Message" and "CDO.Configuration", made with CreateObject). Send
' hands the message on to System.Net.Mail, which writes it as an .eml file into the folder named by
' the appSettings key MailPickupFolder (a relative path is taken from the program's folder; without
' the key, "Mail" beside the program). The SMTP fields set in the Configuration are kept but not used.
Imports System.IO
Imports System.Net.Mail
Imports System.Runtime.InteropServices

Namespace Global.CDO

    <ProgId("CDO.Configuration")>
    Public Class Configuration
        Public ReadOnly Property Fields As New ConfigurationFields
    End Class

    Public Class ConfigurationFields
        Private ReadOnly mValues As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly mPending As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' A value set here reads back at once, and is committed by Update.
        ''' </summary>
        Default Public Property Item(ByVal name As String) As Object
            Get
                Dim v As Object = Nothing
                If Not mPending.TryGetValue(name, v) Then mValues.TryGetValue(name, v)
                Return v
            End Get
            Set(ByVal value As Object)
                mPending(name) = value
            End Set
        End Property

        Public Sub Update()
            For Each p As KeyValuePair(Of String, Object) In mPending
                mValues(p.Key) = p.Value
            Next
            mPending.Clear()
        End Sub
    End Class

    <ProgId("CDO.Message")>
    Public Class Message
        Private ReadOnly mAttachments As New List(Of Attachment)

        Public Property Configuration As Object
        ''' <summary>
        ''' Address lists are separated by semicolons or commas.
        ''' </summary>
        Public Property [To] As String
        Public Property CC As String
        Public Property BCC As String
        Public Property From As String
        Public Property Subject As String
        Public Property TextBody As String

        ''' <summary>
        ''' The file is opened here, so a missing file throws at once.
        ''' </summary>
        Public Sub AddAttachment(ByVal fileName As String)
            mAttachments.Add(New Attachment(fileName))
        End Sub

        Public Sub Send()
            Dim folder As String = Global.System.Configuration.ConfigurationManager.AppSettings("MailPickupFolder")
            If String.IsNullOrEmpty(folder) Then folder = "Mail"
            folder = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, folder))
            Directory.CreateDirectory(folder)

            Using mail As New MailMessage
                mail.From = New MailAddress(From)
                AddAddresses(mail.To, [To])
                AddAddresses(mail.CC, CC)
                AddAddresses(mail.Bcc, BCC)
                mail.Subject = Subject
                ' CDO sends a message with no TextBody with an empty body.
                mail.Body = If(TextBody, "")
                For Each a As Attachment In mAttachments
                    mail.Attachments.Add(a)
                Next
                ' The attachments are disposed with the mail.
                mAttachments.Clear()
                Using smtp As New SmtpClient
                    smtp.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                    smtp.PickupDirectoryLocation = folder
                    smtp.Send(mail)
                End Using
            End Using
        End Sub

        Private Shared Sub AddAddresses(ByVal list As MailAddressCollection, ByVal addresses As String)
            If String.IsNullOrEmpty(addresses) Then Exit Sub
            For Each a As String In addresses.Split(New Char() {";"c, ","c}, StringSplitOptions.RemoveEmptyEntries)
                If a.Trim() <> "" Then list.Add(a.Trim())
            Next
        End Sub
    End Class

End Namespace
