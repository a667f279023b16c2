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
End Class
