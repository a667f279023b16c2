' Manages the program's license state by checking a license file against a key derived from this
' machine, and falls back to a seven-day demo when the check fails. InitRegInfo is the entry
' point: it fixes the date format, restores a stored clock value that only moves forward, and
' calls ReadLicenseFile and then CheckRegInfo. CheckRegInfo calls PingServer, whose JSON reply can
' move the expiry date, create or delete marker files beside the executable and set the reminder
' text. Expiry and demo state are kept as registry values in the Config section and survive
' restarts; SaveRegInfo and the server's "O" status reset parts of that state. CheckScratchKey
' registers online, StartDemo records the start of a demo, and SaveRegInfo writes the license file
' back.
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.IO
Imports System.Management
Imports Microsoft.VisualBasic.DateInterval
Imports NetServ.Net.Json

Public Class CRegInfo
    Private Const REG_APP_KEY As String = "OpenGLVB"
    Private Const REG_SECTION As String = "Config"
    Private Const PNF_FILE1 As String = "ZENREMEX.PNF"
    Private Const PNF_FILE2 As String = "ZENREMEX2.PNF"
    Private Const PNF_FILE3 As String = "ZENREMEX3.PNF"
    Private Const License As String = "License.dll"
    Private Const LATEST_KEY_VER As Integer = 5

    Public Const LOCALE_SSHORTDATE As Integer = &H1F
    Public Const LOCALE_SDATE As Integer = &H1D
    ''' <summary>
    ''' Filled from the sixth license line. SaveRegInfo writes SoftKey into that slot.
    ''' </summary>
    Private OldHDSr As String

    Public Property Company As String
    Public Property RegKey As String
    Public Property ExpiryDate As Date
    Public Property CompID As String
    Public Property LDate As String
    Public Property ScratchKey As String
    Public Property ExeVersion As String
    Public Property Reference As String
    Public Property RegOK As Boolean
    Public Property Expired As Boolean
    Public Property Demo As Boolean
    Public Property DemoDays As Integer
    Public Property InstDate As String
    Public Property SoftKey As String
    Public Property AllowSync As String
    Public Property KeyVer As String
    Public Property Quit As Boolean
    Public Property PaymentDue As Boolean
    Public Property OLStatus As String
    Public Property Reminder As String
    Private WithEvents wc As CWebClient
    Private WithEvents wc2 As CWebClient
    ''' <summary>
    ''' Latest date the program has seen. It is loaded from the registry and raised to today, so
    ''' setting the clock back does not lower it. PingServer may replace it with the server's time.
    ''' </summary>
    Private SysDate As Date

    <DllImportAttribute("kernel32.dll")> _
    Private Shared Function SetLocaleInfo(ByVal Locale As UInt32, ByVal LCType As UInt32, ByVal lpLCData As String) As Boolean
    End Function
    <DllImportAttribute("kernel32.dll")> _
    Private Shared Function GetUserDefaultLCID() As UInt32
    End Function

    ''' <summary>
    ''' Fields are cleared first, so a missing file leaves them empty and the key check fails. The
    ''' file needs at least six lines or indexing throws; a seventh line is optional.
    ''' </summary>
    Public Sub ReadLicenseFile()
        Company = ""
        CompID = ""
        LDate = ""
        RegKey = ""
        KeyVer = ""
        OldHDSr = ""
        AllowSync = ""

        Dim FileName = My.Computer.FileSystem.CombinePath(Application.StartupPath, License)
        If My.Computer.FileSystem.FileExists(FileName) Then
            Dim lines() = File.ReadAllLines(FileName)
            Company = StripQuotes(lines(0))
            CompID = StripQuotes(lines(1))
            LDate = StripQuotes(lines(2))
            RegKey = StripQuotes(lines(3))
            KeyVer = StripQuotes(lines(4))
            OldHDSr = StripQuotes(lines(5))
            If lines.Length > 6 Then
                AllowSync = StripQuotes(lines(6))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes only one pair of double quotes, and only when the value both starts and ends with
    ''' one.
    ''' </summary>
    Private Function StripQuotes(ByVal value As String) As String
        If value.StartsWith("""") And value.EndsWith("""") Then
            Return value.Substring(1, value.Length - 2)
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' wc is used for the status ping and gets a timeout of 3000. wc2 is used for scratch-key
    ''' registration and keeps the client's default.
    ''' </summary>
    Public Sub New()
        wc = New CWebClient()
        wc.TimeOut = 3000
        wc2 = New CWebClient()
    End Sub

    ''' <summary>
    ''' fmode True keeps the KeyVer read from the file. False replaces it with LATEST_KEY_VER. An
    ''' empty machine key skips every check, including the PaymentDue update.
    ''' </summary>
    Private Sub CheckRegInfo(ByVal fmode As Boolean)
        SoftKey = GetSoftKey4()
        Dim ComputedRegKey As String

        If Not String.IsNullOrEmpty(SoftKey) Then
            If Not fmode Then KeyVer = LATEST_KEY_VER
            ComputedRegKey = GenRegKey(SoftKey, Company, CompID, LDate, "")
            ' A license is valid only when the stored key matches the one recomputed from this
            ' machine's soft key and the license fields. Moving the files to another volume
            ' changes the soft key and breaks the match.
            If RegKey = ComputedRegKey Then
                RegOK = True
                ' An empty license date falls back to a fixed built-in expiry.
                If String.IsNullOrEmpty(LDate) Then
                    ExpiryDate = #12/31/2014#
                Else
                    ExpiryDate = DecDate(LDate)
                End If

                ' A failed ping stops the program even when the key matched. PingServer fails only
                ' on a stop marker or stop flag, not when the network is down.
                If Not PingServer() Then
                    RegOK = False
                    Quit = True
                    Exit Sub
                End If

                ' "FlushedWrites" = "1" is a sticky expired flag. Once it is set, later dates are
                ' not compared, and only SaveRegInfo or the server's "O" status resets it.
                If GetSetting(REG_APP_KEY, REG_SECTION, "FlushedWrites", "") = "1" Then
                    Expired = True
                Else
                    If SysDate > ExpiryDate Then
                        Expired = True
                        ' Marks the license expired and clears the demo values, so the program
                        ' cannot fall back to a fresh demo.
                        SaveSetting(REG_APP_KEY, REG_SECTION, "FlushedWrites", "1")
                        SaveSetting(REG_APP_KEY, REG_SECTION, "EnableOpLocks", "0")
                        SaveSetting(REG_APP_KEY, REG_SECTION, "SyncTimeout", "")
                    End If
                End If
            End If

            ' The third marker file, written by PingServer on status "P", turns on PaymentDue.
            Dim PFN_FILE = My.Computer.FileSystem.CombinePath(Application.StartupPath, PNF_FILE3)
            If My.Computer.FileSystem.FileExists(PFN_FILE) Then
                PaymentDue = True
            Else
                PaymentDue = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the seven lines in the order ReadLicenseFile reads them; Items(0) is not used. The
    ''' fifth line is a fixed text instead of KeyVer, and the sixth holds SoftKey. Afterwards the
    ''' expired, demo-expired and demo-start registry values are reset.
    ''' </summary>
    Public Sub SaveRegInfo()
        Dim mPath As String = Application.StartupPath
        Dim RegData As String
        Dim Objstreamwriter As StreamWriter
        Dim Items(7) As String
        Dim I As Integer

        RegData = My.Computer.FileSystem.CombinePath(mPath, License)
        Items(1) = Company
        Items(2) = CompID
        Items(3) = LDate
        Items(4) = RegKey
        Items(5) = "**4#"
        Items(6) = SoftKey
        Items(7) = AllowSync
        Objstreamwriter = File.CreateText(RegData)
        Try
            For I = 1 To 7
                Objstreamwriter.WriteLine(Items(I))
            Next
        Finally
            If Objstreamwriter IsNot Nothing Then
                Objstreamwriter.Dispose()
            End If
        End Try
        SaveSetting(REG_APP_KEY, REG_SECTION, "FlushedWrites", "0")
        SaveSetting(REG_APP_KEY, REG_SECTION, "SM_FlushedWrites", "")
        SaveSetting(REG_APP_KEY, REG_SECTION, "EnableOpLocks", "0")
        SaveSetting(REG_APP_KEY, REG_SECTION, "SyncTimeout", "")
    End Sub

    ''' <summary>
    ''' Builds one output character for each character of the shortened soft key. Each one mixes the
    ''' character code and its position with the company ID, license date, company and modules,
    ''' subtracts 121, and takes the absolute value mod 36 as a 1-based index into a 36-character
    ''' table. The first 13 characters of a soft key are its nine-character prefix with the dash
    ''' plus four digits. Removing the dash leaves 12 characters, so the result has the form
    ''' XXXX-XXXX-XXXX (14 characters). A soft key shorter than 13 characters makes Substring throw.
    ''' </summary>
    Private Function GenRegKey(ByVal softkey As String, ByVal company As String, ByVal compid As String, ByVal ldate As String, ByVal modules As String) As String
        Dim skey As String
        Dim tAsc As Integer
        Dim tCode As String
        Dim i As Integer
        skey = softkey.Substring(0, 13).Replace("-", "")
        company.Replace(" ", "")
        Dim strCompId As String = compid.Replace(" ", "")
        Dim strModules As String = modules.Trim
        Dim strLicDate As String = ldate.Trim
        Dim strSoftKey As String = skey
        Dim iSoftKeyLen As Integer = Len(strSoftKey)
        Dim iCompIDLen As Integer = Len(strCompId)
        Dim iLicDateLen As Integer = Len(strLicDate)
        Dim iCompanyLen As Integer = Len(company)
        Dim iModulesLen As Integer = Len(strModules)

        tCode = ""
        For i = 1 To iSoftKeyLen
            tAsc = Asc(Mid(skey, i, 1)) + i
            For cnt = 1 To iCompIDLen
                ' Tests whether cnt is even. Halved character codes produce Doubles that are
                ' rounded when stored back in the Integer tAsc.
                If (cnt / 2) = (cnt \ 2) Then
                    tAsc = tAsc + (Asc(Mid(compid, cnt, 1)) / 2) - cnt
                Else
                    tAsc = tAsc - Asc(Mid(compid, cnt, 1)) + cnt
                End If
            Next
            For cnt = 1 To iLicDateLen
                tAsc = tAsc - Asc(Mid(strLicDate, cnt, 1)) * cnt
            Next
            For cnt = 1 To iCompanyLen
                If (cnt / 2) = (cnt \ 2) Then
                    tAsc = tAsc - Asc(Mid(company, cnt, 1)) + cnt
                Else
                    tAsc = tAsc + (Asc(Mid(company, cnt, 1)) / 2) - cnt
                End If
            Next
            For cnt = 1 To iModulesLen
                tAsc = tAsc + Asc(Mid(strModules, cnt, 1)) * cnt
            Next
            tAsc = tAsc - 121
            tAsc = Math.Abs(tAsc) Mod 36
            ' Mod 36 gives 0 to 35, but Mid is 1-based, so 0 is mapped to the last table
            ' character.
            If tAsc = 0 Then tAsc = 36
            tCode = tCode & Mid("A6BC5DEFGH19IJKLMN7OPQRS80TU2VWX4YZ3", tAsc, 1)
        Next

        tCode = Left(tCode, 16)
        GenRegKey = Left(tCode, 4)

        For i = 5 To Len(tCode) Step 4
            GenRegKey = GenRegKey & "-" & Mid(tCode, i, 4)
        Next
        GenRegKey = Left(GenRegKey, 14)
    End Function

    ''' <summary>
    ''' Sets the current user's Windows short date format through SetLocaleInfo, which affects every
    ''' program that uses that setting.
    ''' </summary>
    Private Sub SetDateFormat()
        Dim format As String

        format = "dd/MM/yyyy"

        SetLocaleInfo(GetUserDefaultLCID(), LOCALE_SSHORTDATE, format)
    End Sub

    ''' <summary>
    ''' Based on the volume serial of the drive the program starts from. Large serials are first
    ''' reduced by a fixed offset; then the absolute value plus 123456789 is integer-divided by 3
    ''' and doubled. The result is appended to a fixed prefix.
    ''' </summary>
    Private Function GetSoftKey4() As String
        Dim drv As String
        Dim vl1 As Long
        Dim vl2 As Long
        drv = Application.StartupPath.Substring(0, 1)
        vl1 = 123456789
        vl2 = GetDriveSrNo(drv)
        If vl2 > 2024026858 Then vl2 = vl2 - 456789123
        GetSoftKey4 = "ZENREMEX-" & ((Math.Abs(vl2) + vl1) \ 3) * 2
    End Function

    ''' <summary>
    ''' Reads the volume serial through WMI Win32_LogicalDisk as a hex string. Convert.ToInt32 with
    ''' base 16 returns a negative number when the top bit is set.
    ''' </summary>
    Public Function GetDriveSrNo(ByVal drv As String) As Integer
        Dim disk As ManagementObject = New ManagementObject("Win32_LogicalDisk.DeviceID=""" & drv & ":""")
        disk.Get()
        GetDriveSrNo = Convert.ToInt32(disk("VolumeSerialNumber").ToString(), 16)
    End Function

    ''' <summary>
    ''' Reverses EncDate's format: two year digits, a month letter, then a day character. A letter
    ''' gives day = code - 64 ("O" is 79, so day 15). A digit gives day = digit + 26 ("2" gives 28).
    ''' The year is always in the 2000s, and an invalid day or month makes the Date constructor
    ''' throw.
    ''' </summary>
    Public Function DecDate(ByVal pTxt As String) As Date
        Dim mMonth, mDay, mYear As Integer
        Dim mDayStr, mMonthStr, mYearStr As String

        mDayStr = Mid$(pTxt, 4, 1)
        mMonthStr = Mid$(pTxt, 3, 1)
        mYearStr = Left(pTxt, 2)

        If Asc(mDayStr) < 65 Then
            mDay = Val(mDayStr) + 26
        Else
            mDay = Asc(mDayStr) - 64
        End If
        mMonth = Asc(mMonthStr) - 64
        mYear = Val("20" & mYearStr)

        DecDate = New Date(CInt(mYear), CInt(mMonth), CInt(mDay))
    End Function

    ''' <summary>
    ''' Builds a 4-character code: the last two year digits, month + 64 as a letter (3 becomes "C"),
    ''' and the day. Days 1 to 26 become letters; days 27 to 31 become the digits 1 to 5, which
    ''' keeps the code at one character.
    ''' </summary>
    Private Function EncDate(ByVal pDate As Date) As String
        Dim mMonth, mDay, mYear As Integer
        Dim mDayStr, mMonthStr, mYearStr As String

        mMonth = pDate.Month
        mDay = pDate.Day
        mYear = pDate.Year
        If mDay <= 26 Then
            mDay = mDay + 64
            mDayStr = Chr(mDay)
        Else
            mDay = mDay - 26
            mDayStr = mDay
        End If
        mMonth = mMonth + 64
        ' Str puts a leading space before positive numbers, so the last two characters are still
        ' the year digits.
        mYearStr = Right$(Str(mYear), 2)
        mMonthStr = Chr(mMonth)
        EncDate = mYearStr & mMonthStr & mDayStr
    End Function

    Public Sub InitRegInfo()
        Dim idays As Integer
        Dim tdays As Integer
        Dim dexpired As Date
        Dim tdexpired As Date
        Dim mvar As String
        Dim sysdatestr As String

        ' Done before any date is formatted or parsed in the current culture.
        SetDateFormat()
        KeyVer = LATEST_KEY_VER
        RegOK = False

        If Application.StartupPath.StartsWith("\\") Then
            MsgBox("This program can't run from Network Drive.", MsgBoxStyle.Critical)
            Quit = True
            Exit Sub
        End If

        Try
            ' "SyncTimeout2" holds SysDate as Date.ToBinary text. A missing or unreadable value
            ' falls back to today.
            sysdatestr = GetSetting(REG_APP_KEY, REG_SECTION, "SyncTimeout2", "")
            SysDate = Date.FromBinary(sysdatestr)
        Catch ex As Exception
            SysDate = Now.Date
        End Try

        If SysDate < Now.Date Then SysDate = Now.Date 'Use computer's clock

        PaymentDue = False

        ReadLicenseFile()
        CheckRegInfo(True)
        ' Saved after CheckRegInfo, so a server time stored by PingServer is kept for the next
        ' run.
        SaveSetting(REG_APP_KEY, REG_SECTION, "SyncTimeout2", SysDate.ToBinary())

        If RegOK Then
            If Not Expired Then
                Quit = False
            End If
        Else
            Demo = True

            ' "EnableOplocks" = "1" means the demo has already run out. The Config value names are
            ' case-insensitive, so this is the same value as "EnableOpLocks".
            If GetSetting(REG_APP_KEY, REG_SECTION, "EnableOplocks", "") = "1" Then
                Expired = True
                Exit Sub
            End If

            ' "SyncTimeout" holds the demo start time written by StartDemo. An empty value means
            ' no demo has started yet.
            mvar = GetSetting(REG_APP_KEY, REG_SECTION, "SyncTimeout", "")

            If mvar = "" Then 'First run of Demo mode
                DemoDays = 7
            Else
                ' Days left are counted from the start plus 7 days, both against SysDate and
                ' against today, and the smaller count wins. Example: two days after the start, 7
                ' - 2 - 1 gives 4. A clock set before the start gives more than 7, and a date past
                ' the end gives less than 0; either ends the demo and is recorded.
                dexpired = Date.FromBinary(mvar) + New TimeSpan(7, 0, 0, 0)
                tdexpired = Now.Date
                idays = dexpired.Subtract(SysDate).Days - 1
                tdays = dexpired.Subtract(tdexpired).Days - 1

                If tdays < idays Then
                    DemoDays = tdays
                Else
                    DemoDays = idays
                End If

                If idays < 0 Or tdays < 0 Or idays > 7 Or tdays > 7 Then
                    DemoDays = 0
                    Expired = True
                    SaveSetting(REG_APP_KEY, REG_SECTION, "EnableOplocks", "1")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the start time only once. Later calls leave the first start in place, so restarting
    ''' the demo does not reset the count.
    ''' </summary>
    Public Sub StartDemo()
        Dim mvar As String

        mvar = GetSetting(REG_APP_KEY, REG_SECTION, "SyncTimeout", "")
        If mvar = "" Then
            SaveSetting(REG_APP_KEY, REG_SECTION, "EnableOplocks", "0")
            SaveSetting(REG_APP_KEY, REG_SECTION, "SyncTimeout", Now.ToBinary())
        End If

        If Not Expired Then
            Quit = False
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when the stop marker file exists or "FlushedWrites2" is "1". Network
    ''' failures and bad replies still return True, after the reminder text has been worked out.
    ''' </summary>
    Public Function PingServer() As Boolean
        Dim PFN_FILE1 As String
        Dim PFN_FILE2 As String
        Dim PFN_FILE3 As String
        Dim LIC_FILE As String
        Dim EnteredDate As String
        Dim drvLabel As String
        Dim dataString As String
        Dim url As String
        Dim ServerDate As Date
        Dim wcflag As Boolean
        Dim jobj As JsonObject

        EnteredDate = Strings.Format(Now, "dd-MMM-yyyy")
        ' The first 50 characters of the install path, with backslashes turned into forward
        ' slashes, are sent as the sysdrv parameter.
        drvLabel = Replace(Left(Application.StartupPath, 50), "\", "/")
        PFN_FILE1 = My.Computer.FileSystem.CombinePath(Application.StartupPath, PNF_FILE1)
        PFN_FILE2 = My.Computer.FileSystem.CombinePath(Application.StartupPath, PNF_FILE2)
        PFN_FILE3 = My.Computer.FileSystem.CombinePath(Application.StartupPath, PNF_FILE3)
        LIC_FILE = My.Computer.FileSystem.CombinePath(Application.StartupPath, License)

        Try
            Reminder = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ZENREMEX", "Reminder", "")
        Catch ex As Exception

        End Try

        Try
            If String.IsNullOrEmpty(App_Portal) Then GetAppPortal()
            url = App_Portal + "/ereg/applogin.php?do=pg&appkey=ZENREMEX" + _
                  "&uname=" + Company + "&hwkey=" + SoftKey + "&dt=" + _
                  ExpiryDate.ToString("dd-MMM-yyyy") + "&ver=" + ExeVersion + _
                  "&sysdt=" + EnteredDate + "&sysdrv=" & drvLabel + "&mod="
            ' Any failure, including the client timeout, becomes an empty reply, and the status
            ' handling below is skipped.
            dataString = wc.DownloadString(url)
        Catch ex As Exception
            dataString = ""
        End Try

        jobj = Nothing
        If Not String.IsNullOrEmpty(dataString) Then
            Try
                jobj = ParseJSONObject(dataString)
                ' Only a reply whose "info" is "ok" is used. Its "flag" becomes OLStatus.
                If jobj("info").ToString() = "ok" Then
                    OLStatus = jobj("flag").ToString()
                Else
                    jobj = Nothing
                End If
            Catch ex As Exception
                jobj = Nothing
            End Try
        End If

        If jobj IsNot Nothing Then
            ' Status codes: S stops the program with the first marker file and flag, O undoes S
            ' and the sticky expiry, M/D create the second marker, N removes it, and P marks
            ' payment due. Any other code removes the payment marker.
            If OLStatus = "S" Then
                'Software standby by admin
                If Not My.Computer.FileSystem.FileExists(PFN_FILE1) Then
                    File.WriteAllText(PFN_FILE1, Space(9999))
                    SaveSetting(REG_APP_KEY, REG_SECTION, "FlushedWrites2", "1")
                End If
            ElseIf OLStatus = "O" Then
                'Software resumed by admin
                If My.Computer.FileSystem.FileExists(PFN_FILE1) Then
                    My.Computer.FileSystem.DeleteFile(PFN_FILE1)
                End If
                If My.Computer.FileSystem.FileExists(PFN_FILE3) Then
                    My.Computer.FileSystem.DeleteFile(PFN_FILE3)
                End If
                SaveSetting(REG_APP_KEY, REG_SECTION, "FlushedWrites", "0")
                SaveSetting(REG_APP_KEY, REG_SECTION, "FlushedWrites2", "0")
                Expired = False
            ElseIf OLStatus = "M" Or OLStatus = "D" Then
                'Machine Registered or Demo
                If Not My.Computer.FileSystem.FileExists(PFN_FILE2) Then
                    File.WriteAllText(PFN_FILE2, Space(9999))
                    SaveSetting(REG_APP_KEY, REG_SECTION, "FlushedWrites3", "1")
                End If
            ElseIf OLStatus = "N" Then
                'Machine re-registered
                If My.Computer.FileSystem.FileExists(PFN_FILE2) Then
                    My.Computer.FileSystem.DeleteFile(PFN_FILE2)
                    SaveSetting(REG_APP_KEY, REG_SECTION, "FlushedWrites3", "0")
                End If
            ElseIf OLStatus = "P" Then
                If Not My.Computer.FileSystem.FileExists(PFN_FILE3) Then
                    File.WriteAllText(PFN_FILE3, Space(9999))
                End If
                PaymentDue = True
            Else
                If My.Computer.FileSystem.FileExists(PFN_FILE3) Then
                    My.Computer.FileSystem.DeleteFile(PFN_FILE3)
                    PaymentDue = False
                End If
            End If

            ' "K" is checked separately from the codes above. It deletes the license file and
            ' marks the shared mMain.mRegInfo instance expired, which may be a different object
            ' from this one.
            If OLStatus = "K" Then
                If My.Computer.FileSystem.FileExists(LIC_FILE) Then
                    Try
                        mMain.mRegInfo.Expired = True
                        File.Delete(LIC_FILE)
                        Application.DoEvents()
                    Catch ex As Exception

                    End Try
                End If
            End If

            Try
                ' "edate" is tried as yyyy-MM-dd and then as dd-MMM-yyyy. The second uses the
                ' current culture's month names. If both fail, ServerDate keeps the empty Date
                ' value and is ignored.
                ServerDate = Date.ParseExact(jobj("edate").ToString(), "yyyy-MM-dd", Nothing)
            Catch ex As Exception
                Try
                    ServerDate = Date.ParseExact(jobj("edate").ToString(), "dd-MMM-yyyy", Nothing)
                Catch ex2 As Exception
                    ServerDate = Nothing
                End Try

            End Try

            If ServerDate <> Nothing Then
                ' A different server date becomes the new expiry. wcflag makes the code below
                ' rebuild and save the license.
                If ServerDate <> ExpiryDate Then
                    ExpiryDate = ServerDate
                    LDate = EncDate(ExpiryDate)
                    wcflag = True
                End If
            End If

            Try
                Reminder = jobj("reminder").ToString()
                Try
                    ' The server's "vtime" replaces SysDate, the clock used for the expiry
                    ' comparisons. An empty top-level reminder falls back to cfg.reminder, and the
                    ' result is stored under HKCU so it can be shown without a server reply.
                    SysDate = Date.ParseExact(jobj("vtime").ToString(), "yyyy-MM-dd HH:mm:ss", Nothing)
                    If String.IsNullOrEmpty(Reminder) Then
                        Reminder = CType(jobj("cfg"), JsonObject)("reminder").ToString()
                    End If
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\ZENREMEX", "Reminder", Reminder)
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try

            ' Rebuilds the license with company ID "0000" and a fresh key, so the next
            ' CheckRegInfo matches the new date. It then applies the same sticky expiry as
            ' CheckRegInfo.
            If wcflag Then
                CompID = "0000"
                KeyVer = LATEST_KEY_VER
                SoftKey = GetSoftKey4()
                RegKey = GenRegKey(SoftKey, Company, CompID, LDate, "")
                SaveRegInfo()
                If SysDate > ExpiryDate Then
                    Expired = True
                    SaveSetting(REG_APP_KEY, REG_SECTION, "FlushedWrites", "1")
                    SaveSetting(REG_APP_KEY, REG_SECTION, "EnableOpLocks", "0")
                    SaveSetting(REG_APP_KEY, REG_SECTION, "SyncTimeout", "")
                End If
            End If
        End If

        ' These checks run even without a server reply and override any reminder from the server.
        ' The expired message takes priority because it is set last.
        If mMain.Daysleft <= 3 And mMain.Daysleft > 0 Then
            Reminder = "YOUR SOFTWARE IS GOING TO EXPIRE, PLEASE RECHARGE NOW."
        End If

        If mMain.mRegInfo.Expired Then
            Reminder = "YOUR SOFTWARE IS EXPIRED, PLEASE RECHARGE NOW."
        End If

        If My.Computer.FileSystem.FileExists(PFN_FILE1) Or _
           GetSetting(REG_APP_KEY, REG_SECTION, "FlushedWrites2", "0") = "1" Then
            MsgBox("Your software stopped working. Contact your software administrator to solve this problem.", MsgBoxStyle.Exclamation)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' The reply must be "ok:" followed by two fields joined by "&lt;/&gt;": a check number and an
    ''' expiry date in yyyy-MM-dd. The check must equal Int(scratch key / 9) + 32623; a key of 900
    ''' gives 32723. On success the new license values exist only in memory until SaveRegInfo writes
    ''' them.
    ''' </summary>
    Public Function CheckScratchKey() As Boolean
        Dim dataString As String
        Dim url As String
        Dim f() As String
        Dim response As String
        Dim key1 As Integer
        Dim key2 As Integer

        If String.IsNullOrEmpty(App_Portal) Then GetAppPortal()
        url = App_Portal + "/ereg/skey.php?sid=101" + _
                  "&skey=" + ScratchKey + "&hwkey=" + SoftKey + _
                  "&name=" + Company + "&refname=" + Reference
        dataString = wc2.DownloadString(url)

        If Not String.IsNullOrEmpty(dataString) Then
            If dataString.StartsWith("ok:") Then
                response = dataString.Substring(3)
                ' An "ok:" reply without the separator returns False without a message.
                If InStr(1, response, "</>") > 0 Then
                    f = Split(response, "</>")
                    key1 = Int(Val(ScratchKey) / 9) + 32623
                    key2 = Val(f(0))

                    If key1 <> key2 Then Return False

                    ExpiryDate = Date.ParseExact(f(1), "yyyy-MM-dd", Nothing)
                    LDate = EncDate(ExpiryDate)
                    CompID = "0000"
                    KeyVer = LATEST_KEY_VER
                    SoftKey = GetSoftKey4()
                    RegKey = GenRegKey(SoftKey, Company, CompID, LDate, "")
                    RegOK = True
                    Demo = False

                    CheckScratchKey = True
                    Return True
                End If
            ElseIf dataString.StartsWith("failed:") Then
                MsgBox("Registration failed - " & dataString.Substring(7), MsgBoxStyle.Exclamation)
            Else
                MsgBox("Registration failed - unknown error.", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Check internet connection. Can't connect to web server.", MsgBoxStyle.Exclamation)
        End If

        Return False
    End Function

    ''' <summary>
    ''' ShowMsg False lets callers test the flag without showing the dialog.
    ''' </summary>
    Public Function CheckExpired(Optional ByVal ShowMsg As Boolean = True) As Boolean
        If Expired And ShowMsg Then
            MsgBox("Software License has expired. Please contact your software dealer to get registration.", MsgBoxStyle.Critical)
        End If

        CheckExpired = Expired
    End Function
End Class
