''' <summary>
''' Issue 11, items 4 and 5: equal per-table results both count against the party limit
''' (CCheckLimit), and a team declared in two cups is summed once in fCupPSummary's team view.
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
End Class
