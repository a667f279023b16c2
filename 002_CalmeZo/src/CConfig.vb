''' <summary>
''' Reads and writes named string settings kept in the CONFIG table, caching each value in a
''' per-instance dictionary so a name is queried at most once. The default property loads a value on
''' first read and writes through to the table on set, and DateValue shares that cache before
''' parsing. SetDefault goes straight to the table and does not touch the cache.
''' </summary>
Public Class CConfig
    Private m_Items As New Dictionary(Of String, String)
    Default Public Property Item(ByVal sName As String) As String
        Get
            If Not m_Items.ContainsKey(sName) Then
                ' Single quotes in the name are doubled so it embeds as one SQL string literal.
                Dim oItem As String = GetQryResult(Conn, "SELECT CVALUE FROM CONFIG WHERE CNAME='" & Replace(sName, "'", "''") & "'", Nothing)
                ' A result of Nothing is cached as an empty string, so a missing name is not
                ' queried again.
                If oItem Is Nothing Then
                    oItem = ""
                End If
                m_Items.Add(sName, oItem)
            End If
            Return m_Items.Item(sName)
        End Get
        Set(ByVal value As String)
            If m_Items.ContainsKey(sName) Then
                m_Items.Item(sName) = value
            Else
                m_Items.Add(sName, value)
            End If
            Dim sSQL As String
            ' Upsert keyed on CNAME: updates the row with this name if present, otherwise inserts
            ' it.
            sSQL = "UPDATE OR INSERT INTO CONFIG (CNAME,CVALUE) VALUES ('" & Replace(sName, "'", "''") & "'," & mMain.FmtFBStr(value) & ") MATCHING (CNAME)"
            ExecuteImmediate(Conn, sSQL, Nothing)
        End Set
    End Property
    Public ReadOnly Property DateValue(ByVal sName As String) As Date?
        Get
            Dim oItem As String
            If m_Items.ContainsKey(sName) Then
                oItem = m_Items.Item(sName)
            Else
                oItem = GetQryResult(Conn, "SELECT CVALUE FROM CONFIG WHERE CNAME='" & Replace(sName, "'", "''") & "'", Nothing)
                If oItem Is Nothing Then oItem = ""
                m_Items.Add(sName, oItem)
            End If
            Try
                ' ParseExact throws on any other shape, including an empty string, so the catch
                ' returns Nothing; "05/03/2024" gives 5 March 2024.
                Return Date.ParseExact(oItem, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    Public Sub SetDefault(ByVal sName As String, ByVal sValue As String)
        ' Inserts only when no row exists, so an existing value is never overwritten.
        If GetQryResultN(Conn, "SELECT COUNT(*) FROM CONFIG WHERE CNAME='" & Replace(sName, "'", "''") & "'", Nothing) = 0 Then
            Dim sSQL As String
            sSQL = "INSERT INTO CONFIG (CNAME,CVALUE) VALUES ('" & Replace(sName, "'", "''") & "'," & mMain.FmtFBStr(sValue) & ")"
            ExecuteImmediate(Conn, sSQL, Nothing)
        End If
    End Sub
End Class
