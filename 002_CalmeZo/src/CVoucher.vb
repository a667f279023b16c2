' Holds one accounting voucher: a header record in AcTransMaster plus its detail lines in
' AcTransDetail, each line kept as a CVoucherRow in an in-memory list. Load reads the header by
' TransID, then reads the detail lines joined to PartyMaster for the party name, and falls back to
' a blank voucher when no header exists. Save and Delete write through the Firebird connection
' Conn. They work either inside the caller's transaction in Trn or inside one they open and finish
' themselves. Row amounts are signed, and CVoucherRow splits each into a debit or credit view.
Imports FirebirdSql.Data.FirebirdClient
Public Class CVoucher

#Region "PROPERTIES"
#Region " BOOK"
    Private _TransID As Integer
    Public Property TransID() As Integer
        Get
            Return _TransID
        End Get
        Set(ByVal value As Integer)
            _TransID = value
        End Set
    End Property
#End Region

#Region "MatchID"
    Private _MatchID As Integer
    Public Property MatchID() As Integer
        Get
            Return _MatchID
        End Get
        Set(ByVal value As Integer)
            _MatchID = value
        End Set
    End Property
#End Region

#Region "CupID"
    Private _CupID As Integer
    Public Property CupID() As Integer
        Get
            Return _CupID
        End Get
        Set(ByVal value As Integer)
            _CupID = value
        End Set
    End Property
#End Region
#Region "TeamID"
    Private _TeamID As Integer
    Public Property TeamID() As Integer
        Get
            Return _TeamID
        End Get
        Set(ByVal value As Integer)
            _TeamID = value
        End Set
    End Property
#End Region
#Region " Book Property"
    Private _Book As String
    Public Property Book() As String
        Get
            Return _Book
        End Get
        Set(ByVal value As String)
            _Book = value
        End Set
    End Property
#End Region
#Region " _TransSrc Property"
    Private _TransSrc As Integer
    Public Property TransSrc() As Integer
        Get
            Return _TransSrc
        End Get
        Set(ByVal value As Integer)
            _TransSrc = value
        End Set
    End Property
#End Region
#Region " TransDate Property"
    Private _Date As Date
    Public Property [Date]() As Date
        Get
            Return _Date
        End Get
        Set(ByVal value As Date)
            _Date = value
        End Set
    End Property
#End Region
#Region "TRANSACTION"
    ''' <summary>
    ''' When set, Load, Save and Delete run inside this transaction and Save leaves commit and
    ''' rollback to its owner; when Nothing, Save and Delete open their own on Conn.
    ''' </summary>
    Private _Trn As FbTransaction
    Public Property Trn() As FbTransaction
        Get
            Return _Trn
        End Get
        Set(ByVal value As FbTransaction)
            _Trn = value
        End Set
    End Property
#End Region
#End Region

