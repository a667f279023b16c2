Imports System.Reflection

''' <summary>
''' Session bets through fSessionBets: a session added in fSelectSession, bets entered, modified
''' and deleted, the party limit, and the declaration of the session with its runs.
''' </summary>
<Collection("db")>
Public Class SessionBetsTests
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Answers the next message box, and gives back its text (Mono keeps it in msgbox_text).
    ''' </summary>
    Private Shared Sub Answer(ByVal Result As DialogResult, Optional ByVal Text As Action(Of String) = Nothing)
        OnDialog("MessageBoxForm", Sub(o)
                                       If Text IsNot Nothing Then Text(o.GetType.GetField("msgbox_text", Flags).GetValue(o))
                                       o.DialogResult = Result
                                   End Sub)
    End Sub

    ''' <summary>
    ''' A match of two new teams and two parties: the first with 2% session commission, the second
    ''' with a limit of 1000 and 1% transfer commission. The panel is opened on the match, and a
    ''' session of the first team is added and picked in fSelectSession.
    ''' </summary>
    Private Shared Function OpenPanel(ByRef Parties() As Integer) As fSessionBets
        TestDb.Start()
        Dim MatchID As Integer = NewID(), T1 As Integer = NewID(), T2 As Integer = NewID()
        Run("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (" & T1 & ",'ST1 " & T1 & "',102)")
        Run("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (" & T2 & ",'ST2 " & T2 & "',102)")
        Run("INSERT INTO MATCHMAIN (MATCHID,MATCHDATE,DECLAREDATE,MATCHTYPE,TEAM1,TEAM2,DECLARED) VALUES (" & MatchID & ",CURRENT_DATE,CURRENT_DATE,2," & T1 & "," & T2 & ",'N')")
        Parties = New Integer() {NewID(), NewID()}
        Run("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS,S_PER,S_COMM,LIMIT) VALUES (" & Parties(0) & ",'SP1 " & Parties(0) & "',1,101,'R',100,2,0)")
        Run("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS,S_PER,TS_COMM,LIMIT) VALUES (" & Parties(1) & ",'SP2 " & Parties(1) & "',1,101,'R',100,1,1000)")
        mMain.Cfg("ShowPartyLimitChart") = "1"

        Dim mt As New fMatchTrans With {.MatchID = MatchID, .TeamID1 = T1, .TeamID2 = T2, .TeamName1 = "ST1", .TeamName2 = "ST2"}
        Dim f As New fSessionBets With {.MatchTrans = mt}
        f.Show()
        Application.DoEvents()

        OnDialog("fSelectSession", Sub(d)
                                       d.Controls.Find("txtSessionName", True)(0).Text = "20 OVERS"
                                       Assert.True(GetType(fSelectSession).GetMethod("AddRec", Flags).Invoke(d, Nothing))
                                       GetType(fSelectSession).GetMethod("SelectOK", Flags).Invoke(d, Nothing)
                                   End Sub)
        Assert.True(f.SelectSession())
        Assert.Equal("20 OVERS", TestDb.Scalar("SELECT SESSIONNAME FROM SESSIONMAIN WHERE DECLARED='N' AND TEAMID=" & T1 & " AND SESSIONID=" & f.CurrentSessionID))
        Return f
    End Function

    ''' <summary>
    ''' Fills the entry boxes and saves through AddRec, as btnAdd does once the party is picked.
    ''' </summary>
    Private Shared Function Bet(ByVal f As fSessionBets, ByVal PartyID As Integer, ByVal Runs As String, ByVal Rate As String, ByVal Amount As String, ByVal YN As String) As Boolean
        f.Controls.Find("txtRuns", True)(0).Text = Runs
        f.Controls.Find("txtRate", True)(0).Text = Rate
        f.Controls.Find("txtAmount", True)(0).Text = Amount
        f.Controls.Find("txtYN", True)(0).Text = YN
        GetType(fSessionBets).GetField("m_PartyID", Flags).SetValue(f, PartyID)
        Return GetType(fSessionBets).GetMethod("AddRec", Flags).Invoke(f, Nothing)
    End Function

    <Fact>
    Public Sub BetsAreEnteredModifiedAndDeleted()
        Dim P() As Integer = Nothing
        Dim f As fSessionBets = OpenPanel(P)
        Dim Sid As Integer = f.CurrentSessionID
        Assert.True(Bet(f, P(0), "50", "1.00", "1000", "Y"))
        Assert.True(Bet(f, P(0), "52", "0.90", "500", "N"))
        Assert.True(Bet(f, P(1), "56", "0.80", "200", "Y"))

        Dim Q As String = " FROM SESSIONTRANS WHERE SESSIONID=" & Sid
        Assert.Equal(3, CInt(TestDb.Scalar("SELECT COUNT(*)" & Q & " AND STATUS='N' AND RESULTAMT=0")))
        Assert.Equal(1200D, CDec(TestDb.Scalar("SELECT SUM(AMT1)" & Q)))
        Assert.Equal(500D, CDec(TestDb.Scalar("SELECT SUM(AMT2)" & Q)))
        Assert.Equal(2D, CDec(TestDb.Scalar("SELECT MAX(COMM)" & Q & " AND PARTYID=" & P(0))))
        Assert.Equal(1D, CDec(TestDb.Scalar("SELECT MAX(TCOMM)" & Q & " AND PARTYID=" & P(1))))
        Assert.Equal(3, CInt(TestDb.Scalar("SELECT MAX(SRNO)" & Q)))
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM MATCHPPT WHERE PARTYID=" & P(0))))

        ' The second bet is loaded from the grid and saved at 600, then the third is deleted.
        Dim Grid As DataGridView = f.Controls.Find("Grid", True)(0)
        Assert.Equal(3, Grid.RowCount)
        GetType(fSessionBets).GetMethod("ModifyRec", Flags).Invoke(f, New Object() {1})
        f.Controls.Find("txtAmount", True)(0).Text = "600"
        Assert.True(GetType(fSessionBets).GetMethod("AddRec", Flags).Invoke(f, Nothing))
        Assert.Equal("M", TestDb.Scalar("SELECT STATUS" & Q & " AND SRNO=2"))
        Assert.Equal("A", TestDb.Scalar("SELECT EDSTATUS" & Q & " AND SRNO=2"))
        Assert.Equal(600D, CDec(TestDb.Scalar("SELECT AMT2" & Q & " AND SRNO=2")))

        Grid.CurrentCell = Grid.Rows(2).Cells(0)
        Answer(DialogResult.Yes)
        GetType(fSessionBets).GetMethod("Grid_KeyDown", Flags).Invoke(f, New Object() {Grid, New KeyEventArgs(Keys.Delete)})
        Assert.Equal("D", TestDb.Scalar("SELECT STATUS" & Q & " AND SRNO=3"))
        Assert.Equal(0D, CDec(TestDb.Scalar("SELECT AMT1" & Q & " AND SRNO=3")))
        Assert.Equal(3, Grid.RowCount)
    End Sub

    <Fact>
    Public Sub ABetOverThePartyLimitIsRefused()
        Dim P() As Integer = Nothing
        Dim f As fSessionBets = OpenPanel(P)
        Dim Msg As String = ""
        ' Y 5000 at 50 runs loses 5000 below 50, over the limit of 1000; the operator answers No.
        Answer(DialogResult.No, Sub(s) Msg = s)
        Assert.False(Bet(f, P(1), "50", "1.00", "5000", "Y"))
        Assert.Contains("Party Limit is Over", Msg)
        Assert.Contains("Loss in Match is 0", Msg)
        Assert.Contains(" runs is 5000", Msg)
        ' N 5000 at 50 runs loses 5000 at 50 and above; it too is the session's first bet.
        Msg = ""
        Answer(DialogResult.No, Sub(s) Msg = s)
        Assert.False(Bet(f, P(1), "50", "1.00", "5000", "N"))
        Assert.Contains("Loss at 50 runs is 5000", Msg)
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT COUNT(*) FROM SESSIONTRANS WHERE SESSIONID=" & f.CurrentSessionID)))
    End Sub

    <Fact>
    Public Sub DeclaringSettlesEachBetAtTheRuns()
        Dim P() As Integer = Nothing
        Dim f As fSessionBets = OpenPanel(P)
        Dim Sid As Integer = f.CurrentSessionID
        Assert.True(Bet(f, P(0), "50", "1.00", "1000", "Y"))
        Assert.True(Bet(f, P(0), "52", "0.90", "500", "N"))
        Assert.True(Bet(f, P(1), "56", "0.80", "200", "Y"))
        Assert.True(Bet(f, P(1), "54", "1.00", "300", "N"))

        f.Controls.Find("txtDeclRuns", True)(0).Text = "55"
        Answer(DialogResult.Yes)
        CType(f.Controls.Find("btnDeclare", True)(0), Button).PerformClick()

        ' At 55: Y 1000 at 50 wins 1000, N 500 at 52 loses 450 (2% back is 9), Y 200 at 56 loses
        ' 200 and N 300 at 54 loses 300 (1% transfer commission on each loss: 2 and 3).
        Assert.Equal("Y", TestDb.Scalar("SELECT DECLARED FROM SESSIONMAIN WHERE SESSIONID=" & Sid))
        Assert.Equal(55, CInt(TestDb.Scalar("SELECT RUNS FROM SESSIONMAIN WHERE SESSIONID=" & Sid)))
        Dim Q As String = " FROM SESSIONTRANS WHERE SESSIONID=" & Sid & " AND SRNO="
        Assert.Equal(1000D, CDec(TestDb.Scalar("SELECT RESULTAMT" & Q & 1)))
        Assert.Equal(-450D, CDec(TestDb.Scalar("SELECT RESULTAMT" & Q & 2)))
        Assert.Equal(9D, CDec(TestDb.Scalar("SELECT COMMAMT1" & Q & 2)))
        Assert.Equal(-200D, CDec(TestDb.Scalar("SELECT RESULTAMT" & Q & 3)))
        Assert.Equal(3D, CDec(TestDb.Scalar("SELECT TCOMMAMT1" & Q & 4)))

        ' The match summary (MATCHSUMMARY9) adds them up per party.
        Dim S = Function(Col As String, PartyID As Integer) CDec(TestDb.Scalar("SELECT " & Col & " FROM MATCHSUMMARY9 WHERE PARTYID=" & PartyID))
        Assert.Equal(550D, S("SESSION", P(0)))
        Assert.Equal(9D, S("SCOMM", P(0)))
        Assert.Equal(-500D, S("SESSION", P(1)))
        Assert.Equal(5D, S("TCOMM", P(1)))
    End Sub
End Class
