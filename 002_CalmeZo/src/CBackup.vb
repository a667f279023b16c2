' Backs up the company's Firebird database with the gbak tool, encrypts the resulting file, and
' records the date and slot number in the config. AutoBackup is the single entry point. Callers
' read BackupComplete and BackupFile once it returns. A wait form can be shown during the work,
' and any error goes to the handler at L0.
Imports System
Imports System.IO

Imports System.Windows.Forms
Public Class CBackup
    Public BackupFile As String
    Public BackupComplete As Boolean
    Public ShowWait As Boolean = True
    ''' <summary>
    ''' When Force is False, a backup already taken today is skipped. iBakNo 99 writes an MBC .bak
    ''' file to the drive root, but falls back to rotating numbering if that file already exists.
    ''' </summary>
    Public Sub AutoBackup(ByVal Force As Boolean, Optional ByVal iBakNo As Integer = 0)
        Dim sWinPath As String
        Dim sDBfile As String
        Dim sBackupFilePath As String
        Dim sRealBakFileName As String
        Dim ibacno As Integer
        Dim bDone As Boolean = False
        BackupComplete = False
        On Error GoTo L0

        ' No backup is taken while PARTYMASTER holds one row or none.
        If Val(GetQryResult(mMain.Conn, "SELECT COUNT(PARTYID) FROM PARTYMASTER", Nothing)) <= 1 Then Exit Sub

        If Force = 0 Then
            sRealBakFileName = mMain.Cfg.Item("AUTOBKDATE")
            If sRealBakFileName = Date.Now.ToString("yyyyMMdd") Then Exit Sub
        End If
        If ShowWait Then
            fWait.Show(fMain)
            ' Pumps messages so the wait form can paint before the blocking work starts.
            For iWaitLoop As Integer = 1 To 100000
                Application.DoEvents()
            Next
        End If

        sWinPath = My.Application.Info.DirectoryPath

        sBackupFilePath = My.Computer.FileSystem.CombinePath(sWinPath, "Backup")
        If Not My.Computer.FileSystem.DirectoryExists(sBackupFilePath) Then MkDir(sWinPath & "\Backup")
        If My.Computer.FileSystem.DirectoryExists(sBackupFilePath) = False Then MkDir(sWinPath & "\Backup")

        sRealBakFileName = ""

        If iBakNo = 99 Then
            If String.IsNullOrEmpty(CompCode) Then
                sRealBakFileName = sWinPath.Substring(0, 2) & "\MBC.bak"
            Else
                sRealBakFileName = sWinPath.Substring(0, 2) & "\MBC" & CompCode & ".bak"
            End If
            If My.Computer.FileSystem.FileExists(sRealBakFileName) Then iBakNo = 0
        End If

        If iBakNo > 0 Then
            ibacno = iBakNo
        Else

            ' Stored slots wrap within 1 to 51. For example, a stored 50 becomes 51, and a stored
            ' 51 resets to 0 and becomes 1.
            ibacno = Val(Cfg.Item("AUTOBKNO"))
            If ibacno > 50 Then ibacno = 0
            ibacno += 1
        End If
        If String.IsNullOrEmpty(CompCode) Then
            sDBfile = DBPath & "\DBCBM.fdb"
        Else
            sDBfile = DBPath & "\DBC-" & CompCode & ".fdb"
        End If
        If iBakNo <> 99 Then
            If String.IsNullOrEmpty(CompCode) Then
                sRealBakFileName = sWinPath & "\Backup\" & "CBMBak" & "-" & ibacno & ".gbk"
            Else
                sRealBakFileName = sWinPath & "\Backup\Bak-" & CompCode & "-" & ibacno & ".gbk"
            End If
        End If

        Application.DoEvents()
        ' Wait=True blocks until gbak exits. Backslashes are turned into forward slashes for the
        ' paths.
        Shell("gbak -B """ & sDBfile.Replace("\", "/") & """ """ & sRealBakFileName.Replace("\", "/") & """ -user sysdba -password PLACEHOLDER_PASSWORD", AppWinStyle.Hide, True)
        Application.DoEvents()
        ' Config changes only after the backup exists and encryption succeeds, so a failed run is
        ' retried on the next unforced call.
        If My.Computer.FileSystem.FileExists(sRealBakFileName) Then
            Dim objEn As New CEncrypt
            If objEn.EncryptFile(sRealBakFileName, "DBCBM.FDB") Then
                Cfg.Item("AUTOBKDATE") = Date.Now.ToString("yyyyMMdd")
                Cfg.Item("AUTOBKNO") = ibacno
                bDone = True
            End If
            objEn = Nothing

        End If
        Application.DoEvents()
        If ShowWait Then
            fWait.Close()
            Application.DoEvents()
        End If

        ' On Error Resume Next lets the loop continue past files that cannot be deleted.
        If iBakNo = 99 AndAlso bDone Then

            ' Delete the other backup files
            On Error Resume Next
            Dim oFile As FileInfo
            Dim oBackupDir As DirectoryInfo
            Dim sBackupDir As String = sWinPath & "\Backup"
            oBackupDir = My.Computer.FileSystem.GetDirectoryInfo(sBackupDir)

            For Each oFile In oBackupDir.GetFiles
                oFile.Delete()
            Next
        End If


        ' BackupFile is set even when bDone is False.
        BackupComplete = bDone
        BackupFile = sRealBakFileName
        Exit Sub
L0:
        MsgBox("Error in Autobackup : " & vbCrLf & Err.Description, MsgBoxStyle.Critical)
        If ShowWait Then fWait.Close()

    End Sub

End Class
