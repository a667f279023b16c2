' Wraps single database rows for a match, a cup and a party in read-only objects, and adds a
' helper that turns a TextBox into a numeric entry field. CMatch, CCup and CParty each run one
' query through mProc2.FillTable on mMain.Conn in their constructor, keep the first row returned,
' and expose its columns through properties. CParty also goes back to the database for its
' balance, its latest Monday final date and its per-match limit check. Their Dispose only drops
' the held row. CNumInput hooks the TextBox's key, focus and validation events and reformats the
' text with a chosen format string.
Imports CalmeZo.mProc2
Imports System.IO

Public Class CMatch
    Implements IDisposable
    ''' <summary>
    ''' Holds the single MatchMain row joined with both team names; it stays Nothing if the
    ''' constructor finds no match.
    ''' </summary>
    Private m_DataRow As DataRow

    Public Sub New(ByVal MatchID As Integer)
        Using dt As New DataTable
            mProc2.FillTable(mMain.Conn, "Select a.*,t1.TeamName as TeamName1,t2.TeamName as TeamName2, a.win_team as Winner,a.abandon from MatchMain a Inner Join TeamMaster t1 on a.Team1=t1.TeamID Inner Join TeamMaster t2 on a.Team2=t2.TeamID where MatchID=" & MatchID, dt, Nothing)
            ' When no match exists the user is told and the constructor returns early, so dRow is
            ' Nothing and every other property would fail on its first column read; callers can
            ' test dRow first.
            If dt.Rows.Count = 0 Then
                MsgBox("Match not found")
                Exit Sub
            End If
            m_DataRow = dt.Rows(0)
        End Using
    End Sub

    Public ReadOnly Property dRow() As DataRow
        Get
            Return m_DataRow
        End Get
    End Property

    Public ReadOnly Property ID() As Integer
        Get
            Return dRow.Item("MatchID")
        End Get
    End Property
    Public ReadOnly Property MatchDate() As Date
        Get
            Return dRow.Item("MatchDate")
        End Get
    End Property
    Public ReadOnly Property DeclareDate() As Date
        Get
            Return dRow.Item("DeclareDate")
        End Get
    End Property
    Public ReadOnly Property MatchType() As String
        Get
            ' Choose is 1-based: a stored MatchType of 1 gives "One Day", 2 gives "Twenty-20", 3
            ' gives "Test Match" and 4 gives "T-10"; any other number gives Nothing, which
            ' MatchName then joins as empty text.
            Return Choose(m_DataRow.Item("MatchType"), "One Day", "Twenty-20", "Test Match", "T-10")
        End Get
    End Property

    Public ReadOnly Property MatchName() As String
        Get
            ' Example: teams "A" and "B" with MatchType 2 give "A vs. B  -  Twenty-20", with two
            ' spaces around the dash.
            Return m_DataRow.Item("TeamName1") & " vs. " & m_DataRow.Item("TeamName2") & "  -  " & MatchType
        End Get
    End Property

    Public ReadOnly Property TeamName1() As String
        Get
            Return m_DataRow.Item("TeamName1")
        End Get
    End Property

    Public ReadOnly Property TeamName2() As String
        Get
            Return m_DataRow.Item("TeamName2")
        End Get
    End Property

    Public ReadOnly Property IsTestMatch() As Boolean
        Get
            ' Type 3 is the same code that MatchType shows as "Test Match".
            If m_DataRow.Item("MatchType") = 3 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property GroundName() As String
        Get
            Return m_DataRow.Item("Ground") & ", " & m_DataRow.Item("Country")
        End Get
    End Property


    Public ReadOnly Property Declared() As Boolean
        Get
            ' Only an exact "Y" counts as declared; any other text gives False.
            If m_DataRow.Item("Declared") = "Y" Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property


    Public ReadOnly Property WonBy() As String
        Get
            ' A NULL winner column means no result yet, and it is reported as an empty string
            ' rather than a team name.
            If IsDBNull(m_DataRow.Item("Win_Team")) Then
                Return ""
            End If
            ' Win_Team 1 and 2 select the first or second team's name from the join.
            Select Case m_DataRow.Item("Win_Team")
                Case 1
                    Return m_DataRow.Item("TeamName1")
                Case 2
                    Return m_DataRow.Item("TeamName2")
                Case 3 And eNull(m_DataRow.Item("abandon")) = "Y"
                    Return "Abondon"
                Case Else
                    Return "Match Draw"
            End Select
        End Get
    End Property


