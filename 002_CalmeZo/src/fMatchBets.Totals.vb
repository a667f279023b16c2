' Builds the per-party book for one match in PGrid and the team position labels, from grouped sums
' over MatchTrans joined to PartyMaster for m_MatchID, leaving out transactions whose Status is
' 'D'. Grid rows go in a fixed order: partner parties first, whose amounts are filled in at the
' very end; then share rows gathered from six under-party and PPt column pairs; then each party's
' raw totals. A later pass over the same transactions builds adjustment totals L1 to L3 from
' per-party rates, and these are added to match-wide sums to give the final team figures. The
' cutting flag or chkCutting limits every query after the partner list to Party_Type 'C'.
' MatchTrans.TestMatch decides throughout whether the third amount is computed and shown.
Partial Public Class fMatchBets
    Inherits Form

    ''' <summary>
    ''' When cutting is True, only the lblTeam2x labels receive results. When False, the main team
    ''' labels, the partner shares, the averages and the MatchTrans form labels are updated as well.
    ''' </summary>
    Private Sub CalcTotals2(ByVal cutting As Boolean)
        Using mt2 As New DataTable, mt As New DataTable, pGT As New DataTable, pt As New DataTable
            Dim _NoTrfCommCalc As Boolean = False
            ' With config NoTrfCommCalc set to "1", the up-front Self_Patti_Per, TComm and TComm_2
            ' adjustments are skipped. TComm and TComm_2 are then applied only after the
            ' type-based L steps.
            If mMain.Cfg("NoTrfCommCalc") = "1" Then _NoTrfCommCalc = True
            Dim k1, k2, k3, k4, L1, L2, L3, TComm, TComm_2, PPer, IPPer As Decimal
            Dim qry As String = ""
            Dim i1 As Integer
            Dim j As Integer = 0
            ' PJ counts the partner rows placed at the top of the grid; the final loop fills their
            ' amount cells at indexes 0 to PJ-1, and j tracks the next free grid row.
            Dim PJ As Integer = 0

            ' The partner list is not filtered by cutting. Each row keeps PartyID in its Tag, and
            ' Profit_Rate is parked in Cells(1).Tag, later read with Val as the percentage of the
            ' final team figures that partner is shown.
            qry = "Select pt.PartyID,pt.Party,pt.Profit_Rate from PartyMaster pt where pt.ShowBook='Y' and pt.TypeID=2 order by pt.Party"
            mProc2.FillTable(mMain.Conn, qry, mt)
            Me.PGrid.RowCount = mt.Rows.Count

            For i1 = 0 To mt.Rows.Count - 1
                PJ += 1
                Me.PGrid.Rows(j).Tag = mt.Rows(i1)(0)
                Me.PGrid.Rows(j).Cells(0).Value = mt.Rows(i1)(1)
                Me.PGrid.Rows(j).Cells(1).Tag = mt.Rows(i1)(2)
                j += 1
            Next

            Dim dic As New Dictionary(Of Integer, T_PartyAmt)
            ' There are six passes, each pairing a party column with its percentage column. t=1
            ' uses UnderPartyID/Patti_Per, t=2..4 use numbered copies such as
            ' UnderPartyID3/Patti_Per3, and t=5..6 use PPt1/PPt2. Amounts for the same party id
            ' are keyed into dic across all passes.
            For t As Integer = 1 To 6
                Dim sfield As String = ""
                Dim ppfield As String = ""

                Select Case t
                    Case 1
                        sfield = "UnderPartyID"
                        ppfield = "Patti_Per"
                    Case 2 To 4
                        sfield = "UnderPartyID" & t
                        ppfield = "Patti_Per" & t
                    Case 5 To 6
                        sfield = "PPt" & (t - 4) & "_PartyID"
                        ppfield = "PPt" & (t - 4) & "_Per"
                End Select

                Using dtx As New DataTable
                    ' Rows are grouped per referenced party and transacting party, and rows with a
                    ' zero id or zero percentage are excluded. A referenced id always has one
                    ' name, so ordering by name then id keeps its rows adjacent for the run
                    ' grouping below. UPID1 and PPer1 always come from the first-level columns.
                    qry = "Select a." & sfield & " as UnderPartyID,p.Party,Sum(a.Amt1) as Amt1,Sum(a.Amt2) as Amt2,Sum(a.Amt3) as Amt3,Sum(a.Amt1_Show),Sum(a.Amt2_Show),Sum(a.Amt3_Show),Max(a.Comm),Max(a.TComm),Max(a.TComm_2),Max(a." & ppfield & ") as Patti_Per,a.PartyID,a.UnderPartyID as UPID1,Max(a.Patti_Per) as PPer1 from MatchTrans a Inner Join PartyMaster p on a." & sfield & "=p.PartyID where a.MatchID=" & m_MatchID & " and (a.Status is Null or a.Status<>'D') and a." & sfield & "<>0 and a." & ppfield & "<>0"
                    If chkCutting.Checked Or cutting Then qry &= " and p.Party_Type='C'"
                    qry &= " Group By a." & sfield & ",p.Party,a.PartyID,a.UnderPartyID order by p.Party,a." & sfield
                    mProc2.FillTable(mMain.Conn, qry, dtx)
                    Dim R As DataRow
                    i1 = 0
                    ' Runs of consecutive rows sharing the same UnderPartyID alias are grouped by
                    ' hand. jump0 adds one row, jump1 tests whether the next row continues the
                    ' run, and jump2 stores the run. i1 is left on the first row of the next run,
                    ' so the Do condition resumes there.
                    Do While i1 <= dtx.Rows.Count - 1
                        R = dtx.Rows(i1)

                        Dim UPID As Integer = R("UnderPartyID")
                        Dim PName As String = R("Party")
                        k1 = 0 : k2 = 0 : k3 = 0

                        ' In the second-level and deeper passes, when the transacting party is its
                        ' own first-level under party, its first-level Patti_Per becomes IPPer.
                        ' IPPer then shrinks the base amount before the share is taken.
                        If t > 1 AndAlso R("PartyID") = mProc2.eNullN(R("UPID1")) Then
                            IPPer = mProc2.eNullN(R("PPer1"))
                        End If
                        ' The jump1 test always matches the run's first row, so that row is
                        ' accumulated at jump0 like the rest.
                        GoTo jump1

