Imports System.Configuration
Imports System.IO
Imports NetServ.Net.Json

''' <summary>
''' The program's start and the globals and routines that every screen shares.
''' </summary>
Public Module mMain
    Public Conn As FbConnection
    Public Cfg As CConfig
    Public mUser As New CLogin
    Public mRegInfo As CRegInfo
    Public StdColors As CColors
    Public TabStrip As UTabStrip
    Public CompID As Integer
    Public CompCode As String = ""
    Public DBPath As String
    Public App_Portal As String
    Public Daysleft As Integer
    Public Expired As Boolean
    Public VChCount As Integer
    Public PChCount As Integer
    Public PlChCount As Integer
    Public Rate_Server As String
    Public Rate_Loc As String
    Public Const KStr As String = "K"

    Public Sub Main()
        Application.EnableVisualStyles()
        If Not InitLicence() Then Exit Sub
        If mRegInfo.PaymentDue Then fPaymentDue.ShowDialog()
        If Not OpenCompany() Then Exit Sub

        If Not PickUser() OrElse New fLogin2().ShowDialog() <> DialogResult.OK Then Exit Sub

        fDisclaimer.ShowDialog()
        Application.Run(fMain)
    End Sub

    ''' <summary>
    ''' The licence check; an unlicensed copy runs as the demo. False when the program must quit.
    ''' </summary>
    Public Function InitLicence() As Boolean
        StdColors = New CColors
        mRegInfo = New CRegInfo
        mRegInfo.InitRegInfo()
        If mRegInfo.Quit Then Return False
        If Not mRegInfo.RegOK Then mRegInfo.StartDemo()
        Expired = mRegInfo.Expired
        Return True
    End Function

    ''' <summary>
    ''' Lists the users to pick from when USERS holds more than one (else admin) and reads the
    ''' picked user's rights. False when the list is closed.
    ''' </summary>
    Public Function PickUser() As Boolean
        Dim F As New fSearch
        If GetQryResultN(Conn, "SELECT COUNT(*) FROM USERS", Nothing) > 1 AndAlso Not F.ShowSearch(fSearch.SearchTypes.Users) Then Return False
        mUser.InitUser(If(F.SelID = 0, "admin", F.Grid.CurrentRow.Cells(0).Value))
        Return True
    End Function

    ''' <summary>
    ''' Picks the company from COMP.fdb and opens its database, brought up to date by cUpdateDB.
    ''' </summary>
    Public Function OpenCompany() As Boolean
        If DBPath Is Nothing Then DBPath = My.Settings.DBPath
        If Not New fSelComp().ShowCompanyList() Then Return False
        Conn = New FbConnection(GetConnString(IIf(String.IsNullOrEmpty(CompCode), "DBCBM.fdb", "DBC-" & CompCode & ".fdb")))
        Conn.Open()
        Cfg = New CConfig
        Call New cUpdateDB().Update()
        Return True
    End Function

    ''' <summary>
    ''' The embedded engine opens the file itself when no ServerName is set, so the path is made a
    ''' real one.
    ''' </summary>
    Public Function GetConnString(ByVal dbFile As String) As String
        Dim sFile As String = Path.Combine(DBPath, dbFile).Replace("\", "/")
        If String.IsNullOrEmpty(My.Settings.ServerName) Then
            Return "ServerType=Embedded;ClientLibrary=libfbclient.so.2;Database=" & sFile & ";User=SYSDBA;Password=masterkey;Charset=UTF8"
        End If
        Return "DataSource=" & My.Settings.ServerName & ";Database=" & sFile & ";User=SYSDBA;Password=masterkey;Charset=UTF8"
    End Function

    Public Sub GetAppPortal()
        App_Portal = ConfigurationManager.AppSettings("AppPortal")
    End Sub

    Public Function GetRegValue(ByVal Section As String, ByVal Key As String, ByVal DefValue As Object) As String
        Return GetSetting("CalmeZo", Section, Key, DefValue)
    End Function

    Public Sub SetRegValue(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        SaveSetting("CalmeZo", Section, Key, Value)
    End Sub

    Public Sub IncVChCount()
        VChCount += 1
    End Sub

    Public Function FmtAmt(ByVal Amt As Object) As String
        Return Format(Val(Amt), "0.##")
    End Function

    ''' <summary>
    ''' Thousands separated, for the amount columns and team positions.
    ''' </summary>
    Public Function FmtAmtC(ByVal Amt As Object) As String
        Return Format(Val(Amt), "#,##0.##")
    End Function

    Public Function FmtBal(ByVal Amt As Object) As String
        Return Format(Val(Amt), "#,##0.00")
    End Function

    Public Function FmtFbDate(ByVal D As Date) As String
        Return "'" & D.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & "'"
    End Function

    Public Function FmtFBStr(ByVal S As Object) As String
        Return "'" & Replace(eNull(S), "'", "''") & "'"
    End Function

    Public Function GetAmtColor(ByVal Amt As Decimal) As Color
        If Amt < 0 Then Return Color.FromArgb(255, 150, 150)
        If Amt > 0 Then Return Color.FromArgb(150, 230, 150)
        ' Zero keeps the Gold of the total labels, readable under their white or black text.
        Return Color.Gold
    End Function

    Public Function GetAmtColor2(ByVal Amt As Decimal) As Color
        If Amt < 0 Then Return Color.FromArgb(255, 200, 200)
        Return Color.White
    End Function

    ''' <summary>
    ''' Every MsgBox of the program: the Visual Basic one. Under Mono its form stays, closed and
    ''' undisposed, among the owned forms of the window whose modal loop showed it; a dialog made
    ''' with New and never disposed would, when finalized, let that form go and lay itself out on
    ''' the finalizer thread with its fonts already freed, which ends the program. So closed owned
    ''' forms are disposed here. Windows shows no form for a message box, and nothing changes there.
    ''' </summary>
    Public Function MsgBox(ByVal Prompt As Object, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As MsgBoxResult
        ' Mono leaves the keyboard with the closed box, and a click on the control that had it does
        ' not take it back (it is still its form's active control), so it gets it back here.
        Dim Had As Control = Nothing
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Had = Application.OpenForms.Cast(Of Control).Select(AddressOf FocusedIn).FirstOrDefault(Function(C) C IsNot Nothing)
        MsgBox = Interaction.MsgBox(Prompt, Buttons, Title)
        If Had IsNot Nothing AndAlso Had.CanFocus Then Had.Focus()
        For Each F As Form In Application.OpenForms
            For Each O As Form In F.OwnedForms
                If Not O.IsHandleCreated Then O.Dispose()
            Next
        Next
    End Function

    Private Function FocusedIn(ByVal C As Control) As Control
        If C.Focused Then Return C
        Return C.Controls.Cast(Of Control).Select(AddressOf FocusedIn).FirstOrDefault(Function(F) F IsNot Nothing)
    End Function

    Public Sub SetFormColors(ByVal F As Form)
        F.BackColor = Color.FromArgb(235, 252, 255)
        F.KeyPreview = True
    End Sub

    Public Sub SetIcons(ByVal F As Form)
        F.ShowIcon = False
    End Sub

    ''' <summary>
    ''' A committed transaction (CMaster2's AfterSave) has no connection: the delete then runs on
    ''' Conn, where the client commits it on its own, as the other AfterSave statements are.
    ''' </summary>
    Public Sub DeleteRecords(ByVal Table As String, ByVal Where As String, ByVal Trn As FbTransaction)
        ExecuteImmediate(If(Trn?.Connection, Conn), "DELETE FROM " & Table & " WHERE " & Where, Trn)
    End Sub

    Public Function GetUniqueID(ByVal Cn As FbConnection, ByVal Trn As FbTransaction, ByVal Generator As String) As Integer
        Return GetQryResult(Cn, "SELECT GEN_ID(" & Generator & ",1) FROM RDB$DATABASE", Trn)
    End Function

    ''' <summary>
    ''' Moves to the next row, below the current one, whose text starts with the typed character.
    ''' The text is the row's first cell that holds one and not a number, from the current cell's
    ''' column on, or from Col (in the balance grids column 0 is the Sr. number before the name).
    ''' </summary>
    Public Sub GridKeyPress(ByVal KeyChar As Char, ByVal Grid As DataGridView, ByVal Col As Integer)
        If Grid.CurrentCell IsNot Nothing Then Col = Math.Max(Col, Grid.CurrentCell.ColumnIndex)
        Dim Start As Integer = If(Grid.CurrentRow Is Nothing, 0, Grid.CurrentRow.Index + 1)
        For i As Integer = 0 To Grid.Rows.Count - 1
            Dim r As DataGridViewRow = Grid.Rows((Start + i) Mod Grid.Rows.Count)
            If Not r.Visible Then Continue For
            For c As Integer = Col To Grid.Columns.Count - 1
                Dim s As String = Convert.ToString(r.Cells(c).Value)
                If s = "" OrElse IsNumeric(s) Then Continue For
                If s.StartsWith(KeyChar, StringComparison.OrdinalIgnoreCase) Then
                    Grid.CurrentCell = r.Cells(c)
                    Exit Sub
                End If
                Exit For
            Next
        Next
    End Sub

    ''' <summary>
    ''' A right click selects the cell under the mouse.
    ''' </summary>
    Public Sub HandleGridRightClick(ByVal Grid As DataGridView, ByVal X As Integer, ByVal Y As Integer)
        Dim hit As DataGridView.HitTestInfo = Grid.HitTest(X, Y)
        If hit.RowIndex >= 0 AndAlso hit.ColumnIndex >= 0 AndAlso Grid.Rows(hit.RowIndex).Cells(hit.ColumnIndex).Visible Then
            Grid.CurrentCell = Grid.Rows(hit.RowIndex).Cells(hit.ColumnIndex)
        End If
    End Sub

    ''' <summary>
    ''' Keeps an amount box to the characters that Val reads.
    ''' </summary>
    Public Sub HandleAmtChange(ByVal T As TextBox)
        Dim s As String = New String(T.Text.Where(Function(c) Char.IsDigit(c) Or c = "." Or c = "-").ToArray)
        If s <> T.Text Then
            T.Text = s
            T.SelectionStart = s.Length
        End If
    End Sub

    Public Function GetMaxDate() As Date
        Dim d As Object = GetQryResult(Conn, "SELECT MAX(TRANSDATE) FROM ACTRANSMASTER", Nothing)
        If IsDBNull(d) OrElse d Is Nothing Then Return Now.Date
        Return d
    End Function

    Public Function GetMonthLastDate(ByVal D As Date) As Date
        Return New Date(D.Year, D.Month, Date.DaysInMonth(D.Year, D.Month))
    End Function

    Public Function ParseJSONObject(ByVal Data As String) As JsonObject
        Return New JsonParser(New StringReader(Data), True).ParseObject()
    End Function

    Public Sub EditVoucher(ByVal TransID As Integer, ByVal PartyID As Integer)
        ' fVoucher browses and saves journal vouchers only (TransSrc 1); the rest are posted by
        ' declarations, cups and the data removal, and are not opened.
        Using Cmd As New FbCommand("SELECT TRANSSRC FROM ACTRANSMASTER WHERE TRANSID=@TransID", Conn)
            Cmd.Parameters.AddWithValue("@TransID", TransID)
            If mProc2.eNullN(Cmd.ExecuteScalar()) <> Constants.eTransSrc.Journal Then Return
        End Using
        Dim F As New fVoucher
        F.TransID = TransID
        F.MdiParent = fMain
        F.Show()
    End Sub
End Module
