' Stand-in for System.Management's ManagementObject (WMI), whose Get() throws NotImplementedException
' under Mono. It knows only Win32_LogicalDisk: VolumeSerialNumber is 8 hex digits hashed from this
' machine's /etc/machine-id (the machine name where that file is missing) and the disk's DeviceID.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Global.System.Management

    Public Class ManagementObject
        Private ReadOnly mPath As String
        Private mProperties As Dictionary(Of String, Object)

        ''' <summary>
        ''' path is a WMI object path such as Win32_LogicalDisk.DeviceID="C:".
        ''' </summary>
        Public Sub New(ByVal path As String)
            mPath = path
        End Sub

        Public Sub [Get]()
            If Not mPath.StartsWith("Win32_LogicalDisk.", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("Only Win32_LogicalDisk objects can be read here: " & mPath)
            End If
            Dim deviceId As String = mPath.Substring(mPath.IndexOf("="c) + 1).Trim(""""c)
            Dim machineId As String = Environment.MachineName
            If File.Exists("/etc/machine-id") Then machineId = File.ReadAllText("/etc/machine-id").Trim()
            Dim hash As Byte()
            Using sha As SHA256 = SHA256.Create()
                hash = sha.ComputeHash(Encoding.UTF8.GetBytes(machineId & "|" & deviceId.ToUpperInvariant()))
            End Using
            mProperties = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            mProperties("DeviceID") = deviceId
            mProperties("VolumeSerialNumber") = BitConverter.ToString(hash, 0, 4).Replace("-", "")
        End Sub

        ''' <summary>
        ''' Reads a property, fetching the object first when Get has not been called.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                If mProperties Is Nothing Then [Get]()
                Return mProperties(propertyName)
            End Get
        End Property
    End Class

End Namespace
