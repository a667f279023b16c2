Imports System.Reflection

''' <summary>
''' Match bets through fMatchBets' own routines (AddRec, ModifyRec, DeleteRow, DeclareMatch) on a
''' match of its own, with the team positions and the posted amounts checked.
''' </summary>
<Collection("db")>
Public Class MatchBetsTests
    Private ReadOnly A, B As Integer
    Private ReadOnly F As fMatchBets

    ''' <summary>
    ''' Teams Alpha and Beta, a one-day match between them in June 2000 and parties A and B, none
    ''' with commission; a partner with the whole share from January 2000, as DeclareMatch requires
    ''' (partners of other tests start later, so they don't count for this match).
    ''' </summary>
    Public Sub New()
        TestDb.Start()
        Dim T1 As Integer = NewID(), T2 As Integer = NewID(), M As Integer = NewID()
        Dim Day As New Date(2000, 6, 1)
        A = NewID() : B = NewID()
        Exec("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (@p0,@p1,102)", T1, "Alpha" & T1)
        Exec("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (@p0,@p1,102)", T2, "Beta" & T2)
        Exec("INSERT INTO MATCHMAIN (MATCHID,MATCHDATE,DECLAREDATE,MATCHTYPE,TEAM1,TEAM2,DECLARED) VALUES (@p0,@p1,@p1,1,@p2,@p3,'N')", M, Day, T1, T2)
        For Each P As Integer In {A, B}
            Exec("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS,PARTY_TYPE,LIMIT,M_PER,M_COMM) VALUES (@p0,@p1,1,101,'R','P',0,0,0)", P, "Party" & P)
        Next
        If TestDb.Scalar("SELECT COUNT(*) FROM PARTYMASTER WHERE TYPEID=2 AND START_DATE<='2000-06-01'") = 0 Then
            Exec("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS,PROFIT_RATE,START_DATE) VALUES (@p0,'Partner 2000',2,101,'R',100,@p1)", NewID(), New Date(2000, 1, 1))
        End If
        F = New fMatchBets With {.MatchTrans = New fMatchTrans With {.MatchID = M}}
        F.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A: 1000 at 0.80 L on Alpha (Alpha +800, Beta -1000); B: 500 at 0.90 K on Beta (+500, -450);
    ''' A: 200 at 1.00 L on Beta (-200, +200). The book's positions are the negated sums.
    ''' </summary>
    Private Sub AddThreeBets()
        AddBet(A, "0.8", "1000", "L", 0)
        AddBet(B, "0.9", "500", "K", 1)
        AddBet(A, "1", "200", "L", 1)
    End Sub

    <Fact>
    Public Sub AddRecSavesBetsAndTeamPositions()
        AddThreeBets()
        Assert.Equal(3, F.Grid.RowCount)
        Assert.Equal(600D, PartySum(A, "AMT1"))
        Assert.Equal(-800D, PartySum(A, "AMT2"))
        Assert.Equal(-450D, PartySum(B, "AMT2"))
        Assert.Equal(FmtAmtC(-1100), F.lblTeam1.Text)
        Assert.Equal(FmtAmtC(1250), F.lblTeam2.Text)
    End Sub

    <Fact>
    Public Sub ModifyRecChangesTheAmount()
        AddThreeBets()
        CallPrivate("ModifyRec", 2)
        F.txtAmount.Text = "300"
        Assert.True(CallPrivate("AddRec"))
        Assert.Equal(500D, PartySum(A, "AMT1"))
        Assert.Equal("M", TestDb.Scalar("SELECT STATUS FROM MATCHTRANS WHERE TRANSID=" & F.Grid.Rows(2).Tag))
        Assert.Equal(FmtAmtC(-1000), F.lblTeam1.Text)
        Assert.Equal(FmtAmtC(1150), F.lblTeam2.Text)
    End Sub

    <Fact>
    Public Sub DeleteRowZeroesTheBet()
        AddThreeBets()
        F.Grid.ClearSelection()
        F.Grid.CurrentCell = F.Grid.Rows(1).Cells(0)
        Using Answering(Sub(d) d.DialogResult = DialogResult.Yes)
            CallPrivate("DeleteRow")
        End Using
        Assert.Equal("D", F.Grid.Rows(1).Cells(2).Tag)
        Assert.Equal(0D, PartySum(B, "AMT1"))
        Assert.Equal(FmtAmtC(-600), F.lblTeam1.Text)
        Assert.Equal(FmtAmtC(800), F.lblTeam2.Text)
    End Sub

    ''' <summary>
    ''' Alpha wins: A nets 800 - 200 = 600 and B's K bet on Beta wins 500. The party vouchers carry
    ''' the negated results and the partner the book's loss of 1100. B's results go to C (TrfAcTo).
    ''' Undeclaring takes the vouchers back.
    ''' </summary>
    <Fact>
    Public Sub DeclareMatchPostsTheResults()
        AddThreeBets()
        Dim C As Integer = NewID()
        Exec("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS) VALUES (@p0,'TrfTo',1,101,'R')", C)
        Exec("UPDATE PARTYMASTER SET TRFACTO=@p0 WHERE PARTYID=@p1", C, B)
        ' Two empty rows of a party with its own patti, from before SELF_PATTI_PER was kept: its
        ' patti chain moves up one level, once for the party and not once a row.
        Dim S As Integer = NewID()
        Exec("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS) VALUES (@p0,'Self',1,101,'R')", S)
        For I As Integer = 1 To 2
            Exec("INSERT INTO MATCHTRANS (TRANSID,MATCHID,TEAMID,PARTYID,MATCHDAY,RATE,AMOUNT,LK,AMT1,AMT2,AMT3,COMM,STATUS,HIDDENROW,UNDERPARTYID,PATTI_PER,UNDERPARTYID2,PATTI_PER2,UNDERPARTYID3,PATTI_PER3) " &
                 "SELECT FIRST 1 @p0,MATCHID,TEAMID,@p1,1,0,0,'L',0,0,0,0,'N','N',@p1,10,@p2,20,@p2,30 FROM MATCHTRANS WHERE PARTYID=@p2", NewID(), S, A)
        Next
        Using Answering(Sub(d) If TypeOf d Is fMDeclare Then CType(d, fMDeclare).btnTeam1.PerformClick() Else d.DialogResult = DialogResult.Yes)
            CallPrivate("DeclareMatch")
        End Using
        Dim M As Integer = F.MatchTrans.MatchID
        Assert.Equal("Y", TestDb.Scalar("SELECT DECLARED FROM MATCHMAIN WHERE MATCHID=" & M))
        Assert.Equal(600D, PartySum(A, "RESULTAMT"))
        Assert.Equal(-600D, Ledger(A, M))
        Assert.Equal(0D, Ledger(B, M))
        Assert.Equal(-500D, Ledger(C, M))
        Assert.Equal(1100D, CDec(TestDb.Scalar("SELECT SUM(D.AMT) FROM ACTRANSDETAIL D INNER JOIN ACTRANSMASTER T ON D.TRANSID=T.TRANSID WHERE T.TRANSSRC=6 AND T.MATCHID=" & M)))
        Assert.False(F.btnAdd.Enabled)
        Assert.Equal(2, TestDb.Scalar("SELECT COUNT(*) FROM MATCHTRANS WHERE PARTYID=" & S & " AND SELF_PATTI_PER=10 AND PATTI_PER=20 AND PATTI_PER2=30"))

        CallPrivate("UndeclareMatch", True)
        Assert.Equal("N", TestDb.Scalar("SELECT DECLARED FROM MATCHMAIN WHERE MATCHID=" & M))
        Assert.Equal(0, TestDb.Scalar("SELECT COUNT(*) FROM ACTRANSMASTER WHERE MATCHID=" & M))
    End Sub

    Private Sub AddBet(ByVal PartyID As Integer, ByVal Rate As String, ByVal Amount As String, ByVal LK As String, ByVal Team As Integer)
        F.txtRate.Text = Rate
        F.txtAmount.Text = Amount
        F.txtLK.Text = LK
        F.cmbTeam.SelectedIndex = Team
        F.txtParty.Text = "Party" & PartyID
        GetType(fMatchBets).GetField("m_PartyID", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(F, PartyID)
        Assert.True(CallPrivate("AddRec"))
    End Sub

    Private Function CallPrivate(ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return GetType(fMatchBets).GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, Args)
    End Function

    Private Function PartySum(ByVal PartyID As Integer, ByVal Col As String) As Decimal
        Return CDec(TestDb.Scalar("SELECT SUM(" & Col & ") FROM MATCHTRANS WHERE PARTYID=" & PartyID))
    End Function

    Private Function Ledger(ByVal PartyID As Integer, ByVal MatchID As Integer) As Decimal
        Return CDec(TestDb.Scalar("SELECT SUM(D.AMT) FROM ACTRANSDETAIL D INNER JOIN ACTRANSMASTER T ON D.TRANSID=T.TRANSID WHERE D.PARTYID=" & PartyID & " AND T.MATCHID=" & MatchID))
    End Function

End Class
