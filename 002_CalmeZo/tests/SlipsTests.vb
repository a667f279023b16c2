''' <summary>
''' Report totals: equal per-table results both count against the party limit (CCheckLimit), and
''' a team declared in two cups is summed once in fCupPSummary's team view.
''' </summary>
<Collection("db")>
Public Class SlipsTests
    <Fact>
    Public Sub LimitKeepsEqualTotalsAndCupSummaryJoinsItsOwnCup()
        TestDb.Start()
        Dim P As Integer = NewID(), M As Integer = NewID(), S As Integer = NewID()
        Run("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS,LIMIT,M_PER) VALUES (" & P & ",'Slips" & P & "',1,101,'R',1000,100)")
        Run("INSERT INTO MATCHMAIN (MATCHID,MATCHDATE,DECLAREDATE,MATCHTYPE,DECLARED) VALUES (" & M & ",CURRENT_DATE,CURRENT_DATE,1,'N')")
        Run("INSERT INTO MATCHTRANS (TRANSID,MATCHID,PARTYID,AMT1,AMT2,AMT3,RESULTAMT) VALUES (" & NewID() & "," & M & "," & P & ",0,0,0,-100)")
        Run("INSERT INTO SESSIONMAIN (SESSIONID,MATCHID,DECLARED) VALUES (" & S & "," & M & ",'Y')")
        Run("INSERT INTO SESSIONTRANS (TRANSID,MATCHID,SESSIONID,PARTYID,RESULTAMT) VALUES (" & NewID() & "," & M & "," & S & "," & P & ",-100)")
        ' Lost 100 + 100 of a 1000 limit leaves 800.
        Dim L As New CCheckLimit With {.MatchTrans = New fMatchTrans With {.MatchID = M}, .Party = New CParty(P), .PartyID = P, .MatchID = M}
        Assert.True(L.CheckMatchLoss(True))
        Assert.Equal(800D, L.BalanceLimit)

        Dim T As Integer = NewID(), C1 As Integer = NewID(), C2 As Integer = NewID()
        Run("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (" & T & ",'Slips" & T & "',102)")
        For Each C As Integer In {C1, C2}
            Run("INSERT INTO CUPMAIN (CUPID,CUPNAME,CUPDATE,GROUPID,DECLARED) VALUES (" & C & ",'Cup" & C & "',CURRENT_DATE,102,'Y')")
            Run("INSERT INTO CUPDECLARE (CUPID,TEAMID,TEAMRESULT,DDATE) VALUES (" & C & "," & T & ",'W',CURRENT_DATE)")
        Next
        Run("INSERT INTO CUPTRANS (TRANSID,CUPID,TEAMID,PARTYID,AMOUNT,COMMAMT,RESULTAMT) VALUES (" & NewID() & "," & C1 & "," & T & "," & P & ",1000,0,150)")
        Dim F As New fCupPSummary With {.CupID = C1, .DeclareMode = 1, .MdiParent = MasterTests.Main}
        F.Show()
        Assert.Equal("150.00", F.Grid.Rows(F.Grid.RowCount - 1).Cells(5).Value)
        F.Close()
    End Sub

    ''' <summary>
    ''' The partner-wise Profit Summary shows a match the book lost as a
    ''' loss, as the plain one does, and Match Summary over two matches sums them.
    ''' </summary>
    <Fact>
    Public Sub PartnerWiseProfitKeepsTheBooksSignAndMatchSummarySumsItsMatches()
        TestDb.Start()
        Dim R As Integer = NewID(), P As Integer = NewID(), T As Integer = NewID(), M1 As Integer = NewID(), M2 As Integer = NewID()
        ' A stopped partner, so that the other tests' partners still share 100 percent.
        Exec("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS) VALUES (@p0,@p1,2,101,'S')", R, "Partner" & R)
        Exec("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS,PARTNERID,M_PER) VALUES (@p0,@p1,1,101,'R',@p2,100)", P, "Slips" & P, R)
        Exec("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (@p0,@p1,102)", T, "T" & T)
        ' The party wins 1500 and 500: the book loses 2000.
        For Each M As Integer() In {New Integer() {M1, 1500}, New Integer() {M2, 500}}
            Exec("INSERT INTO MATCHMAIN (MATCHID,MATCHDATE,DECLAREDATE,MATCHTYPE,TEAM1,TEAM2,WIN_TEAM,DECLARED) VALUES (@p0,@p1,@p1,1,@p2,201,1,'Y')", M(0), Date.Today, T)
            Exec("INSERT INTO MATCHTRANS (TRANSID,MATCHID,PARTYID,AMT1,AMT2,AMT3,RESULTAMT) VALUES (@p0,@p1,@p2,0,0,0,@p3)", NewID(), M(0), P, M(1))
        Next
        For Each Wise As Boolean In {False, True}
            Dim S As New fProfitSummary With {.PartnerWise = Wise, .MdiParent = MasterTests.Main}
            S.Show()
            Application.DoEvents()
            Dim Row As DataGridViewRow = S.Grid.Rows.Cast(Of DataGridViewRow).First(Function(x) Val(x.Cells(1).Tag) = M1)
            Assert.Equal("1500.00", Row.Cells(3).Value)
            Assert.Null(Row.Cells(2).Value)
            S.Close()
        Next
        Dim F As New fMatchSummary2 With {.MatchID = M1, .MatchIDs = M1 & "," & M2, .MdiParent = MasterTests.Main}
        F.Show()
        Application.DoEvents()
        Assert.Equal(-2000, Val(F.lblPL.Text))
        F.Close()
    End Sub
End Class