#Region "METHODS"
    Public Sub New()
        Init(0)
    End Sub

    Public Sub New(ByVal TransID As Integer)
        Init(TransID)
    End Sub
    ''' <summary>
    ''' The list is created before loading so Load can fill it; a nonzero id loads at once using
    ''' Trn, which from either constructor is still Nothing.
    ''' </summary>
    Private Sub Init(ByVal TransID As Integer)
        Me.TransID = 0
        Me.TransSrc = 0
        m_Rows = New List(Of CVoucherRow)
        If TransID <> 0 Then
            Me.Load(TransID)
        End If
    End Sub

    ''' <summary>
    ''' Header fields and lines are reset and the voucher is marked new, while Date, TransSrc and
    ''' Trn keep their current values.
    ''' </summary>
    Sub NewVoucher()
        'Create new blank voucher 
        m_Rows.Clear()
        Me.Book = ""
        Me.TransID = 0
        Me.MatchID = 0
        Me.CupID = 0
        Me.TeamID = 0
        m_New = True
    End Sub

    Sub Load(ByVal TransID As Object)
        'loads the whole voucher
        Using dtM As New DataTable
            FillTable(Conn, "Select TransID,TransDate,Book,MatchID,CupID,TransSrc,TeamID from AcTransMaster where TransID=" & TransID, dtM, Trn)
            ' A missing header turns this object into a blank new voucher instead of raising an
            ' error.
            If dtM.Rows.Count > 0 Then
                Me.TransID = TransID
                Me.Book = dtM.Rows(0).Item("Book")
                Me.MatchID = Convert.ToInt32(eNullN(dtM.Rows(0).Item("MatchID")))
                Me.CupID = Convert.ToInt32(eNullN(dtM.Rows(0).Item("CupID")))
                Me.TransSrc = Convert.ToInt32(eNullN(dtM.Rows(0).Item("TransSrc")))
                Me.TeamID = Convert.ToInt32(eNullN(dtM.Rows(0).Item("TeamID")))

                m_Rows.Clear()
                Using dtD As New DataTable
                    FillTable(Conn, "Select a.PartyID,a.SubID,a.Narration,a.Amt,c.Party,a.EntryOK,a.UUID,a.Status from AcTransDetail a Inner Join PartyMaster c on a.PartyID=c.PartyID where a.TransID=" & TransID, dtD, Trn)

                    If dtD.Rows.Count > 0 Then
                        Dim ndx As Integer
                        Dim CNew As CVoucherRow
                        For ndx = 0 To dtD.Rows.Count - 1
                            CNew = New CVoucherRow(dtD.Rows(ndx).Item("SubID"), dtD.Rows(ndx).Item("PartyID"), dtD.Rows(ndx).Item("Narration"), dtD.Rows(ndx).Item("Amt"), dtD.Rows(ndx).Item("Party"))

                            ' A null EntryOK leaves the constructor default of "N" in place.
                            If Not IsDBNull(dtD.Rows(ndx).Item("EntryOK")) Then CNew.EntryOK = dtD.Rows(ndx).Item("EntryOK")
                            CNew.UUID = eNull(dtD.Rows(ndx).Item("UUID"))
                            CNew.Status = eNull(dtD.Rows(ndx).Item("Status"))
                            m_Rows.Add(CNew)
                        Next
                    End If
                End Using
                m_New = False
            Else
                Me.NewVoucher()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Returns True on success; any failure is rethrown after rolling back a transaction this
    ''' method opened, so False is never returned.
    ''' </summary>
    Function Save() As Boolean
        Dim MTrn As FbTransaction
        If Trn Is Nothing Then MTrn = Conn.BeginTransaction Else MTrn = Trn
        Try
            ' A zero TransID means unsaved, so a fresh id is drawn from GetUniqueID inside the
            ' same transaction before anything is written.
            If Me.TransID = 0 Then TransID = GetUniqueID(Conn, MTrn, "UniqueID")

            ' Update OR Insert with Matching (TransID) lets one statement serve both a first save
            ' and a re-save. The header PartyID comes from the first line, so at least one row
            ' must exist; with an empty list m_Rows(0) throws and the transaction is rolled back.
            ExecuteImmediate(Conn, "Update OR Insert into AcTransMaster (TransID,TransDate,Book,TransSrc,PartyID,MatchID,CupID,TeamID,RevFlag) values (" & TransID & "," & FmtFbDate(Me.Date) & ",'" & Replace(Book, "'", "''") & "'," & TransSrc & "," & m_Rows(0).PartyID & "," & MatchID & "," & CupID & "," & TeamID & ",'Y') Matching (TransID)", MTrn)

            'Delete all the records 
            DeleteRecords("AcTransDetail", "TransID=" & Me.TransID, MTrn)
            Dim ndx As Integer
            ' Detail lines are replaced wholesale. Zero-amount lines are skipped, but SrNo still
            ' follows list position, so amounts 100, 0, -100 are stored with SrNo 1 and 3.
            For ndx = 0 To m_Rows.Count - 1
                If m_Rows(ndx).Amount <> 0 Then
                    ExecuteImmediate(Conn, "Insert into AcTransDetail (TransID,SubID,SrNo,PartyID,Narration,Amt,EntryOK,Status,UUID,RevFlag) values (" & TransID & "," & m_Rows(ndx).SubID & "," & ndx + 1 & "," & m_Rows(ndx).PartyID & "," & FmtFBStr(m_Rows(ndx).Narration) & "," & m_Rows(ndx).Amount & ",'" & m_Rows(ndx).EntryOK & "','" & Replace(m_Rows(ndx).Status, "'", "''") & "','" & Replace(m_Rows(ndx).UUID, "'", "''") & "','Y')", MTrn)
                End If
            Next

            ' Only a transaction opened here is committed.
            If Trn Is Nothing Then MTrn.Commit()
        Catch
            If Trn Is Nothing Then MTrn.Rollback()
            Throw
        End Try
        Return True
    End Function

    Public Sub Delete()
        If Me.TransID <> 0 Then
            Dim MTrn As FbTransaction
            If Trn Is Nothing Then MTrn = Conn.BeginTransaction Else MTrn = Trn
            Try
                ' Detail lines are removed before the header they belong to.
                DeleteRecords("ACTRANSDETAIL", "TRANSID=" & Me.TransID, MTrn)
                DeleteRecords("ACTRANSMASTER", "TRANSID=" & Me.TransID, MTrn)
                If Trn Is Nothing Then MTrn.Commit()
            Catch ex As Exception
                ' Errors are shown to the user and swallowed, so the caller cannot tell a failed
                ' delete from a successful one; the rollback here also applies to a transaction
                ' supplied through Trn.
                MsgBox("Error occured while deleting voucher: " & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                MTrn.Rollback()
            End Try
        End If
    End Sub

#End Region

#Region "SERIES OF VOUCHER LINES"
    ''' <summary>
    ''' True after NewVoucher, including a Load that finds no header, and False after a successful
    ''' Load; a constructor without an id leaves it False.
    ''' </summary>
    Private m_New As Boolean 'Indicates a new voucher
    Public ReadOnly Property [New]() As Boolean
        Get
            Return Me.m_New
        End Get
    End Property

    ''' <summary>
    ''' Exposed directly through Rows, so callers add, edit and remove lines on the same list that
    ''' Save writes out.
    ''' </summary>
    Dim m_Rows As List(Of CVoucherRow)
    Public ReadOnly Property Rows() As List(Of CVoucherRow)
        Get
            Return m_Rows
        End Get
    End Property
    ''' <summary>
    ''' The returned count is the 1-based position of the new line, e.g. 3 after adding to a
    ''' two-line voucher.
    ''' </summary>
    Public Function AddBlankRow() As Integer
        Dim CNew As New CVoucherRow(0, 0, "", 0, "")
        m_Rows.Add(CNew)
        Return m_Rows.Count
    End Function
#End Region

End Class

Public Class CVoucherRow 'A specific row of the voucher
    Private m_Narration As String
    Private m_PartyName As String
    Private m_PartyID As Integer
    Private m_SubID As Integer
    Private m_Amt As Decimal
    ''' <summary>
    ''' Written to the database in quotes as a single character; both constructors start it at "N".
    ''' </summary>
    Public Property EntryOK As Char
    Private m_Status As String
    Public Property UUID As String

    Public Sub New()
        m_SubID = 0
        m_Narration = ""
        m_PartyName = ""
        m_PartyID = 0
        m_Amt = 0
        EntryOK = "N"c
        Me.m_Status = ""
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one sets UUID to an empty string but leaves
    ''' m_Status unset.
    ''' </summary>
    Public Sub New(ByVal iSubID As Integer, ByVal iPartyID As Integer, ByVal sNarrationID As String, ByVal dAmt As Decimal, ByVal sPartyName As String)
        m_SubID = iSubID
        m_PartyID = iPartyID
        m_Narration = sNarrationID
        m_Amt = dAmt
        m_PartyName = sPartyName
        EntryOK = "N"c
        UUID = ""
    End Sub

    Public Property Narration() As String
        Get
            Return m_Narration
        End Get
        Set(ByVal value As String)
            m_Narration = value
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Return m_Amt
        End Get
        Set(ByVal value As Decimal)
            m_Amt = value
        End Set
    End Property

    Public Property PartyName() As String
        Get
            Return m_PartyName
        End Get
        Set(ByVal value As String)
            m_PartyName = value
        End Set
    End Property

    Public Property PartyID() As Integer
        Get
            Return m_PartyID
        End Get
        Set(ByVal value As Integer)
            m_PartyID = value
        End Set
    End Property

    Public Property SubID() As Integer
        Get
            Return m_SubID
        End Get
        Set(ByVal value As Integer)
            m_SubID = value
        End Set
    End Property

    ''' <summary>
    ''' Positive amounts are debits: 150 reads as Debit 150, Credit 0.
    ''' </summary>
    Public ReadOnly Property Debit() As Decimal
        Get
            If m_Amt < 0 Then Return 0 Else Return m_Amt
        End Get
    End Property

    ''' <summary>
    ''' Negative amounts are credits shown as positive: -250 gives Credit 250, Debit 0, and zero
    ''' gives 0 for both.
    ''' </summary>
    Public ReadOnly Property Credit() As Decimal
        Get
            If m_Amt > 0 Then Return 0 Else Return -m_Amt
        End Get
    End Property

    Public Property Status() As String
        Get
            Return m_Status
        End Get
        Set(ByVal value As String)
            m_Status = value
        End Set
    End Property
End Class