jump0:
                        ' PPt passes add a positive share; for example, Amt1 1000 at Patti_Per 20
                        ' adds 200 to k1.
                        If t > 4 Then
                            k1 += ((mProc2.eNullN(R("Amt1")) * mProc2.eNullN(R("Patti_Per"))) / 100)
                            k2 += ((mProc2.eNullN(R("Amt2")) * mProc2.eNullN(R("Patti_Per"))) / 100)
                            If MatchTrans.TestMatch Then k3 += ((mProc2.eNullN(R("Amt3")) * mProc2.eNullN(R("Patti_Per"))) / 100)
                        Else
                            ' Under-party passes add a negative share, taken from a base reduced
                            ' by IPPer. Amt1 1000 with IPPer 10 and Patti_Per 20 gives -(900 * 20
                            ' / 100) = -180, against -200 without IPPer.
                            If t > 1 And IPPer > 0 Then
                                k1 += (0 - ((mProc2.eNullN(R("Amt1")) - ((mProc2.eNullN(R("Amt1")) * IPPer) / 100)) * mProc2.eNullN(R("Patti_Per"))) / 100)
                                k2 += (0 - ((mProc2.eNullN(R("Amt2")) - ((mProc2.eNullN(R("Amt2")) * IPPer) / 100)) * mProc2.eNullN(R("Patti_Per"))) / 100)
                                If MatchTrans.TestMatch Then k3 += (0 - ((mProc2.eNullN(R("Amt3")) - ((mProc2.eNullN(R("Amt3")) * IPPer) / 100)) * mProc2.eNullN(R("Patti_Per"))) / 100)
                            Else
                                k1 += (0 - ((mProc2.eNullN(R("Amt1")) * mProc2.eNullN(R("Patti_Per"))) / 100))
                                k2 += (0 - ((mProc2.eNullN(R("Amt2")) * mProc2.eNullN(R("Patti_Per"))) / 100))
                                If MatchTrans.TestMatch Then k3 += (0 - ((mProc2.eNullN(R("Amt3")) * mProc2.eNullN(R("Patti_Per"))) / 100))
                            End If
                        End If

                        i1 += 1
                        ' After the last row, the run is stored directly, so no index past the
                        ' table is read.
                        If i1 >= dtx.Rows.Count Then GoTo jump2
                        R = dtx.Rows(i1)

