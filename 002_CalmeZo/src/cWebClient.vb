''' <summary>
''' Extends WebClient with a per-request timeout and swallows exceptions thrown by
''' DownloadStringCompleted handlers. The async downloads in the other classes go through it, so
''' their failing handlers end silently.
''' </summary>
<DebuggerNonUserCode()>
Public Class CWebClient
    Inherits System.Net.WebClient
    Public Property TimeOut As Integer

    Protected Overrides Sub OnDownloadStringCompleted(e As System.Net.DownloadStringCompletedEventArgs)
        Try
            MyBase.OnDownloadStringCompleted(e)
        Catch ex As Exception
        End Try
    End Sub

    Public Shadows Function DownloadString(address As String) As String
        Return MyBase.DownloadString(address)
    End Function

    Protected Overrides Function GetWebRequest(address As System.Uri) As System.Net.WebRequest
        Dim s As System.Net.WebRequest = MyBase.GetWebRequest(address)

        ' A TimeOut of zero or less leaves the WebRequest default timeout.
        If TimeOut > 0 Then
            s.Timeout = TimeOut
        End If

        Try
            ' Sets the process-wide protocol on every request, which affects all connections in
            ' the process; plain Tls is used if Tls12 cannot be set.
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

        Catch ex As Exception
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls

        End Try
        Return s
    End Function

End Class
