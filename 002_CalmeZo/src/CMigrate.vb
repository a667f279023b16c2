' Copies a fixed list of local database tables to a remote service as JSON, one table at a time.
' Start sets the client id and batch size and then calls ConvertTable once for each table, in the
' listed order. ConvertTable turns each row into a JSON object through DataRow2JSON and passes the
' rows on in batches to UploadData, which wraps each batch with the table name, collection name,
' client id and row range and posts it. wc, clientid and MaxRec are set only in Start, so
' ConvertTable needs Start to have run first.
Imports NetServ.Net.Json
Imports System.IO
Imports System.Net.Mail
Public Class CMigrate
    Dim wc As CWebClient
    Dim clientid As Integer
    Dim MaxRec As Integer
    Public Sub New()

    End Sub

    Public Sub Start()
        wc = New CWebClient
        clientid = 1001
        MaxRec = 1000
        ' Arguments are positional: "GroupID" is the sort column and "GroupType=1" the filter, so
        ' the same GroupMaster table feeds two collections split by group type.
        ConvertTable("PGroup", "GroupMaster", "GroupID", "GroupType=1")
        ConvertTable("PMaster", "PartyMaster", "PartyID")
        ConvertTable("TGroup", "GroupMaster", "GroupID", "GroupType=2")
        ConvertTable("TMaster", "TeamMaster", "TeamID")
        ConvertTable("PlMaster", "PlayerMaster", "PlayerID")

        Dim selqry As String
        selqry = "SELECT A.*,T1.TEAMNAME AS TEAM1NAME,T2.TEAMNAME AS TEAM2NAME FROM MATCHMAIN A INNER JOIN TEAMMASTER T1 ON A.TEAM1=T1.TEAMID INNER JOIN TEAMMASTER T2 ON A.TEAM2=T2.TEAMID ORDER BY A.MATCHDATE,A.MATCHID"
        ' The custom query joins both team names onto each match row so that DataRow2JSON can
        ' build the match name from Team1Name and Team2Name.
        ConvertTable("MMain", "MatchMain", "MatchID", , selqry)
        ConvertTable("MTrans", "MatchTrans", "TransID")
        ConvertTable("MBook", "MatchBook", "MatchID")
        ConvertTable("MPPt", "MatchPPt", "MatchID")
        ConvertTable("MTally", "MatchTally", "MatchID")
        ConvertTable("SMain", "SessionMain", "SessionID")
        ConvertTable("STrans", "SessionTrans", "TransID")
        ConvertTable("KMain", "KhaddaMain", "MatchID")
        ConvertTable("KTrans", "KhaddaTrans", "TransID")
        ConvertTable("MtMain", "MeterMain", "MatchID")
        ConvertTable("MtTrans", "MeterTrans", "TransID")
        ConvertTable("PlMain", "PlayerMain", "MatchID")
        ConvertTable("PlTrans", "PlayerTrans", "TransID")
        ConvertTable("CMain", "CupMain", "CupID")
        ConvertTable("CTrans", "CupTrans", "TransID")


        ConvertTable("VMain", "AcTransMaster", "TransID")
        ConvertTable("VTrans", "AcTransDetail", "TransID")

        ConvertTable("EMail", "EMailList", "ID")
        ConvertTable("MFinal", "MFinals", "MDate")
        ConvertTable("Config", "Config", "CName")
        MsgBox("Done")
    End Sub

    ''' <summary>
    ''' Builds "SELECT * FROM table [WHERE cnd] [ORDER BY ordby]" unless SelQry is given, in which
    ''' case cnd and ordby are ignored. Rows are posted in batches of MaxRec with 1-based inclusive
    ''' ranges. With 2500 rows and MaxRec 1000 the batches cover 1 to 1000, 1001 to 2000 and 2001 to
    ''' 2500. An empty table posts nothing.
    ''' </summary>
    Public Sub ConvertTable(ByVal collname As String, ByVal tblName As String, Optional ByVal ordby As String = "", Optional ByVal cnd As String = "", Optional SelQry As String = "")
        Dim jsonarr As New JsonArray
        Dim reccount As Integer = 1
        Dim i As Integer
        Dim rec As JsonObject
        Using mtbl As New DataTable
            If String.IsNullOrEmpty(SelQry) Then
                SelQry = "SELECT * FROM " & tblName
                If Not String.IsNullOrEmpty(cnd) Then SelQry = SelQry & " WHERE " & cnd
                If Not String.IsNullOrEmpty(ordby) Then SelQry = SelQry & " ORDER BY " & ordby
            End If

            mProc2.FillTable(mMain.Conn, SelQry, mtbl, Nothing)

            For Each mrow As DataRow In mtbl.Rows
                rec = DataRow2JSON(mrow, True)
                jsonarr.Add(rec)
                i = i + 1
                If jsonarr.Count >= MaxRec Then
                    UploadData(tblName, collname, jsonarr, reccount, i)
                    ' UploadData clears jsonarr, so the count starts again and the next batch
                    ' begins at the row after i.
                    reccount = i + 1
                End If
            Next
        End Using
        ' Sends the last partial batch. A full final batch has already been sent and cleared, so
        ' it is not sent twice.
        If jsonarr.Count > 0 Then UploadData(tblName, collname, jsonarr, reccount, i)
    End Sub

    Private Sub UploadData(ByVal tblname As String, ByVal collname As String, ByVal mrows As JsonArray, ByVal ifrom As Integer, ByVal ito As Integer)
        Dim sr As New StringWriter
        Dim sw As New JsonWriter(sr, True)
        Dim rec As New JsonObject
        With rec
            .Add("tblname", tblname)
            .Add("collname", collname)
            .Add("clientid", clientid)
            .Add("rows", mrows)
            .Add("from", ifrom)
            .Add("to", ito)
            ' The envelope is serialized before the clear below, which lets the caller reuse the
            ' same row array for the next batch.
            .Write(sw)
        End With
        mrows.Clear()
        rec.Clear()
        With wc
            .Headers("Content-Type") = "application/json"
            ' Nothing here catches upload errors, so a failed post stops Start partway through its
            ' table list.
            .UploadString("http://localhost:8001/svc/migrate-old-data", sr.ToString)
        End With
        sr.Close()
    End Sub

    ''' <summary>
    ''' Loads rows that match cnd and converts them without a client id. It then attaches them to
    ''' mrec as an array under arname, which is an empty array when no row matches.
    ''' </summary>
    Public Sub AddDetailRows(ByVal mrec As JsonObject, ByVal arname As String, ByVal tblname As String, ByVal cnd As String, Optional ByVal ordby As String = "")
        Dim mrows As New JsonArray
        Dim rec As JsonObject
        Using mtbl As New DataTable
            Dim selQry As String = "SELECT * FROM " & tblname & " Where " & cnd
            If Not String.IsNullOrEmpty(ordby) Then selQry = selQry & " ORDER BY " & ordby

            mProc2.FillTable(mMain.Conn, selQry, mtbl, Nothing)

            For Each mrow As DataRow In mtbl.Rows
                rec = DataRow2JSON(mrow, False)
                mrows.Add(rec)
            Next
        End Using
        mrec.Add(arname, mrows)
    End Sub

    ''' <summary>
    ''' Keys are the column names in lower case. DBNull values, empty strings and numeric zeros are
    ''' left out of the object. Dates become "yyyy-MM-dd" strings, so any time of day is dropped.
    ''' Decimals pass through Double and, when not zero, back to Decimal, e.g. 12.50 becomes 12.5.
    ''' </summary>
    Public Function DataRow2JSON(ByVal dRow As DataRow, ByVal add_clientid As Boolean) As JsonObject
        Dim mrec As New JsonObject
        Dim rfield As String
        Dim mval As Object
        If add_clientid Then mrec.Add("clientid", clientid)
        For Each mcol As DataColumn In dRow.Table.Columns
            rfield = mcol.ColumnName.ToLower
            mval = dRow(mcol.ColumnName)
            If TypeOf (mval) Is Decimal Then
                mval = CDbl(mval)
            ElseIf TypeOf (mval) Is DBNull Then
                Continue For
            ElseIf TypeOf (mval) Is DateTime Then
                mval = CDate(mval).ToString("yyyy-MM-dd")
            End If
            If TypeOf (mval) Is String Then
                If mval = "" Then
                    Continue For
                End If
            Else
                If isNumber(mval) Then
                    If mval = 0 Then
                        Continue For
                    Else
                        If TypeOf (mval) Is Double Then
                            mval = CDec(mval)
                        End If
                    End If
                End If
            End If
            If mval IsNot Nothing Then
                ' Requires the row to have Team1Name and Team2Name columns, which the MatchMain
                ' query supplies. For teams A and B this gives "A V/S B".
                If rfield = "matchname" Then mval = dRow("Team1Name") & " V/S " & dRow("Team2Name")
                mrec.Add(rfield, mval)
            End If
        Next
        Return mrec
    End Function

    ''' <summary>
    ''' The match is on the exact runtime type, so Byte, SByte and Boolean values do not count as
    ''' numbers and a zero of those types is kept. The Static list is filled on the first call and
    ''' kept for later calls.
    ''' </summary>
    Private Function isNumber(ByVal value As Object) As Boolean
        Static _numericTypes As List(Of Type)
        If _numericTypes Is Nothing Then
            _numericTypes = New List(Of Type)

            _numericTypes.Add(GetType(Double))
            _numericTypes.Add(GetType(Single))
            _numericTypes.Add(GetType(Decimal))

            _numericTypes.Add(GetType(Int16))
            _numericTypes.Add(GetType(Int32))
            _numericTypes.Add(GetType(Int64))

            _numericTypes.Add(GetType(UInt16))
            _numericTypes.Add(GetType(UInt32))
            _numericTypes.Add(GetType(UInt64))

        End If

        Return _numericTypes.Contains(value.GetType)
    End Function

End Class
