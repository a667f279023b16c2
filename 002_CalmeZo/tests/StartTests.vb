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
    Public Sub TheStartLogsInTheUserPickedFromTheListWithItsRights()
        TestDb.Start()
        Exec("INSERT INTO USERS (USERID,USERNAME,PWD,PERMSTR) VALUES (@p0,'clerk','clerk',@p1)", NewID(), "TMAT,TMAT.V,TMAT.A")
        Dim Main As fMain = Global.CalmeZo.My.MyProject.Forms.fMain
        Dim Shown As New List(Of String), Before As Integer = Main.MdiChildren.Length
        Try
            Using Answering(Sub(d)
                                Dim S As fSearch = TryCast(d, fSearch)
                                If S Is Nothing Then Shown.Add(d.GetType.Name) : d.Close() : Exit Sub
                                S.txtFind.Text = "clerk"
                                S.uba1("Select").PerformClick()
                            End Sub)
                Assert.True(mMain.PickUser())
                Assert.Equal("TMAT,TMAT.V,TMAT.A", mMain.mUser.PermStr)
                ' Party Master says Access denied and closes itself; the program goes on.
                CType(Main.MenuStrip1.Items(0), ToolStripMenuItem).DropDownItems(1).PerformClick()
                Application.DoEvents()
            End Using
            Assert.Equal(1, Shown.Count)
            Assert.Equal(Before, Main.MdiChildren.Length)
        Finally
            Run("DELETE FROM USERS WHERE USERNAME='clerk'")
            mMain.mUser.InitUser("admin")
        End Try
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
