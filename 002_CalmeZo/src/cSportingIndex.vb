' Scrapes cricket spread-betting meetings, their markets and live buy/sell prices from a betting
' website. CSIMeetings.Fetch downloads the meetings page synchronously and builds one CSIMeeting
' for each accepted meeting link. Each CSIMeeting loads its own page asynchronously through
' FetchMarkets, rebuilds Markets and raises EventsFetched. FetchRates then reads a JSONP price
' feed for the meeting key, updates the CSIMarket entries whose keys match and raises
' RatesFetched. ParseRates walks Markets, so EventsFetched has to arrive before rates are fetched.
Imports NetServ.Net.Json
Imports HtmlAgilityPack
Imports System.Security.Cryptography
Imports System.IO
Imports System.Text

''' <summary>
''' One market's state; ParseRates finds it by Key and overwrites its prices and flags.
''' </summary>
Public Class CSIMarket

    Public Key As String
    Public Name As String

    ''' <summary>
    ''' Set from the feed Status: "OK" gives live and not suspended, "SU" gives live and suspended,
    ''' and any other status clears Live.
    ''' </summary>
    Public Live As Boolean

    Public SoFar As String

    ''' <summary>
    ''' Filled through Val, so a price such as "102.5" becomes a whole number when it is stored.
    ''' </summary>
    Public Buy As Integer
    Public Sell As Integer

    Public Suspended As Boolean

End Class

