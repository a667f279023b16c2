' Saves one bet on a match from the form's fields, either as a new MATCHTRANS row when m_TransID
' is 0 or as an edit of that row. It checks permissions and the party's limit, then reads the
' party's master row to get commission and patti percentages. It turns amount, rate, LK and team
' into three per-team amounts, and from those into commissioned amounts. The row and its patti
' columns are written and MatchTrans.UpdatePartyPatti is called inside one Firebird transaction.
' The grid, running team totals, book list and limit chart are then updated. Shared state includes
' m_TransID, m_PartyID, m_MatchID, m_DontUpdateEdStatus, m_CTTeam1..3 and m_LastTransID.
Partial Public Class fMatchBets
    Inherits Form

    ''' <summary>
    ''' Returns False when permission is refused, the limit check fails or the database write fails,
    ''' and True after saving and refreshing the UI. An error while getting the ID or reading the
    ''' old row is rethrown after rollback instead of returning False.
    ''' </summary>
    Private Function AddRec() As Boolean
        ' A zero m_TransID means a new bet and needs "TMAT.A"; any other value is an edit of that
        ' TRANSID and needs "TMAT.M".
        If m_TransID = 0 Then
            If Not mMain.mUser.HasPerm("TMAT.A", True) Then
                Return False
            End If
        Else
            If Not mMain.mUser.HasPerm("TMAT.M", True) Then
                Return False
            End If

        End If

        Dim TradedTrans As Boolean

        If Cfg("NoTrfCommCalc") = "1" Then
            TradedTrans = True
        Else
            TradedTrans = False
        End If

        Dim iTeamID As Integer
        Dim iPartyID As Integer
        Dim oParty As CParty
        Dim SelfPattiPer As Decimal
        Dim PattiPer As Decimal, PattiPer2 As Decimal, PattiPer3 As Decimal, PattiPer4 As Decimal
        Dim MCPer As Decimal, TotPattiPer As Decimal
        Dim PPt1Per As Decimal, PPt2Per As Decimal, PPtTotPer As Decimal
        Dim MPer As Decimal
        Dim MComm, M2Comm As Decimal
        Dim TMComm As Decimal, TM2Comm As Decimal
        Dim TMComm_2 As Decimal, TM2Comm_2 As Decimal

        ' The team's itemData is the stored TEAMID, while SelectedIndex (0, 1, or anything else)
        ' picks which of Amt1..Amt3 is the selected team's column.
        iTeamID = cmbTeam.SelectedItem.itemData
        iPartyID = m_PartyID
        oParty = New CParty(iPartyID)
        With oParty.dRow
            ' The limit check runs only with the chart enabled and m_CtrlU off. A positive party
            ' Limit hands the proposed rate, amount, LK and team to CCheckLimit.CheckMatchLoss. A
            ' zero or null Limit blocks the bet only when NoBetWithoutLimit is "1".
            If ShowLimitChart Then
                If Not m_CtrlU Then
                    If eNullN(.Item("Limit")) > 0 Then
                        If (New CCheckLimit With {.MatchTrans = MatchTrans, .Party = oParty, .PartyID = m_PartyID, .MatchID = MatchTrans.MatchID, .NewRate = Val(txtRate.Text), .NewAmount = Val(txtAmount.Text), .NewYN = txtLK.Text, .NewTeamIndex = cmbTeam.SelectedIndex}).CheckMatchLoss(False) = False Then
                            Return False
                        End If
                    Else
                        If Cfg("NoBetWithoutLimit") = "1" Then
                            MsgBox("Enter Limit of Party in Master.")
                            Return False
                        End If
                    End If

                End If
            End If
            Dim PattiPlus As Integer = Len(eNull(.Item("Patti_Plus")))
            SelfPattiPer = eNullN(.Item("Self_Patti_Per"))

            PattiPer = eNullN(.Item("Patti_Per"))
            PattiPer2 = eNullN(.Item("Patti_Per2"))
            PattiPer3 = eNullN(.Item("Patti_Per3"))
            PattiPer4 = eNullN(.Item("Patti_Per4"))
            ' Unless NoSelfPattiCalc is "1", each positive patti percentage is scaled by the share
            ' left after self patti. For example, Self_Patti_Per 20 and Patti_Per 10 give 10 * 80
            ' / 100 = 8.
            If Cfg("NoSelfPattiCalc") <> "1" Then
                If SelfPattiPer > 0 Then
                    If PattiPer > 0 Then PattiPer *= (100 - SelfPattiPer) / 100.0
                    If PattiPer2 > 0 Then PattiPer2 *= (100 - SelfPattiPer) / 100.0
                    If PattiPer3 > 0 Then PattiPer3 *= (100 - SelfPattiPer) / 100.0
                    If PattiPer4 > 0 Then PattiPer4 *= (100 - SelfPattiPer) / 100.0
                End If
            End If

            ' MCPer sums every percentage, including negatives, and is only shown in grid column
            ' 7. TotPattiPer adds only the positive ones: self 20, patti 8 and patti2 -5 give
            ' MCPer 23 but TotPattiPer 28.
            MCPer = SelfPattiPer + (PattiPer + PattiPer2 + PattiPer3 + PattiPer4)

            TotPattiPer = SelfPattiPer
            If PattiPer > 0 Then TotPattiPer += PattiPer
            If PattiPer2 > 0 Then TotPattiPer += PattiPer2
            If PattiPer3 > 0 Then TotPattiPer += PattiPer3
            If PattiPer4 > 0 Then TotPattiPer += PattiPer4

            PPt1Per = eNullN(.Item("PPt1_Per"))
            PPt2Per = eNullN(.Item("PPt2_Per"))
            PPtTotPer = PPt1Per + PPt2Per

            MPer = oParty.dRow.Item("M_Per")
            ' An unchecked chkAddComm zeroes every commission, so all the commission branches
            ' below are skipped. When it is checked, null columns other than M_Comm leave the
            ' value at its default of 0.
            If chkAddComm.Checked Then
                MComm = oParty.dRow.Item("M_Comm")
                If Not IsDBNull(oParty.dRow.Item("M_Comm2")) Then
                    M2Comm = oParty.dRow.Item("M_Comm2")
                End If
                If Not IsDBNull(oParty.dRow.Item("TM_Comm")) Then
                    TMComm = oParty.dRow.Item("TM_Comm")
                End If
                If Not IsDBNull(oParty.dRow.Item("TM_Comm2")) Then
                    TM2Comm = oParty.dRow.Item("TM_Comm2")
                End If
                If Not IsDBNull(oParty.dRow.Item("TM_Comm_2")) Then
                    TMComm_2 = oParty.dRow.Item("TM_Comm_2")
                End If
                If Not IsDBNull(oParty.dRow.Item("TM_Comm2_2")) Then
                    TM2Comm_2 = oParty.dRow.Item("TM_Comm2_2")
                End If
            Else
                MComm = 0
                M2Comm = 0
                TMComm = 0
                TM2Comm = 0
                TMComm_2 = 0
                TM2Comm_2 = 0
            End If
        End With

        Dim SNo As Integer
        Dim EditStatus As String = ""
        Dim TransStatus As String
        ' For a new bet the serial number is the match's highest SRNO plus 1, raised to txtSNo
        ' when the user typed more, and at least 1. For example, a max of 7 gives 8, but 12 in
        ' txtSNo gives 12. An edit keeps the txtSNo value.
        If m_TransID = 0 Then
            SNo = GetQryResultN(Conn, "SELECT MAX(SRNO) FROM MATCHTRANS WHERE MATCHID=" & m_MatchID, Nothing)
            SNo += 1
            If SNo < Val(txtSNo.Text) Then
                SNo = Val(txtSNo.Text)
            Else
                If SNo < 1 Then SNo = 1
            End If
        Else
            SNo = Val(txtSNo.Text)
        End If

        Dim Trans As FirebirdSql.Data.FirebirdClient.FbTransaction
        ' The transaction starts before the ID is generated and the old row is read, so both
        ' happen inside it.
        Trans = Conn.BeginTransaction

        'generate transaction id
        Dim ID As Integer
        ID = m_TransID
        Try
            If ID = 0 Then
                ' GEN_ID increments the TransID generator and returns the new value, selected from
                ' the one-row RDB$DATABASE.
                ID = GetQryResultN(Conn, "SELECT GEN_ID( TransID, 1 ) FROM RDB$DATABASE", Trans)
                TransStatus = "N"
            Else
                TransStatus = "M"

                Using rst As New DataTable
                    FillTable(Conn, "SELECT * FROM MATCHTRANS WHERE TRANSID=" & m_TransID, rst, Trans)
                    Dim dRow As DataRow
                    For Each dRow In rst.Rows
                        EditStatus = eNull(dRow("EdStatus"))
                        If Not m_DontUpdateEdStatus Then
                            If dRow("PartyID") <> m_PartyID Then EditStatus &= "P"
                            If dRow("TeamID") <> iTeamID Then EditStatus &= "T"
                            If dRow("LK") <> txtLK.Text Then EditStatus &= "L"
                            If dRow("Rate") <> Val(txtRate.Text) Then EditStatus &= "R"
                            If dRow("Amt_Show") <> Val(txtAmount.Text) Then EditStatus &= "A"
                        End If
                    Next
                End Using
                EditStatus = RemoveDupChar(EditStatus)
            End If
        Catch
            Trans.Rollback()
            Throw
        End Try

        Dim BetAmt As Decimal
        Dim Amt1 As Decimal
        Dim Amt2 As Decimal
        Dim Amt3 As Decimal
        Dim RateAmt As Decimal
        Dim LossAmt As Decimal

        ' BetAmt is the entered amount, scaled by MPer when MPer is positive: 1000 at MPer 50
        ' gives 500. The raw amount is still saved as AMT_SHOW.
        BetAmt = Val(txtAmount.Text)
        If MPer > 0 Then
            BetAmt = Math.Round((BetAmt * MPer) / 100, 2)
        End If

        'match loss
        Amt1 = 0
        Amt2 = 0
        Amt3 = 0

        ' When LK equals KStr, the selected team's column loses BetAmt * rate and the others gain
        ' BetAmt. Otherwise it gains BetAmt * rate and the others lose BetAmt. For example, BetAmt
        ' 500, rate 0.8 and team index 1 without KStr give Amt1 -500, Amt2 400 and Amt3 -500.
        If txtLK.Text = KStr Then
            RateAmt = BetAmt
            LossAmt = Math.Round(BetAmt * CDec(Val(txtRate.Text)), 2)

            If cmbTeam.SelectedIndex = 0 Then
                Amt1 = 0 - LossAmt
                Amt2 = RateAmt
                Amt3 = RateAmt
            ElseIf cmbTeam.SelectedIndex = 1 Then
                Amt1 = RateAmt
                Amt2 = 0 - LossAmt
                Amt3 = RateAmt
            Else
                Amt1 = RateAmt
                Amt2 = RateAmt
                Amt3 = 0 - LossAmt
            End If
        Else
            RateAmt = Math.Round(BetAmt * CDec(Val(txtRate.Text)), 2)
            LossAmt = BetAmt

            If cmbTeam.SelectedIndex = 0 Then
                Amt1 = RateAmt
                Amt2 = 0 - LossAmt
                Amt3 = 0 - LossAmt
            ElseIf cmbTeam.SelectedIndex = 1 Then
                Amt1 = 0 - LossAmt
                Amt2 = RateAmt
                Amt3 = 0 - LossAmt
            Else
                Amt1 = 0 - LossAmt
                Amt2 = 0 - LossAmt
                Amt3 = RateAmt
            End If
        End If

        Dim ComBetAmt As Decimal, ComRateAmt As Decimal, ComAmt1 As Decimal, ComAmt2 As Decimal, ComAmt3 As Decimal
        Dim TComRateAmt_2 As Decimal
        Dim iMComm As Decimal

        ' The Com amounts receive commissions while Amt1..Amt3 stay raw for sign tests and
        ' storage. A positive M2Comm shrinks the losing columns: -500 at 2 gives -500 - (-10) =
        ' -490. A negative one trims the winning columns: 400 at -2 gives 400 - 8 = 392.
        ComAmt1 = Amt1
        ComAmt2 = Amt2
        ComAmt3 = Amt3

        'party amount comm. column
        If M2Comm > 0 Then
            If Amt1 < 0 Then
                ComAmt1 = ComAmt1 - Math.Round((Amt1 * M2Comm) / 100, 2)
            End If
            If Amt2 < 0 Then
                ComAmt2 = ComAmt2 - Math.Round((Amt2 * M2Comm) / 100, 2)
            End If
            If Amt3 < 0 Then
                ComAmt3 = ComAmt3 - Math.Round((Amt3 * M2Comm) / 100, 2)
            End If
        ElseIf M2Comm < 0 Then
            iMComm = 0 - M2Comm
            If Amt1 > 0 Then
                ComAmt1 = ComAmt1 - Math.Round((Amt1 * iMComm) / 100, 2)
            End If
            If Amt2 > 0 Then
                ComAmt2 = ComAmt2 - Math.Round((Amt2 * iMComm) / 100, 2)
            End If
            If Amt3 > 0 Then
                ComAmt3 = ComAmt3 - Math.Round((Amt3 * iMComm) / 100, 2)
            End If
        End If

        ' The team commission bases are taken from the raw amounts, not from the M2Comm-adjusted
        ' ones.
        ComBetAmt = Amt1
        ComRateAmt = Amt2
        TComRateAmt_2 = Amt3

        Dim AutoVal1 As Decimal, AutoVal2 As Decimal, AutoVal3 As Decimal

        ' Both patti adjustments are computed from the AutoVal snapshot, so their order does not
        ' matter. For example, -490 at TotPattiPer 28 gives -490 - (-137.2) = -352.8, and
        ' PPtTotPer 5 then adds -24.5 to give -377.3.
        If TradedTrans Then
            AutoVal1 = ComAmt1
            AutoVal2 = ComAmt2
            AutoVal3 = ComAmt3

            '************patti*********
            If TotPattiPer > 0 Then
                ComAmt1 = ComAmt1 - Math.Round((AutoVal1 * TotPattiPer) / 100, 2)
                ComAmt2 = ComAmt2 - Math.Round((AutoVal2 * TotPattiPer) / 100, 2)
                ComAmt3 = ComAmt3 - Math.Round((AutoVal3 * TotPattiPer) / 100, 2)
            End If

            If PPtTotPer > 0 Then
                ComAmt1 = ComAmt1 + Math.Round((AutoVal1 * PPtTotPer) / 100, 2)
                ComAmt2 = ComAmt2 + Math.Round((AutoVal2 * PPtTotPer) / 100, 2)
                ComAmt3 = ComAmt3 + Math.Round((AutoVal3 * PPtTotPer) / 100, 2)
            End If

            If SelfPattiPer > 0 Then
                ' Self patti reduces the team commission bases only in this traded mode: a base of
                ' 400 at 20 becomes 320.
                ComBetAmt = ComBetAmt - Math.Round((ComBetAmt * SelfPattiPer) / 100, 2)
                ComRateAmt = ComRateAmt - Math.Round((ComRateAmt * SelfPattiPer) / 100, 2)
                TComRateAmt_2 = TComRateAmt_2 - Math.Round((TComRateAmt_2 * SelfPattiPer) / 100, 2)
            End If
            '************patti*********
        End If

        'team amount comm.2 column
        If TM2Comm <> 0 Then
            'team
            If TM2Comm < 0 Then
                ' A negative TM2Comm adds base * TM2Comm to each winning column, lowering it: base
                ' 400 at -1 adds -4. A positive TM2Comm raises the winning columns when M2Comm is
                ' negative. Otherwise it is subtracted from the losing columns: -500 at 1 gives
                ' -495.
                If Amt1 > 0 Then
                    ComAmt1 += Math.Round((ComBetAmt * TM2Comm) / 100, 2)
                End If
                If Amt2 > 0 Then
                    ComAmt2 += Math.Round((ComRateAmt * TM2Comm) / 100, 2)
                End If
                If Amt3 > 0 Then
                    ComAmt3 += Math.Round((TComRateAmt_2 * TM2Comm) / 100, 2)
                End If
            Else
                If M2Comm < 0 Then
                    If Amt1 > 0 Then
                        ComAmt1 += Math.Round((ComBetAmt * TM2Comm) / 100, 2)
                    End If
                    If Amt2 > 0 Then
                        ComAmt2 += Math.Round((ComRateAmt * TM2Comm) / 100, 2)
                    End If
                    If Amt3 > 0 Then
                        ComAmt3 += Math.Round((TComRateAmt_2 * TM2Comm) / 100, 2)
                    End If
                Else
                    If Amt1 < 0 Then
                        ComAmt1 -= Math.Round((ComBetAmt * TM2Comm) / 100, 2)
                    End If
                    If Amt2 < 0 Then
                        ComAmt2 -= Math.Round((ComRateAmt * TM2Comm) / 100, 2)
                    End If
                    If Amt3 < 0 Then
                        ComAmt3 -= Math.Round((TComRateAmt_2 * TM2Comm) / 100, 2)
                    End If
                End If
            End If
        End If
        'team amount comm.2 column

        'team amount comm.2_2 column
        If TM2Comm_2 <> 0 Then
            'team
            If TM2Comm_2 < 0 Then
                ' TM2Comm_2 follows the same sign rules as TM2Comm and uses the same unchanged
                ' bases, so the two commissions add independently.
                If Amt1 > 0 Then
                    ComAmt1 += Math.Round((ComBetAmt * TM2Comm_2) / 100, 2)
                End If
                If Amt2 > 0 Then
                    ComAmt2 += Math.Round((ComRateAmt * TM2Comm_2) / 100, 2)
                End If
                If Amt3 > 0 Then
                    ComAmt3 += Math.Round((TComRateAmt_2 * TM2Comm_2) / 100, 2)
                End If
            Else
                'party amount comm.2 column
                If M2Comm < 0 Then
                    If Amt1 > 0 Then
                        ComAmt1 += Math.Round((ComBetAmt * TM2Comm_2) / 100, 2)
                    End If
                    If Amt2 > 0 Then
                        ComAmt2 += Math.Round((ComRateAmt * TM2Comm_2) / 100, 2)
                    End If
                    If Amt3 > 0 Then
                        ComAmt3 += Math.Round((TComRateAmt_2 * TM2Comm_2) / 100, 2)
                    End If
                Else
                    If Amt1 < 0 Then
                        ComAmt1 -= Math.Round((ComBetAmt * TM2Comm_2) / 100, 2)
                    End If
                    If Amt2 < 0 Then
                        ComAmt2 -= Math.Round((ComRateAmt * TM2Comm_2) / 100, 2)
                    End If
                    If Amt3 < 0 Then
                        ComAmt3 -= Math.Round((TComRateAmt_2 * TM2Comm_2) / 100, 2)
                    End If
                End If
            End If
        End If
        'team amount comm.2_2 column

        If TradedTrans = False Then
            ' Outside traded mode, patti is taken from the amounts after both team commissions
            ' have been applied.
            AutoVal1 = ComAmt1
            AutoVal2 = ComAmt2
            AutoVal3 = ComAmt3

            '************patti*********
            If TotPattiPer > 0 Then
                ComAmt1 = ComAmt1 - Math.Round((AutoVal1 * TotPattiPer) / 100, 2)
                ComAmt2 = ComAmt2 - Math.Round((AutoVal2 * TotPattiPer) / 100, 2)
                ComAmt3 = ComAmt3 - Math.Round((AutoVal3 * TotPattiPer) / 100, 2)
            End If

            If PPtTotPer > 0 Then
                ComAmt1 = ComAmt1 + Math.Round((AutoVal1 * PPtTotPer) / 100, 2)
                ComAmt2 = ComAmt2 + Math.Round((AutoVal2 * PPtTotPer) / 100, 2)
                ComAmt3 = ComAmt3 + Math.Round((AutoVal3 * PPtTotPer) / 100, 2)
            End If
            '************patti*********
        End If


        Dim iBookNo As Integer


        If cmbBookNo.SelectedIndex > 0 Then
            iBookNo = Val(cmbBookNo.Text)
        Else
            iBookNo = Val(cmbBookNo.Items.Item(cmbBookNo.Items.Count - 2))
        End If
        If iBookNo = 0 Then iBookNo = 1

        Try
            ' All three writes use UPDATE OR INSERT matching TRANSID. A new row records TRANSDATE,
            ' TRANSTIME from MatchTrans.lblTime, STATUS "N" and EDSTATUS. Edits leave TRANSDATE
            ' and TRANSTIME as stored. With m_DontUpdateEdStatus set, an edit also leaves STATUS,
            ' EDSTATUS and EDTIME unchanged; otherwise it writes "M", the new EditStatus and the
            ' current time.
            If TransStatus = "N" Then

                ExecuteImmediate(Conn, "UPDATE OR INSERT INTO MATCHTRANS (TRANSID, MATCHID, TEAMID, MATCHDAY, BOOKNO, TRANSDATE, TRANSTIME, PARTYID, AMOUNT, RATE, LK, AMT1, AMT2, AMT3, COMM, COMM2, HIDDENROW, AMT_SHOW, AMT1_SHOW, AMT2_SHOW, AMT3_SHOW, TCOMM, TCOMM2, TCOMM_2, TCOMM2_2, STATUS, SRNO, EDSTATUS, REVFLAG) VALUES " _
            & "(" & ID & "," & m_MatchID & "," & iTeamID & "," & cmbDay.SelectedIndex + 1 & "," _
            & iBookNo & ",'" & Now.ToString("yyyy-MM-dd") & "','" & MatchTrans.lblTime.Text & "'," & iPartyID & "," & BetAmt & "," & Val(txtRate.Text) & "," _
            & "'" & txtLK.Text.Replace("'", "''") & "'," & Amt1 & "," & Amt2 & "," & Amt3 & "," _
            & MComm & "," & M2Comm & ",'N'," & Val(txtAmount.Text) & "," & ComAmt1 & "," & ComAmt2 & "," & ComAmt3 & "," _
            & TMComm & "," & TM2Comm & "," & TMComm_2 & "," & TM2Comm_2 & ",'" & TransStatus & "'," & SNo & ",'" & EditStatus & "','Y') MATCHING (TRANSID)", Trans)

            Else
                If m_DontUpdateEdStatus Then
                    ExecuteImmediate(Conn, "UPDATE OR INSERT INTO MATCHTRANS (TRANSID, MATCHID, TEAMID, MATCHDAY, BOOKNO, PARTYID, AMOUNT, RATE, LK, AMT1, AMT2, AMT3, COMM, COMM2, HIDDENROW, AMT_SHOW, AMT1_SHOW, AMT2_SHOW, AMT3_SHOW, TCOMM, TCOMM2, TCOMM_2, TCOMM2_2, SRNO, REVFLAG) VALUES " _
                   & "(" & ID & "," & m_MatchID & "," & iTeamID & "," & cmbDay.SelectedIndex + 1 & "," & iBookNo & "," & iPartyID & "," & BetAmt & "," & Val(txtRate.Text) & "," _
                   & "'" & txtLK.Text.Replace("'", "''") & "'," & Amt1 & "," & Amt2 & "," & Amt3 & "," _
                   & MComm & "," & M2Comm & ",'N'," & Val(txtAmount.Text) & "," & ComAmt1 & "," & ComAmt2 & "," & ComAmt3 & "," _
                   & TMComm & "," & TM2Comm & "," & TMComm_2 & "," & TM2Comm_2 & "," & SNo & ",'Y') MATCHING (TRANSID)", Trans)
                Else
                    ExecuteImmediate(Conn, "UPDATE OR INSERT INTO MATCHTRANS (TRANSID, MATCHID, TEAMID, MATCHDAY, BOOKNO, PARTYID, AMOUNT, RATE, LK, AMT1, AMT2, AMT3, COMM, COMM2, HIDDENROW, AMT_SHOW, AMT1_SHOW, AMT2_SHOW, AMT3_SHOW, TCOMM, TCOMM2, TCOMM_2, TCOMM2_2, STATUS, SRNO, EDSTATUS, REVFLAG, EDTIME) VALUES " _
                   & "(" & ID & "," & m_MatchID & "," & iTeamID & "," & cmbDay.SelectedIndex + 1 & "," & iBookNo & "," & iPartyID & "," & BetAmt & "," & Val(txtRate.Text) & "," _
                   & "'" & txtLK.Text.Replace("'", "''") & "'," & Amt1 & "," & Amt2 & "," & Amt3 & "," & MComm & "," & M2Comm & ",'N'," & Val(txtAmount.Text) & "," & ComAmt1 & "," & ComAmt2 & "," & ComAmt3 & "," _
                   & TMComm & "," & TM2Comm & "," & TMComm_2 & "," & TM2Comm_2 & ",'" & TransStatus & "'," & SNo & ",'" & EditStatus & "','Y','" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "') MATCHING (TRANSID)", Trans)
                End If
            End If

            ' The party's under-party IDs and patti percentages, after self-patti scaling, are
            ' stored on the same row. UpdatePartyPatti shares the transaction, so everything
            ' commits together. Any failure rolls back and returns False before the grid is
            ' touched.
            ExecuteImmediate(Conn, "UPDATE MATCHTRANS SET UNDERPARTYID=" & eNullN(oParty.dRow.Item("UnderPartyID")) & ", PATTI_PER=" & PattiPer &
                             ", UNDERPARTYID2=" & eNullN(oParty.dRow.Item("UnderPartyID2")) & ", PATTI_PER2=" & PattiPer2 &
                             ", UNDERPARTYID3=" & eNullN(oParty.dRow.Item("UnderPartyID3")) & ", PATTI_PER3=" & PattiPer3 &
                             ", UNDERPARTYID4=" & eNullN(oParty.dRow.Item("UnderPartyID4")) & ", PATTI_PER4=" & PattiPer4 &
                             ", SELF_PATTI_PER=" & SelfPattiPer &
                             ", PPT1_PARTYID=" & eNullN(oParty.dRow.Item("PPT1_PARTYID")) & ", PPT1_PER=" & PPt1Per &
                             ", PPT2_PARTYID=" & eNullN(oParty.dRow.Item("PPT2_PARTYID")) & ", PPT2_PER=" & PPt2Per &
                             ", PPT_TOT_PER=" & PPtTotPer &
                             " WHERE TRANSID=" & ID, Trans)
            MatchTrans.UpdatePartyPatti(oParty, Trans)
            Trans.Commit()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Trans.Rollback()
            Return False
        End Try


        ' After an edit the grid is reloaded and the cursor is put back on the same row index.
        ' m_TransID is then reset so the next save is treated as an add.
        If m_TransID <> 0 Then
            Dim k As Integer

            k = Grid.CurrentCell.RowIndex
            ClearData()
            LoadMatchBets()
            m_TransID = 0
            Grid.CurrentCell = Grid.Rows(k).Cells(0)
        Else
            ' With AutoRefreshBets set to "1", the whole grid is reloaded. Otherwise the new row
            ' is appended locally and the running team totals move by the negated commissioned
            ' amounts.
            If Cfg("AutoRefreshBets") = "1" Then
                ClearData()
                LoadMatchBets()
                Grid.CurrentCell = Grid.Rows(Grid.RowCount - 1).Cells(0)
                txtSNo.Text = SNo + 1
            Else
                'if new rec. is added
                m_CTTeam1 += 0 - ComAmt1
                m_CTTeam2 += 0 - ComAmt2
                m_CTTeam3 += 0 - ComAmt3

                Dim irow As DataGridViewRow
                With Grid
                    .Rows.Add()
                    irow = .Rows(.RowCount - 1)
                    irow.Tag = ID
                    irow.Cells(1).Tag = m_PartyID
                    irow.Cells(0).Value = SNo
                    irow.Cells(1).Value = txtParty.Text
                    irow.Cells(2).Value = txtRate.Text
                    irow.Cells(3).Value = FmtAmtC(Val(txtAmount.Text))
                    irow.Cells(3).Tag = BetAmt
                    irow.Cells(4).Value = txtLK.Text
                    irow.Cells(5).Value = cmbTeam.Text

                    ' Negative commissions take precedence: any negative one of the four colours
                    ' cell 6 green, otherwise any positive one colours it pink, and all zero
                    ' leaves it white.
                    If MComm < 0 Or TMComm < 0 Or M2Comm < 0 Or TM2Comm < 0 Then
                        irow.Cells(6).Style.BackColor = Color.Green
                    ElseIf MComm > 0 Or TMComm > 0 Or M2Comm > 0 Or TM2Comm > 0 Then
                        irow.Cells(6).Style.BackColor = Color.Pink
                    Else
                        irow.Cells(6).Style.BackColor = Color.White
                    End If
                    If MCPer <> 0 Then
                        irow.Cells(7).Value = MCPer
                    End If
                    ' Columns 8 to 10 show the raw per-team amounts with their sign flipped.
                    irow.Cells(8).Value = FmtAmt(0 - Amt1)
                    irow.Cells(9).Value = FmtAmt(0 - Amt2)
                    irow.Cells(10).Value = FmtAmt(0 - Amt3)
                    irow.Cells(11).Value = MatchTrans.lblTime.Text

                End With

                ClearData()
                txtSNo.Text = SNo + 1
                CalcTotals()
                Grid.CurrentCell = Grid.Rows(Grid.RowCount - 1).Cells(0)
                ' m_LastTransID is set only on this path, for a new bet added without an auto
                ' refresh.
                m_LastTransID = ID

            End If
        End If

        If Val(cmbBookNo.Items(cmbBookNo.Items.Count - 1)) <= iBookNo Then
            cmbBookNo.Items.Add(iBookNo + 1)
        End If
        ' Unless StopAddComm is "1", chkAddComm is ticked again, so turning it off lasts for one
        ' save only.
        If Cfg("StopAddComm") <> "1" AndAlso chkAddComm.Checked = False Then
            chkAddComm.Checked = True
        End If
        ' If the limit chart is not open, it is opened only for a party with a nonzero Limit. If
        ' it is already open, it is refreshed for this party.
        If ShowLimitChart Then
            If MatchTrans.LimitChartForm Is Nothing Then
                If oParty.Limit <> 0 Then
                    MatchTrans.ShowLimitChart()
                End If
            Else
                MatchTrans.UpdatePartyLimit(iPartyID)
            End If
        End If
        ' m_DontUpdateEdStatus is cleared so that it applies only to this one save.
        m_DontUpdateEdStatus = False
        txtRate.Focus()
        Return True
    End Function
End Class
