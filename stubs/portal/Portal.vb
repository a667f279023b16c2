' Stand-in for the CalmeZo web portal (mMain.App_Portal: licence, activation, party-name check,
' match schedule, new versions) and for the migration service that CMigrate posts JSON to, on
' localhost only. Licence and activation calls always refuse; the rest is answered from the text
' files in the data folder, and what is posted to /svc/migrate-old-data is kept in the inbox folder
' (a GET there reads it back).
' Usage: mono Portal.exe [data folder] [inbox folder] [prefix]; defaults: ../data and ../inbox beside
' bin/, http://localhost:8001/.
Imports System.IO
Imports System.Net
Imports System.Text

Module Portal
    Private DataDir As String
    Private InboxDir As String

    Sub Main(ByVal args() As String)
        Dim home As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ".."))
        DataDir = If(args.Length > 0, args(0), Path.Combine(home, "data"))
        InboxDir = If(args.Length > 1, args(1), Path.Combine(home, "inbox"))
        Dim prefix As String = If(args.Length > 2, args(2), "http://localhost:8001/")
        Dim listener As New HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("Portal stand-in on " & prefix & " data " & DataDir & " inbox " & InboxDir)
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Console.WriteLine(Now.ToString("HH:mm:ss ") & ctx.Request.HttpMethod & " " & ctx.Request.RawUrl)
            Try
                Answer(ctx)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                ctx.Response.StatusCode = 500
                ctx.Response.Close()
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' The replies are in the forms the program's callers parse.
    ''' </summary>
    Private Sub Answer(ByVal ctx As HttpListenerContext)
        Dim q As Specialized.NameValueCollection = ctx.Request.QueryString
        Dim reply As String
        Select Case ctx.Request.Url.AbsolutePath.ToLower
            Case "/ereg/applogin.php"
                ' CRegInfo.PingServer: an "info" other than "ok" is no answer, and nothing changes.
                reply = "{""info"":""failed"",""msg"":""no licences are given here""}"
            Case "/ereg/skey.php"
                ' CRegInfo.CheckScratchKey shows the text after "failed:" and stays in demo.
                reply = "failed:scratch key not accepted"
            Case "/ereg/checkname.php"
                ' fRegister: "ok:found" marks the party name as taken.
                Dim names As List(Of String) = ReadData("names.txt").ConvertAll(Function(s) s.ToUpper)
                reply = If(names.Contains(UCase(q("name"))), "ok:found", "ok:notfound")
            Case "/cbl/sch.php"
                ' fSchedule: "ok:|" and records date~time~match~series~ground~city joined by "|".
                reply = "ok:|" & String.Join("|", ReadData("schedule.txt"))
            Case "/cbl/ver.php"
                ' fMain: "ok:" and the version on offer, or nothing after "ok:" when there is none.
                Dim v As String = NewVersion()
                reply = "ok:" & If(v = q("ver"), "", v)
            Case "/cbl/download.php"
                Dim f As String = Path.Combine(DataDir, "CalmeZo-" & NewVersion() & ".zip")
                If NewVersion() = "" OrElse Not File.Exists(f) Then
                    NotFound(ctx)
                Else
                    Send(ctx, File.ReadAllBytes(f), "application/zip")
                End If
                Exit Sub
            Case "/svc/migrate-old-data"
                ' CMigrate posts one JSON object a time, kept as one line; a GET reads back what is kept.
                Dim kept As String = Path.Combine(InboxDir, "migrate-old-data.jsonl")
                If ctx.Request.HttpMethod = "GET" Then
                    reply = If(File.Exists(kept), File.ReadAllText(kept), "")
                Else
                    Dim body As String
                    Using r As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
                        body = r.ReadToEnd()
                    End Using
                    Directory.CreateDirectory(InboxDir)
                    File.AppendAllText(kept, body.Replace(vbCr, " ").Replace(vbLf, " ") & vbLf)
                    reply = "{""status"":""ok""}"
                End If
            Case Else
                NotFound(ctx)
                Exit Sub
        End Select
        Send(ctx, Encoding.UTF8.GetBytes(reply), "text/plain; charset=utf-8")
    End Sub

    ''' <summary>
    ''' The lines of a data file, without blank lines and lines starting with #.
    ''' </summary>
    Private Function ReadData(ByVal FileName As String) As List(Of String)
        Dim f As String = Path.Combine(DataDir, FileName)
        If Not File.Exists(f) Then Return New List(Of String)
        Return File.ReadAllLines(f).Select(Function(s) s.Trim).Where(Function(s) s <> "" AndAlso Not s.StartsWith("#")).ToList
    End Function

    Private Function NewVersion() As String
        Return ReadData("newversion.txt").FirstOrDefault & ""
    End Function

    Private Sub Send(ByVal ctx As HttpListenerContext, ByVal data() As Byte, ByVal ContentType As String)
        ctx.Response.ContentType = ContentType
        ctx.Response.ContentLength64 = data.Length
        ctx.Response.OutputStream.Write(data, 0, data.Length)
        ctx.Response.Close()
    End Sub

    Private Sub NotFound(ByVal ctx As HttpListenerContext)
        ctx.Response.StatusCode = 404
        ctx.Response.Close()
    End Sub
End Module
