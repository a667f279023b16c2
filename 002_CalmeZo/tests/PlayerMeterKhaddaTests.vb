Imports System.Reflection

''' <summary>
''' Player, meter and khadda bets through their panels: two parties bet, one bet is modified and one
''' deleted, the player or team is declared with its runs, and the results are checked in the bet
''' table, in MATCHSUMMARY9 (what DeclareMatch posts) and in the panel's summary report.
''' </summary>
<Collection("db")>
Public Class PlayerMeterKhaddaTests
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private ReadOnly MatchID, T1, A, B As Integer
    Private ReadOnly MT As fMatchTrans

    ''' <summary>
    ''' A one-day match of two new teams, and parties A (P_Comm 1) and B (K_Comm 2).
    ''' </summary>
    Public Sub New()
        TestDb.Start()
        Dim T2 As Integer = NewID()
        MatchID = NewID() : T1 = NewID() : A = NewID() : B = NewID()
        Run("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (" & T1 & ",'PT1 " & T1 & "',102)")
        Run("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (" & T2 & ",'PT2 " & T2 & "',102)")
        Run("INSERT INTO MATCHMAIN (MATCHID,MATCHDATE,DECLAREDATE,MATCHTYPE,TEAM1,TEAM2,DECLARED) VALUES (" & MatchID & ",CURRENT_DATE,CURRENT_DATE,1," & T1 & "," & T2 & ",'N')")
        Run("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS,LIMIT,P_PER,P_COMM) VALUES (" & A & ",'PA " & A & "',1,101,'R',0,100,1)")
        Run("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS,LIMIT,P_PER,K_COMM) VALUES (" & B & ",'PB " & B & "',1,101,'R',0,100,2)")
        MT = New fMatchTrans With {.MatchID = MatchID, .TeamID1 = T1, .TeamID2 = T2, .TeamName1 = "PT1", .TeamName2 = "PT2"}
    End Sub

    Private Shared Sub Yes()
        OnDialog("MessageBoxForm", Sub(o) o.DialogResult = DialogResult.Yes)
    End Sub

    Private Shared Function Invoke(ByVal f As Form, ByVal Name As String, ParamArray Args() As Object) As Object
        Return f.GetType.GetMethod(Name, Flags).Invoke(f, Args)
    End Function

    ''' <summary>
    ''' Fills the named entry boxes with the values, picks the party and saves as btnAdd does.
    ''' </summary>
    Private Shared Sub Bet(ByVal f As Form, ByVal PartyID As Integer, ByVal Boxes As String, ParamArray Values() As String)
        Dim N() As String = Boxes.Split(","c)
        For i As Integer = 0 To N.Length - 1
            f.Controls.Find(N(i), True)(0).Text = Values(i)
        Next
        f.GetType.GetField("m_PartyID", Flags).SetValue(f, PartyID)
        Assert.True(Invoke(f, "AddRec"))
    End Sub

    ''' <summary>
    ''' Loads grid row 1 for modifying, sets Box to Value and saves; then deletes grid row 2.
    ''' </summary>
    Private Shared Sub ModifyAndDelete(ByVal f As Form, ByVal Box As String, ByVal Value As String)
        Dim Grid As DataGridView = f.Controls.Find("Grid", True)(0)
        Yes()
        Invoke(f, "Grid_CellDoubleClick", Grid, New DataGridViewCellEventArgs(0, 1))
        f.Controls.Find(Box, True)(0).Text = Value
        Assert.True(Invoke(f, "AddRec"))
        Grid.ClearSelection()
        Grid.CurrentCell = Grid.Rows(2).Cells(0)
        Yes()
        Invoke(f, "Grid_KeyDown", Grid, New KeyEventArgs(Keys.Delete))
        Assert.Equal("D", Grid.Rows(2).Cells(2).Tag)
    End Sub

    ''' <summary>
    ''' Declares at Runs through btnDeclare, and opens the summary through btnSummary.
    ''' </summary>
    Private Shared Function DeclareAndSummary(Of T As Form)(ByVal f As Form, ByVal Runs As String) As T
        f.Controls.Find("txtDeclRuns", True)(0).Text = Runs
        Yes()
        CType(f.Controls.Find("btnDeclare", True)(0), Button).PerformClick()
        CType(f.Controls.Find("btnSummary", True)(0), Button).PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T).Last
    End Function

    Private Function Summary(ByVal Col As String, ByVal PartyID As Integer) As Decimal
        Return CDec(TestDb.Scalar("SELECT " & Col & " FROM MATCHSUMMARY9 WHERE MATCHID=" & MatchID & " AND PARTYID=" & PartyID))
    End Function

    Private Function Open(ByVal f As Form) As Form
        f.GetType.GetField("MatchTrans").SetValue(f, MT)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub PlayerBetsAreDeclaredWithThePlayersRuns()
        Dim PlayerID As Integer = NewID()
        Run("INSERT INTO PLAYERMASTER (PLAYERID,TEAMID,PLAYERNAME) VALUES (" & PlayerID & "," & T1 & ",'Player " & PlayerID & "')")
        Dim f As fPlayerBets = Open(New fPlayerBets)
        OnDialog("fSelectPlayer", Sub(d)
                                      ' A double-click on the player's row picks it.
                                      Dim g As DataGridView = d.Controls.Find("Grid", True)(0)
                                      Dim Row As Integer = g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(2).Value = PlayerID).Index
                                      g.CurrentCell = g.Rows(Row).Cells(0)
                                      GetType(DataGridView).GetMethod("OnCellDoubleClick", Flags).Invoke(g, {New DataGridViewCellEventArgs(0, Row)})
                                      If d.Visible Then d.Close()
                                  End Sub)
        f.btnPlayer.PerformClick()
        Assert.Equal(PlayerID, f.GetType.GetField("m_PlayerID", Flags).GetValue(f))

        ' A: Y 30 runs at 100 a run; B: N 40 at 50, modified to 60; A: N 25 at 10, deleted.
        Bet(f, A, "txtPRuns,txtRate,txtYN", "30", "100", "Y")
        Bet(f, B, "txtPRuns,txtRate,txtYN", "40", "50", "N")
        Bet(f, A, "txtPRuns,txtRate,txtYN", "25", "10", "N")
        ModifyAndDelete(f, "txtRate", "60")
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM PLAYERMAIN WHERE DECLARED='N' AND MATCHID=" & MatchID)))

        ' At 45 runs: A wins 15 x 100 and 1 x 100 commission; B loses 5 x 60.
        Dim s = DeclareAndSummary(Of fPlayerSummary2)(f, "45")
        Assert.Equal(45, CInt(TestDb.Scalar("SELECT RUNS FROM PLAYERMAIN WHERE DECLARED='Y' AND PLAYERID=" & PlayerID)))
        Assert.Equal(1500D, Summary("PLAYER", A))
        Assert.Equal(100D, Summary("PCOMM", A))
        Assert.Equal(-300D, Summary("PLAYER", B))
        Assert.Equal("-1200.00", s.lblPL.Text)
        s.Close()
    End Sub

    <Fact>
    Public Sub MeterBetsAreDeclaredWithTheTeamsRuns()
        Dim f As fMeterBets = Open(New fMeterBets)
        ' A: Y 150 at 100 a run; B: N 155 at 50, modified to 60; A: Y 160 at 10, deleted.
        Bet(f, A, "txtRuns,txtAmount,txtYN", "150", "100", "Y")
        Bet(f, B, "txtRuns,txtAmount,txtYN", "155", "50", "N")
        Bet(f, A, "txtRuns,txtAmount,txtYN", "160", "10", "Y")
        ModifyAndDelete(f, "txtAmount", "60")
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM METERMAIN WHERE DECLARED='N' AND MATCHID=" & MatchID)))

        ' At 158 runs: A wins 8 x 100, B loses 3 x 60.
        Dim s = DeclareAndSummary(Of fMeterSummary)(f, "158")
        Assert.Equal(158, CInt(TestDb.Scalar("SELECT RUNS FROM METERMAIN WHERE DECLARED='Y' AND TEAMID=" & T1)))
        Assert.Equal(800D, Summary("METER", A))
        Assert.Equal(-180D, Summary("METER", B))
        Assert.Equal("-620.00", s.lblPL.Text)
        s.Close()
    End Sub

    <Fact>
    Public Sub KhaddaBetsAreDeclaredWithTheTeamsRuns()
        Dim f As fKhaddaBets = Open(New fKhaddaBets)
        ' A: Y 150 to 155 at rate 4 for 1000; B: N 150 to 155 at 0.5 for 400, modified to 500;
        ' A: Y 160 to 165 at 5 for 100, deleted.
        Dim Boxes As String = "txtRuns1,txtRuns2,txtRate,txtAmount,txtYN"
        Bet(f, A, Boxes, "150", "155", "4", "1000", "Y")
        Bet(f, B, Boxes, "150", "155", "0.5", "400", "N")
        Bet(f, A, Boxes, "160", "165", "5", "100", "Y")
        ModifyAndDelete(f, "txtAmount", "500")
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM KHADDAMAIN WHERE DECLARED='N' AND MATCHID=" & MatchID)))

        ' At 152 runs, in the khadda: A wins 1000 x 4, B loses 500 and gets 2% of it back.
        Dim s = DeclareAndSummary(Of fKhaddaSummary)(f, "152")
        Assert.Equal(4000D, Summary("KHADDA", A))
        Assert.Equal(-500D, Summary("KHADDA", B))
        Assert.Equal(10D, Summary("KCOMM", B))
        Assert.Equal("-3500.00", s.lblPL.Text)
        s.Close()
    End Sub
End Class
