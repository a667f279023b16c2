' Stand-in for the NetServ.Net.Json library (JsonObject, JsonArray, JsonParser, JsonWriter), which no
' package registry serves; reading and writing JSON text are handed on to Newtonsoft.Json.
Imports System.IO
Imports Newtonsoft.Json

Namespace Global.NetServ.Net.Json

    ''' <summary>
    ''' A JSON object whose members keep the order they were added in. Values are plain .NET values:
    ''' String, Long for whole numbers, Decimal for other numbers, Boolean, Nothing for null, and
    ''' JsonObject or JsonArray.
    ''' </summary>
    Public Class JsonObject
        Private ReadOnly mItems As New System.Collections.Specialized.OrderedDictionary(StringComparer.Ordinal)

        ''' <summary>
        ''' A missing name reads as Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return mItems(name)
            End Get
        End Property

        ''' <summary>
        ''' A name already present throws ArgumentException.
        ''' </summary>
        Public Sub Add(ByVal name As String, ByVal value As Object)
            mItems.Add(name, value)
        End Sub

        Public Sub Clear()
            mItems.Clear()
        End Sub

        Public Sub Write(ByVal writer As JsonWriter)
            writer.Write(Me)
        End Sub

        Friend ReadOnly Property Members As System.Collections.IDictionaryEnumerator
            Get
                Return mItems.GetEnumerator()
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A JSON array; its items are values as in JsonObject.
    ''' </summary>
    Public Class JsonArray
        Inherits List(Of Object)
    End Class

    Public Class JsonParser
        Private ReadOnly mReader As TextReader
        Private ReadOnly mOwnsReader As Boolean

        ''' <summary>
        ''' With ownsReader the reader is closed once an object has been parsed.
        ''' </summary>
        Public Sub New(ByVal reader As TextReader, ByVal ownsReader As Boolean)
            mReader = reader
            mOwnsReader = ownsReader
        End Sub

        ''' <summary>
        ''' Reads one JSON object; text that is not an object, or ends early, throws
        ''' JsonReaderException. Strings that look like dates stay strings.
        ''' </summary>
        Public Function ParseObject() As JsonObject
            Using rd As New JsonTextReader(mReader)
                rd.CloseInput = mOwnsReader
                rd.DateParseHandling = DateParseHandling.None
                rd.FloatParseHandling = FloatParseHandling.Decimal
                ReadToken(rd)
                If rd.TokenType <> JsonToken.StartObject Then Throw New JsonReaderException("A JSON object was expected.")
                Return CType(ReadValue(rd), JsonObject)
            End Using
        End Function

        Private Shared Sub ReadToken(ByVal rd As JsonTextReader)
            Do
                If Not rd.Read() Then Throw New JsonReaderException("Unexpected end of JSON text.")
            Loop While rd.TokenType = JsonToken.Comment
        End Sub

        ''' <summary>
        ''' Reads the value that starts at the current token.
        ''' </summary>
        Private Shared Function ReadValue(ByVal rd As JsonTextReader) As Object
            Select Case rd.TokenType
                Case JsonToken.StartObject
                    Dim obj As New JsonObject
                    ReadToken(rd)
                    Do While rd.TokenType <> JsonToken.EndObject
                        Dim name As String = CStr(rd.Value)
                        ReadToken(rd)
                        obj.Add(name, ReadValue(rd))
                        ReadToken(rd)
                    Loop
                    Return obj
                Case JsonToken.StartArray
                    Dim arr As New JsonArray
                    ReadToken(rd)
                    Do While rd.TokenType <> JsonToken.EndArray
                        arr.Add(ReadValue(rd))
                        ReadToken(rd)
                    Loop
                    Return arr
                Case JsonToken.Null, JsonToken.Undefined
                    Return Nothing
                Case Else
                    Return rd.Value
            End Select
        End Function
    End Class

    Public Class JsonWriter
        Private ReadOnly mWriter As JsonTextWriter

        ''' <summary>
        ''' With ownsWriter, closing the underlying JSON writer also closes the text writer.
        ''' </summary>
        Public Sub New(ByVal writer As TextWriter, ByVal ownsWriter As Boolean)
            mWriter = New JsonTextWriter(writer)
            mWriter.CloseOutput = ownsWriter
        End Sub

        ''' <summary>
        ''' Writes a value and flushes it to the text writer.
        ''' </summary>
        Friend Sub Write(ByVal value As Object)
            WriteValue(value)
            mWriter.Flush()
        End Sub

        Private Sub WriteValue(ByVal value As Object)
            If TypeOf value Is JsonObject Then
                mWriter.WriteStartObject()
                Dim members As System.Collections.IDictionaryEnumerator = CType(value, JsonObject).Members
                Do While members.MoveNext()
                    mWriter.WritePropertyName(members.Key)
                    WriteValue(members.Value)
                Loop
                mWriter.WriteEndObject()
            ElseIf TypeOf value Is JsonArray Then
                mWriter.WriteStartArray()
                For Each v As Object In CType(value, JsonArray)
                    WriteValue(v)
                Next
                mWriter.WriteEndArray()
            Else
                ' Strings, numbers, Boolean, dates, and Nothing or DBNull as null.
                mWriter.WriteValue(value)
            End If
        End Sub
    End Class

End Namespace
