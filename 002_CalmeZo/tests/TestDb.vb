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

    Public Sub Run(ByVal Sql As String)
        mProc2.ExecuteImmediate(mMain.Conn, Sql, Nothing)
    End Sub

    ''' <summary>
    ''' Runs Sql with the values as its parameters @p0, @p1 and so on.
    ''' </summary>
    Public Sub Exec(ByVal Sql As String, ByVal ParamArray Values() As Object)
        Using Cmd As New FbCommand(Sql, mMain.Conn)
            For i As Integer = 0 To Values.Length - 1
                Cmd.Parameters.AddWithValue("@p" & i, Values(i))
            Next
            Cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function NewID() As Integer
        Return mMain.GetUniqueID(mMain.Conn, Nothing, "UniqueID")
    End Function

    ''' <summary>
    ''' Answers each modal window (message boxes, dialogs) that opens until disposed.
    ''' </summary>
    Public Function Answering(ByVal Answer As Action(Of Form)) As IDisposable
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If d.Modal Then Answer(d)
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Runs Act once on the next visible form of that class name, e.g. a dialog the code under test
    ''' waits on.
    ''' </summary>
    Public Sub OnDialog(ByVal TypeName As String, ByVal Act As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms.Cast(Of Form).ToList
                                   If o.GetType.Name = TypeName AndAlso o.Visible Then
                                       t.Stop()
                                       Act(o)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub
End Module

<CollectionDefinition("db", DisableParallelization:=True)>
Public Class DbCollection
End Class