jump1:
                        If R("UnderPartyID") = UPID Then
                            GoTo jump0
                        End If

jump2:
                        Dim partyamtObj As T_PartyAmt

                        ' The dictionary indexer throws when UPID has no entry yet. The Catch then
                        ' creates one with zero amounts, named after the first party name seen,
                        ' and registers it under UPID.
                        Try
                            partyamtObj = dic(UPID)
                        Catch ex As Exception
                            partyamtObj = New T_PartyAmt
                            partyamtObj.PartyID = UPID
                            partyamtObj.Party = PName
                            partyamtObj.Amt1 = 0
                            partyamtObj.Amt2 = 0
                            partyamtObj.Amt3 = 0
                            dic.Add(UPID, partyamtObj)
                        End Try
                        partyamtObj.Amt1 += k1
                        partyamtObj.Amt2 += k2
                        partyamtObj.Amt3 += k3
                    Loop

                End Using
            Next
            ' Appends one row per referenced party after the partner rows, with the name cell in
            ' DeepSkyBlue. Amount cells are formatted with FmtAmt and coloured through
            ' GetAmtColor2.
            For Each partyamtObj As T_PartyAmt In dic.Values
                Me.PGrid.Rows.Add()
                Me.PGrid.Rows(j).Tag = partyamtObj.PartyID
                Me.PGrid.Rows(j).Cells(0).Value = partyamtObj.Party
                Me.PGrid.Rows(j).Cells(1).Value = mMain.FmtAmt(partyamtObj.Amt1)
                Me.PGrid.Rows(j).Cells(2).Value = mMain.FmtAmt(partyamtObj.Amt2)
                Me.PGrid.Rows(j).Cells(0).Style.BackColor = Color.DeepSkyBlue
                Me.PGrid.Rows(j).Cells(1).Style.BackColor = mMain.GetAmtColor2(partyamtObj.Amt1)
                Me.PGrid.Rows(j).Cells(2).Style.BackColor = mMain.GetAmtColor2(partyamtObj.Amt2)


                If MatchTrans.TestMatch Then
                    Me.PGrid.Rows(j).Cells(3).Value = mMain.FmtAmt(partyamtObj.Amt3) : Me.PGrid.Rows(j).Cells(3).Style.BackColor = mMain.GetAmtColor2(partyamtObj.Amt3)
                End If

                j = j + 1
            Next


            ' Raw per-party sums for the match, ordered by party type and then name; positions 2
            ' to 4 are the Amt1 to Amt3 sums.
            qry = "Select a.PartyID,p.Party,Sum(a.Amt1),Sum(a.Amt2),Sum(a.Amt3),Sum(a.Amt1_Show),Sum(a.Amt2_Show),Sum(a.Amt3_Show),Max(a.Comm),Max(a.TComm),Max(a.TComm_2),Max(a.UnderPartyID) as UPID1,Max(a.Patti_Per) as PPer1 from MatchTrans a Inner Join PartyMaster p on a.PartyID=p.PartyID where a.MatchID=" & m_MatchID & " and (a.Status is Null or a.Status<>'D')"
            If chkCutting.Checked Or cutting Then qry &= " and p.Party_Type='C'"
            qry &= " Group By a.PartyID,p.Party,p.Party_Type order by p.Party_Type,p.Party"
            mProc2.FillTable(mMain.Conn, qry, pGT)

            ' One row is reserved for each result. Rows skipped below leave j unchanged, and
            ' RowCount = j after the loop trims the unused tail.
            Me.PGrid.RowCount += pGT.Rows.Count

            For i1 = 0 To pGT.Rows.Count - 1
                With pGT.Rows(i1)
                    k1 = mProc2.eNullN(.Item(2)) : k2 = mProc2.eNullN(.Item(3))
                    If MatchTrans.TestMatch Then k3 = mProc2.eNullN(.Item(4)) Else k3 = 0
                    ' Without TestMatch, k3 is forced to 0, so only the Amt1 and Amt2 sums decide
                    ' whether a party is skipped.
                    If k1 = 0 And k2 = 0 And k3 = 0 Then Continue For

                    Me.PGrid.Rows(j).Tag = .Item(0)
                    Me.PGrid.Rows(j).Cells(0).Value = .Item(1)
                    Me.PGrid.Rows(j).Cells(1).Value = mMain.FmtAmt(k1)
                    Me.PGrid.Rows(j).Cells(2).Value = mMain.FmtAmt(k2)
                    Me.PGrid.Rows(j).Cells(1).Style.BackColor = mMain.GetAmtColor2(k1)
                    Me.PGrid.Rows(j).Cells(2).Style.BackColor = mMain.GetAmtColor2(k2)
                    If MatchTrans.TestMatch Then
                        k3 = mProc2.eNullN(.Item(4))
                        Me.PGrid.Rows(j).Cells(3).Value = mMain.FmtAmt(k3) : Me.PGrid.Rows(j).Cells(3).Style.BackColor = mMain.GetAmtColor2(k3)
                    End If
                    j = j + 1
                End With
            Next
            Me.PGrid.RowCount = j

            ' These per-party figures feed only L1 to L3, not the grid. Positions: 2 to 4 are the
            ' Amt sums, 8 is Max(Comm), 9 is Max(TComm) and 10 is Max(Patti_Per). The named
            ' TComm_2 column is Max(a.TComm_2), which differs from the local variable of that
            ' name. This query also drops deleted parties and, when cmbBookNo's index is above 0,
            ' keeps only that book.
            qry = "Select a.PartyID,p.Party,Sum(a.Amt1),Sum(a.Amt2),Sum(a.Amt3),Sum(a.Amt1_Show),Sum(a.Amt2_Show),Sum(a.Amt3_Show),Max(a.Comm),Max(a.TComm),Max(a.Patti_Per),Max(a.Patti_Per2),Max(a.Patti_Per3),Max(a.Patti_Per4),p.Party_Type,Max(a.TComm_2) as TComm_2,Max(a.UnderPartyID) as UPID1,Max(a.PPt1_Per) as PPt1_Per,Max(a.PPt2_Per) as PPt2_Per,Max(a.Self_Patti_Per) as Self_Patti_Per from MatchTrans a Inner Join PartyMaster p on a.PartyID=p.PartyID where a.MatchID=" & m_MatchID & " and (a.Status is Null or a.Status<>'D') and (p.Status is Null or p.Status<>'D')"
            If Me.cmbBookNo.SelectedIndex > 0 Then qry &= " and a.BookNo=" & Val(Me.cmbBookNo.Text)
            If chkCutting.Checked Or cutting Then qry &= " and p.Party_Type='C'"
            qry &= " Group By a.PartyID,p.Party,p.Party_Type order by p.Party"
            mProc2.FillTable(mMain.Conn, qry, pt)
            For i1 = 0 To pt.Rows.Count - 1
                With pt.Rows(i1)
                    k1 = mProc2.eNullN(.Item(2))
                    k2 = mProc2.eNullN(.Item(3))
                    PPer = mProc2.eNullN(.Item("Self_Patti_Per"))
                    TComm = 0 : TComm_2 = 0
                    ' Local TComm comes from column 10, the Max(Patti_Per), and only when
                    ' positive; local TComm_2 is the sum of PPt1_Per and PPt2_Per.
                    If mProc2.eNullN(.Item(10)) > 0 Then TComm = .Item(10)

                    TComm_2 = mProc2.eNullN(.Item("PPt1_Per")) + mProc2.eNullN(.Item("PPt2_Per"))

                    ' The adjustments compound in order. For example, k1 1000 with PPer 10 gives
                    ' 900, then TComm 20 gives 720, then TComm_2 5 gives 756. k3 restarts from the
                    ' raw Amt3 sum and skips the PPer step.
                    If _NoTrfCommCalc = False Then
                        If PPer > 0 Then k1 -= ((k1 * PPer) / 100) : k2 -= ((k2 * PPer) / 100)
                        If TComm > 0 Then k1 -= ((k1 * TComm) / 100) : k2 -= ((k2 * TComm) / 100)
                        If TComm_2 > 0 Then k1 += ((k1 * TComm_2) / 100) : k2 += ((k2 * TComm_2) / 100)

                        If MatchTrans.TestMatch Then
                            k3 = mProc2.eNullN(pt.Rows(i1).Item(4))
                            If TComm > 0 Then k3 -= ((k3 * TComm) / 100)
                            If TComm_2 > 0 Then k3 += ((k3 * TComm_2) / 100)
                        End If
                    End If


                    ' Cutting-type parties feed L only from positive amounts, adding k * rate /
                    ' 100 first for column 9 and then for the TComm_2 column. Both branches use
                    ' the same formula, so any nonzero rate counts and a negative rate lowers L.
                    ' For example, k1 500 with column 9 at 2 adds 10 to L1.
                    If .Item("Party_Type") = "C" Then
                        If k1 > 0 And mProc2.eNullN(pt.Rows(i1).Item(9)) > 0 Then
                            L1 += ((k1 * pt.Rows(i1).Item(9)) / 100)
                        ElseIf k1 > 0 And mProc2.eNullN(pt.Rows(i1).Item(9)) < 0 Then
                            L1 += ((k1 * pt.Rows(i1).Item(9)) / 100)
                        End If

                        If k2 > 0 And mProc2.eNullN(pt.Rows(i1).Item(9)) > 0 Then
                            L2 += ((k2 * pt.Rows(i1).Item(9)) / 100)
                        ElseIf k2 > 0 And mProc2.eNullN(pt.Rows(i1).Item(9)) < 0 Then
                            L2 += ((k2 * pt.Rows(i1).Item(9)) / 100)
                        End If

                        If k1 > 0 And mProc2.eNullN(.Item("TComm_2")) > 0 Then
                            L1 += ((k1 * .Item("TComm_2")) / 100)
                        ElseIf k1 > 0 And mProc2.eNullN(.Item("TComm_2")) < 0 Then
                            L1 += ((k1 * .Item("TComm_2")) / 100)
                        End If

                        If k2 > 0 And mProc2.eNullN(.Item("TComm_2")) > 0 Then
                            L2 += ((k2 * .Item("TComm_2")) / 100)
                        ElseIf k2 > 0 And mProc2.eNullN(.Item("TComm_2")) < 0 Then
                            L2 += ((k2 * .Item("TComm_2")) / 100)
                        End If

                        If MatchTrans.TestMatch Then
                            ' k3 is reread from the raw Amt3 sum here, so the earlier TComm
                            ' adjustments to k3 do not reach L3.
                            k3 = mProc2.eNullN(.Item(4))
                            If k3 > 0 And mProc2.eNullN(pt.Rows(i1).Item(9)) > 0 Then
                                L3 += ((k3 * pt.Rows(i1).Item(9)) / 100)
                            ElseIf k3 > 0 And mProc2.eNullN(pt.Rows(i1).Item(9)) < 0 Then
                                L3 += ((k3 * pt.Rows(i1).Item(9)) / 100)
                            End If

                            If k3 > 0 And mProc2.eNullN(pt.Rows(i1).Item("TComm_2")) > 0 Then
                                L3 += ((k3 * .Item("TComm_2")) / 100)
                            ElseIf k3 > 0 And mProc2.eNullN(pt.Rows(i1).Item("TComm_2")) < 0 Then
                                L3 += ((k3 * .Item("TComm_2")) / 100)
                            End If
                        End If
                    Else
                        ' For other party types, Self_Patti_Per reduces k1 and k2 here,
                        ' compounding with the up-front reduction when _NoTrfCommCalc is False.
                        ' Only negative amounts count, and they are subtracted, so a positive rate
                        ' raises L: k1 -1000 with column 9 at 2 adds 20 to L1.
                        If PPer > 0 Then k1 -= ((k1 * PPer) / 100) : k2 -= ((k2 * PPer) / 100)

                        If k1 < 0 And mProc2.eNullN(pt.Rows(i1).Item(9)) > 0 Then
                            L1 -= ((k1 * pt.Rows(i1).Item(9)) / 100)
                        ElseIf k1 < 0 And mProc2.eNullN(pt.Rows(i1).Item(9)) < 0 Then
                            L1 -= ((k1 * pt.Rows(i1).Item(9)) / 100)
                        End If

                        If k2 < 0 And mProc2.eNullN(pt.Rows(i1).Item(9)) > 0 Then
                            L2 -= ((k2 * pt.Rows(i1).Item(9)) / 100)
                        ElseIf k2 < 0 And mProc2.eNullN(pt.Rows(i1).Item(9)) < 0 Then
                            L2 -= ((k2 * pt.Rows(i1).Item(9)) / 100)
                        End If

                        If k1 < 0 And mProc2.eNullN(.Item("TComm_2")) > 0 Then
                            L1 -= ((k1 * .Item("TComm_2")) / 100)
                        ElseIf k1 < 0 And mProc2.eNullN(.Item("TComm_2")) < 0 Then
                            L1 -= ((k1 * .Item("TComm_2")) / 100)
                        End If

                        If k2 < 0 And mProc2.eNullN(.Item("TComm_2")) > 0 Then
                            L2 -= ((k2 * .Item("TComm_2")) / 100)
                        ElseIf k2 < 0 And mProc2.eNullN(.Item("TComm_2")) < 0 Then
                            L2 -= ((k2 * .Item("TComm_2")) / 100)
                        End If

                        If MatchTrans.TestMatch Then
                            k3 = mProc2.eNullN(.Item(4))
                            If k3 < 0 And mProc2.eNullN(pt.Rows(i1).Item(9)) > 0 Then
                                L3 -= ((k3 * pt.Rows(i1).Item(9)) / 100)
                            ElseIf k3 < 0 And mProc2.eNullN(pt.Rows(i1).Item(9)) < 0 Then
                                L3 -= ((k3 * pt.Rows(i1).Item(9)) / 100)
                            End If

                            If k3 < 0 And mProc2.eNullN(pt.Rows(i1).Item("TComm_2")) > 0 Then
                                L3 -= ((k3 * .Item("TComm_2")) / 100)
                            ElseIf k3 < 0 And mProc2.eNullN(pt.Rows(i1).Item("TComm_2")) < 0 Then
                                L3 -= ((k3 * .Item("TComm_2")) / 100)
                            End If
                        End If
                    End If

                    ' With NoTrfCommCalc set, TComm and TComm_2 change the amounts only now, so
                    ' those changes affect just the Comm step below.
                    If _NoTrfCommCalc = True Then
                        If TComm > 0 Then k1 -= ((k1 * TComm) / 100) : k2 -= ((k2 * TComm) / 100)
                        If TComm_2 > 0 Then k1 += ((k1 * TComm_2) / 100) : k2 += ((k2 * TComm_2) / 100)

                        If MatchTrans.TestMatch Then
                            k3 = mProc2.eNullN(.Item(4))
                            If TComm > 0 Then k3 -= ((k3 * TComm) / 100)
                            If TComm_2 > 0 Then k3 += ((k3 * TComm_2) / 100)
                        End If
                    End If

                    ' The Comm rate (column 8) applies to every party type, but only when the
                    ' amount and the rate have opposite signs. A negative amount with positive
                    ' Comm raises L: k1 -500 at Comm 3 adds 15 to L1. A positive amount with
                    ' negative Comm lowers L.
                    If k1 < 0 And mProc2.eNullN(pt.Rows(i1).Item(8)) > 0 Then
                        L1 -= ((k1 * pt.Rows(i1).Item(8)) / 100)
                    ElseIf k1 > 0 And mProc2.eNullN(pt.Rows(i1).Item(8)) < 0 Then
                        L1 += ((k1 * pt.Rows(i1).Item(8)) / 100)
                    End If


                    If k2 < 0 And mProc2.eNullN(pt.Rows(i1).Item(8)) > 0 Then
                        L2 -= ((k2 * pt.Rows(i1).Item(8)) / 100)
                    ElseIf k2 > 0 And mProc2.eNullN(pt.Rows(i1).Item(8)) < 0 Then
                        L2 += ((k2 * pt.Rows(i1).Item(8)) / 100)
                    End If

                    If MatchTrans.TestMatch Then
                        If k3 < 0 And mProc2.eNullN(pt.Rows(i1).Item(8)) > 0 Then
                            L3 -= ((k3 * pt.Rows(i1).Item(8)) / 100)
                        ElseIf k3 > 0 And mProc2.eNullN(pt.Rows(i1).Item(8)) < 0 Then
                            L3 += ((k3 * pt.Rows(i1).Item(8)) / 100)
                        End If
                    End If

                    j = j + 1
                End With
            Next

            ' Match-wide sums use the same filters as the per-party query above. Without GROUP BY
            ' the query yields one row, read as Rows(0): positions 0 to 2 are the _Show sums and 3
            ' to 5 the plain Amt sums.
            qry = "Select Sum(a.Amt1_Show),Sum(a.Amt2_Show),Sum(a.Amt3_Show),Sum(a.Amt1),Sum(a.Amt2),Sum(a.Amt3) from MatchTrans a Inner Join PartyMaster p on a.PartyID=p.PartyID where a.MatchID=" & m_MatchID & " and (a.Status is Null or a.Status<>'D') and (p.Status is Null or p.Status<>'D')"
            If Me.cmbBookNo.SelectedIndex > 0 Then qry &= " and a.BookNo=" & Val(Me.cmbBookNo.Text)
            If chkCutting.Checked Or cutting Then qry &= " and p.Party_Type='C'"
            mProc2.FillTable(mMain.Conn, qry, mt2)

            ' Each team figure is the negated sum of its _Show total plus its L adjustment; for
            ' example, an Amt1_Show total of 4000 with L1 at 250 gives -4250.
            If cutting Then
                k1 = 0 - (mProc2.eNullN(mt2.Rows(0)(0)) + L1)
                k2 = 0 - (mProc2.eNullN(mt2.Rows(0)(1)) + L2)

                lblTeam21.Text = mMain.FmtAmtC(k1)
                lblTeam22.Text = mMain.FmtAmtC(k2)

                If MatchTrans.TestMatch Then
                    k3 = 0 - (mProc2.eNullN(mt2.Rows(0)(2)) + L3)
                    lblTeam23.Text = mMain.FmtAmtC(k3)
                End If
            Else
                k1 = 0 - (mProc2.eNullN(mt2.Rows(0)(0)) + L1)
                k2 = 0 - (mProc2.eNullN(mt2.Rows(0)(1)) + L2)
                lblTeam1.Text = mMain.FmtAmtC(k1)
                lblTeam2.Text = mMain.FmtAmtC(k2)

                lblTeamName1.BackColor = mMain.GetAmtColor(k1)
                lblTeamName2.BackColor = mMain.GetAmtColor(k2)

                ' Unless AlwaysCutting is set, the lblTeam2x labels show the negated raw Amt sums
                ' in this mode.
                If AlwaysCutting = False Then
                    lblTeam21.Text = mMain.FmtAmtC(0 - mProc2.eNullN(mt2.Rows(0)(3)))
                    lblTeam22.Text = mMain.FmtAmtC(0 - mProc2.eNullN(mt2.Rows(0)(4)))
                End If

                ' k3 is computed before the partner loop so that column 3 of the partner rows can
                ' use it.
                If MatchTrans.TestMatch Then k3 = 0 - (mProc2.eNullN(mt2.Rows(0)(2)) + L3)

                ' Fills the partner rows placed first, each showing the team figure times its
                ' Profit_Rate percent; for example, k1 -4250 at a rate of 20 shows -850. The cell
                ' colour follows the whole figure k1, not the share.
                For i1 = 1 To PJ
                    Dim PPer50 As Decimal = Val(Me.PGrid.Rows(i1 - 1).Cells(1).Tag)
                    Me.PGrid.Rows(i1 - 1).Cells(1).Value = mMain.FmtAmt(((k1 * PPer50) / 100)) : Me.PGrid.Rows(i1 - 1).Cells(1).Style.BackColor = mMain.GetAmtColor2(k1)
                    Me.PGrid.Rows(i1 - 1).Cells(2).Value = mMain.FmtAmt(((k2 * PPer50) / 100)) : Me.PGrid.Rows(i1 - 1).Cells(2).Style.BackColor = mMain.GetAmtColor2(k2)
                    If MatchTrans.TestMatch Then Me.PGrid.Rows(i1 - 1).Cells(3).Value = mMain.FmtAmt(((k3 * PPer50) / 100)) : Me.PGrid.Rows(i1 - 1).Cells(3).Style.BackColor = mMain.GetAmtColor2(k3)
                Next

                If MatchTrans.TestMatch Then
                    lblTeam3.Text = mMain.FmtAmtC(k3)
                    lblTeamName3.BackColor = mMain.GetAmtColor(k3)

                    If AlwaysCutting = False Then
                        lblTeam23.Text = mMain.FmtAmtC(0 - mProc2.eNullN(mt2.Rows(0)(5)))
                    End If

                    lblAvgK.Text = "" : lblAvgL.Text = ""
                Else
                    ' Without TestMatch, k3 is still zero here because it is only accumulated or
                    ' read under TestMatch, so Plus and Minus come from k1 and k2. lblAvgK is
                    ' Plus/Minus and lblAvgL is its inverse: k1 3000 and k2 -1500 give 2.00 and
                    ' 0.50. A zero divisor shows 0.00.
                    Dim Plus As Decimal = 0, Minus As Decimal = 0

                    If k1 < 0 Then
                        Minus += 0 - k1
                    Else
                        Plus += k1
                    End If
                    If k2 < 0 Then
                        Minus += 0 - k2
                    Else
                        Plus += k2
                    End If
                    If k3 < 0 Then
                        Minus += 0 - k3
                    Else
                        Plus += k3
                    End If

                    If Minus = 0 Then
                        lblAvgK.Text = "0.00"
                    Else
                        lblAvgK.Text = mMain.FmtAmt(Plus / Minus)
                    End If

                    If Plus = 0 Then
                        lblAvgL.Text = "0.00"
                    Else
                        lblAvgL.Text = mMain.FmtAmt(Minus / Plus)
                    End If
                End If


                ' Copies the main team labels and their colours onto the MatchTrans form; this
                ' happens only outside cutting mode.
                With MatchTrans
                    .lblTeam1.Text = lblTeam1.Text
                    .lblTeam2.Text = lblTeam2.Text
                    .lblTeam3.Text = lblTeam3.Text
                    .lblTeamName1.BackColor = lblTeamName1.BackColor
                    .lblTeamName2.BackColor = lblTeamName2.BackColor
                    .lblTeamName3.BackColor = lblTeamName3.BackColor
                End With
            End If
        End Using
    End Sub

End Class
