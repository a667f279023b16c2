Imports System.IO

''' <summary>
''' Starts the web-portal stand-in (stubs/portal, built there when missing) for the tests that reach
''' it, unless a server already answers on localhost:8001 (one that scripts/start.sh started); the
''' one it starts stops when the test process ends.
''' </summary>
Public Module PortalServer
    Public ReadOnly Folder As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/portal"))

    Public Sub Start()
        If Answers() Then Exit Sub
        Dim exe As String = Path.Combine(Folder, "bin/Portal.exe")
        If Not File.Exists(exe) Then Run("dotnet", "build """ & Path.Combine(Folder, "Portal.vbproj") & """ -nologo -v q")
        ' A shell keeps it while this test process lives, and stops it after.
        Dim watch As String = "mono '" & exe & "' & p=$!; while kill -0 " & Process.GetCurrentProcess().Id & " 2>/dev/null; do sleep 1; done; kill $p"
        Process.Start(New ProcessStartInfo("sh", "-c """ & watch & """") With {.UseShellExecute = False})
        For i As Integer = 1 To 100
            If Answers() Then Exit Sub
            Threading.Thread.Sleep(100)
        Next
        Assert.True(Answers(), "The portal stand-in does not answer on localhost:8001")
    End Sub

    ''' <summary>
    ''' The JSON objects that the stand-in keeps from the posts to /svc/migrate-old-data, one a line.
    ''' </summary>
    Public Function MigratedLines() As String()
        Using wc As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
            Return wc.DownloadString("http://localhost:8001/svc/migrate-old-data").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    Private Function Answers() As Boolean
        Try
            Using c As New Net.Sockets.TcpClient("localhost", 8001)
                Return True
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub Run(ByVal FileName As String, ByVal Args As String)
        Dim p As Process = Process.Start(New ProcessStartInfo(FileName, Args) With {.UseShellExecute = False})
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
    End Sub
End Module
