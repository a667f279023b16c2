''' <summary>
''' What the player, meter and khadda panels of fMatchTrans (fPlayerBets, fMeterBets, fKhaddaBets)
''' share. Each bet table keeps its bets by a key (MATCHID with PLAYERID and INNINGS, or MATCHID with
''' TEAMID) that is also the key of its main table (PLAYERMAIN, METERMAIN, KHADDAMAIN), where the
''' actual runs and DECLARED are kept. RESULTAMT is from the party's side, as for a match bet.
''' The bet grids have the columns S.No., Party, the panel's own ones, C, Patti %, Result, Time and
''' Mod Time.
''' </summary>
Module mSideBets

    ''' <summary>
    ''' A command on Conn whose values go as parameters, given as name and value pairs.
    ''' </summary>
    Private Function BetCmd(ByVal sQry As String, ByVal Trn As FbTransaction, ByVal NameValues() As Object) As FbCommand
        Dim cmd As New FbCommand(sQry, Conn, Trn)
        For i As Integer = 0 To NameValues.Length - 2 Step 2
            cmd.Parameters.AddWithValue(NameValues(i), NameValues(i + 1))
        Next
        Return cmd
    End Function

    Public Sub BetExec(ByVal sQry As String, ByVal Trn As FbTransaction, ByVal ParamArray NameValues() As Object)
        Using cmd As FbCommand = BetCmd(sQry, Trn, NameValues)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub BetFill(ByVal dt As DataTable, ByVal sQry As String, ByVal Trn As FbTransaction, ByVal ParamArray NameValues() As Object)
        Using cmd As FbCommand = BetCmd(sQry, Trn, NameValues), da As New FbDataAdapter(cmd)
            da.Fill(dt)
        End Using
    End Sub

    ''' <summary>
    ''' "A=@A AND B=@B" for the key columns, and their name and value pairs.
    ''' </summary>
    Private Function KeyWhere(ByVal Keys As Dictionary(Of String, Object), Optional ByVal Alias_ As String = "") As String
        Return String.Join(" AND ", Keys.Keys.Select(Function(c) Alias_ & c & "=@" & c))
    End Function

    Private Function KeyParams(ByVal Keys As Dictionary(Of String, Object)) As Object()
        Return Keys.SelectMany(Function(kv) New Object() {"@" & kv.Key, kv.Value}).ToArray
    End Function

    ''' <summary>
    ''' The party search of the match panel: parties (TypeID 1) that are not stopped or hidden.
    ''' </summary>
    Public Function NewPartySearch(ByVal TxtBox As TextBox, ByVal Grid As DataGridView) As CSearchGrid
        Dim S As New CSearchGrid(TxtBox, Grid)
        S.GMode = CSearchGrid.enGMode.PartyMaster
        S.FillFromQry("Select Party,PartyID from Partymaster Where TypeID=" & eTypes.Party & " and (Status not in ('S','H') or Status is null) Order by Party")
        Return S
    End Function

    ''' <summary>
    ''' Own holds the headers of the panel's own columns, separated by "|", and Widths their widths.
    ''' </summary>
    Public Sub MakeBetGrid(ByVal Grid As DataGridView, ByVal Own As String, ByVal Widths() As Integer)
        Dim Heads() As String = ("S.No.|Party|" & Own & "|C|Patti %|Result|Time|Mod Time").Split("|"c)
        Dim W As New List(Of Integer)({50, 220})
        W.AddRange(Widths)
        W.AddRange({25, 60, 120, 150, 150})
        Grid.Columns.Clear()
        For i As Integer = 0 To Heads.Length - 1
            Grid.Columns.Add("", Heads(i))
            Grid.Columns(i).Width = W(i)
            If i <> 1 AndAlso i < Heads.Length - 2 Then Grid.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        Next
    End Sub

    ''' <summary>
    ''' Fills the grid with the bets of the key and returns their count. The common cells are filled
    ''' here, as the match panel fills them (row tag TransID, party cell tag PartyID, third cell tag
    ''' the status), and Own fills the panel's own cells. Letters(k) of EDSTATUS marks cell k + 1.
    ''' The result shows from the book's side, as the match panel shows team positions.
    ''' </summary>
    Public Function FillBets(ByVal Grid As DataGridView, ByVal Table As String, ByVal Keys As Dictionary(Of String, Object), ByVal Letters As String, ByVal Declared As Boolean, ByVal Own As Action(Of DataGridViewRow, DataRow)) As Integer
        Using dt As New DataTable
            BetFill(dt, "SELECT a.*,p.PARTY FROM " & Table & " a INNER JOIN PARTYMASTER p ON a.PARTYID=p.PARTYID WHERE " & KeyWhere(Keys, "a.") & " ORDER BY a.TRANSID", Nothing, KeyParams(Keys))
            Grid.Rows.Clear()
            Grid.RowCount = dt.Rows.Count
            Dim n As Integer = Grid.ColumnCount
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim dr As DataRow = dt.Rows(i)
                With Grid.Rows(i)
                    If eNull(dr("Status")) = "D" Then
                        .DefaultCellStyle.BackColor = StdColors.DeleteEntry
                    ElseIf eNull(dr("Status")) = "M" Then
                        .DefaultCellStyle.BackColor = StdColors.ModifyEntry
                    End If
                    .Tag = dr("TransID")
                    .Cells(1).Tag = dr("PartyID")
                    .Cells(2).Tag = eNull(dr("Status"))
                    .Cells(0).Value = eNullN(dr("SrNo"))
                    .Cells(1).Value = dr("Party")
                    Own(Grid.Rows(i), dr)

                    ' Meter bets have no commission but the second transfer one.
                    For Each c As String In New String() {"Comm", "TComm", "TComm_2"}
                        If dt.Columns.Contains(c) AndAlso eNullN(dr(c)) <> 0 Then .Cells(n - 5).Style.BackColor = IIf(eNullN(dr(c)) < 0, Color.Green, Color.Pink)
                    Next
                    If eNullN(dr("Patti_Per")) <> 0 Then .Cells(n - 4).Value = eNullN(dr("Patti_Per"))
                    If Declared Then .Cells(n - 3).Value = FmtAmt(0 - eNullN(dr("ResultAmt")))
                    .Cells(n - 2).Value = Trim(eNull(dr("TransTime"))) & " " & CDate(dr("TransDate")).ToString("dd/MM")
                    If eNull(dr("EdTime")) <> "" Then .Cells(n - 1).Value = CDate(dr("EdTime")).ToString("hh:mm:ss tt dd/MM")
                    For Each c As Char In eNull(dr("EdStatus"))
                        Dim k As Integer = Letters.IndexOf(c)
                        If k >= 0 Then .Cells(k + 1).Style.BackColor = Color.LightPink
                    Next
                End With
            Next
            Return dt.Rows.Count
        End Using
    End Function

    ''' <summary>
    ''' Reads DECLARED of the key's main row and of the match, and returns the declared runs ("" while
    ''' undeclared).
    ''' </summary>
    Public Function BetState(ByVal MainTable As String, ByVal Keys As Dictionary(Of String, Object), ByRef Declared As Boolean, ByRef MatchDeclared As Boolean) As String
        Using dt As New DataTable
            BetFill(dt, "SELECT (SELECT MAX(DECLARED) FROM " & MainTable & " WHERE " & KeyWhere(Keys) & "),(SELECT MAX(RUNS) FROM " & MainTable & " WHERE " & KeyWhere(Keys) & ")," _
                    & "DECLARED FROM MATCHMAIN WHERE MATCHID=@MATCHID", Nothing, KeyParams(Keys))
            Declared = (eNull(dt.Rows(0)(0)) = "Y")
            MatchDeclared = (eNull(dt.Rows(0)(2)) = "Y")
            Return IIf(Declared, eNullN(dt.Rows(0)(1)).ToString, "")
        End Using
    End Function

    ''' <summary>
    ''' One line that changes whenever a bet of the key is added, modified or deleted, or the key or
    ''' the match is declared or undeclared. RefreshData reloads when it differs from the last load.
    ''' </summary>
    Public Function BetStamp(ByVal Table As String, ByVal MainTable As String, ByVal Keys As Dictionary(Of String, Object)) As String
        Dim Declared, MatchDeclared As Boolean
        Dim Runs As String = BetState(MainTable, Keys, Declared, MatchDeclared)
        Using dt As New DataTable
            BetFill(dt, "SELECT COUNT(TRANSID),MAX(TRANSID),MAX(EDTIME),SUM(IIF(STATUS='D',1,0)) FROM " & Table & " WHERE " & KeyWhere(Keys), Nothing, KeyParams(Keys))
            Return String.Join("|", dt.Rows(0).ItemArray) & "|" & Declared & Runs & MatchDeclared
        End Using
    End Function

    ''' <summary>
    ''' Writes one bet into Table in one transaction: a new row (status N) when TransID is 0, else over
    ''' that row (status M, EDTIME, and in EDSTATUS the letter Letters(k) when the column EdCols(k)
    ''' changed). F holds the table's own columns and the key columns; the party, the serial within
    ''' the key, the times and the party's patti shares (as the match panel takes them) are added
    ''' here. The key's main row is made if missing, and MATCHPPT through MatchTrans.UpdatePartyPatti.
    ''' Returns False when the write fails; nothing is then committed.
    ''' </summary>
    Public Function SaveBet(ByVal Table As String, ByVal MainTable As String, ByVal Keys As Dictionary(Of String, Object), ByVal TransID As Integer, ByVal F As Dictionary(Of String, Object), _
                            ByVal Letters As String, ByVal EdCols() As String, ByVal oParty As CParty, ByVal MatchTrans As fMatchTrans) As Boolean
        F("PARTYID") = oParty.PartyID
        For Each kv In Keys
            F(kv.Key) = kv.Value
        Next
        ' Cfg reads the database, which it can't do while a transaction is open on Conn.
        Dim SelfCalc As Boolean = (Cfg("NoSelfPattiCalc") <> "1")
        Dim Trans As FbTransaction = Conn.BeginTransaction
        Try
            If TransID = 0 Then
                Using cmd As FbCommand = BetCmd("SELECT MAX(SRNO) FROM " & Table & " WHERE " & KeyWhere(Keys), Trans, KeyParams(Keys))
                    F("SRNO") = CInt(eNullN(cmd.ExecuteScalar)) + 1
                End Using
                TransID = GetQryResultN(Conn, "SELECT GEN_ID( TransID, 1 ) FROM RDB$DATABASE", Trans)
                F("TRANSDATE") = Now.Date
                F("TRANSTIME") = MatchTrans.lblTime.Text
                F("STATUS") = "N"
                F("EDSTATUS") = ""
                F("RESULTAMT") = 0D
            Else
                Dim EditStatus As String = ""
                Using rst As New DataTable
                    BetFill(rst, "SELECT * FROM " & Table & " WHERE TRANSID=@ID", Trans, "@ID", TransID)
                    For Each dRow As DataRow In rst.Rows
                        EditStatus = eNull(dRow("EdStatus"))
                        For k As Integer = 0 To EdCols.Length - 1
                            Dim o As Object = dRow(EdCols(k)), n As Object = F(EdCols(k))
                            If If(TypeOf n Is String, eNull(o) <> n, eNullN(o) <> CDec(n)) Then EditStatus &= Letters(k)
                        Next
                    Next
                End Using
                F("STATUS") = "M"
                F("EDSTATUS") = RemoveDupChar(EditStatus)
                F("EDTIME") = Now
            End If
            F("TRANSID") = TransID
            F("REVFLAG") = "Y"

            ' The patti levels 1 to 4 are scaled down by the self share unless NoSelfPattiCalc is
            ' "1", and PATTI_PER adds the self share and the positive levels.
            With oParty.dRow
                Dim SelfPer As Decimal = eNullN(.Item("Self_Patti_Per")), TotPer As Decimal = SelfPer
                For i As Integer = 1 To 4
                    Dim P As Decimal = eNullN(.Item("Patti_Per" & IIf(i = 1, "", i)))
                    If SelfCalc AndAlso SelfPer > 0 AndAlso P > 0 Then P *= (100D - SelfPer) / 100D
                    If P > 0 Then TotPer += P
                Next
                F("SELF_PATTI_PER") = SelfPer
                F("PATTI_PER") = TotPer
                F("PPT_TOT_PER") = eNullN(.Item("PPt1_Per")) + eNullN(.Item("PPt2_Per"))
            End With

            BetExec("UPDATE OR INSERT INTO " & Table & " (" & String.Join(",", F.Keys) & ") VALUES (@" & String.Join(",@", F.Keys) & ") MATCHING (TRANSID)", Trans, _
                    F.SelectMany(Function(kv) New Object() {"@" & kv.Key, kv.Value}).ToArray)
            ' A bet is taken only while its key is undeclared, so the main row stays DECLARED 'N'.
            BetExec("UPDATE OR INSERT INTO " & MainTable & " (" & String.Join(",", Keys.Keys) & ",DECLARED,REVFLAG) VALUES (@" & String.Join(",@", Keys.Keys) & ",'N','Y') MATCHING (" & String.Join(",", Keys.Keys) & ")", Trans, KeyParams(Keys))
            MatchTrans.UpdatePartyPatti(oParty, Trans)
            Trans.Commit()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Trans.Rollback()
            Return False
        End Try
        MatchTrans.UpdatePartyLimit(oParty.PartyID)
        Return True
    End Function

    ''' <summary>
    ''' Asks as the match panel does before a bet row is loaded for modifying.
    ''' </summary>
    Public Function AskModify(ByVal Grid As DataGridView, ByVal RowIndex As Integer) As Boolean
        If RowIndex < 0 Then Return False
        If mMain.mUser.HasPerm("TMAT.M", True) = False Then Return False
        If Grid.Rows(RowIndex).Cells(2).Tag = "D" Then
            MsgBox("Deleted Entry.")
            Return False
        End If
        Return MsgBox("Do you want to modify selected record?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes
    End Function

    ''' <summary>
    ''' Keeps the selected bets with status 'D' and SetSql zeroing what they count, as the match panel
    ''' deletes. Returns True when rows were deleted.
    ''' </summary>
    Public Function DeleteBets(ByVal Grid As DataGridView, ByVal Table As String, ByVal SetSql As String) As Boolean
        If mMain.mUser.HasPerm("TMAT.D", True) = False Then Return False
        If MsgBox("Are you sure to delete this row?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, "Delete Row") = MsgBoxResult.No Then Return False
        If Grid.SelectedRows.Count > 1 Then
            If MsgBox("You have selected multiple rows for deletion. All rows will be deleted. Do you want to delete?", MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False
        End If
        For Each r As DataGridViewRow In Grid.SelectedRows
            BetExec("UPDATE " & Table & " SET STATUS='D'," & SetSql & ",REVFLAG='Y' WHERE TRANSID=@ID", Nothing, "@ID", CInt(r.Tag))
        Next
        Return True
    End Function

    ''' <summary>
    ''' The Y/N box only ever holds Y or N: space turns it over, N sets N and any other key Y. Enter
    ''' leaves it as it is.
    ''' </summary>
    Public Sub YNKeyPress(ByVal T As TextBox, ByVal e As KeyPressEventArgs)
        If Asc(e.KeyChar) <> Keys.Enter Then
            If e.KeyChar = " " Then
                T.Text = IIf(T.Text = "Y", "N", "Y")
            Else
                T.Text = IIf(e.KeyChar.ToString.ToUpper = "N", "N", "Y")
            End If
            T.SelectionStart = 2
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Asks for the declaration (Runs given) or the undeclaration (Runs Nothing) of the key, as the
    ''' match panel asks, and refuses it while the licence is expired. Returns True when confirmed.
    ''' </summary>
    Public Function AskDeclare(ByVal btnDeclare As Button, ByVal What As String, ByVal Runs As String, ByVal Declared As Boolean) As Boolean
        If mMain.Expired = True Then
            btnDeclare.BackColor = Color.Red
            MsgBox("CBM is expired " & vbCrLf & "Contact your software dealer to renew CBM", MsgBoxStyle.Exclamation)
            Return False
        End If
        If Declared Then Return MsgBox("Do you want to undeclare " & What & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes
        If Runs.Trim = "" Then
            MsgBox("Runs not entered.", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return MsgBox("Do you want to declare " & What & " at " & CInt(Val(Runs)) & " runs?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes
    End Function

    ''' <summary>
    ''' Declares the key at Runs (or undeclares it when Declare is False) in one transaction: RESULTAMT
    ''' of each bet is Result of its row (0 when undeclaring), and with Comm the commission amounts
    ''' are filled as for a session bet: COMM on the result, TCOMM and TCOMM_2 on the result less the
    ''' self patti share when NoTrfCommCalc is "1", a commission for the party in the *1 column and
    ''' one against it, made positive, in the *2 column. Then the main row gets DECLARED and RUNS.
    ''' </summary>
    Public Function DeclareBets(ByVal Table As String, ByVal MainTable As String, ByVal Keys As Dictionary(Of String, Object), ByVal IsDeclare As Boolean, ByVal Runs As Integer, _
                                ByVal Result As Func(Of DataRow, Decimal), ByVal Comm As Boolean) As Boolean
        Dim NoTF As Boolean = (Cfg("NoTrfCommCalc") = "1")
        Dim Tran As FbTransaction = Conn.BeginTransaction
        Try
            Using dt As New DataTable
                BetFill(dt, "SELECT * FROM " & Table & " WHERE " & KeyWhere(Keys), Tran, KeyParams(Keys))
                For Each dr As DataRow In dt.Rows
                    Dim R As Decimal = If(IsDeclare, Decimal.Round(Result(dr), 2), 0D)
                    If Comm Then
                        Dim TBase As Decimal = R
                        If NoTF Then TBase -= Decimal.Round(R * eNullN(dr("Self_Patti_Per")) / 100, 2)
                        Dim C As Decimal = CommAmt(eNullN(dr("Comm")), R)
                        Dim T As Decimal = CommAmt(eNullN(dr("TComm")), TBase)
                        Dim T2 As Decimal = CommAmt(eNullN(dr("TComm_2")), TBase)
                        BetExec("UPDATE " & Table & " SET RESULTAMT=@R,COMMAMT1=@C1,COMMAMT2=@C2,TCOMMAMT1=@T1,TCOMMAMT2=@T2,TCOMMAMT1_2=@U1,TCOMMAMT2_2=@U2,REVFLAG='Y' WHERE TRANSID=@ID", Tran, _
                                "@R", R, "@C1", Math.Max(C, 0), "@C2", Math.Max(-C, 0), "@T1", Math.Max(T, 0), "@T2", Math.Max(-T, 0), _
                                "@U1", Math.Max(T2, 0), "@U2", Math.Max(-T2, 0), "@ID", dr("TransID"))
                    Else
                        BetExec("UPDATE " & Table & " SET RESULTAMT=@R,REVFLAG='Y' WHERE TRANSID=@ID", Tran, "@R", R, "@ID", dr("TransID"))
                    End If
                Next
            End Using
            ' Undeclaring keeps the runs until the next declaration.
            Dim Cols As String = String.Join(",", Keys.Keys) & IIf(IsDeclare, ",RUNS", "")
            BetExec("UPDATE OR INSERT INTO " & MainTable & " (" & Cols & ",DECLARED,REVFLAG) VALUES (@" & Cols.Replace(",", ",@") & ",@DECLARED,'Y') MATCHING (" & String.Join(",", Keys.Keys) & ")", Tran, _
                    KeyParams(Keys).Concat(If(IsDeclare, New Object() {"@RUNS", Runs, "@DECLARED", "Y"}, New Object() {"@DECLARED", "N"})).ToArray)
            Tran.Commit()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Tran.Rollback()
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' A positive rate gives the party that percent of a loss back, and a negative rate takes that
    ''' percent of a win, as DeclareMatch does with a match bet's Comm2: rate 2 on -5000 gives 100,
    ''' rate -2 on 5000 gives -100, and anything else 0.
    ''' </summary>
    Public Function CommAmt(ByVal Rate As Decimal, ByVal Amt As Decimal) As Decimal
        If (Rate > 0 And Amt < 0) Or (Rate < 0 And Amt > 0) Then
            Return Decimal.Round(Math.Abs(Amt) * Rate / 100, 2)
        End If
        Return 0
    End Function

End Module
