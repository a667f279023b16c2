Imports System.Security.Cryptography
Imports System.IO

Public Class CEncrypt
    Private Enum CryptoAction
        ActionEncrypt = 1
        ActionDecrypt = 2
    End Enum
    Private strFileToEncrypt, strFileToDecrypt As String
    Private strOutputEncrypt, strOutputDecrypt As String
    Private fsInput, fsOutput As FileStream

    Public Function EncryptFile(ByVal sFilename As String, ByVal sPassword As String) As Boolean
        'Encrypts the file sFilename in place

        Dim bytKey() As Byte
        Dim bytIV() As Byte
        Dim oFname, sTmpFname As String
        Dim oOK As Boolean

        bytKey = CreateKey(sPassword)

        'Create the initalization vector
        bytIV = CreateIV(sPassword)

        oFname = sFilename
        sTmpFname = oFname & "-e" & Int(Rnd() * 1000)
        If My.Computer.FileSystem.FileExists(sTmpFname) Then My.Computer.FileSystem.DeleteFile(sTmpFname)
        oOK = EncryptOrDecryptFile(sFilename, sTmpFname, bytKey, bytIV, CryptoAction.ActionEncrypt)
        If oOK Then
            My.Computer.FileSystem.DeleteFile(sFilename)
            My.Computer.FileSystem.RenameFile(sTmpFname, My.Computer.FileSystem.GetName(sFilename))
        End If
        If My.Computer.FileSystem.FileExists(sTmpFname) Then My.Computer.FileSystem.DeleteFile(sTmpFname)
        Return oOK
    End Function

    Public Function DecryptFile(ByVal sFilename As String, ByVal sPassword As String) As Boolean
        'Decrypts the file sFilename in place
        Dim bytKey() As Byte
        Dim bytIV() As Byte
        Dim sTmpFname As String
        Dim oOK As Boolean

        bytKey = CreateKey(sPassword)
        bytIV = CreateIV(sPassword)
        sTmpFname = sFilename & "-d" & Int(Rnd() * 1000)
        If My.Computer.FileSystem.FileExists(sTmpFname) Then My.Computer.FileSystem.DeleteFile(sTmpFname)
        oOK = EncryptOrDecryptFile(sFilename, sTmpFname, bytKey, bytIV, CryptoAction.ActionDecrypt)
        If oOK Then
            My.Computer.FileSystem.DeleteFile(sFilename)
            My.Computer.FileSystem.RenameFile(sTmpFname, My.Computer.FileSystem.GetName(sFilename))
        End If
        If My.Computer.FileSystem.FileExists(sTmpFname) Then My.Computer.FileSystem.DeleteFile(sTmpFname)
        Return oOK
    End Function

    Private Function EncryptOrDecryptFile(ByVal strInputFile As String, ByVal strOutputFile As String, ByVal bytKey() As Byte, ByVal bytIV() As Byte, ByVal Direction As CryptoAction) As Boolean
        'This function is used both to encrypt and decrypt a single file
        Dim bytBuffer(4096) As Byte
        Dim lngBytesProcessed As Long = 0
        Dim lngFileLength As Long
        Dim intBytesInCurrentBlock As Integer
        Dim csCryptoStream As CryptoStream
        Dim cspRijndael As RijndaelManaged

        Try
            'Setup file streams to read and write
            fsInput = New FileStream(strInputFile, FileMode.Open, FileAccess.Read)
            fsOutput = New FileStream(strOutputFile, FileMode.OpenOrCreate, FileAccess.Write)
            fsOutput.SetLength(0)

            'Total bytes to process
            lngFileLength = fsInput.Length

            'Declare your CryptoServiceProvider
            cspRijndael = New RijndaelManaged()

            'Determine if we are Encrypting or Decrypting
            Select Case Direction

                Case CryptoAction.ActionDecrypt
                    'Pass your Key and IV to successfully decrypt
                    csCryptoStream = New CryptoStream(fsOutput, cspRijndael.CreateDecryptor(bytKey, bytIV), CryptoStreamMode.Write)

                Case Else
                    'Pass your Key and IV to successfully encrypt
                    csCryptoStream = New CryptoStream(fsOutput, cspRijndael.CreateEncryptor(bytKey, bytIV), CryptoStreamMode.Write)

            End Select

            'Read from the input file, then encrypt and write to the output file
            While lngBytesProcessed < lngFileLength
                intBytesInCurrentBlock = fsInput.Read(bytBuffer, 0, 4096)
                csCryptoStream.Write(bytBuffer, 0, intBytesInCurrentBlock)
                lngBytesProcessed = lngBytesProcessed + CLng(intBytesInCurrentBlock)
            End While

            csCryptoStream.Close()
            fsInput.Close()
            fsOutput.Close()

            Return True

        Catch exFile As Exception When Err.Number = 53
            'File not found
            Return False

        Catch ex As Exception
            If fsInput IsNot Nothing Then fsInput.Close()
            If fsOutput IsNot Nothing Then fsOutput.Close()
            If Direction = CryptoAction.ActionDecrypt Then
                'Delete the output file when an error occurs
                Dim fiOPF As FileInfo
                fiOPF = New FileInfo(strOutputFile)
                fiOPF.Delete()
            Else
                Dim fiOPF As FileInfo
                fiOPF = New FileInfo(strOutputFile)
                fiOPF.Delete()
            End If
            Return False
        End Try

    End Function

    Private Function CreateKey(ByVal strPassword As String) As Byte()
        'Create a byte array of the correct length based on Key Size
        Dim chrData() As Char = strPassword.ToCharArray
        Dim bytDataToHash(chrData.GetUpperBound(0)) As Byte
        Dim bytResult(), bytKey() As Byte

        For x As Integer = 0 To chrData.GetUpperBound(0)
            bytDataToHash(x) = Asc(chrData(x))
        Next

        'Create the Hash Provider
        Dim SHA512 As New SHA512Managed

        'Generate the hash
        bytResult = SHA512.ComputeHash(bytDataToHash)

        'Resize the hash to the Key Size
        ReDim bytKey(31)
        For x As Integer = 0 To 31
            bytKey(x) = bytResult(x)
        Next

        Return bytKey

    End Function

    Private Function CreateIV(ByVal strPassword As String) As Byte()
        'Create a byte array of the correct length based on IV Size
        Dim chrData() As Char = strPassword.ToCharArray
        Dim bytDataToHash(chrData.GetUpperBound(0)) As Byte
        Dim bytResult(), bytIV() As Byte

        For x As Integer = 0 To chrData.GetUpperBound(0)
            bytDataToHash(x) = Asc(chrData(x))
        Next

        'Create the Hash Provider
        Dim SHA512 As New SHA512Managed

        'Generate the hash
        bytResult = SHA512.ComputeHash(bytDataToHash)

        'Resize the hash to the IV Size
        ReDim bytIV(15)
        For x As Integer = 32 To 47
            bytIV(x - 32) = bytResult(x)
        Next

        Return bytIV

    End Function
End Class
