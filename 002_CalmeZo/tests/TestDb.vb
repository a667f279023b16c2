Imports System.IO

''' <summary>
''' Starts the program as Sub Main does, behind the licence check (demo mode here), on fresh
''' databases made by db/make-db.sh in a temporary folder, and shows fMain for the screens.
''' </summary>
Public Module TestDb
    Private m_Started As Boolean

    Public Sub Start()
        If m_Started Then Exit Sub
        Dim dir As String = Path.Combine(Path.GetTempPath(), "calmezo-test-" & Process.GetCurrentProcess().Id)
        Dim script As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../db/make-db.sh"))
        Dim p As Process = Process.Start(New ProcessStartInfo("sh", """" & script & """ """ & dir & """") With {.UseShellExecute = False})
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
        Assert.True(mMain.InitLicence())
        mMain.DBPath = dir
        Assert.True(mMain.OpenCompany())
        mMain.mUser.InitUser("admin")
        Global.CalmeZo.My.MyProject.Forms.fMain.Show()
        Application.DoEvents()
        m_Started = True
    End Sub

    Public Function Scalar(ByVal Sql As String) As Object
        Return mProc2.GetQryResult(mMain.Conn, Sql, Nothing)
    End Function
End Module

<CollectionDefinition("db", DisableParallelization:=True)>
Public Class DbCollection
End Class