Public Class CSIMeeting

    Public Key As String
    Public Name As String
    Public URL As String

    ''' <summary>
    ''' Nothing until the wc1 handler runs; each page load replaces the list instead of merging into
    ''' it.
    ''' </summary>
    Public Markets As List(Of CSIMarket)

    Public Event EventsFetched()
    Public Event RatesFetched()

    ''' <summary>
    ''' Separate clients let a page load and a price poll be in flight at the same time.
    ''' </summary>
    Private WithEvents wc1 As CWebClient
    Private WithEvents wc As CWebClient

    Public Overrides Function ToString() As String
        Return Name
    End Function

    Public Sub FetchMarkets()
        Try
            ' URL is the site-relative path taken from the meetings page; any exception here,
            ' including one from a client that is already busy, is swallowed.
            wc1.DownloadStringAsync(New Uri("https://www.sportingindex.com" & URL))
        Catch ex As Exception
        End Try

    End Sub

    Public Sub FetchRates()
        ' Skips this poll while the previous price request is still outstanding.
        If Not wc.IsBusy Then
            Try
                wc.DownloadStringAsync(New Uri("https://livepricing.sportingindex.com/LivePricing.svc/jsonp/GetLivePricesByMeeting?meetingKey=" & Key & "&callback=_jqjsp"))
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub ParseRates(ByVal data As String)
        ' Removes the JSONP wrapper: "_jqjsp(" is 7 characters and the trailing ");" is 2, so
        ' "_jqjsp({..});" becomes "{..}".
        data = data.Substring(7, data.Length - 9)

        Dim sr As New IO.StringReader(data)
        Dim jp As New JsonParser(sr, True)
        Dim json As Object = jp.ParseObject()
        Dim l As Object = json("Markets")

        ' Every market is reset first, so a market missing from the feed ends this pass not live.
        For Each m In Markets
            m.Live = False
        Next

        For Each item In l
            For Each ix In Markets
                If ix.Key = item("Key") Then
                    ix.Buy = Val(item("Buy").ToString)
                    ix.Sell = Val(item("Sell").ToString)
                    ix.SoFar = item("SoFar").ToString

                    ' A missing Status throws here and is caught, which leaves the new prices in
                    ' place and Live still false.
                    Try
                        Dim Status As String = item("Status").ToString
                        If Status = "OK" Then
                            ix.Live = True
                            ix.Suspended = False
                            ' Narrows wide spreads: Buy 110 and Sell 100 (gap 10) become 108/102,
                            ' Buy 105 and Sell 100 (gap 5) become 103/100, and gaps of 3 or less
                            ' stay as they are.
                            If (ix.Buy - ix.Sell) > 6 Then
                                ix.Buy -= 2
                                ix.Sell += 2
                            ElseIf (ix.Buy - ix.Sell) > 3 Then
                                ix.Buy -= 2
                            End If
                        ElseIf Status = "SU" Then
                            ix.Live = True
                            ix.Suspended = True
                            ix.SoFar = ix.SoFar
                        Else
                            ix.Live = False
                        End If
                    Catch ex As Exception
                    End Try

                End If

            Next
        Next

        RaiseEvent RatesFetched()

    End Sub

    Public Sub New()
        wc = New CWebClient
        wc.TimeOut = 10000

        wc1 = New CWebClient
        wc1.TimeOut = 10000
    End Sub

    Private Sub wc_DownloadStringCompleted(sender As Object, e As System.Net.DownloadStringCompletedEventArgs) Handles wc.DownloadStringCompleted
        ' e.Result throws if the download failed or was cancelled.
        ParseRates(e.Result)
    End Sub

    Private Sub wc1_DownloadStringCompleted(sender As Object, e As System.Net.DownloadStringCompletedEventArgs) Handles wc1.DownloadStringCompleted
        Dim hdoc As New HtmlDocument
        Dim data As String = e.Result
        Dim start, ended As Integer

        ' Parses only the prices block, cut off just before the next closing section tag.
        start = data.IndexOf("<div class=""prices")
        ended = data.IndexOf("</section>", start + 10)

        Dim s As String = data.Substring(start, ended - start - 1)
        hdoc.LoadHtml(s)

        Dim nodes As HtmlNodeCollection = hdoc.DocumentNode.SelectNodes("//li[@data-key]")
        ' An empty collection replaces Nothing when no item has a data-key, so Markets ends up
        ' empty rather than Nothing.
        If nodes Is Nothing Then nodes = New HtmlNodeCollection(Nothing)

        Dim c As Object

        Markets = New List(Of CSIMarket)
        For Each msg As HtmlNode In nodes
            c = msg.Attributes("class")
            If c IsNot Nothing AndAlso c.value = "message" Then
                Continue For
            End If
            Dim key As String = msg.Attributes("data-key").Value
            Dim n As String = msg.InnerText.Trim

            ' Drops markets whose name contains " Index" or "Ups" after its first character.
            If n.IndexOf(" Index") > 0 Or n.IndexOf("Ups") > 0 Then
                Continue For
            End If

            Dim o As New CSIMarket
            o.Name = n
            o.Key = key
            o.Live = False
            Markets.Add(o)
        Next

        RaiseEvent EventsFetched()
    End Sub
End Class

Public Class CSIMeetings
    Public Meetings As List(Of CSIMeeting)
    Private WithEvents wc As CWebClient


    ''' <summary>
    ''' Unlike the meeting calls, this one blocks. A failed download leaves Meetings unchanged,
    ''' while a failure during parsing leaves the list rebuilt only partly.
    ''' </summary>
    Public Sub Fetch()
        Try
            Dim addr As String = "https://www.sportingindex.com/spread-betting/cricket/"
            Dim s As String = wc.DownloadString(addr)
            ParseData(s)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub New()
        wc = New CWebClient
        wc.TimeOut = 5000
    End Sub

    Private Sub ParseData(ByVal data As String)
        Dim hdoc As New HtmlDocument
        Dim start, ended As Integer

        Meetings = New List(Of CSIMeeting)

        start = data.IndexOf("<table class=""meetingTable"">")
        ended = data.IndexOf("</table>", start + 10)

        Dim s As String = data.Substring(start, (ended + 5) - start)
        hdoc.LoadHtml(s)

        Dim nodes As HtmlNodeCollection = hdoc.DocumentNode.SelectNodes("//a[@data-meeting]")

        Dim c As Object

        For Each msg As HtmlNode In nodes
            c = msg.Attributes("class")
            If c IsNot Nothing AndAlso c.Value = "header" Then
                Continue For
            End If

            Dim key As String = msg.Attributes("data-meeting").Value
            Dim name As String = msg.Attributes("ga-label").Value
            ' The meeting page path comes from the first gatracking anchor under the link's
            ' grandparent element.
            Dim url As String = msg.ParentNode.ParentNode.SelectSingleNode("descendant::a[@class='gatracking']").Attributes("href").Value

            If name.Contains("Match Specials") Then
                Continue For
            End If


            ' A name with "(" after its first character is kept only if the third character after
            ' the bracket is "." and is cut before the bracket. For example, "X (12.5)" becomes "X
            ' " and "X (abc)" is skipped.
            Dim pos As Integer = name.IndexOf("(")
            If pos > 0 Then
                If pos + 3 < name.Length AndAlso name.Substring(pos + 3, 1) = "." Then
                    name = name.Substring(0, pos)
                Else
                    Continue For
                End If

            End If

            Dim m As New CSIMeeting
            m.Key = key
            m.Name = name
            m.URL = url
            Meetings.Add(m)


        Next

    End Sub


    ''' <summary>
    ''' Produces the MD5 of the UTF-8 bytes as 32 uppercase hex characters, two for each byte.
    ''' </summary>
    Public Function GetMD5Hash(ByVal theInput As String) As String
        Using hasher As MD5 = MD5.Create()
            Dim dbytes As Byte() = hasher.ComputeHash(Encoding.UTF8.GetBytes(theInput))

            Dim sBuilder As New StringBuilder()

            For n As Integer = 0 To dbytes.Length - 1
                sBuilder.Append(dbytes(n).ToString("X2"))
            Next n

            Return sBuilder.ToString()
        End Using
    End Function


End Class
