<Collection("db")>
Public Class StartTests
    <Fact>
    Public Sub StartOpensTheCompanyDatabaseWithItsSchema()
        TestDb.Start()
        Assert.Equal(ConnectionState.Open, mMain.Conn.State)
        Assert.True(mMain.mRegInfo.Demo)
        Assert.Equal(CalmeZo.Tests.TestDb.Scalar("SELECT COUNT(*) FROM USERS WHERE USERNAME='admin'"), 1)
        Assert.True(mMain.mUser.HasPerm("TMAT.A"))
        Assert.Same(Global.CalmeZo.My.MyProject.Forms.fMain.UTabStrip1, mMain.TabStrip)
    End Sub

    <Fact>
    Public Sub EveryMenuItemOpensItsScreen()
        TestDb.Start()
        PortalServer.Start()
        Dim Main As fMain = Global.CalmeZo.My.MyProject.Forms.fMain
        Dim Errors As New List(Of String)
        Dim Handler As Threading.ThreadExceptionEventHandler = Sub(s, e) Errors.Add(e.Exception.ToString)
        AddHandler Application.ThreadException, Handler
        Dim Before As Integer = Main.MdiChildren.Length
        Using Answering(Sub(d) d.Close())
            For Each Menu As ToolStripMenuItem In Main.MenuStrip1.Items
                For Each Item As ToolStripItem In Menu.DropDownItems
                    ' Removing old data deletes what other tests use, migrating has its own test.
                    If Item.Text.StartsWith("Remove") OrElse Item.Text.StartsWith("Migrate") Then Continue For
                    Try
                        Item.PerformClick()
                        Application.DoEvents()
                    Catch ex As Exception
                        Errors.Add(Item.Text & ": " & ex.ToString)
                    End Try
                Next
            Next
        End Using
        RemoveHandler Application.ThreadException, Handler
        Assert.True(Errors.Count = 0, String.Join(vbLf, Errors))
        Assert.True(Main.MdiChildren.Length - Before >= 30)
    End Sub
End Class
