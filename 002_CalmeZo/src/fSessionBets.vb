''' <summary>
''' The session-bets panel that fMatchTrans hosts (F6). A session is a run count of one team in the
''' match; a bet takes a line in runs, a rate, an amount, Y or N and a party. The session is then
''' declared with its actual runs, which settles every bet.
''' </summary>
Public Class fSessionBets

    Public MatchTrans As fMatchTrans

    Private WithEvents m_SGrid As CSearchGrid
    Private m_Chart As fSessionChart

    Private m_MatchID As Integer
    Private m_SessionID As Integer
    Private m_SessionName As String = ""
    Private m_TransID As Integer
    Private m_PartyID As Integer
    Private m_Declared As Boolean
    Private m_MatchDeclared As Boolean
    Private m_Loaded As Boolean
    ''' <summary>
    ''' What GetStamp read at the last load. RefreshData reloads when the stored bets differ from it.
    ''' </summary>
    Private m_Stamp As String = ""

    Private ShowLimitChart As Boolean

    ''' <summary>
    ''' The session the panel shows, 0 until one is picked through SelectSession.
    ''' </summary>
    Public ReadOnly Property CurrentSessionID() As Integer
        Get
            Return m_SessionID
        End Get
    End Property

    Private Sub fSessionBets_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        MatchTrans.ShowClientForm(Me)
    End Sub

    ''' <summary>
    ''' fMatchTrans calls SelectSession before the panel is first shown, so the bets of a session
    ''' picked then are loaded here, once the grid has its columns.
    ''' </summary>
    Private Sub fSessionBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mMain.SetFormColors(Me)

        m_MatchID = MatchTrans.MatchID
        m_SGrid = New CSearchGrid(txtParty, SGrid1)
        m_SGrid.GMode = CSearchGrid.enGMode.PartyMaster
        ' The same party list as the match panel: parties (TypeID 1) that are not stopped or hidden.
        m_SGrid.FillFromQry("Select Party,PartyID from Partymaster Where TypeID=" & 1 & " and (Status not in ('S','H') or Status is null) Order by Party")

        If Cfg("ShowPartyLimitChart") = "1" Then
            ShowLimitChart = True
        End If

        MakeGrid()
        txtRate.Text = "0.0000"
        txtYN.Text = "Y"
        m_Loaded = True
        If m_SessionID <> 0 Then LoadBets()
    End Sub

    Private Sub fSessionBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so Enter moves on from any box the way Tab does.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Opens fSelectSession, where the match's sessions are added, renamed and picked. Returns False
    ''' when the picker is closed without a pick, and the current session then stays.
    ''' </summary>
    Public Function SelectSession() As Boolean
        Dim f As New fSelectSession
        f.MatchTrans = MatchTrans
        If f.ShowDialog(MatchTrans) <> Windows.Forms.DialogResult.OK Then Return False

        m_SessionID = f.SessionID
        m_SessionName = f.SessionName
        lblSession.Text = f.SessionInfo
        MatchTrans.SelectSession(m_SessionID)

        ' A bet loaded for modifying belongs to the old session, so it is dropped.
        m_TransID = 0
        ClearData()
        If m_Loaded Then
            LoadBets()
            FocusEntry()
        End If
        Return True
    End Function

    ''' <summary>
    ''' fMatchTrans's timer calls this every two seconds on every panel. The bets are reloaded only
    ''' when the stored ones changed, and never while a bet is loaded for modifying.
    ''' </summary>
    Public Sub RefreshData()
        If Not m_Loaded OrElse m_SessionID = 0 OrElse m_TransID <> 0 Then Exit Sub
        If GetStamp() <> m_Stamp Then LoadBets()
    End Sub

    ''' <summary>
    ''' One line that changes whenever a bet of the session is added, modified or deleted, or the
    ''' session or its match is declared or undeclared.
    ''' </summary>
    Private Function GetStamp() As String
        Using dt As New DataTable
            FillParams(dt, "SELECT COUNT(a.TRANSID),MAX(a.TRANSID),MAX(a.EDTIME),SUM(IIF(a.STATUS='D',1,0)),MAX(b.DECLARED),MAX(b.RUNS),MAX(m.DECLARED)" _
                       & " FROM SESSIONMAIN b INNER JOIN MATCHMAIN m ON b.MATCHID=m.MATCHID LEFT JOIN SESSIONTRANS a ON a.SESSIONID=b.SESSIONID" _
                       & " WHERE b.SESSIONID=@SID", Nothing, "@SID", m_SessionID)
            Return String.Join("|", dt.Rows(0).ItemArray)
        End Using
    End Function

    Private Sub FocusEntry()
        If Cfg("TabStopRate") = "1" Then
            txtRate.Focus()
        Else
            txtRuns.Focus()
        End If
    End Sub

    Private Sub MakeGrid()
        ' Column positions are fixed: LoadBets and ModifyRec address the cells by index.
        With Grid.Columns
            .Clear()
            .Add("", "S.No.")
            .Add("", "Party")
            .Add("", "Runs")
            .Add("", "Rate")
            .Add("", "Amount")
            .Add("", "Y/N")
            .Add("", "C")
            .Add("", "Patti %")
            .Add("", "Result")
            .Add("", "Time")
            .Add("", "Mod Time")
        End With

        Dim w() As Integer = {50, 220, 70, 80, 120, 45, 25, 60, 120, 150, 150}
        For i As Integer = 0 To w.Length - 1
            Grid.Columns(i).Width = w(i)
        Next
        For Each i As Integer In New Integer() {0, 2, 3, 4, 7, 8}
            Grid.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        Next
        Grid.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
    End Sub

    ''' <summary>
    ''' Reads the session's state and fills the grid with its bets. A declared session takes no bets
    ''' until it is undeclared, and a declared match locks the session altogether.
    ''' </summary>
    Private Sub LoadBets()
        SuspendLayout()

        m_Declared = False
        m_MatchDeclared = False
        txtDeclRuns.Text = ""
        Using dt As New DataTable
            FillParams(dt, "SELECT a.DECLARED,a.RUNS,m.DECLARED AS MDECLARED FROM SESSIONMAIN a INNER JOIN MATCHMAIN m ON a.MATCHID=m.MATCHID WHERE a.SESSIONID=@SID", Nothing, "@SID", m_SessionID)
            If dt.Rows.Count > 0 Then
                m_Declared = (eNull(dt.Rows(0)("Declared")) = "Y")
                m_MatchDeclared = (eNull(dt.Rows(0)("MDeclared")) = "Y")
                If m_Declared Then txtDeclRuns.Text = eNullN(dt.Rows(0)("Runs"))
            End If
        End Using

        For Each c As Control In New Control() {txtRuns, txtRate, txtAmount, txtYN, txtParty, btnAdd}
            c.Enabled = Not (m_Declared Or m_MatchDeclared)
        Next
        txtDeclRuns.ReadOnly = m_Declared
        btnDeclare.Enabled = Not m_MatchDeclared
        btnDeclare.Text = IIf(m_Declared, "Un&declare", "&Declare")

        Dim row As Integer
        Using dt As New DataTable
            FillParams(dt, "SELECT a.*,p.PARTY FROM SESSIONTRANS a INNER JOIN PARTYMASTER p ON a.PARTYID=p.PARTYID WHERE a.SESSIONID=@SID ORDER BY a.TRANSID", Nothing, "@SID", m_SessionID)

            Grid.Rows.Clear()
            Grid.RowCount = dt.Rows.Count

            For Each dr As DataRow In dt.Rows
                With Grid.Rows(row)
                    If eNull(dr("Status")) = "D" Then
                        .DefaultCellStyle.BackColor = StdColors.DeleteEntry
                    ElseIf eNull(dr("Status")) = "M" Then
                        .DefaultCellStyle.BackColor = StdColors.ModifyEntry
                    End If

                    ' As in the match panel, the row tag is the TransID, the party cell's tag the
                    ' PartyID and the third cell's tag the status.
                    .Tag = dr("TransID")
                    .Cells(1).Tag = dr("PartyID")
                    .Cells(2).Tag = eNull(dr("Status"))
                    .Cells(0).Value = eNullN(dr("SrNo"))
                    .Cells(1).Value = dr("Party")
                    .Cells(2).Value = eNullN(dr("Runs"))
                    .Cells(3).Value = Format(eNullN(dr("Rate")), "#0.0000")
                    .Cells(4).Value = FmtAmtC(eNullN(dr("Amt_Show")))
                    .Cells(5).Value = eNull(dr("YN"))

                    If eNullN(dr("Comm")) < 0 Or eNullN(dr("TComm")) < 0 Or eNullN(dr("TComm_2")) < 0 Then
                        .Cells(6).Style.BackColor = Color.Green
                    ElseIf eNullN(dr("Comm")) > 0 Or eNullN(dr("TComm")) > 0 Or eNullN(dr("TComm_2")) > 0 Then
                        .Cells(6).Style.BackColor = Color.Pink
                    End If

                    Dim Pat As Decimal = eNullN(dr("Self_Patti_Per")) + eNullN(dr("Patti_Per1")) + eNullN(dr("Patti_Per2")) + eNullN(dr("Patti_Per3")) + eNullN(dr("Patti_Per4"))
                    If Pat <> 0 Then .Cells(7).Value = Pat
                    ' The result is shown from the book's side, as the match panel shows the team
                    ' positions.
                    If m_Declared Then .Cells(8).Value = FmtAmt(0 - eNullN(dr("ResultAmt")))
                    .Cells(9).Value = Trim(eNull(dr("TransTime"))) & " " & CDate(dr("TransDate")).ToString("dd/MM")
                    If eNull(dr("EdTime")) <> "" Then
                        .Cells(10).Value = CDate(dr("EdTime")).ToString("hh:mm:ss tt dd/MM")
                    End If

                    ' Each letter flags an edited field: P party, U runs, R rate, A amount, Y Y/N.
                    Dim EdStat As String = eNull(dr("EdStatus"))
                    For Each c As Char In EdStat
                        Dim k As Integer = "PURAY".IndexOf(c)
                        If k >= 0 Then .Cells(k + 1).Style.BackColor = Color.LightPink
                    Next
                End With
                row += 1
            Next
        End Using

        txtSNo.Text = row + 1
        m_Stamp = GetStamp()
        If m_Chart IsNot Nothing AndAlso m_Chart.Visible Then
            m_Chart.SessionID = m_SessionID
            m_Chart.RefreshGrid()
        End If

        ResumeLayout()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If m_SessionID = 0 Then
            MsgBox("Session not selected.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Text in the party box is not enough: a party must have been picked.
        If String.IsNullOrEmpty(txtParty.Text) Or m_PartyID = 0 Then
            MsgBox("Party not selected.", MsgBoxStyle.Exclamation)
            txtParty.Focus()
            Exit Sub
        End If

        If Val(txtRuns.Text) <= 0 Then
            MsgBox("Runs not entered.", MsgBoxStyle.Exclamation)
            txtRuns.Focus()
            Exit Sub
        End If

        If Val(txtRate.Text) = 0 Then
            MsgBox("Rate not entered.", MsgBoxStyle.Exclamation)
            txtRate.Focus()
            Exit Sub
        End If

        If Val(txtAmount.Text) = 0 Then
            MsgBox("Amount not entered.", MsgBoxStyle.Exclamation)
            txtAmount.Focus()
            Exit Sub
        End If

        If String.IsNullOrEmpty(txtYN.Text) Then
            MsgBox("Y/N not entered.", MsgBoxStyle.Exclamation)
            txtYN.Focus()
            Exit Sub
        End If
        AddRec()
    End Sub

    ''' <summary>
    ''' Saves the bet in the entry fields as a new SESSIONTRANS row, or over the row m_TransID when it
    ''' is not 0, with the party's commission and patti shares as fMatchBets.AddRec takes them for a
    ''' match bet. Returns False when a right is missing, the limit check refuses the bet or the write
    ''' fails; nothing is then committed.
    ''' </summary>
    Private Function AddRec() As Boolean
        If Not mMain.mUser.HasPerm(IIf(m_TransID = 0, "TMAT.A", "TMAT.M"), True) Then Return False

        Dim iPartyID As Integer = m_PartyID
        Dim oParty As New CParty(iPartyID)
        Dim YN As String = txtYN.Text
        Dim BetAmt As Decimal = Val(txtAmount.Text)
        Dim SelfPattiPer, TotPattiPer, PPt1Per, PPt2Per As Decimal
        Dim PattiPer(4) As Decimal
        Dim SComm, TSComm, TSComm_2 As Decimal

        With oParty.dRow
            ' S_Per is the percent of the typed amount that is booked, as M_Per is for a match bet:
            ' 1000 at 50 books 500. The limit check sees the booked amount.
            If eNullN(.Item("S_Per")) > 0 Then BetAmt = Math.Round(BetAmt * eNullN(.Item("S_Per")) / 100, 2)

            If ShowLimitChart Then
                If eNullN(.Item("Limit")) > 0 Then
                    If (New CCheckLimit With {.MatchTrans = MatchTrans, .Party = oParty, .PartyID = iPartyID, .MatchID = m_MatchID, .SessionID = m_SessionID, .SessionTransID = m_TransID, .NewRuns = Val(txtRuns.Text), .NewRate = Val(txtRate.Text), .NewAmount = BetAmt, .NewYN = YN}).CheckSessionLoss(False) = False Then
                        Return False
                    End If
                ElseIf Cfg("NoBetWithoutLimit") = "1" Then
                    MsgBox("Enter Limit of Party in Master.")
                    Return False
                End If
            End If

            ' The patti levels 1 to 4 are scaled down by the self share unless NoSelfPattiCalc is
            ' "1", and TotPattiPer adds the self share and the positive levels, as for a match bet.
            SelfPattiPer = eNullN(.Item("Self_Patti_Per"))
            TotPattiPer = SelfPattiPer
            For i As Integer = 1 To 4
                PattiPer(i) = eNullN(.Item("Patti_Per" & IIf(i = 1, "", i)))
                If Cfg("NoSelfPattiCalc") <> "1" AndAlso SelfPattiPer > 0 AndAlso PattiPer(i) > 0 Then PattiPer(i) *= (100D - SelfPattiPer) / 100D
                If PattiPer(i) > 0 Then TotPattiPer += PattiPer(i)
            Next
            PPt1Per = eNullN(.Item("PPt1_Per"))
            PPt2Per = eNullN(.Item("PPt2_Per"))

            If chkAddComm.Checked Then
                SComm = eNullN(.Item("S_Comm"))
                TSComm = eNullN(.Item("TS_Comm"))
                TSComm_2 = eNullN(.Item("TS_Comm_2"))
            End If
        End With

        Dim SNo As Integer
        If m_TransID = 0 Then
            ' The next serial of the session, or a larger one shown in txtSNo.
            SNo = ScalarN("SELECT MAX(SRNO) FROM SESSIONTRANS WHERE SESSIONID=@SID", Nothing, "@SID", m_SessionID) + 1
            If SNo < Val(txtSNo.Text) Then SNo = Val(txtSNo.Text)
        Else
            SNo = Val(txtSNo.Text)
        End If

        ' Column name and value of every field written. UPDATE OR INSERT leaves the columns not
        ' named here as they are on a modified row.
        Dim F As New Dictionary(Of String, Object)
        Dim Trans As FbTransaction = Conn.BeginTransaction
        Try
            Dim ID As Integer = m_TransID
            If ID = 0 Then
                ID = GetQryResultN(Conn, "SELECT GEN_ID( TransID, 1 ) FROM RDB$DATABASE", Trans)
                F("TRANSDATE") = Now.Date
                F("TRANSTIME") = MatchTrans.lblTime.Text
                F("STATUS") = "N"
                F("EDSTATUS") = ""
                ' The amounts of the result start at 0, so that the sums of MATCHSUMMARY9 count the
                ' bet before the session is declared.
                For Each s As String In New String() {"RESULTAMT", "COMMAMT1", "COMMAMT2", "TCOMMAMT1", "TCOMMAMT2", "TCOMMAMT1_2", "TCOMMAMT2_2"}
                    F(s) = 0D
                Next
            Else
                Dim EditStatus As String = ""
                Using rst As New DataTable
                    FillParams(rst, "SELECT * FROM SESSIONTRANS WHERE TRANSID=@ID", Trans, "@ID", ID)
                    For Each dRow As DataRow In rst.Rows
                        ' The stored letters stay and one is added for each changed field.
                        EditStatus = eNull(dRow("EdStatus"))
                        If dRow("PartyID") <> iPartyID Then EditStatus &= "P"
                        If eNullN(dRow("Runs")) <> Val(txtRuns.Text) Then EditStatus &= "U"
                        If eNullN(dRow("Rate")) <> Val(txtRate.Text) Then EditStatus &= "R"
                        If eNullN(dRow("Amt_Show")) <> Val(txtAmount.Text) Then EditStatus &= "A"
                        If eNull(dRow("YN")) <> YN Then EditStatus &= "Y"
                    Next
                End Using
                F("STATUS") = "M"
                F("EDSTATUS") = RemoveDupChar(EditStatus)
                F("EDTIME") = Now
            End If

            F("TRANSID") = ID
            F("SESSIONID") = m_SessionID
            F("MATCHID") = m_MatchID
            F("PARTYID") = iPartyID
            F("RUNS") = CInt(Val(txtRuns.Text))
            F("RATE") = CDec(Val(txtRate.Text))
            F("AMOUNT") = BetAmt
            F("AMT_SHOW") = CDec(Val(txtAmount.Text))
            F("YN") = YN
            ' A Y stake is held in AMT1 and an N stake in AMT2, as CCheckLimit and fSessionChart
            ' read them.
            F("AMT1") = IIf(YN = "Y", BetAmt, 0D)
            F("AMT2") = IIf(YN = "Y", 0D, BetAmt)
            F("COMM") = SComm
            F("TCOMM") = TSComm
            F("TCOMM_2") = TSComm_2
            F("SRNO") = SNo
            F("REVFLAG") = "Y"
            ' Level 1 of the patti chain is UNDERPARTYID1/PATTI_PER1 here (DeclareMatch reads it
            ' so), and PATTI_PER holds the whole share that fSessionChart takes off the book.
            F("SELF_PATTI_PER") = SelfPattiPer
            F("PATTI_PER") = TotPattiPer
            For i As Integer = 1 To 4
                F("UNDERPARTYID" & i) = CInt(eNullN(oParty.dRow("UnderPartyID" & IIf(i = 1, "", i))))
                F("PATTI_PER" & i) = PattiPer(i)
            Next
            F("PPT1_PARTYID") = CInt(eNullN(oParty.dRow("PPT1_PARTYID")))
            F("PPT1_PER") = PPt1Per
            F("PPT2_PARTYID") = CInt(eNullN(oParty.dRow("PPT2_PARTYID")))
            F("PPT2_PER") = PPt2Per
            F("PPT_TOT_PER") = PPt1Per + PPt2Per

            ExecParams("UPDATE OR INSERT INTO SESSIONTRANS (" & String.Join(",", F.Keys) & ") VALUES (@" & String.Join(",@", F.Keys) & ") MATCHING (TRANSID)", Trans, _
                       F.SelectMany(Function(kv) New Object() {"@" & kv.Key, kv.Value}).ToArray)
            MatchTrans.UpdatePartyPatti(oParty, Trans)
            Trans.Commit()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            ' Any failure undoes the bet and the patti row together.
            Trans.Rollback()
            Return False
        End Try

        ' After a modify the cursor returns to the same row; after a new bet it goes to the last.
        Dim k As Integer = If(m_TransID <> 0 AndAlso Grid.CurrentRow IsNot Nothing, Grid.CurrentRow.Index, -1)
        m_TransID = 0
        ClearData()
        LoadBets()
        If k < 0 Then k = Grid.RowCount - 1
        If k >= 0 AndAlso k < Grid.RowCount Then Grid.CurrentCell = Grid.Rows(k).Cells(0)

        ' Add commission is ticked again after every save unless StopAddComm is "1".
        If Cfg("StopAddComm") <> "1" AndAlso chkAddComm.Checked = False Then
            chkAddComm.Checked = True
        End If
        If ShowLimitChart Then
            If MatchTrans.LimitChartForm Is Nothing Then
                If eNullN(oParty.dRow("Limit")) <> 0 Then
                    MatchTrans.ShowLimitChart()
                End If
            Else
                MatchTrans.UpdatePartyLimit(iPartyID)
            End If
        End If
        FocusEntry()
        Return True
    End Function

    Private Sub ClearData()
        txtParty.Text = ""
        m_PartyID = 0
    End Sub

    Private Sub txtParty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.TextChanged
        ' Typing over the party drops the picked one, so btnAdd's check holds. A pick from the list
        ' sets the text first and the party after it.
        m_PartyID = 0
    End Sub

    Private Sub m_SGrid_RowSelected(ByVal e As RowValueEventArgs) Handles m_SGrid.RowSelected
        m_PartyID = m_SGrid.SelID
    End Sub

    Private Sub txtRate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRate.KeyPress, txtRuns.KeyPress, txtDeclRuns.KeyPress
        e.Handled = HandleNumKey(e.KeyChar)
    End Sub

    Private Sub txtRate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.LostFocus
        txtRate.Text = Val(txtRate.Text).ToString("#0.0000")
    End Sub

    Private Sub txtAmount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.LostFocus
        txtAmount.Text = FmtAmt(Val(txtAmount.Text))
    End Sub

    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
        mMain.HandleAmtChange(txtAmount)
    End Sub

    Private Sub txtYN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYN.KeyPress
        ' The box only ever holds Y or N: space turns it over, N sets N and any other key Y. Enter
        ' leaves it as it is.
        If Asc(e.KeyChar) <> Keys.Enter Then
            If e.KeyChar = " " Then
                txtYN.Text = IIf(txtYN.Text = "Y", "N", "Y")
            Else
                txtYN.Text = IIf(e.KeyChar.ToString.ToUpper = "N", "N", "Y")
            End If
            txtYN.SelectionStart = 2
        End If
        e.Handled = True
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If e.RowIndex < 0 Or m_Declared Or m_MatchDeclared Then Exit Sub
        If mMain.mUser.HasPerm("TMAT.M", True) = False Then Exit Sub

        If Grid.Rows(e.RowIndex).Cells(2).Tag = "D" Then
            MsgBox("Deleted Entry.")
            Exit Sub
        End If

        If MsgBox("Do you want to modify selected record?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ModifyRec(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Loads one bet row into the entry boxes; the next save writes over that bet.
    ''' </summary>
    Private Sub ModifyRec(ByVal gRow As Integer)
        With Grid.Rows(gRow)
            txtSNo.Text = .Cells(0).Value
            txtParty.Text = .Cells(1).Value
            txtRuns.Text = .Cells(2).Value
            txtRate.Text = .Cells(3).Value
            txtAmount.Text = Replace(.Cells(4).Value, ",", "")
            txtYN.Text = .Cells(5).Value
            m_TransID = Val(.Tag)
            m_PartyID = Val(.Cells(1).Tag)
        End With
        txtParty.Focus()
        txtParty.SelectAll()
    End Sub

    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyDown
        If e.KeyCode = Keys.Delete Then
            If Grid.CurrentRow IsNot Nothing And Not (m_Declared Or m_MatchDeclared) Then
                DeleteRow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The selected bets are kept with status 'D' and their stakes zeroed, as the match panel
    ''' deletes; the limit check and the run chart then count nothing for them.
    ''' </summary>
    Private Sub DeleteRow()
        If mMain.mUser.HasPerm("TMAT.D", True) = False Then Exit Sub

        If MsgBox("Are you sure to delete this row?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, "Delete Row") = MsgBoxResult.No Then Exit Sub

        If Grid.SelectedRows.Count > 1 Then
            If MsgBox("You have selected multiple rows for deletion. All rows will be deleted. Do you want to delete?", MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        End If

        For Each r As DataGridViewRow In Grid.SelectedRows
            ExecParams("UPDATE SESSIONTRANS SET STATUS='D',AMT1=0,AMT2=0,REVFLAG='Y' WHERE TRANSID=@ID", Nothing, "@ID", CInt(r.Tag))
        Next

        Dim gridRow As Integer = Grid.CurrentCell.RowIndex
        LoadBets()
        FocusEntry()
        Grid.CurrentCell = Grid.Rows(gridRow).Cells(0)
    End Sub

    Private Sub btnChart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChart.Click
        If m_SessionID = 0 Then Exit Sub
        ' One chart is kept; closing it only hides it, and LoadBets refreshes it while it shows.
        If m_Chart Is Nothing Then m_Chart = New fSessionChart
        m_Chart.SessionID = m_SessionID
        m_Chart.Show(MatchTrans)
        m_Chart.RefreshGrid()
    End Sub

    Private Sub btnDeclare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeclare.Click
        ' An expired licence blocks both declaring and undeclaring, as in the match panel.
        If mMain.Expired = True Then
            btnDeclare.BackColor = Color.Red
            MsgBox("CBM is expired " & vbCrLf & "Contact your software dealer to renew CBM", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If m_SessionID = 0 Or m_MatchDeclared Then Exit Sub

        If m_Declared Then
            If MsgBox("Do you want to undeclare this session?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                UndeclareSession()
            End If
        Else
            If txtDeclRuns.Text.Trim = "" Then
                MsgBox("Runs not entered.", MsgBoxStyle.Exclamation)
                txtDeclRuns.Focus()
                Exit Sub
            End If
            Dim Runs As Integer = CInt(Val(txtDeclRuns.Text))
            If MsgBox("Do you want to declare session " & m_SessionName & " at " & Runs & " runs?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                DeclareSession(Runs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Settles every bet of the session at the actual runs by the rule CCheckLimit uses for a final
    ''' score: at or above the bet's runs a Y bet wins AMT1 * RATE and an N bet loses AMT2 * RATE;
    ''' below them a Y bet loses AMT1 and an N bet wins AMT2. For example, Y 1000 at 50 runs and rate
    ''' 0.9 gives +900 at 52 runs and -1000 at 48. RESULTAMT is from the party's side, as a match
    ''' bet's. Then the session is marked declared with its runs.
    ''' </summary>
    Private Sub DeclareSession(ByVal Runs As Integer)
        Dim NoTF As Boolean = (Cfg("NoTrfCommCalc") = "1")
        Dim Tran As FbTransaction = Conn.BeginTransaction
        Try
            Using dt As New DataTable
                FillParams(dt, "SELECT TRANSID,RUNS,RATE,AMT1,AMT2,COMM,TCOMM,TCOMM_2,SELF_PATTI_PER FROM SESSIONTRANS WHERE SESSIONID=@SID", Tran, "@SID", m_SessionID)
                For Each dr As DataRow In dt.Rows
                    Dim Rate As Decimal = eNullN(dr("Rate"))
                    Dim ResultAmt As Decimal
                    If Runs >= eNullN(dr("Runs")) Then
                        ResultAmt = eNullN(dr("Amt1")) * Rate - eNullN(dr("Amt2")) * Rate
                    Else
                        ResultAmt = eNullN(dr("Amt2")) - eNullN(dr("Amt1"))
                    End If
                    ResultAmt = Decimal.Round(ResultAmt, 2)

                    ' With NoTrfCommCalc on, the transfer commissions are worked out on the result
                    ' less the party's self patti share, as DeclareMatch does.
                    Dim TBase As Decimal = ResultAmt
                    If NoTF Then TBase -= Decimal.Round(ResultAmt * eNullN(dr("Self_Patti_Per")) / 100, 2)
                    Dim C As Decimal = CommAmt(eNullN(dr("Comm")), ResultAmt)
                    Dim T As Decimal = CommAmt(eNullN(dr("TComm")), TBase)
                    Dim T2 As Decimal = CommAmt(eNullN(dr("TComm_2")), TBase)

                    ' A commission for the party goes in the *1 column and one against it, made
                    ' positive, in the *2 column; MATCHSUMMARY9 takes *1 less *2.
                    ExecParams("UPDATE SESSIONTRANS SET RESULTAMT=@R,COMMAMT1=@C1,COMMAMT2=@C2,TCOMMAMT1=@T1,TCOMMAMT2=@T2,TCOMMAMT1_2=@U1,TCOMMAMT2_2=@U2,REVFLAG='Y' WHERE TRANSID=@ID", Tran, _
                               "@R", ResultAmt, "@C1", Math.Max(C, 0), "@C2", Math.Max(-C, 0), "@T1", Math.Max(T, 0), "@T2", Math.Max(-T, 0), _
                               "@U1", Math.Max(T2, 0), "@U2", Math.Max(-T2, 0), "@ID", dr("TransID"))
                Next
            End Using
            ExecParams("UPDATE SESSIONMAIN SET DECLARED='Y',RUNS=@RUNS,REVFLAG='Y' WHERE SESSIONID=@SID", Tran, "@RUNS", Runs, "@SID", m_SessionID)
            Tran.Commit()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Tran.Rollback()
            Exit Sub
        End Try

        MatchTrans.RefreshLimitChart()
        LoadBets()
    End Sub

    ''' <summary>
    ''' A positive rate gives the party that percent of a loss back, and a negative rate takes that
    ''' percent of a win, as DeclareMatch does with a match bet's Comm2: rate 2 on -5000 gives 100,
    ''' rate -2 on 5000 gives -100, and anything else 0.
    ''' </summary>
    Private Function CommAmt(ByVal Rate As Decimal, ByVal Amt As Decimal) As Decimal
        If (Rate > 0 And Amt < 0) Or (Rate < 0 And Amt > 0) Then
            Return Decimal.Round(Math.Abs(Amt) * Rate / 100, 2)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Clears the results of the session's bets and marks it undeclared, so it takes bets again
    ''' and can be declared anew. The runs stay until the next declaration.
    ''' </summary>
    Private Sub UndeclareSession()
        Dim Tran As FbTransaction = Conn.BeginTransaction
        Try
            ExecParams("UPDATE SESSIONTRANS SET RESULTAMT=0,COMMAMT1=0,COMMAMT2=0,TCOMMAMT1=0,TCOMMAMT2=0,TCOMMAMT1_2=0,TCOMMAMT2_2=0,REVFLAG='Y' WHERE SESSIONID=@SID", Tran, "@SID", m_SessionID)
            ExecParams("UPDATE SESSIONMAIN SET DECLARED='N',REVFLAG='Y' WHERE SESSIONID=@SID", Tran, "@SID", m_SessionID)
            Tran.Commit()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Tran.Rollback()
            Exit Sub
        End Try

        MatchTrans.RefreshLimitChart()
        LoadBets()
    End Sub

    ''' <summary>
    ''' A command on Conn whose values go as parameters, given as name and value pairs.
    ''' </summary>
    Private Function NewCmd(ByVal sQry As String, ByVal Trn As FbTransaction, ByVal NameValues() As Object) As FbCommand
        Dim cmd As New FbCommand(sQry, Conn, Trn)
        For i As Integer = 0 To NameValues.Length - 2 Step 2
            cmd.Parameters.AddWithValue(NameValues(i), NameValues(i + 1))
        Next
        Return cmd
    End Function

    Private Sub ExecParams(ByVal sQry As String, ByVal Trn As FbTransaction, ByVal ParamArray NameValues() As Object)
        Using cmd As FbCommand = NewCmd(sQry, Trn, NameValues)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub FillParams(ByVal dt As DataTable, ByVal sQry As String, ByVal Trn As FbTransaction, ByVal ParamArray NameValues() As Object)
        Using cmd As FbCommand = NewCmd(sQry, Trn, NameValues), da As New FbDataAdapter(cmd)
            da.Fill(dt)
        End Using
    End Sub

    Private Function ScalarN(ByVal sQry As String, ByVal Trn As FbTransaction, ByVal ParamArray NameValues() As Object) As Decimal
        Using cmd As FbCommand = NewCmd(sQry, Trn, NameValues)
            Return eNullN(cmd.ExecuteScalar)
        End Using
    End Function

End Class
