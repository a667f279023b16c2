' Polls a rate server for a session-rate snapshot and exposes it as public string fields plus a
' list of session entries. FetchRates starts an async download only when the client is idle and a
' server address is set. The completion handler passes the body to ParseData. ParseData parses an
' outer JSON envelope, decodes its "row" payload and parses that as a second JSON object.
' RatesFetched is raised only after the fields are filled, so handlers should read the fields
' inside that event.
Imports NetServ.Net.Json
Public Class CSessionRateFU

    Public Class T_SessionData
        Public Title As String
        Public Back As String
        Public Lay As String
    End Class

    Public CRR As String
    Public SRR As String
    Public RRR As String
    Public LastBall As String
    Public Score As String
    Public Recent As String
    Public Target As String
    Public Comm As String

    Public SessionData As List(Of T_SessionData)

    Public Event RatesFetched()
    Private WithEvents wc1 As CWebClient

    Public Sub New()
        wc1 = New CWebClient
        wc1.TimeOut = 10000
    End Sub

    Public Sub FetchRates()
        If Not wc1.IsBusy Then
            If Not String.IsNullOrEmpty(Rate_Server) Then
                wc1.DownloadStringAsync(New Uri(Rate_Server & "/fu/" & Rate_Loc & "/sget"))
            End If
        End If
    End Sub

    Private Sub wc1_DownloadStringCompleted(sender As Object, e As System.Net.DownloadStringCompletedEventArgs) Handles wc1.DownloadStringCompleted
        Dim data As String
        Try
            ' e.Result throws when the download failed or was cancelled; the empty string makes
            ' ParseData return at once and keep all earlier state.
            data = e.Result
        Catch ex As Exception
            data = ""
        End Try
        ParseData(data)
    End Sub

    Private Sub ParseData(ByVal data As String)
        Dim jsonParser As JsonParser
        Dim objVal As JsonObject
        Dim newObj As JsonObject
        Dim jsonArr As JsonArray
        Dim sr As IO.StringReader

        If data = "" Then Exit Sub
        ' The list is replaced before any parsing succeeds, so an unparsable body leaves
        ' SessionData empty while the scalar fields keep their previous values.
        SessionData = New List(Of T_SessionData)
        sr = New IO.StringReader(data)
        jsonParser = New JsonParser(sr, True)
        Try
            objVal = jsonParser.ParseObject
        Catch ex As Exception
            Exit Sub
        End Try

        If objVal("info").ToString = "ok" Then
            Try
                sr = New IO.StringReader(DecodeValue(objVal("row").ToString))
                jsonParser = New JsonParser(sr, True)
                newObj = jsonParser.ParseObject
            Catch ex As Exception
                Exit Sub
            End Try


            CRR = newObj("CRR").ToString
            SRR = newObj("SRR").ToString
            RRR = newObj("RRR").ToString
            Score = newObj("SCORE").ToString
            Recent = newObj("RECENT").ToString
            Comm = newObj("COMM").ToString
            Target = newObj("TARGET").ToString

            Try
                ' A missing or malformed Sessions array is swallowed; entries added before the
                ' failure stay, and RatesFetched still fires.
                jsonArr = newObj("Sessions")
                For Each objSesn As JsonObject In jsonArr
                    Dim o As New T_SessionData

                    o.Title = objSesn("Name").ToString
                    o.Back = objSesn("Back").ToString
                    o.Lay = objSesn("Lay").ToString
                    SessionData.Add(o)

                Next
            Catch ex As Exception
            End Try

            RaiseEvent RatesFetched()


        End If
        Exit Sub

    End Sub

    Private Function DecodeValue(ByVal value As String) As String
        ' The first two characters are dropped before Base64 decoding; a value shorter than two
        ' characters throws, and the caller's Try turns that into an early exit.
        Return System.Text.Encoding.ASCII.GetString(Convert.FromBase64String(value.Substring(2)))
    End Function

End Class