#Region " IDisposable Support "
    ''' <summary>
    ''' Set after the first Dispose so that later calls skip the cleanup.
    ''' </summary>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Dropping the reference is the only cleanup; the DataTable itself was already
                ' disposed when the constructor's Using block ended.
                m_DataRow = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class

Public Class CCup
    Implements IDisposable
    ''' <summary>
    ''' Holds the one CupMain row for the requested cup.
    ''' </summary>
    Private m_DataRow As DataRow

    Public Sub New(ByVal CupID As Integer)

        Using dt As New DataTable
            mProc2.FillTable(mMain.Conn, "Select a.* from CupMain a where a.CupID=" & CupID, dt, Nothing)
            m_DataRow = dt.Rows(0)
        End Using
    End Sub

    Public ReadOnly Property dRow() As DataRow
        Get
            Return m_DataRow
        End Get
    End Property


    Public ReadOnly Property CupName() As String
        Get
            Return m_DataRow.Item("CupName")
        End Get
    End Property


#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Same cleanup as CMatch: only the row reference is released.
                m_DataRow = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class

''' <summary>
''' Attaches to an existing TextBox and restricts it to numeric entry: key presses are filtered, the
''' text is reformatted when the box loses focus, and non-numeric text blocks validation.
''' </summary>
Public Class CNumInput
    ''' <summary>
    ''' WithEvents lets the Handles clauses below receive this TextBox's events.
    ''' </summary>
    Private WithEvents m_TxtBox As TextBox
    Private m_Format As String
    ''' <summary>
    ''' True when the format string contains a decimal point; it is set only through the Format
    ''' property.
    ''' </summary>
    Private m_AllowDecial As Boolean
    Private m_AllowNegative As Boolean
    Private m_LastBackKey As Boolean

#Region " Constructors "
    Public Sub New(ByVal TxtBox As TextBox)
        ' Without a format, two decimal places are shown, so 5 becomes "5.00".
        Init(TxtBox, "#0.00")
    End Sub
    Public Sub New(ByVal TxtBox As TextBox, ByVal sFormat As String)
        Init(TxtBox, sFormat)
    End Sub
#End Region

#Region " Private Procedures "
    Private Sub Init(ByVal TxtBox As TextBox, ByVal sFormat As String)
        m_TxtBox = TxtBox
        m_AllowNegative = True
        ' Left-aligned boxes are switched to right alignment for numbers; centre-aligned ones are
        ' left as they are.
        If m_TxtBox.TextAlign = HorizontalAlignment.Left Then
            m_TxtBox.TextAlign = HorizontalAlignment.Right
        End If
        ' Assigned through the property rather than the field, so m_AllowDecial is set from the
        ' format at the same time.
        Format = sFormat
    End Sub

#End Region

#Region " Form Events "
    Private Sub m_TxtBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_TxtBox.KeyDown
        If e.KeyCode = Keys.Back Then m_LastBackKey = True
    End Sub

    Private Sub m_TxtBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles m_TxtBox.KeyPress
        Dim KeyChar As Char = e.KeyChar
        ' Setting e.Handled to True drops the character before it reaches the box.
        Select Case KeyChar
            Case "."
                ' With decimals allowed, a second point is rejected once the text already has one.
                If m_AllowDecial Then
                    If m_TxtBox.Text.Contains(".") Then
                        e.Handled = True
                    Else
                        e.Handled = False
                    End If
                End If
            Case Else
                If IsNumeric(KeyChar) Then
                    e.Handled = False
                ElseIf Asc(KeyChar) = 8 Then
                    e.Handled = False
                ElseIf KeyChar = "-" Then
                    ' A minus sign is accepted at any position when negatives are allowed; the
                    ' text is only checked as a whole later.
                    If m_AllowNegative Then e.Handled = False Else e.Handled = True
                Else
                    e.Handled = True
                End If
        End Select
    End Sub

    Private Sub m_TxtBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_TxtBox.LostFocus
        ' Val reads the leading number and ignores what follows, so "12.5" becomes "12.50" with
        ' "#0.00" and a lone "-" becomes "0.00". Empty text is left empty.
        If m_TxtBox.Text.Length > 0 Then m_TxtBox.Text = Val(m_TxtBox.Text).ToString(m_Format)
    End Sub

    Private Sub m_TxtBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles m_TxtBox.Validating
        If m_TxtBox.Text.Length > 0 Then
            ' Hidden boxes are never blocked, so a form can still move on when this box is not
            ' shown.
            If Not m_TxtBox.Visible Then Exit Sub
            If Not IsNumeric(m_TxtBox.Text) Then
                MsgBox("Invalid value, it should be numeric.", MsgBoxStyle.Exclamation)
                ' Cancelling keeps focus in the box until the text is numeric or cleared.
                e.Cancel = True
            End If
        End If
    End Sub

#End Region

#Region " Public Property "
    Public Property ValueStr() As String
        Get
            Return m_TxtBox.Text
        End Get
        Set(ByVal Value As String)
            ' Empty input clears the box too.
            If Value.Length > 0 Then
                ' Only numeric text is kept, in m_Format as on leaving the box. Anything else
                ' clears the box.
                If IsNumeric(Value) Then
                    m_TxtBox.Text = Val(Value).ToString(m_Format)
                Else
                    m_TxtBox.Text = ""
                End If
            Else
                m_TxtBox.Text = ""
            End If
        End Set
    End Property

    Public Property Value() As Date
        Get
            Dim dt As Date
            ' When the text is not in dd/MM/yyyy form, parsing fails and dt keeps its default of
            ' Date.MinValue, which is what callers receive.
            Date.TryParseExact(m_TxtBox.Text, "dd/MM/yyyy", Nothing, System.Globalization.DateTimeStyles.AllowInnerWhite, dt)
            Return dt
        End Get
        Set(ByVal Value As Date)
            ' Writes the same dd/MM/yyyy pattern that the getter reads, so a set date reads back
            ' with its time of day dropped.
            m_TxtBox.Text = Value.ToString("dd/MM/yyyy")
        End Set
    End Property

    Public ReadOnly Property TxtBox() As TextBox
        Get
            Return m_TxtBox
        End Get
    End Property

    Public Property Format() As String
        Get
            Return m_Format
        End Get
        Set(ByVal Value As String)
            m_Format = Value
            ' Any format with a point, such as "#0.00", sets the decimal flag; "#0" clears it.
            If m_Format.Contains(".") Then
                m_AllowDecial = True
            Else
                m_AllowDecial = False
            End If
        End Set
    End Property

    Public Property AllowNegative() As Boolean
        Get
            Return m_AllowNegative
        End Get
        Set(ByVal Value As Boolean)
            ' This is checked on each minus key press, so a change applies from the next
            ' keystroke.
            m_AllowNegative = Value
        End Set
    End Property

#End Region
End Class

Public Class CParty
    Implements IDisposable
    ''' <summary>
    ''' The PartyMaster row as read at construction; Balance rereads the database instead.
    ''' </summary>
    Private m_DataRow As DataRow
    Private m_PartyID As Integer
    Private m_Party As String
    ''' <summary>
    ''' Caches the latest MFINALS date as text; "x" marks that none exists.
    ''' </summary>
    Private m_MFinalDate As String

    Public Sub New(ByVal PartyID As Integer)
        Using dt As New DataTable
            mProc2.FillTable(mMain.Conn, "Select * from PartyMaster where PartyID=" & PartyID, dt, Nothing)
            ' A missing party is reported and the constructor exits, leaving dRow Nothing and
            ' PartyID 0.
            If dt.Rows.Count = 0 Then
                MsgBox("Party ID not found : " & PartyID, MsgBoxStyle.Critical)
                Exit Sub
            Else
                m_DataRow = dt.Rows(0)
                m_Party = m_DataRow.Item("Party")
                m_PartyID = PartyID
            End If

            ' The first share pair uses unsuffixed column names, and pairs 2 to 4 below add the
            ' number. Each pair with a nonzero percentage but no under-party raises its own
            ' message, so up to four can appear.
            If eNullN(m_DataRow.Item("Patti_Per")) <> 0 AndAlso eNullN(m_DataRow.Item("UnderPartyID")) = 0 Then
                MsgBox("Please check party master. Patti (%) found without under party.")
            End If

            For i As Integer = 2 To 4
                If eNullN(m_DataRow.Item("Patti_Per" & i)) <> 0 AndAlso eNullN(m_DataRow.Item("UnderPartyID" & i)) = 0 Then
                    MsgBox("Please check party master. Patti (%) found without under party.")
                End If
            Next
        End Using
    End Sub

    Public ReadOnly Property dRow() As DataRow
        Get
            Return m_DataRow
        End Get
    End Property

    Public ReadOnly Property IsDefaulter() As Boolean
        Get
            If m_DataRow.Item("Status") = "D" Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property IsStop() As Boolean
        Get
            If m_DataRow.Item("Status") = "S" Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property Balance() As Decimal
        Get
            ' Read fresh on every access, so the value reflects postings made after this object
            ' was built.
            Return GetQryResultN(mMain.Conn, "Select CBalance from PartyMaster where PartyID=" & m_PartyID, Nothing)
        End Get
    End Property

    Public ReadOnly Property Limit() As Decimal
        Get
            Return dRow.Item("Limit")
        End Get
    End Property

    Public ReadOnly Property PartyID() As Integer
        Get
            Return m_PartyID
        End Get
    End Property

    Public ReadOnly Property PartyName() As String
        Get
            Return m_Party
        End Get
    End Property

    Public ReadOnly Property MondayFinalDate() As Date
        Get
            Dim d As String
            ' The query runs only on the first access. Later calls use the cached text, including
            ' the "x" marker, so a party with no MFINALS row is not queried again.
            If String.IsNullOrEmpty(m_MFinalDate) Then
                d = GetQryResult(mMain.Conn, "SELECT MAX(MDATE) FROM MFINALS WHERE PARTYID=" & m_PartyID, Nothing)
                If String.IsNullOrEmpty(d) Then
                    m_MFinalDate = "x"
                Else
                    m_MFinalDate = d
                End If
            End If
            ' With no final on record the property returns Nothing, which as a Date is
            ' Date.MinValue.
            If m_MFinalDate = "x" Then Return Nothing
            Return CDate(m_MFinalDate)
        End Get
    End Property

    Public Function CheckMatchLimit(ByVal MatchID As Integer, Optional ByVal Amt As Decimal = 0) As Boolean
        ' A limit of zero or less counts as unlimited and skips the query.
        If Not (dRow.Item("Limit") > 0) Then Return True 'No need to check as 0 limit means unlimited
        Dim dbAmt, BAmt As Decimal
        Dim Qry As String = "Select Sum(ResultAmt) as Amt from MatchTrans where PartyID=" & m_PartyID & " and MatchID=" & MatchID & _
            " union all Select Sum(ResultAmt) from SessionTrans where PartyID=" & m_PartyID & " and MatchID=" & MatchID & _
            " union all Select Sum(ResultAmt) from PlayerTrans where PartyID=" & m_PartyID & " and MatchID=" & MatchID & _
            " union all Select Sum(ResultAmt) from MeterTrans where PartyID=" & m_PartyID & " and MatchID=" & MatchID & _
            " union all Select Sum(ResultAmt) from KhaddaTrans where PartyID=" & m_PartyID & " and MatchID=" & MatchID
        ' The union gives one sum per transaction table; the outer query adds them into one net
        ' result for this party in this match.
        Qry = "Select Sum(Amt) from (" & Qry & ")"
        dbAmt = GetQryResultN(mMain.Conn, Qry, Nothing)
        ' Example: a limit of 10000 and a net result of -8000 leave 2000; checking an amount of
        ' 3000 gives -1000, so the user is asked.
        BAmt = dRow.Item("Limit") + dbAmt
        If BAmt - Amt < 0 Then
            ' No is the default button, so pressing Enter refuses the entry; Yes lets it go over
            ' the limit and returns True.
            If MsgBox("Balance Limit of this party is : " & BAmt.ToString("#0.00") & "." & vbCrLf & "Total Limit : " & CDec(dRow.Item("Limit")).ToString("#0.00") & vbCrLf & "Amount lost : " & dbAmt & vbCrLf & _
             "Do you want to continue?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical + MsgBoxStyle.Question) = MsgBoxResult.No Then Return False
        End If
        Return True
    End Function

    Public Overrides Function ToString() As String
        ' Returning the name makes list controls and string concatenation show the party name.
        Return m_Party
    End Function

#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Only the row reference is released; PartyID and the cached name stay readable.
                m_DataRow = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class
