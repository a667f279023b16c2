' Declares one match's result and posts what follows from it. DeclareMatch refuses while any
' player, session, khadda or meter entry is undeclared, or while partner profit rates don't sum to
' 100. It then takes the result from fMDeclare and clears any earlier posting through
' UndeclareMatch. In one Firebird transaction it prices every bet row and posts journal vouchers
' to parties, patti holders and partners, with CheckTrfAcTo adding transfer rows inside each
' voucher. The running total p_rTrfAmt carries the book's net from the party vouchers to the
' partner vouchers, so those steps must keep their order. After the commit the match is disabled,
' a backup starts, and BackgroundWorker1 mails a per-party summary.
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class fMatchBets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is written until all four undeclared checks and the partner rate check pass and the
    ''' user confirms in fMDeclare; a failure after that rolls back every write made under Tran and
    ''' passes the exception on.
    ''' </summary>
    Private Sub DeclareMatch()
        Dim ResultAmt As Decimal
        ' Decimal places for party totals come from the "Decimal" setting through Val, so a
        ' missing or non-numeric setting gives 0 and whole-unit rounding.
        Dim d As Integer = Val(mMain.Cfg.Item("Decimal"))
        ' Collects one line per undeclared item from the four queries below; any text here blocks
        ' the declaration, and the message lists every blocker at once.
        Dim Pname As String = ""
        Dim i, j As Integer
        Dim NoMV, NoTF As Boolean

        Using dt As New DataTable
            ' Player entries of this match still marked Declared='N', each shown with its innings.
            mProc2.FillTable(Conn, "Select b.PlayerName,a.Innings from PlayerMain a " _
                            & "Inner Join PlayerMaster b on a.PlayerID=b.PlayerID " _
                            & "where a.Declared='N' and a.MatchID=" & m_MatchID, dt)
            For i = 0 To dt.Rows.Count - 1
                Pname &= vbNewLine & "Player: " & dt.Rows(i)(0) & " (" & dt.Rows(i)(1) & ")"
            Next
        End Using


        Using dt As New DataTable
            mProc2.FillTable(Conn, "Select a.SessionName from SessionMain a " _
                            & "where a.Declared='N' and a.MatchID=" & m_MatchID, dt)
            For i = 0 To dt.Rows.Count - 1
                Pname &= vbNewLine & "Session: " & dt.Rows(i)(0)
            Next
        End Using


        Using dt As New DataTable
            ' The left join also catches khadda bets whose team has no KhaddaMain row, as
            ' b.Declared is null then; distinct lists each team once however many bets it has.
            mProc2.FillTable(Conn, "Select distinct t.TeamName from KhaddaTrans a " _
                             & "Left Join KhaddaMain b on a.MatchID=b.MatchID and a.TeamID=b.TeamID " _
                             & "Inner Join TeamMaster t on a.TeamID=t.TeamID " _
                             & "where (b.Declared='N' or b.Declared is null) and a.MatchID=" & m_MatchID, dt)
            For i = 0 To dt.Rows.Count - 1
                Pname &= vbNewLine & "Khadda of Team: " & dt.Rows(i)(0)
            Next
        End Using


        Using dt As New DataTable
            ' Same test as for khadda, applied to meter bets and MeterMain.
            mProc2.FillTable(Conn, "Select distinct t.TeamName from MeterTrans a " _
                             & "Left Join MeterMain b on a.MatchID=b.MatchID and a.TeamID=b.TeamID " _
                             & "Inner Join TeamMaster t on a.TeamID=t.TeamID " _
                             & "where (b.Declared='N' or b.Declared is null) and a.MatchID=" & m_MatchID, dt)
            For i = 0 To dt.Rows.Count - 1
                Pname &= vbNewLine & "Meter of Team: " & dt.Rows(i)(0)
            Next
        End Using

        ' Any single undeclared entry stops the whole declaration before anything is changed.
        If Pname.Length > 0 Then
            MsgBox("Following undeclared entries found. Can't declare this match." & Pname, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' With NoMatchVoucher set to "1" the bet rows still get their results and commissions, but
        ' no party, patti or partner voucher is posted.
        If Cfg("NoMatchVoucher") = "1" Then
            NoMV = True
        Else
            NoMV = False
        End If

        ' With NoTrfCommCalc set to "1", the TComm amounts are figured on the result net of self
        ' patti, and the patti base below leaves out TComm and TComm_2.
        If Cfg("NoTrfCommCalc") = "1" Then
            NoTF = True
        Else
            NoTF = False
        End If

        'Check correct party share ration sum
        Dim MC As New CMatch(MatchTrans.MatchID)
        ' Partners active on the match date with status R or N must have rates totalling exactly
        ' 100, for example 60 and 40. The partner voucher step splits p_rTrfAmt with this same
        ' filter, so a partial total would leave part of the book unposted.
        If GetQryResultN(Conn, "Select Sum(Profit_Rate) from PartyMaster where TypeID=" & Constants.eTypes.Partner & " and Start_Date <= " _
                         & FmtFbDate(MC.dRow("MatchDate")) & " and Status in ('R','N')") <> 100 Then
            MsgBox("Please set your partner profit ratio. It must sum to 100.00", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        '****Match Tied?
        Dim F As New fMDeclare
        ' fMDeclare gets the match so it can offer its result choices; SelID carries the chosen
        ' result back as an eResult value.
        F.MatchID = m_MatchID
        If F.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim WTeam As Integer
            Dim bTied As Boolean
            WTeam = F.SelID
            ' A tie counts as abandonment only outside a test match; in a test match a tie is
            ' priced from each row's Amt3 like any other result.
            If MC.IsTestMatch = False AndAlso WTeam = eResult.Tie Then
                bTied = True
            End If
            ' Removes an earlier declaration's vouchers, hidden rows and bet results in its own
            ' committed transaction, so a re-declaration posts from zero instead of adding to old
            ' figures.
            UndeclareMatch(False)

            ' Every statement from here to the commit runs under Tran, so the match flag, bet
            ' results, hidden rows and vouchers are written together or not at all.
            Dim Tran As FbTransaction = Conn.BeginTransaction
            Try
                ' Hidden rows are the commission and patti rows inserted further down; deleting
                ' them inside this transaction keeps a single set per declaration.
                DeleteRecords("MATCHTRANS", "HIDDENROW='Y' AND MATCHID=" & m_MatchID, Tran)

                Dim P_, TID, p_rTrf As Integer
                Dim p_rAmt, p_rTrfAmt As Decimal

                '********Handle self patti through match account
                Using dt As New DataTable
                    ' Finds parties set as their own under-party with a nonzero patti whose self
                    ' patti has not yet been moved. The SELF_PATTI_PER IS NULL test stops a later
                    ' re-declaration from shifting the chain a second time.
                    FillTable(Conn, "SELECT DISTINCT PARTYID FROM MATCHTRANS WHERE UNDERPARTYID=PARTYID AND PATTI_PER<>0 AND SELF_PATTI_PER IS NULL AND MATCHID=" & m_MatchID, dt, Tran)
                    For Each dRow As DataRow In dt.Rows
                        ' Moves the party's own patti into SELF_PATTI_PER, then shifts each level
                        ' up by one. For example, UnderPartyID=7 (the party) with Patti_Per=10 and
                        ' UnderPartyID2=12 with Patti_Per2=5 becomes Self_Patti_Per=10,
                        ' UnderPartyID=12 and Patti_Per=5. The order matters: each level copies
                        ' from the next before that level is overwritten, and the fourth level is
                        ' cleared last.
                        ExecuteImmediate(Conn, "UPDATE MATCHTRANS SET SELF_PATTI_PER=PATTI_PER WHERE PARTYID=" & dRow("PARTYID") & " AND MATCHID=" & m_MatchID, Tran)
                        ExecuteImmediate(Conn, "UPDATE MATCHTRANS SET UNDERPARTYID=UNDERPARTYID2,PATTI_PER=PATTI_PER2 WHERE PARTYID=" & dRow("PARTYID") & " AND MATCHID=" & m_MatchID, Tran)
                        ExecuteImmediate(Conn, "UPDATE MATCHTRANS SET UNDERPARTYID2=UNDERPARTYID3,PATTI_PER2=PATTI_PER3 WHERE PARTYID=" & dRow("PARTYID") & " AND MATCHID=" & m_MatchID, Tran)
                        ExecuteImmediate(Conn, "UPDATE MATCHTRANS SET UNDERPARTYID3=UNDERPARTYID4,PATTI_PER3=PATTI_PER4 WHERE PARTYID=" & dRow("PARTYID") & " AND MATCHID=" & m_MatchID, Tran)
                        ExecuteImmediate(Conn, "UPDATE MATCHTRANS SET UNDERPARTYID4=0,PATTI_PER4=0 WHERE PARTYID=" & dRow("PARTYID") & " AND MATCHID=" & m_MatchID, Tran)
                    Next
                End Using


                Dim p_ComRate As Decimal
                Dim p_rTComm, p_rTComm_2, p_rComm, p_rSelfComm, p_rSelfTComm, p_rSelfTComm_2, p_rTpComm, p_rTpComm_2 As Decimal
                Using ds As New DataTable
                    ' Loads every bet row of the match, after the self-patti shift, so the pricing
                    ' below sees the updated columns.
                    FillTable(Conn, "Select * from MatchTrans where MatchID=" & m_MatchID, ds, Tran)
                    ' Win_Team stores the chosen result even for a tie; Abandon is 'Y' only when
                    ' bTied, which UndeclareMatch later resets.
                    ExecuteImmediate(Conn, "Update MatchMain set Declared='Y',Abandon='" & IIf(bTied, "Y", "N") & "',Win_Team=" & WTeam & ",REVFLAG='Y'" & " where MatchID=" & m_MatchID, Tran)
                    For i = 0 To ds.Rows.Count - 1

                        ' Commission amounts are reset for each row so an amount from the previous
                        ' row cannot carry over when no rule applies.
                        p_rComm = 0
                        p_rTComm = 0
                        p_rTComm_2 = 0

                        ' On an abandoned tie every row results in zero; otherwise the column
                        ' matching the winner gives the row's stake outcome.
                        If bTied Then
                            ResultAmt = 0
                        Else
                            Select Case WTeam
                                Case eResult.Team1
                                    ResultAmt = ds.Rows(i)("Amt1")
                                Case eResult.Team2
                                    ResultAmt = ds.Rows(i)("Amt2")
                                Case eResult.Tie
                                    ResultAmt = ds.Rows(i)("Amt3")
                            End Select
                        End If

                        'Re-shuffle result amt on behalf of self commission------------------------------------------------------
                        Dim newResultAmt As Decimal = ResultAmt
                        ' With NoTF and a self patti, only the TComm bases use the amount net of
                        ' the party's own share. For example, ResultAmt -1000 with Self_Patti_Per
                        ' 10 gives -1000 - (-100) = -900. CommAmt below still uses the full
                        ' ResultAmt.
                        If NoTF Then
                            Dim p_SelfComm As Decimal = eNullN(ds.Rows(i)("Self_Patti_Per"))
                            If p_SelfComm <> 0 Then
                                newResultAmt = ResultAmt - Decimal.Round(ResultAmt * p_SelfComm / 100, 2)
                            End If
                        End If
                        '-------------------------------------------------------------------------------------------------------

                        p_rSelfComm = ds.Rows(i)("Comm")
                        ' The sign of Comm2 picks the side that is charged. A positive rate
                        ' applies to a negative result and gives a positive amount: -5000 at 2
                        ' gives 100. A negative rate applies to a positive result and keeps its
                        ' sign: 5000 at -2 gives -100. Any other combination leaves 0.
                        p_ComRate = eNullN(ds.Rows(i)("Comm2"))
                        If p_ComRate > 0 And ResultAmt < 0 Then
                            p_rComm = -(ResultAmt * p_ComRate / 100)
                        ElseIf p_ComRate < 0 And ResultAmt > 0 Then
                            p_rComm = (ResultAmt * p_ComRate / 100)
                        End If
                        p_rComm = Decimal.Round((p_rComm), 2)

                        p_rSelfTComm = eNullN(ds.Rows(i)("TComm"))
                        p_rSelfTComm_2 = eNullN(ds.Rows(i)("TComm2"))

                        ' TComm2 follows three cases. A negative TComm2 applies to positive
                        ' results. A positive TComm2 also applies to positive results when Comm2
                        ' is negative. Otherwise it applies to negative results with the sign
                        ' flipped. For example, TComm2=1, Comm2=2, ResultAmt -1000 and
                        ' newResultAmt -900 give TCommAmt 9.
                        If p_rSelfTComm_2 <> 0 Then
                            If p_rSelfTComm_2 < 0 Then
                                If ResultAmt > 0 Then
                                    p_rTComm = Decimal.Round((newResultAmt * p_rSelfTComm_2 / 100), 2)
                                End If
                            ElseIf p_ComRate < 0 Then
                                If ResultAmt > 0 Then
                                    p_rTComm = Decimal.Round((newResultAmt * p_rSelfTComm_2 / 100), 2)
                                End If
                            Else
                                If ResultAmt < 0 Then
                                    p_rTComm = Decimal.Round(-(newResultAmt * p_rSelfTComm_2 / 100), 2)
                                End If
                            End If
                        End If

                        p_rTpComm = eNullN(ds.Rows(i)("TComm_2"))
                        p_rTpComm_2 = eNullN(ds.Rows(i)("TComm2_2"))

                        ' Same three cases as above, driven by TComm2_2 and producing TCommAmt_2.
                        If p_rTpComm_2 <> 0 Then
                            If p_rTpComm_2 < 0 Then
                                If ResultAmt > 0 Then
                                    p_rTComm_2 = Decimal.Round((newResultAmt * p_rTpComm_2 / 100), 2)
                                End If
                            ElseIf p_ComRate < 0 Then
                                If ResultAmt > 0 Then
                                    p_rTComm_2 = Decimal.Round((newResultAmt * p_rTpComm_2 / 100), 2)
                                End If
                            Else
                                If ResultAmt < 0 Then
                                    p_rTComm_2 = Decimal.Round(-(newResultAmt * p_rTpComm_2 / 100), 2)
                                End If
                            End If
                        End If

                        ' Each row gets its result and first-pass commissions; the party-level
                        ' pass below adds onto the CommAmt and TCommAmt values written here.
                        ExecuteImmediate(Conn, "Update MatchTrans Set ResultAmt=" & ResultAmt & ",CommAmt=" & p_rComm & ",TCommAmt=" & p_rTComm & ",TCommAmt_2=" & p_rTComm_2 & ",REVFLAG='Y' where TransiD=" & ds.Rows(i)("TransID"), Tran)
                    Next
                End Using

                Using dt As New DataTable
                    ' Second pass, per party. Parties with a commission rate are priced on the net
                    ' of all their rows, rounded to the configured decimals, rather than row by
                    ' row.
                    FillTable(Conn, "Select a.PartyID,p.Party_Type,Sum(a.ResultAmt) as Amt from MatchTrans a " _
                                & "Inner Join PartyMaster p on a.PartyID=p.PartyID " _
                                & "where a.MatchID=" & m_MatchID _
                                & " and (a.Comm<>0 or a.TComm<>0 or p.TM_Comm_2<>0) group by a.PartyID,p.Party_Type", dt, Tran)
                    Dim dt_comm As DataTable
                    For i = 0 To dt.Rows.Count - 1
                        P_ = dt.Rows(i)("PartyID")
                        ResultAmt = Decimal.Round(dt.Rows(i)("Amt"), d)
                        p_rTComm = 0
                        p_rTComm_2 = 0
                        p_rComm = 0
                        dt_comm = New DataTable
                        ' The rates come from one row of the party that has a commission. With no
                        ' ORDER BY, which row is used is not fixed, and the whole party-level
                        ' amount lands on that single row.
                        FillTable(Conn, "Select First 1 TransID,Comm,TComm,TComm_2 from MatchTrans where PartyID=" & P_ & " and MatchID=" & m_MatchID & " and (Comm<>0 or TComm<>0 or TComm_2<>0)", dt_comm, Tran)
                        If dt_comm.Rows.Count > 0 Then
                            Dim p_TransID As Integer = dt_comm.Rows(0)(0)
                            Dim p_Comm As Decimal = dt_comm.Rows(0)(1)
                            Dim p_TComm As Decimal = eNullN(dt_comm.Rows(0)(2))
                            Dim p_TComm_2 As Decimal = eNullN(dt_comm.Rows(0)(3))
                            ' Comm is charged only against the net's opposite side. For example,
                            ' net -20000 at 1.5 gives 300, and net 20000 at -1.5 gives -300.
                            If p_Comm > 0 Then
                                If ResultAmt < 0 Then
                                    p_rComm = -(ResultAmt * p_Comm / 100)
                                End If
                            ElseIf p_Comm < 0 Then
                                If ResultAmt > 0 Then
                                    p_rComm = (ResultAmt * p_Comm / 100)
                                End If
                            End If
                            ' For Party_Type 'C', TComm and TComm_2 apply only to a positive net
                            ' and keep the rate's sign: 10000 at 2 gives 200, and at -2 gives
                            ' -200. For other types they apply only to a negative net, with the
                            ' sign flipped: -10000 at 2 gives 200.
                            If dt.Rows(i)("Party_Type") = "C" Then
                                If p_TComm > 0 Then
                                    If ResultAmt > 0 Then
                                        p_rTComm = (ResultAmt * p_TComm / 100)
                                    End If
                                ElseIf p_TComm < 0 Then
                                    If ResultAmt > 0 Then
                                        p_rTComm = (ResultAmt * p_TComm / 100)
                                    End If
                                End If
                                If p_TComm_2 > 0 Then
                                    If ResultAmt > 0 Then
                                        p_rTComm_2 = (ResultAmt * p_TComm_2 / 100)
                                    End If
                                ElseIf p_TComm_2 < 0 Then
                                    If ResultAmt > 0 Then
                                        p_rTComm_2 = (ResultAmt * p_TComm_2 / 100)
                                    End If
                                End If
                            Else
                                If p_TComm > 0 Then
                                    If ResultAmt < 0 Then
                                        p_rTComm = -(ResultAmt * p_TComm / 100)
                                    End If
                                ElseIf p_TComm < 0 Then
                                    If ResultAmt < 0 Then
                                        p_rTComm = -(ResultAmt * p_TComm / 100)
                                    End If
                                End If

                                If p_TComm_2 > 0 Then
                                    If ResultAmt < 0 Then
                                        p_rTComm_2 = -(ResultAmt * p_TComm_2 / 100)
                                    End If
                                ElseIf p_TComm_2 < 0 Then
                                    If ResultAmt < 0 Then
                                        p_rTComm_2 = -(ResultAmt * p_TComm_2 / 100)
                                    End If
                                End If
                            End If

                            ' Amounts are rounded to two places only after the sign rules, so each
                            ' figure is rounded once.
                            p_rComm = Decimal.Round(p_rComm, 2)
                            p_rTComm = Decimal.Round(p_rTComm, 2)
                            p_rTComm_2 = Decimal.Round(p_rTComm_2, 2)

                            ' Adds to the first-pass amounts on the chosen row rather than
                            ' replacing them.
                            ExecuteImmediate(Conn, "Update MatchTrans Set CommAmt=CommAmt+" & p_rComm & ",TCommAmt=TCommAmt+" & p_rTComm & ",TCommAmt_2=TCommAmt_2+" & p_rTComm_2 & ",REVFLAG='Y' where TransID=" & p_TransID, Tran)
                        End If
                    Next
                End Using

                If NoMV = False Then
                    Using dt As New DataTable
                        'Crete party expense statement
                        Dim V As New CVoucher
                        V.Trn = Tran
                        Dim p_Name As String

                        ' MATCHSUMMARY9 gives one row per party with its match totals per bet
                        ' kind; the join adds the party's result and commission transfer accounts.
                        FillTable(Conn, "Select a.*,p.TrfAcTo,p.TrfCommTo,p.TrfCommTo_2 from MATCHSUMMARY9 a " _
                                  & "Inner Join PartyMaster p on a.PartyID=p.PartyID where a.MatchID=" & MatchTrans.MatchID, dt, Tran)

                        For i = 0 To dt.Rows.Count - 1
                            With dt.Rows(i)
                                P_ = .Item("partyid")
                                p_Name = .Item("Party")
                                p_rTrf = eNullN(.Item("TrfAcTo"))
                                'Party ledger account

                                p_rAmt = eNullN(.Item("Session")) + eNullN(.Item("Player")) + eNullN(.Item("Meter")) + eNullN(.Item("Khadda")) + eNullN(.Item("Match")) + _
                                          eNullN(.Item("MComm")) + eNullN(.Item("SComm")) + eNullN(.Item("PComm")) + eNullN(.Item("KComm"))

                                ' The summary total is negated for the ledger, so a summary of
                                ' 1500 posts -1500, narrated "Profit". It is rounded to the
                                ' configured decimals.
                                p_rAmt = Decimal.Round(0 - p_rAmt, d)

                                ' V is reused for every party; NewVoucher is called before each
                                ' party's rows are added, and Save is called once after them.
                                V.NewVoucher()
                                V.MatchID = m_MatchID
                                V.Date = MC.DeclareDate
                                V.Book = "J"
                                V.TransSrc = Constants.eTransSrc.Declaration

                                V.AddBlankRow()
                                V.Rows(0).PartyID = P_
                                ' On an abandoned tie the party row posts zero, and CheckTrfAcTo
                                ' returns at once for a zero amount, so no transfer rows are
                                ' added.
                                If bTied Then
                                    V.Rows(0).Narration = "Match Abandoned (" & MC.MatchName & ")"
                                    p_rAmt = 0 'The following Party transfer code will be applied
                                Else
                                    If p_rAmt > 0 Then
                                        V.Rows(0).Narration = "Loss (" & MC.MatchName & ")"
                                    ElseIf p_rAmt < 0 Then
                                        V.Rows(0).Narration = "Profit (" & MC.MatchName & ")"
                                    Else
                                        V.Rows(0).Narration = "(" & MC.MatchName & ")"
                                    End If
                                End If
                                V.Rows(0).Amount = p_rAmt
                                ' If the party's results go to another account, this adds the pair
                                ' of rows that move the amount there within the same voucher.
                                CheckTrfAcTo(V, P_, p_rAmt, MC.MatchName, Tran)

                                'Party Commission ledger account
                                If bTied = False Then
                                    ' The TComm commission is posted only when it is nonzero and
                                    ' the party names a TrfCommTo account; that account's row
                                    ' carries the negated TComm.
                                    If eNullN(.Item("TComm")) <> 0 AndAlso _
                                    eNullN(.Item("TrfCommTo")) > 0 Then

                                        Dim CA As Integer
                                        CA = V.AddBlankRow
                                        ' AddBlankRow's return is used as the new row count, so CA
                                        ' - 1 indexes the new row and SubID numbers the rows from
                                        ' 1.
                                        V.Rows(CA - 1).SubID = CA
                                        V.Rows(CA - 1).PartyID = .Item("TrfCommTo")
                                        V.Rows(CA - 1).Narration = "Comm. (" & .Item("Party") & " - " & MC.MatchName & ")"
                                        V.Rows(CA - 1).Amount = Decimal.Round(0 - .Item("TComm"), d)

                                        ' The TrfCommTo account may itself transfer its results
                                        ' on. Next, the TComm is taken out of p_rTrfAmt, so the
                                        ' book total excludes commission paid out this way.
                                        CheckTrfAcTo(V, .Item("TrfCommTo"), Decimal.Round(0 - .Item("TComm"), d), MC.MatchName, Tran)

                                        '-----Merge tcomm into mother match account----------------------------------------------
                                        p_rTrfAmt = p_rTrfAmt - .Item("TComm")

                                        'Insert corresponding transaction into TCommTo ledger account
                                        TID = GetQryResultN(Conn, "SELECT GEN_ID( TransID, 1 ) FROM RDB$DATABASE", Tran)
                                        ' A hidden MATCHTRANS row gives the TrfCommTo account the
                                        ' TComm as COMMAMT in this match. The TransID comes from
                                        ' the TransID generator inside Tran, and the team is the
                                        ' first entry of cmbTeam. UndeclareMatch removes such rows
                                        ' through HIDDENROW='Y'.
                                        ExecuteImmediate(Conn, "INSERT INTO MATCHTRANS (TRANSID, MATCHID, TEAMID, TRANSDATE, PARTYID, COMMAMT, HIDDENROW, RATE, AMOUNT, RESULTAMT, COMM, TRANSTIME, MATCHDAY, BOOKNO, LK,REVFLAG) VALUES (" & TID & "," & m_MatchID & "," & cmbTeam.Items(0).ITEMDATA & ",'" & CDate(MC.dRow("MatchDate")).ToString("yyyy-MM-dd") & "'," & .Item("TrfCommTo") & "," & .Item("TComm") & ",'Y',0,0,0,0,'',0,0,'','Y')", Tran)
                                    End If

                                    'Insert 2nd comm. transaction
                                    If eNullN(.Item("TComm_2")) <> 0 AndAlso _
                                    eNullN(.Item("TrfCommTo_2")) > 0 Then

                                        Dim CA As Integer
                                        CA = V.AddBlankRow
                                        V.Rows(CA - 1).SubID = CA
                                        V.Rows(CA - 1).PartyID = .Item("TrfCommTo_2")
                                        V.Rows(CA - 1).Narration = "Comm. (" & .Item("Party") & " - " & MC.MatchName & ")"
                                        V.Rows(CA - 1).Amount = Decimal.Round(0 - .Item("TComm_2"), d)

                                        CheckTrfAcTo(V, .Item("TrfCommTo_2"), Decimal.Round(0 - .Item("TComm_2"), d), MC.MatchName, Tran)

                                        '-----Merge tcomm into mother match account----------------------------------------------
                                        p_rTrfAmt = p_rTrfAmt - .Item("TComm_2")

                                        'Insert corresponding transaction into TCommTo_2 ledger account
                                        TID = GetQryResultN(Conn, "SELECT GEN_ID( TransID, 1 ) FROM RDB$DATABASE", Tran)
                                        ExecuteImmediate(Conn, "INSERT INTO MATCHTRANS (TRANSID, MATCHID, TEAMID, TRANSDATE, PARTYID, COMMAMT, HIDDENROW, RATE, AMOUNT, RESULTAMT, COMM, TRANSTIME, MATCHDAY, BOOKNO, LK,REVFLAG) VALUES (" & TID & "," & m_MatchID & "," & cmbTeam.Items(0).ITEMDATA & ",'" & CDate(MC.dRow("MatchDate")).ToString("yyyy-MM-dd") & "'," & .Item("TrfCommTo_2") & "," & .Item("TComm_2") & ",'Y',0,0,0,0,'',0,0,'','Y')", Tran)
                                    End If
                                End If

                                ' The party's own amount is then added to p_rTrfAmt, which ends
                                ' holding the book's net after paid-out commission.
                                V.Save()
                                '-------------------------------------------------------------------------
                                p_rTrfAmt += p_rAmt
                                '-------------------------------------------------------------------------
                            End With
                        Next
                    End Using

                    ' Patti shares are posted only for a decided match. Each pass reads one holder
                    ' and percent column pair from PartyMaster. Pass 0 is self patti, pass 1 is
                    ' UnderPartyID and Patti_Per, passes 2 to 4 are the numbered levels, and
                    ' passes 5 and 6 are PPt1 and PPt2 (i - 4 gives 1 and 2).
                    If bTied = False Then
                        For i = 0 To 6
                            Dim p_TrfFldName As String = "", p_TrfFldPCName As String = ""
                            Select Case i
                                Case 0
                                    p_TrfFldName = "PartyID"
                                    p_TrfFldPCName = "Self_Patti_Per"
                                Case 1
                                    p_TrfFldName = "UnderPartyID"
                                    p_TrfFldPCName = "Patti_Per"
                                Case 2 To 4
                                    p_TrfFldName = "UnderPartyID" & i
                                    p_TrfFldPCName = "Patti_Per" & i
                                Case 5 To 6
                                    p_TrfFldName = "PPt" & i - 4 & "_PartyID"
                                    p_TrfFldPCName = "PPt" & i - 4 & "_Per"
                            End Select

                            Dim dtParty As New DataTable
                            Try

                                Dim V As New CVoucher
                                V.Trn = Tran

                                ' The share base is the party's match total. It leaves out TComm
                                ' and TComm_2 under NoTF, and otherwise includes them, with a null
                                ' TComm_2 taken as zero.
                                If NoTF Then
                                    FillTable(Conn, "Select a.PartyID,p.Party,p.TrfAcTo,p." & p_TrfFldName & " as UnderPartyID,p." & p_TrfFldPCName & " as Patti_Per," _
                                          & "(a.Match+a.Session+a.Player+a.Meter+a.Khadda+a.MComm+a.SComm+a.PComm+a.KComm) as Amt from MATCHSUMMARY9 a " _
                                          & "Inner Join PartyMaster p on a.PartyID=p.PartyID where a.MatchID=" & m_MatchID, dtParty, Tran)
                                Else
                                    FillTable(Conn, "Select a.PartyID,p.Party,p.TrfAcTo,p." & p_TrfFldName & " as UnderPartyID,p." & p_TrfFldPCName & " as Patti_Per," _
                                          & "(a.Match+a.Session+a.Player+a.Meter+a.Khadda+a.MComm+a.SComm+a.PComm+a.KComm+a.TComm+CoalEsce(a.TComm_2,0)) as Amt from MATCHSUMMARY9 a " _
                                          & "Inner Join PartyMaster p on a.PartyID=p.PartyID where a.MatchID=" & m_MatchID, dtParty, Tran)
                                End If

                                For j = 0 To dtParty.Rows.Count - 1
                                    With dtParty.Rows(j)
                                        ' Parties whose total is zero get no patti posting at this
                                        ' level.
                                        If .Item("Amt") <> 0 Then
                                            P_ = .Item("PartyID")
                                            p_rTrf = eNullN(.Item("TrfAcTo"))
                                            ' The PartyMaster values are only defaults; a value
                                            ' recorded on this match's own bet rows replaces them
                                            ' below.
                                            Dim Per As Decimal = eNullN(.Item("Patti_Per"))
                                            Dim UP As Long = eNullN(.Item("UnderPartyID"))

                                            Dim p_SelfPer_Tbl As New DataTable
                                            Try
                                                'Find Patti_Per----------------------------
                                                FillTable(Conn, "Select First 1 a." & p_TrfFldName & " as UPartyID,a." & p_TrfFldPCName & " as PattiPer,a.Patti_Per as PP1,a.UnderPartyID as UPID1 " _
                                                          & "from MATCHTRANS a where a.PartyID=" & .Item("PartyID") _
                                                          & " and a.MatchID=" & m_MatchID _
                                                          & " and a." & p_TrfFldPCName & " is not Null" _
                                                          & " and a.Status<>'D' and a.HiddenRow<>'Y'" _
                                                          & " order by TransID desc", p_SelfPer_Tbl, Tran)
                                                '-------------------------------------------------------------------------------------------------------------
                                                If p_SelfPer_Tbl.Rows.Count = 0 Then

                                                    Dim P_PartyID, P_PattiPer As String
                                                    ' With no match row, session rows are tried; their
                                                    ' first level is named UnderPartyID1 and Patti_Per1,
                                                    ' unlike MATCHTRANS.
                                                    If p_TrfFldName = "UnderPartyID" Then
                                                        P_PartyID = "UnderPartyID1"
                                                        P_PattiPer = "Patti_Per1"
                                                    Else
                                                        P_PartyID = p_TrfFldName
                                                        P_PattiPer = p_TrfFldPCName
                                                    End If
                                                    FillTable(Conn, "Select First 1 a." & P_PartyID & " as UPartyID,a." & P_PattiPer & " as PattiPer,a.Patti_Per1 as PP1,a.UnderPartyID1 as UPID1 " _
                                                          & "from SESSIONTRANS a where a.PartyID=" & .Item("PartyID") _
                                                          & " and a.MatchID=" & m_MatchID _
                                                          & " and a." & P_PattiPer & " is not Null" _
                                                          & " and a.Status<>'D' order by TransID desc", p_SelfPer_Tbl, Tran)
                                                    '-------------------------------------------------------------------------------------------------------------
                                                End If

                                                ' First 1 yields at most one row. When neither table
                                                ' has one, the PartyMaster values stay.
                                                For Each dRow In p_SelfPer_Tbl.Rows
                                                    Per = eNullN(dRow("PattiPer"))
                                                    UP = eNullN(dRow("UPartyID"))
                                                Next
                                            Finally
                                                p_SelfPer_Tbl.Dispose()
                                            End Try
                                            ' A zero percent posts nothing. A percent with no
                                            ' holder only warns and skips this party, and the loop
                                            ' goes on with the others.
                                            If Per <> 0 Then
                                                If UP = 0 Then
                                                    MsgBox("Patti (%) found without Party: " & .Item("Party"))
                                                Else
                                                    '----Individual patti party account---------------------------------------
                                                    p_rAmt = .Item("Amt")
                                                    ' PPt levels post the share with the opposite sign.
                                                    ' For example, Amt 10000 at 20 gives -2000 for PPt
                                                    ' and 2000 for the other levels.
                                                    If i > 4 Then
                                                        p_rAmt = 0 - Decimal.Round(p_rAmt * Per / 100, 2)
                                                    Else
                                                        p_rAmt = Decimal.Round(p_rAmt * Per / 100, 2)
                                                    End If

                                                    ' Each party and level gets its own voucher, whose
                                                    ' first row goes to the holder UP.
                                                    V.NewVoucher()
                                                    V.MatchID = m_MatchID
                                                    V.Date = MC.DeclareDate
                                                    V.Book = "J"
                                                    V.TransSrc = Constants.eTransSrc.Declaration

                                                    Dim RC As Integer = V.AddBlankRow
                                                    V.Rows(RC - 1).SubID = RC
                                                    V.Rows(RC - 1).PartyID = UP
                                                    If p_rAmt > 0 Then
                                                        V.Rows(RC - 1).Narration = "Loss - " & .Item("Party") & " (" & MC.MatchName & ")"
                                                    ElseIf p_rAmt < 0 Then
                                                        V.Rows(RC - 1).Narration = "Profit - " & .Item("Party") & " (" & MC.MatchName & ")"
                                                    End If
                                                    V.Rows(RC - 1).Amount = p_rAmt

                                                    CheckTrfAcTo(V, UP, p_rAmt, MC.MatchName, Tran)

                                                    'Insert transaction into UpperPartyPatti ledger account
                                                    TID = GetQryResultN(Conn, "SELECT GEN_ID( TransID, 1 ) FROM RDB$DATABASE", Tran)
                                                    ' A hidden row shows the holder's share in this
                                                    ' match as COMMAMT, with the negated share, and
                                                    ' records the party in UNDERPARTYID.
                                                    ExecuteImmediate(Conn, "INSERT INTO MATCHTRANS (TRANSID, MATCHID, TEAMID, TRANSDATE, PARTYID, COMMAMT, HIDDENROW, RATE, AMOUNT, RESULTAMT, COMM, TRANSTIME, MATCHDAY, BOOKNO, LK, UNDERPARTYID,REVFLAG) VALUES (" & TID & "," & m_MatchID & "," & cmbTeam.Items(0).ITEMDATA & ",'" & CDate(MC.dRow("MatchDate")).ToString("yyyy-MM-dd") & "'," & UP & "," & 0 - p_rAmt & ",'Y',0,0,0,0,'',0,0,''," & .Item("PartyID") & ",'Y')", Tran)

                                                    ' A negative percent also posts the opposite amount
                                                    ' back to the party itself, with a hidden row of its
                                                    ' own. Here p_rTrfAmt is first reduced by the share
                                                    ' and then raised by it, so the book total is
                                                    ' unchanged. For example, Per -10 on 5000 gives -500
                                                    ' to the holder and 500 to the party.
                                                    If Per < 0 Then
                                                        Dim PartyID As Integer = .Item("PartyID")
                                                        Dim Party As String = GetQryResult(Conn, "SELECT PARTY FROM PARTYMASTER WHERE PARTYID=" & UP, Tran)

                                                        'Insert transaction into Party ledger account
                                                        Dim CA As Integer
                                                        CA = V.AddBlankRow
                                                        V.Rows(CA - 1).SubID = CA
                                                        V.Rows(CA - 1).PartyID = PartyID
                                                        If p_rAmt > 0 Then
                                                            V.Rows(CA - 1).Narration = "Loss of " & Party & " (" & MC.MatchName & ")"
                                                        ElseIf p_rAmt < 0 Then
                                                            V.Rows(CA - 1).Narration = "Profit of " & Party & " (" & MC.MatchName & ")"
                                                        End If
                                                        V.Rows(CA - 1).Amount = 0 - p_rAmt

                                                        CheckTrfAcTo(V, PartyID, 0 - p_rAmt, MC.MatchName, Tran)

                                                        TID = GetQryResultN(Conn, "SELECT GEN_ID( TransID, 1 ) FROM RDB$DATABASE", Tran)
                                                        ExecuteImmediate(Conn, "INSERT INTO MATCHTRANS (TRANSID, MATCHID, TEAMID, TRANSDATE, PARTYID, COMMAMT, HIDDENROW, RATE, AMOUNT, RESULTAMT, COMM, TRANSTIME, MATCHDAY, BOOKNO, LK, UNDERPARTYID, REVFLAG) VALUES (" & TID & "," & m_MatchID & "," & cmbTeam.Items(0).ITEMDATA & ",'" & CDate(MC.dRow("MatchDate")).ToString("yyyy-MM-dd") & "'," & PartyID & "," & p_rAmt & ",'Y',0,0,0,0,'',0,0,'',0,'Y')", Tran)

                                                        p_rTrfAmt -= p_rAmt
                                                    End If
                                                    V.Save()
                                                    ' A positive percent adds its share to the book
                                                    ' total the partners split.
                                                    p_rTrfAmt += p_rAmt
                                                    '--------------------------------------------------------
                                                End If
                                            End If
                                        End If
                                    End With
                                Next
                            Finally
                                dtParty.Dispose()
                            End Try
                        Next
                    End If

                    'Create partner expense statement
                    Using dt2 As New DataTable
                        Dim V2 As New CVoucher
                        V2.Trn = Tran
                        ' The same partner filter as the check before the dialog, so the rates
                        ' used here sum to 100.
                        FillTable(Conn, "Select Profit_Rate,PartyID from PartyMaster where TypeID=" & eTypes.Partner _
                                        & " and Start_Date <= " & FmtFbDate(MC.dRow("MatchDate")) _
                                        & " and Status in ('R','N')", dt2, Tran)
                        For i = 0 To dt2.Rows.Count - 1
                            With dt2.Rows(i)
                                ' Each partner takes the negated book total times its rate,
                                ' rounded on its own. For example, p_rTrfAmt 3000 at 60 gives
                                ' -1800, narrated "Book Profit". Because each share is rounded
                                ' separately, the shares can differ from the total by a few
                                ' hundredths.
                                p_rAmt = Decimal.Round(0 - (p_rTrfAmt * .Item("Profit_Rate") / 100), 2)
                                V2.NewVoucher()
                                V2.MatchID = m_MatchID
                                V2.Date = MC.DeclareDate
                                V2.Book = "J"
                                V2.TransSrc = Constants.eTransSrc.PartnershipProfit
                                V2.AddBlankRow()
                                V2.Rows(0).PartyID = .Item("PartyID")
                                ' An abandoned tie posts zero to every partner, whatever p_rTrfAmt
                                ' holds.
                                If bTied Then
                                    V2.Rows(0).Narration = "Match Abandoned (" & MC.MatchName & ")"
                                    p_rAmt = 0 'The following Party transfer code will be applied
                                Else
                                    If p_rAmt > 0 Then
                                        V2.Rows(0).Narration = "Book Loss (" & MC.MatchName & ")"
                                    ElseIf p_rAmt < 0 Then
                                        V2.Rows(0).Narration = "Book Profit (" & MC.MatchName & ")"
                                    Else
                                        V2.Rows(0).Narration = "(" & MC.MatchName & ")"
                                    End If
                                End If
                                V2.Rows(0).Amount = p_rAmt
                                V2.Save()
                            End With
                        Next
                    End Using
                End If

                ' The limit chart is refreshed while Tran is still open, so it runs before the
                ' commit.
                MatchTrans.RefreshLimitChart()

                ' m_WTeam and WT are set inside the transaction block, so a failure before the
                ' commit skips them as well.
                m_WTeam = WTeam
                WT = MC.WonBy

                ' One commit covers the match flag, the bet results, the hidden rows and every
                ' voucher.
                Tran.Commit()
            Catch
                ' Rolls back everything written under Tran and passes the error on; the steps
                ' after the block then do not run.
                Tran.Rollback()
                Throw
            Finally
                Tran.Dispose()
            End Try
            ' The steps from here run only after a successful commit.
            DisableMatch()
            fMain.AutoBackupGMail()
            ' If the worker is still busy from an earlier run, no result mail is sent for this
            ' declaration.
            If Not BackgroundWorker1.IsBusy Then
                BackgroundWorker1.RunWorkerAsync()
            End If

            IncVChCount()
        End If
    End Sub

    ''' <summary>
    ''' Takes back what DeclareMatch posted: its vouchers, the hidden rows and the results of the
    ''' bets. With bMarkUndeclared (the user's undeclare) the match is also marked undeclared;
    ''' DeclareMatch passes False, as it clears an earlier declaration before posting anew. Win_Team
    ''' is kept, so fMDeclare shows the earlier result.
    ''' </summary>
    Private Sub UndeclareMatch(ByVal bMarkUndeclared As Boolean)
        Dim Tran As FbTransaction = Conn.BeginTransaction
        Try
            ' Voucher details are removed before their masters, through the masters' TRANSIDs, so
            ' no detail row is left without its master. Only vouchers with the two sources
            ' DeclareMatch uses are touched.
            ExecMatchSql("DELETE FROM ACTRANSDETAIL WHERE TRANSID IN (SELECT TRANSID FROM ACTRANSMASTER WHERE MATCHID=@MatchID AND TRANSSRC IN (@Src1,@Src2))", Tran)
            ExecMatchSql("DELETE FROM ACTRANSMASTER WHERE MATCHID=@MatchID AND TRANSSRC IN (@Src1,@Src2)", Tran)
            ' Removes the commission and patti rows inserted during declaration.
            ExecMatchSql("DELETE FROM MATCHTRANS WHERE HIDDENROW='Y' AND MATCHID=@MatchID", Tran)
            ' Every bet row of the match loses its result and commissions, ready to be priced
            ' again.
            ExecMatchSql("UPDATE MATCHTRANS SET RESULTAMT=0,COMMAMT=0,TCOMMAMT=0,TCOMMAMT_2=0,REVFLAG='Y' WHERE MATCHID=@MatchID", Tran)
            If bMarkUndeclared Then
                ExecMatchSql("UPDATE MATCHMAIN SET DECLARED='N',ABANDON='N',REVFLAG='Y' WHERE MATCHID=@MatchID", Tran)
            End If
            Tran.Commit()
        Catch ex As Exception
            ' Nothing is taken back by halves, and a declaration does not go on over a failed undo.
            Tran.Rollback()
            Throw
        End Try
        ' Only the user's undeclare refreshes the chart here; DeclareMatch refreshes it itself
        ' before its commit.
        If bMarkUndeclared Then MatchTrans.RefreshLimitChart()
    End Sub

    ''' <summary>
    ''' Runs one statement of UndeclareMatch: @MatchID is this match, @Src1 and @Src2 the sources of
    ''' the vouchers that DeclareMatch posts.
    ''' </summary>
    Private Sub ExecMatchSql(ByVal Sql As String, ByVal Tran As FbTransaction)
        Using Cmd As New FbCommand(Sql, Conn, Tran)
            ' Every statement gets the same three values, whichever of them it uses.
            Cmd.Parameters.AddWithValue("@MatchID", m_MatchID)
            Cmd.Parameters.AddWithValue("@Src1", CInt(Constants.eTransSrc.Declaration))
            Cmd.Parameters.AddWithValue("@Src2", CInt(Constants.eTransSrc.PartnershipProfit))
            Cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' A party whose results go to another account (PartyMaster.TrfAcTo) gets its amount taken off
    ''' again in the voucher V, and that account gets it, so the amount ends in the other ledger.
    ''' </summary>
    Private Sub CheckTrfAcTo(ByVal V As CVoucher, ByVal PartyID As Integer, ByVal Amount As Decimal, ByVal MatchName As String, ByVal Tran As FbTransaction)
        ' A zero amount adds no rows, which also covers abandoned ties.
        If Amount = 0 Then Exit Sub
        Dim Party, TrfParty As String
        Dim TrfID As Integer
        ' PartyMaster is joined to itself to read the party and its TrfAcTo target. A target equal
        ' to the party, or no target at all, returns no row, and then nothing is added.
        Using Cmd As New FbCommand("SELECT P.PARTY,T.PARTYID,T.PARTY FROM PARTYMASTER P INNER JOIN PARTYMASTER T ON P.TRFACTO=T.PARTYID WHERE P.PARTYID=@PartyID AND T.PARTYID<>P.PARTYID", Conn, Tran)
            Cmd.Parameters.AddWithValue("@PartyID", PartyID)
            Using R As FbDataReader = Cmd.ExecuteReader
                If Not R.Read Then Exit Sub
                Party = R(0) : TrfID = R(1) : TrfParty = R(2)
            End Using
        End Using

        ' The party's row takes the amount back out, so its earlier row and this one net to zero.
        ' For example, Amount 500 gives -500 here and +500 to the target, narrated "Loss - " and
        ' the party. Only one hop is followed; the target's own TrfAcTo is not.
        Dim RC As Integer = V.AddBlankRow
        V.Rows(RC - 1).SubID = RC
        V.Rows(RC - 1).PartyID = PartyID
        V.Rows(RC - 1).Narration = "Trf. to " & TrfParty & " (" & MatchName & ")"
        V.Rows(RC - 1).Amount = 0 - Amount

        RC = V.AddBlankRow
        V.Rows(RC - 1).SubID = RC
        V.Rows(RC - 1).PartyID = TrfID
        V.Rows(RC - 1).Narration = IIf(Amount > 0, "Loss - ", "Profit - ") & Party & " (" & MatchName & ")"
        V.Rows(RC - 1).Amount = Amount
    End Sub

    ''' <summary>
    ''' Started by DeclareMatch after its commit: the result goes by mail to the address that
    ''' fMain.AutoBackupGMail sends the backup to; with no address set there is nothing to do. It runs
    ''' beside the screen, which goes on using Conn, so it reads through a connection of its own and
    ''' shows nothing. The winner is read here, as WT comes from the match row read before the
    ''' declaration.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' With no EMail-SendTo setting, the worker ends without opening a connection.
        Dim sTo As String = Cfg("EMail-SendTo")
        If String.IsNullOrEmpty(sTo) Then Exit Sub
        Dim sMatch As String = ""
        Dim sMsg As String = ""
        ' The query builds the title as team names plus the winner; Win_Team values other than 1
        ' and 2 read as "Abandoned" or "Match Draw" from ABANDON. Each party's amount is the
        ' summary total without TComm.
        Using Cn As New FbConnection(Conn.ConnectionString), Cmd As New FbCommand("SELECT T1.TEAMNAME || ' vs. ' || T2.TEAMNAME || ' - ' || " _
                & "DECODE(M.WIN_TEAM,1,T1.TEAMNAME,2,T2.TEAMNAME,IIF(M.ABANDON='Y','Abandoned','Match Draw')),P.PARTY," _
                & "A.MATCH+A.SESSION+A.PLAYER+A.METER+A.KHADDA+A.MCOMM+A.SCOMM+A.PCOMM+A.KCOMM FROM MATCHSUMMARY9 A " _
                & "INNER JOIN PARTYMASTER P ON A.PARTYID=P.PARTYID INNER JOIN MATCHMAIN M ON A.MATCHID=M.MATCHID " _
                & "INNER JOIN TEAMMASTER T1 ON M.TEAM1=T1.TEAMID INNER JOIN TEAMMASTER T2 ON M.TEAM2=T2.TEAMID " _
                & "WHERE A.MATCHID=@MatchID ORDER BY P.PARTY", Cn)
            Cn.Open()
            Cmd.Parameters.AddWithValue("@MatchID", m_MatchID)
            Using R As FbDataReader = Cmd.ExecuteReader
                While R.Read
                    ' Every row carries the same title, so the last one read is used.
                    sMatch = R(0)
                    ' Each party gets one line with its name and its amount formatted by FmtAmtC.
                    sMsg &= R(1) & " : " & FmtAmtC(R(2)) & vbCrLf
                End While
            End Using
        End Using
        ' A match with no summary rows sends no mail.
        If sMsg = "" Then Exit Sub

        Dim cm As New CEMailCDO
        cm.NoMsg = True
        cm.EMailTo = sTo
        ' The subject includes the registered company name and the match title.
        cm.Subject = "(" & mRegInfo.Company & ")(RESULT) : " & sMatch
        cm.Msg = sMsg
        cm.SendMail()
    End Sub

End Class
