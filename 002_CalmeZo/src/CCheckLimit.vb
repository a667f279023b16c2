' Checks whether a party's exposure stays within the Limit stored on its row before a new match or
' session wager is accepted. CheckSessionLoss and CheckMatchLoss first compare the party's settled
' results from CalcResult, less any ledger balance, with the limit. They then add the worst-case
' match loss from CalcMatchLoss and the worst-case loss of each undeclared session from
' CalcSessionMaxLoss. The Mode field, set by the check method before those helpers run, decides
' whether the pending wager in the New* properties goes into the match figures or the session
' chart. Each check may ask the user whether to continue, returns False when they decline, and
' leaves the remaining headroom in BalanceLimit.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports FirebirdSql.Data.FirebirdClient
''' <summary>
''' Callers set Party, MatchTrans, the IDs and the New* properties before calling a check.
''' CalcMatchLoss reads team names from MatchTrans with no Nothing test, so MatchTrans must be set.
''' </summary>
Public Class CCheckLimit
    Public Property Party As CParty
    Public Property MatchTrans As fMatchTrans
    Public Property PartyID As Integer
    Public Property MatchID As Integer
    Public Property SessionID As Integer
    Public Property SessionTransID As Integer
    ''' <summary>
    ''' NewRuns, NewRate, NewAmount, NewYN and NewTeamIndex describe the wager being checked. In
    ''' match mode NewTeamIndex 0 and 1 pick the two teams and any other value picks the draw.
    ''' </summary>
    Public Property NewRuns As Decimal
    Public Property NewRate As Decimal
    Public Property NewAmount As Decimal
    Public Property NewYN As String
    Public Property NewTeamIndex As Integer
    ''' <summary>
    ''' Output of either check: Limit plus net result minus the worst-case exposures. A negative
    ''' value means the exposures exceed what the limit leaves.
    ''' </summary>
    Public Property BalanceLimit As Decimal
    ''' <summary>
    ''' Worst loss and the runs where it occurs, kept only for the session whose ID equals
    ''' SessionID. Only the session dialog shows them.
    ''' </summary>
    Dim SessionMaxLoss As Decimal
    Dim SessionMaxLossAt As Integer
    ''' <summary>
    ''' Positive magnitude of the worst match outcome. MatchMaxLossOn is assigned only when some
    ''' outcome is negative.
    ''' </summary>
    Dim MatchMaxLoss As Decimal
    Dim MatchMaxLossOn As String
    Dim ResultAmt As Decimal
    ''' <summary>
    ''' Either "Session" or "Match". It must be set before CalcMatchLoss and CalcSessionMaxLoss run,
    ''' because both branch on it.
    ''' </summary>
    Dim Mode As String
    Dim AddBalance As Boolean
    Public Sub New()
        ' With config LimitAddBalance = "1", Party.Balance is subtracted from the settled result
        ' in both checks.
        AddBalance = (Cfg("LimitAddBalance") = "1")
    End Sub
    Public Function CheckSessionLoss(Optional Silent As Boolean = False) As Boolean
        Dim Balance As Decimal
        Dim Limit As Decimal = eNullN(Party.dRow("Limit"))
        ' A zero limit turns checking off completely, and no queries run.
        If Limit = 0 Then Return True
        If AddBalance Then Balance = Party.Balance
        CalcResult()
        ' Example: ResultAmt -3000 with Balance 2000 gives Amt -5000, which exceeds a Limit of
        ' 4000, so the first prompt appears.
        Dim Amt As Decimal = ResultAmt - Balance
        If Amt < 0 And Math.Abs(Amt) > Limit Then
            If Not Silent Then
                ' DefaultButton2 makes No the default button, so pressing Enter rejects the wager.
                If MsgBox("Party Limit is Over" & vbCrLf _
                    & "Limit: " & FmtAmt(Limit) & vbCrLf _
                    & IIf(Balance <> 0, "Ledger Balance: " & FmtBal(Balance) & vbCrLf, "") _
                    & "Lost: " & FmtAmt(ResultAmt) & vbCrLf _
                    & "Continue ?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Return False
                End If
            End If
        End If
        ' In session mode the match exposure leaves out the new wager, and only the chart of the
        ' session matching SessionID includes it.
        Mode = "Session"
        Dim iSessionLoss As Decimal = 0
        CalcMatchLoss()

        Using dt As New DataTable
            ' Only undeclared sessions of this match count. Each session's worst point is added,
            ' even though the points may lie at different scores.
            FillTable(Conn, "SELECT SESSIONID FROM SESSIONMAIN WHERE DECLARED<>'Y' AND MATCHID=" & MatchID, dt)
            For Each dr As DataRow In dt.Rows
                iSessionLoss += CalcSessionMaxLoss(dr("SessionID"))
            Next
        End Using

        ' Example: Limit 10000, Amt -2000, MatchMaxLoss 3000 and session losses 4000 give
        ' BalanceLimit 1000, and 7000 is not above 8000, so there is no prompt.
        BalanceLimit = Limit + Amt - (MatchMaxLoss + iSessionLoss)

        If iSessionLoss + MatchMaxLoss > Limit + Amt Then
            If Not Silent Then
                If MsgBox("Party Limit is Over" & vbCrLf _
                    & "Limit: " & FmtAmt(Limit) & vbCrLf _
              & IIf(Balance <> 0, "Ledger Balance: " & FmtBal(Balance) & vbCrLf, "") _
                    & IIf(ResultAmt < 0, "Lost: " & FmtAmt(ResultAmt), "Won: " & FmtAmt(ResultAmt)) & vbCrLf _
                     & "Loss in Match is " & FmtAmt(MatchMaxLoss) & vbCrLf & vbCrLf _
                    & "Loss at " & SessionMaxLossAt & " runs is " & FmtAmt(SessionMaxLoss) & vbCrLf & vbCrLf _
                    & "Continue ?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Return False
                End If
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' One point per possible final score: the party's net profit if the session ends at Runs.
    ''' </summary>
    Private Structure T_Chart
        Dim Runs As Integer
        Dim Profit As Decimal
    End Structure

    ''' <summary>
    ''' Builds a profit-per-score chart for one session from this party's wagers and returns the
    ''' largest loss on it. That loss is 0 when no point is negative.
    ''' </summary>
    Private Function CalcSessionMaxLoss(iSessionID As Integer) As Decimal
        Dim iTestLoss As Decimal = 0, iTestAt As Integer = 0
        Dim TempChart(0) As T_Chart
        Dim FirstRuns As Integer, LastRuns As Integer
        Dim XStartRuns As Integer, XEndRuns As Integer, XTotalRuns As Integer
        Dim IsTestSession As Boolean
        Dim NewAmt1 As Decimal, NewAmt2 As Decimal

        ' Only in session mode, and only for the current session, is the new wager split by NewYN
        ' into the Amt1 side ("Y") or the Amt2 side.
        If Mode = "Session" Then
            IsTestSession = True
            If iSessionID = Me.SessionID Then
                If NewYN = "Y" Then NewAmt1 = NewAmount Else NewAmt2 = NewAmount
            End If
        End If

        Using dt As New DataTable
            ' The range comes from every wager on the session, whatever its party.
            FillTable(Conn, "Select Min(Runs),Max(Runs) from SessionTrans Where SessionID=" & iSessionID, dt)
            ' With no wagers on the session, the chart keeps a single entry at 0 runs, unless the new
            ' wager is on it: then the chart is built around the new wager's runs.
            If Not IsDBNull(dt.Rows(0)(0)) OrElse (IsTestSession AndAlso iSessionID = Me.SessionID) Then
                FirstRuns = eNullN(dt.Rows(0)(0)) : LastRuns = eNullN(dt.Rows(0)(1))
                If IsTestSession Then
                    If NewRuns < FirstRuns Then FirstRuns = NewRuns
                    If NewRuns > LastRuns Then LastRuns = NewRuns
                End If
                ' The range is padded by 5 runs on each side and clamped at 1. For example, wagers
                ' from 40 to 60 with NewRuns 65 give 35..70, which is 36 points, and XEndRuns
                ' becomes 35.
                FirstRuns -= 5 : LastRuns += 5
                If FirstRuns < 1 Then FirstRuns = 1
                ' The array ends one slot past XEndRuns. Every loop stops at XEndRuns, so the last
                ' slot stays unused.
                ReDim TempChart(LastRuns - FirstRuns + 1)
                XTotalRuns = -1
                For XRuns = FirstRuns To LastRuns
                    XTotalRuns += 1
                    TempChart(XTotalRuns).Runs = XRuns
                Next
                XEndRuns = XTotalRuns
            End If
        End Using

        Using AllRuns As New DataTable
            ' Leaves out the SessionTransID transaction. NewRuns is always added below, even in
            ' match mode, where it only adds an empty bucket.
            FillTable(Conn, "Select distinct Runs from SessionTrans Where Runs>0 and SessionID=" & iSessionID & " and PartyID=" & PartyID & " And TransID<>" & SessionTransID, AllRuns)

            Dim hs As New HashSet(Of Integer)
            For Each dr As DataRow In AllRuns.Rows
                hs.Add(dr(0))
            Next
            hs.Add(NewRuns)

            Dim runsArray() As Integer = hs.ToArray
            ' Sorting makes each window (iTestAt, iRuns] hold exactly the wagers at iRuns, because
            ' every distinct value is a boundary.
            Array.Sort(runsArray)
            For Each iRuns As Integer In runsArray
                Using TDt As New DataTable
                    Using dt As New DataTable
                        ' The four sums are the Amt1 side losing its stake, Amt1 winning stake
                        ' times Rate, Amt2 losing stake times Rate, and Amt2 winning its stake.
                        FillTable(Conn, "Select Sum(0-Amt1),Sum((Amt1*Rate)),Sum(0-(Amt2*Rate)),Sum(Amt2) from SessionTrans Where Runs>" & iTestAt & " and Runs<=" & iRuns & " and SessionID=" & iSessionID & " and PartyID=" & PartyID & " And TransID<>" & SessionTransID, dt)
                        If dt.Rows.Count > 0 Then
                            Dim dr As DataRow = dt.Rows(0)
                            Dim TAmt1 As Decimal = eNullN(dr(0))
                            Dim TAmt1E As Decimal = eNullN(dr(1))
                            Dim TAmt2 As Decimal = eNullN(dr(2))
                            Dim TAmt2E As Decimal = eNullN(dr(3))
                            If IsTestSession Then
                                ' The new wager joins the window containing NewRuns, which is the
                                ' window ending at NewRuns.
                                If iSessionID = Me.SessionID AndAlso NewRuns > iTestAt And NewRuns <= iRuns Then
                                    TAmt1 -= NewAmt1
                                    TAmt1E += NewAmt1 * NewRate
                                    TAmt2 -= NewAmt2 * NewRate
                                    TAmt2E += NewAmt2
                                End If
                            End If

                            ' Example: Amt1 100 at rate 0.9 on 50 runs adds -100 to the points
                            ' below 50 and +90 to the points from 50 up. Amt2 adds its win below
                            ' 50 and its loss from 50 up.
                            For XRuns = XStartRuns To XEndRuns
                                With TempChart(XRuns)
                                    If .Runs < iRuns Then
                                        .Profit += TAmt1
                                    Else
                                        .Profit += TAmt1E
                                    End If
                                    If .Runs >= iRuns Then
                                        .Profit += TAmt2
                                    Else
                                        .Profit += TAmt2E
                                    End If
                                End With
                            Next
                        End If
                    End Using
                End Using
                iTestAt = iRuns
            Next
        End Using


        Dim LossAt As Integer
        Dim Loss As Decimal
        ' The strict greater-than keeps the lowest-runs point when losses tie.
        For X = 0 To XEndRuns
            If TempChart(X).Profit < 0 Then
                If Math.Abs(TempChart(X).Profit) > Loss Then
                    Loss = Math.Abs(TempChart(X).Profit)
                    LossAt = TempChart(X).Runs
                End If
            End If
        Next
        ' Only the current session's figures are kept for the dialog. Every session's loss is
        ' returned to be summed.
        If iSessionID = Me.SessionID Then
            Me.SessionMaxLoss = Loss
            Me.SessionMaxLossAt = LossAt
        End If
        Return Loss
    End Function

    ''' <summary>
    ''' Sums ResultAmt for the party across the match, session, player, meter and khadda transaction
    ''' tables. A negative ResultAmt is shown as a loss.
    ''' </summary>
    Private Sub CalcResult()
        Dim Qry As String
        ' With OneDayLimit = "1" and MatchTrans set, the sum covers every match on the same
        ' MatchDate, not just MatchID.
        If Cfg("OneDayLimit") = "1" And MatchTrans IsNot Nothing Then
            Qry = "Select Sum(ResultAmt) as Amt from MatchTrans a Inner Join MatchMain b on a.MatchID=b.MatchID where PartyID=" & PartyID & " and b.MatchDate=" & FmtFbDate(MatchTrans.MatchDate) & " union all " _
            & "Select Sum(ResultAmt) from SessionTrans a Inner Join MatchMain b on a.MatchID=b.MatchID where PartyID=" & PartyID & " and b.MatchDate=" & FmtFbDate(MatchTrans.MatchDate) & " union all " _
            & "Select Sum(ResultAmt) from PlayerTrans a Inner Join MatchMain b on a.MatchID=b.MatchID where PartyID=" & PartyID & " and b.MatchDate=" & FmtFbDate(MatchTrans.MatchDate) & " union all " _
            & "Select Sum(ResultAmt) from MeterTrans a Inner Join MatchMain b on a.MatchID=b.MatchID where PartyID=" & PartyID & " and b.MatchDate=" & FmtFbDate(MatchTrans.MatchDate) & " union all " _
            & "Select Sum(ResultAmt) from KhaddaTrans a Inner Join MatchMain b on a.MatchID=b.MatchID where PartyID=" & PartyID & " and b.MatchDate=" & FmtFbDate(MatchTrans.MatchDate)
        Else
            Qry = "Select Sum(ResultAmt) as Amt from MatchTrans where PartyID=" & PartyID & " and MatchID=" & MatchID & " union all " _
            & "Select Sum(ResultAmt) from SessionTrans where PartyID=" & PartyID & " and MatchID=" & MatchID & " union all " _
            & "Select Sum(ResultAmt) from PlayerTrans where PartyID=" & PartyID & " and MatchID=" & MatchID & " union all " _
            & "Select Sum(ResultAmt) from MeterTrans where PartyID=" & PartyID & " and MatchID=" & MatchID & " union all " _
            & "Select Sum(ResultAmt) from KhaddaTrans where PartyID=" & PartyID & " and MatchID=" & MatchID
        End If
        ' The union's column takes the name Amt from its first select. The outer Sum ignores the
        ' NULL sums of tables that have no rows.
        Qry = "Select Sum(Amt) from (" & Qry & ")"
        ResultAmt = GetQryResultN(Conn, Qry)
    End Sub

    ''' <summary>
    ''' Same first test as CheckSessionLoss. The match exposure then includes the new wager, and the
    ''' session charts leave it out.
    ''' </summary>
    Public Function CheckMatchLoss(Optional Silent As Boolean = False) As Boolean
        Dim Balance As Decimal
        Dim Limit As Decimal = eNullN(Party.dRow("Limit"))
        If Limit = 0 Then Return True
        If AddBalance Then Balance = Party.Balance
        CalcResult()

        Dim Amt As Decimal = ResultAmt - Balance
        If Amt < 0 And Math.Abs(Amt) > Limit Then
            If Not Silent Then
                If MsgBox("Party Limit is Over" & vbCrLf _
                    & "Limit: " & FmtAmt(Limit) & vbCrLf _
              & IIf(Balance <> 0, "Ledger Balance: " & FmtBal(Balance) & vbCrLf, "") _
                    & "Lost: " & FmtAmt(ResultAmt) & vbCrLf _
                    & "Continue ?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Return False
                End If
            End If
        End If

        Mode = "Match"
        Dim iSessionLoss As Decimal = 0
        ' SessionID is cleared and then set to the first undeclared session, so its figures get
        ' recorded. This overwrites the value the caller set.
        SessionID = 0
        CalcMatchLoss()

        Using dt As New DataTable
            FillTable(Conn, "SELECT SESSIONID FROM SESSIONMAIN WHERE DECLARED<>'Y' AND MATCHID=" & MatchID, dt)
            For Each dr As DataRow In dt.Rows
                If SessionID = 0 Then SessionID = dr("SessionID")
                iSessionLoss += CalcSessionMaxLoss(dr("SessionID"))
            Next
        End Using

        Dim iKhaddaAmt As Decimal = 0

        Using dt As New DataTable
            ' Khadda amounts whose Status is not 'D' are subtracted only from BalanceLimit. The
            ' over-limit test below leaves them out.
            FillTable(Conn, "Select Sum(a.Amount) Amt from KhaddaTrans a Where a.MatchID=" & MatchID & " and a.PartyID=" & PartyID & " and (a.Status is Null or a.Status<>'D')", dt)
            For Each dr As DataRow In dt.Rows
                iKhaddaAmt += eNullN(dr("Amt"))
            Next
        End Using

        BalanceLimit = Limit + Amt - (MatchMaxLoss + iSessionLoss + iKhaddaAmt)

        If MatchMaxLoss + iSessionLoss > Limit + Amt Then
            If Not Silent Then
                If MsgBox("Party Limit is Over" & vbCrLf _
                    & "Limit: " & FmtAmt(Limit) & vbCrLf _
              & IIf(Balance <> 0, "Ledger Balance: " & FmtBal(Balance) & vbCrLf, "") _
                    & IIf(ResultAmt < 0, "Lost: " & FmtAmt(ResultAmt), "Won: " & FmtAmt(ResultAmt)) & vbCrLf _
                    & "Loss in Session is " & FmtAmt(iSessionLoss) & vbCrLf & vbCrLf _
                    & "Loss on " & MatchMaxLossOn & " is " & FmtAmt(MatchMaxLoss) & vbCrLf & vbCrLf _
                    & "Continue ?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Finds the party's profit if team 1 wins (T1), if team 2 wins (T2) and on a draw (Td). It
    ''' adds the new wager in match mode, then the stored per-outcome sums from MatchTrans.
    ''' </summary>
    Private Sub CalcMatchLoss()
        Dim T1 As Decimal = 0 : Dim T2 As Decimal = 0 : Dim Td As Decimal = 0
        If Mode = "Match" Then
            Dim NewX As Decimal = NewAmount
            Dim M_Per As Decimal = eNullN(Party.dRow("M_Per"))
            ' M_Per scales the new stake as a percentage. For example, NewAmount 1000 with M_Per
            ' 40 gives NewX 400.
            If M_Per > 0 Then NewX = Math.Round(NewAmount * M_Per / 100, 2)
            ' On the KStr side the party loses NewX times NewRate if the chosen outcome happens
            ' and wins NewX otherwise. The other side is the reverse.
            If NewYN = KStr Then
                Dim NewAmt1 As Decimal = NewX
                Dim NewAmt2 As Decimal = Math.Round(NewX * NewRate, 2)
                If NewTeamIndex = 0 Then
                    T1 = 0 - NewAmt2 : T2 += NewAmt1 : Td += NewAmt1
                ElseIf NewTeamIndex = 1 Then
                    T1 += NewAmt1 : T2 -= NewAmt2 : Td += NewAmt1
                Else
                    T1 += NewAmt1 : T2 += NewAmt1 : Td -= NewAmt2
                End If
            Else
                Dim NewAmt1 As Decimal = Math.Round(NewX * NewRate, 2)
                Dim NewAmt2 As Decimal = NewX
                If NewTeamIndex = 0 Then
                    T1 += NewAmt1 : T2 -= NewAmt2 : Td -= NewAmt2
                ElseIf NewTeamIndex = 1 Then
                    T1 -= NewAmt2 : T2 += NewAmt1 : Td -= NewAmt2
                Else
                    T1 -= NewAmt2 : T2 -= NewAmt2 : Td += NewAmt1
                End If
            End If
        End If

        Dim MQry As String = "Select Sum(a.Amt1),Sum(a.Amt2),Sum(a.Amt3) from MatchTrans a where a.MatchID=" & MatchID & " and a.PartyID=" & PartyID
        Using dt As New DataTable
            FillTable(Conn, MQry, dt)

            T1 += eNullN(dt.Rows(0)(0))
            T2 += eNullN(dt.Rows(0)(1))
            Td += eNullN(dt.Rows(0)(2))
        End Using

        ' The lowest of T1 and T2, plus Td for test matches, is taken below zero. For example, T1
        ' -500 and T2 300 give 500 on TeamName1.
        MatchMaxLoss = 0
        If T1 < MatchMaxLoss Then MatchMaxLoss = T1 : MatchMaxLossOn = MatchTrans.TeamName1
        If T2 < MatchMaxLoss Then MatchMaxLoss = T2 : MatchMaxLossOn = MatchTrans.TeamName2
        If MatchTrans.TestMatch Then
            If Td < MatchMaxLoss Then MatchMaxLoss = Td : MatchMaxLossOn = "Draw"
        End If
        MatchMaxLoss = Math.Abs(MatchMaxLoss)
    End Sub

End Class
