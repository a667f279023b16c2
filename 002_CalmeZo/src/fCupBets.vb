''' <summary>
''' Bets on the teams of one cup (CUPTRANS) and the cup's declaration, the cup twin of fMatchBets.
''' A bet wins or loses on whether its team is the cup's winner; the reports fCupSummary and
''' fCupPSummary read the RESULTAMT and COMMAMT written here at declaration.
''' </summary>
Public Class fCupBets
    Public FI As CFormInfo
    ''' <summary>
    ''' The cup to open. Zero asks for it through fSelectMatch when the form is shown.
    ''' </summary>
    Public CupID As Integer

    Private WithEvents m_SGrid As CSearchGrid
    Private m_TransID As Integer
    Private m_PartyID As Integer
    Private m_Declared As Boolean
    Private m_CupName As String
    Private m_CupDate As Date

    Private Sub fCupBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without TMAT.V the form closes before anything is loaded, as fCup does.
        If Not mUser.HasPerm("TMAT.V", True) Then
            Me.Close()
            Exit Sub
        End If
        FI = New CFormInfo(Me.Text, Me)
        SetFormColors(Me)

        ' The same party list as match entry: parties of type 1 that are not stopped or hidden.
        m_SGrid = NewPartySearch(txtParty, SGrid1)
    End Sub

    Private Sub fCupBets_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The cup is asked for once the form is shown, as fCupSummary asks when first activated;
        ' a cancelled prompt closes the form. Shown comes after Load has made the form an MDI
        ' child and styled its grids, so the rows are made with the grid font.
        If CupID = 0 Then
            Dim xFrm As New fSelectMatch
            xFrm.CupMode = True
            If xFrm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                xFrm.Dispose()
                Me.Close()
                Exit Sub
            End If
            CupID = xFrm.CupID
            xFrm.Close()
            xFrm.Dispose()
        End If
        LoadCup()
    End Sub

    Private Sub fCupBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so Enter moves on like Tab from every box, as in match entry.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

#Region " SQL with parameters "
    ''' <summary>
    ''' A command on Conn whose parameters @p0, @p1, ... take Values in that order.
    ''' </summary>
    Private Function NewCmd(ByVal Sql As String, ByVal Trn As FbTransaction, ByVal Values() As Object) As FbCommand
        Dim C As New FbCommand(Sql, Conn, Trn)
        For i As Integer = 0 To Values.Length - 1
            C.Parameters.AddWithValue("@p" & i, Values(i))
        Next
        Return C
    End Function

    Private Sub Exec(ByVal Sql As String, ByVal Trn As FbTransaction, ByVal ParamArray Values() As Object)
        Using C As FbCommand = NewCmd(Sql, Trn, Values)
            C.ExecuteNonQuery()
        End Using
    End Sub

    Private Function Scalar(ByVal Sql As String, ByVal Trn As FbTransaction, ByVal ParamArray Values() As Object) As Object
        Using C As FbCommand = NewCmd(Sql, Trn, Values)
            Return C.ExecuteScalar()
        End Using
    End Function

    Private Function GetTable(ByVal Sql As String, ByVal Trn As FbTransaction, ByVal ParamArray Values() As Object) As DataTable
        Dim dt As New DataTable
        Using A As New FbDataAdapter(NewCmd(Sql, Trn, Values))
            A.Fill(dt)
        End Using
        Return dt
    End Function
#End Region

    Private Sub LoadCup()
        Using xCup As New CCup(CupID)
            m_CupName = xCup.CupName
            m_CupDate = xCup.dRow("CupDate")
        End Using
        lblCupName.Text = m_CupName & vbCrLf & m_CupDate.ToString("dd/MM/yyyy")

        ' The cup's teams are the ones fCup checked, kept in TRELATE under RELID 'CUP'.
        cmbTeam.Items.Clear()
        Using dt As DataTable = GetTable("SELECT T.TEAMNAME,A.SUBID FROM TRELATE A INNER JOIN TEAMMASTER T ON A.SUBID=T.TEAMID WHERE A.RELID='CUP' AND A.MAINID=@p0 ORDER BY T.TEAMNAME", Nothing, CupID)
            For Each dr As DataRow In dt.Rows
                cmbTeam.Items.Add(New ComboItem(dr("TeamName"), CInt(dr("SubID"))))
            Next
        End Using

        MakeGrids()
        ClearData()
        txtRate.Text = "0.0000"
        LoadCupBets()
        txtRate.Focus()
    End Sub

    ''' <summary>
    ''' Column positions are fixed up to 7; columns 8 on are one per cup team in cmbTeam's order,
    ''' then the entry and edit times.
    ''' </summary>
    Private Sub MakeGrids()
        With Grid.Columns
            .Clear()
            .Add("", "S.No.")
            .Add("", "Party")
            .Add("", "Rate")
            .Add("", "Amount")
            .Add("", "L/K")
            .Add("", "Team")
            .Add("", "Result")
            .Add("", "Comm.")
            For Each T As ComboItem In cmbTeam.Items
                .Add("", T.ToString)
            Next
            .Add("", "Time")
            .Add("", "Mod Time")
        End With

        For i As Integer = 0 To Grid.ColumnCount - 1
            Grid.Columns(i).Width = 100
            Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            If i <> 1 And i <> 5 Then Grid.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        Next
        Grid.Columns(0).Width = 50
        Grid.Columns(1).Width = 180
        Grid.Columns(4).Width = 40
        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        Grid.Columns(Grid.ColumnCount - 1).Width = 150

        With TGrid.Columns
            .Clear()
            .Add("", "Team")
            .Add("", "Position")
        End With
        TGrid.Columns(0).Width = 150
        TGrid.Columns(1).Width = 110
        TGrid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
    End Sub

    ''' <summary>
    ''' The party's result of one bet when WinTeam wins the cup. L on the winning team wins Amount *
    ''' Rate and on any other team loses Amount; K is the other way round. For example 1000 L at 0.80
    ''' gives 800 when its team wins and -1000 when it does not. A deleted bet gives 0.
    ''' </summary>
    Private Function BetResult(ByVal dr As DataRow, ByVal WinTeam As Integer) As Decimal
        If eNull(dr("Status")) = "D" Then Return 0
        Dim Amt As Decimal = eNullN(dr("Amount"))
        Dim RateAmt As Decimal = Math.Round(Amt * eNullN(dr("Rate")), 2)
        If eNull(dr("LK")) = KStr Then
            If dr("TeamID") = WinTeam Then Return 0 - RateAmt Else Return Amt
        Else
            If dr("TeamID") = WinTeam Then Return RateAmt Else Return 0 - Amt
        End If
    End Function

    Private Sub LoadCupBets()
        SuspendLayout()

        m_Declared = eNull(Scalar("SELECT DECLARED FROM CUPMAIN WHERE CUPID=@p0", Nothing, CupID)) = "Y"
        If m_Declared Then
            lblWonBy.Text = "Won By: " & eNull(Scalar("SELECT T.TEAMNAME FROM CUPDECLARE D INNER JOIN TEAMMASTER T ON D.TEAMID=T.TEAMID WHERE D.CUPID=@p0 AND D.TEAMRESULT='W'", Nothing, CupID))
        Else
            lblWonBy.Text = ""
        End If
        EnableCup(Not m_Declared)

        ' Pos(k) is the book's position if team k wins: the negated sum of the parties' results.
        Dim Pos(cmbTeam.Items.Count) As Decimal
        Dim k As Integer

        Using dt As DataTable = GetTable("Select a.*,p.Party,t.TeamName from (CupTrans a Inner Join PartyMaster p on a.PartyID=p.PartyID)" & _
            " Inner Join TeamMaster t on a.TeamID=t.TeamID where a.CupID=@p0 order by a.TransID", Nothing, CupID)

            Grid.Rows.Clear()
            Grid.RowCount = dt.Rows.Count

            For i As Integer = 0 To dt.Rows.Count - 1
                Dim dr As DataRow = dt.Rows(i)
                With Grid.Rows(i)
                    ' Each coloured row gets a copy of its style: under Mono the rows that RowCount
                    ' makes share one DefaultCellStyle, so setting its colour would tint them all.
                    If eNull(dr("Status")) = "D" Then
                        .DefaultCellStyle = New DataGridViewCellStyle(.DefaultCellStyle) With {.BackColor = StdColors.DeleteEntry}
                    ElseIf eNull(dr("Status")) = "M" Then
                        .DefaultCellStyle = New DataGridViewCellStyle(.DefaultCellStyle) With {.BackColor = StdColors.ModifyEntry}
                    End If

                    ' As in match entry the row keeps TransID, the party cell PartyID and the rate
                    ' cell the status.
                    .Tag = dr("TransID")
                    .Cells(1).Tag = dr("PartyID")
                    .Cells(2).Tag = eNull(dr("Status"))
                    .Cells(0).Value = eNullN(dr("SrNo"))
                    .Cells(1).Value = dr("Party")
                    .Cells(2).Value = Format(eNullN(dr("Rate")), "#0.0000")
                    .Cells(3).Value = FmtAmtC(eNullN(dr("Amt_Show")))
                    .Cells(4).Value = dr("LK")
                    .Cells(5).Value = dr("TeamName")
                    .Cells(6).Value = FmtAmt(eNullN(dr("ResultAmt")))
                    .Cells(7).Value = FmtAmt(eNullN(dr("CommAmt")))

                    For k = 0 To cmbTeam.Items.Count - 1
                        Dim R As Decimal = BetResult(dr, cmbTeam.Items(k).ItemData)
                        .Cells(8 + k).Value = FmtAmt(0 - R)
                        Pos(k) -= R
                    Next

                    .Cells(8 + k).Value = Trim(eNull(dr("TransTime"))) & " " & CDate(dr("TransDate")).ToString("dd/MM")
                    If eNull(dr("EdTime")) <> "" Then
                        .Cells(9 + k).Value = CDate(dr("EdTime")).ToString("hh:mm:ss tt dd/MM")
                    End If

                    ' Edited fields are tinted as in match entry: P party, R rate, A amount, L L/K,
                    ' T team.
                    Dim EdStat As String = eNull(dr("EdStatus"))
                    If EdStat.Contains("P") Then .Cells(1).Style.BackColor = Color.LightPink
                    If EdStat.Contains("R") Then .Cells(2).Style.BackColor = Color.LightPink
                    If EdStat.Contains("A") Then .Cells(3).Style.BackColor = Color.LightPink
                    If EdStat.Contains("L") Then .Cells(4).Style.BackColor = Color.LightPink
                    If EdStat.Contains("T") Then .Cells(5).Style.BackColor = Color.LightPink
                End With
            Next
            txtSNo.Text = dt.Rows.Count + 1
        End Using

        ' Result and commission exist only once the cup is declared.
        Grid.Columns(6).Visible = m_Declared
        Grid.Columns(7).Visible = m_Declared

        TGrid.Rows.Clear()
        TGrid.RowCount = cmbTeam.Items.Count
        For k = 0 To cmbTeam.Items.Count - 1
            TGrid.Rows(k).Cells(0).Value = cmbTeam.Items(k).ToString
            TGrid.Rows(k).Cells(1).Value = FmtAmtC(Pos(k))
            TGrid.Rows(k).Cells(1).Style.BackColor = GetAmtColor(Pos(k))
        Next

        ResumeLayout()
    End Sub

    ''' <summary>
    ''' A declared cup is locked: no entry, and the declare button undeclares.
    ''' </summary>
    Private Sub EnableCup(ByVal bEnable As Boolean)
        txtSNo.Enabled = bEnable
        txtParty.Enabled = bEnable
        txtRate.Enabled = bEnable
        txtAmount.Enabled = bEnable
        txtLK.Enabled = bEnable
        cmbTeam.Enabled = bEnable
        btnAdd.Enabled = bEnable
        If bEnable Then btnDeclare.Text = "&Declare" Else btnDeclare.Text = "Un&declare"
    End Sub

    Private Sub ClearData()
        txtSNo.Text = ""
        txtParty.Text = ""
        cmbTeam.SelectedIndex = -1
        m_PartyID = 0
        m_TransID = 0
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The same checks as match entry, in the same order.
        If String.IsNullOrEmpty(txtParty.Text) Or m_PartyID = 0 Then
            MsgBox("Party not selected.", MsgBoxStyle.Exclamation)
            txtParty.Focus()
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
        If String.IsNullOrEmpty(txtLK.Text) Then
            MsgBox("L/K not entered.", MsgBoxStyle.Exclamation)
            txtLK.Focus()
            Exit Sub
        End If
        If cmbTeam.SelectedItem Is Nothing Then
            MsgBox("Team not selected.", MsgBoxStyle.Exclamation)
            cmbTeam.Focus()
            Exit Sub
        End If
        AddRec()
    End Sub

    ''' <summary>
    ''' Saves the bet in the entry boxes as a new CUPTRANS row, or over row m_TransID when it is not
    ''' 0. The party's cup percent, commissions and patti shares are copied onto the row as match
    ''' entry copies the match ones. Returns False when a right is missing or the write fails.
    ''' </summary>
    Private Function AddRec() As Boolean
        If m_TransID = 0 Then
            If Not mUser.HasPerm("TMAT.A", True) Then Return False
        Else
            If Not mUser.HasPerm("TMAT.M", True) Then Return False
        End If

        Dim iTeamID As Integer = cmbTeam.SelectedItem.ItemData
        Dim Rate As Decimal = CDec(Val(txtRate.Text))
        Dim ShowAmt As Decimal = CDec(Val(txtAmount.Text))
        Dim BetAmt As Decimal = ShowAmt
        Dim Comm, TComm, TComm_2 As Decimal
        Dim oParty As New CParty(m_PartyID)
        With oParty.dRow
            ' Cup_Per is the percent of the typed amount that is booked, as M_Per is for a match:
            ' 1000 at 50 books 500. Zero or less books the full amount.
            If eNullN(.Item("Cup_Per")) > 0 Then BetAmt = Math.Round(BetAmt * eNullN(.Item("Cup_Per")) / 100, 2)
            If chkAddComm.Checked Then
                Comm = eNullN(.Item("C_Comm"))
                TComm = eNullN(.Item("TC_Comm"))
                TComm_2 = eNullN(.Item("TC_Comm_2"))
            End If
        End With
        Dim SelfPattiPer As Decimal = eNullN(oParty.dRow("Self_Patti_Per"))
        Dim PattiPlus As String = eNull(oParty.dRow("Patti_Plus"))
        Dim PPtTotPer As Decimal = eNullN(oParty.dRow("PPt1_Per")) + eNullN(oParty.dRow("PPt2_Per"))

        Dim SNo As Integer
        Dim Trans As FbTransaction = Conn.BeginTransaction
        Try
            If m_TransID = 0 Then
                ' The next serial is one past the cup's highest; a larger number typed in txtSNo
                ' wins.
                SNo = eNullN(Scalar("SELECT MAX(SRNO) FROM CUPTRANS WHERE CUPID=@p0", Trans, CupID)) + 1
                If SNo < Val(txtSNo.Text) Then SNo = Val(txtSNo.Text)
                Dim ID As Integer = Scalar("SELECT GEN_ID( TransID, 1 ) FROM RDB$DATABASE", Trans)
                Exec("INSERT INTO CUPTRANS (TRANSID, CUPID, TEAMID, PARTYID, TRANSDATE, TRANSTIME, LK, RATE, AMOUNT, AMT_SHOW, COMM, TCOMM, TCOMM_2, SELF_PATTI_PER, PATTI_PLUS, PPT_TOT_PER, RESULTAMT, COMMAMT, HIDDENROW, STATUS, SRNO, EDSTATUS, REVFLAG) " & _
                     "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, 0, 0, 'N', 'N', @p16, '', 'Y')", Trans, _
                     ID, CupID, iTeamID, m_PartyID, Now.Date, Now.ToString("hh:mm:ss tt"), txtLK.Text, Rate, BetAmt, ShowAmt, Comm, TComm, TComm_2, SelfPattiPer, PattiPlus, PPtTotPer, SNo)
            Else
                SNo = Val(txtSNo.Text)
                ' The stored EdStatus keeps its letters and gains one per changed field, as in
                ' match entry.
                Dim EditStatus As String = ""
                Using dt As DataTable = GetTable("SELECT * FROM CUPTRANS WHERE TRANSID=@p0", Trans, m_TransID)
                    Dim dRow As DataRow = dt.Rows(0)
                    EditStatus = eNull(dRow("EdStatus"))
                    If dRow("PartyID") <> m_PartyID Then EditStatus &= "P"
                    If dRow("TeamID") <> iTeamID Then EditStatus &= "T"
                    If eNull(dRow("LK")) <> txtLK.Text Then EditStatus &= "L"
                    If eNullN(dRow("Rate")) <> Rate Then EditStatus &= "R"
                    If eNullN(dRow("Amt_Show")) <> ShowAmt Then EditStatus &= "A"
                End Using
                EditStatus = RemoveDupChar(EditStatus)
                Exec("UPDATE CUPTRANS SET TEAMID=@p0, PARTYID=@p1, LK=@p2, RATE=@p3, AMOUNT=@p4, AMT_SHOW=@p5, COMM=@p6, TCOMM=@p7, TCOMM_2=@p8, SELF_PATTI_PER=@p9, PATTI_PLUS=@p10, PPT_TOT_PER=@p11, " & _
                     "STATUS='M', SRNO=@p12, EDSTATUS=@p13, EDTIME=@p14, REVFLAG='Y' WHERE TRANSID=@p15", Trans, _
                     iTeamID, m_PartyID, txtLK.Text, Rate, BetAmt, ShowAmt, Comm, TComm, TComm_2, SelfPattiPer, PattiPlus, PPtTotPer, SNo, EditStatus, Now, m_TransID)
            End If
            Trans.Commit()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Trans.Rollback()
            Return False
        End Try

        ' After an edit the cursor returns to the same row; a new bet is the last row.
        Dim k As Integer = -1
        If m_TransID <> 0 AndAlso Grid.CurrentCell IsNot Nothing Then k = Grid.CurrentCell.RowIndex
        ClearData()
        LoadCupBets()
        If k = -1 Then k = Grid.RowCount - 1
        If k >= 0 And k < Grid.RowCount Then Grid.CurrentCell = Grid.Rows(k).Cells(0)

        ' Add commission is ticked again after every save unless StopAddComm is "1", as in match
        ' entry.
        If Cfg("StopAddComm") <> "1" AndAlso chkAddComm.Checked = False Then chkAddComm.Checked = True
        txtRate.Focus()
        Return True
    End Function

#Region " Entry boxes "
    Private Sub m_SGrid_RowSelected(ByVal e As RowValueEventArgs) Handles m_SGrid.RowSelected
        m_PartyID = m_SGrid.SelID
    End Sub

    Private Sub txtRate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRate.KeyPress, txtAmount.KeyPress
        e.Handled = HandleNumKey(e.KeyChar)
    End Sub

    Private Sub txtRate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.LostFocus
        txtRate.Text = Val(txtRate.Text).ToString("#0.0000")
    End Sub

    Private Sub txtAmount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.LostFocus
        txtAmount.Text = FmtAmt(Val(txtAmount.Text))
    End Sub

    Private Sub txtLK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLK.KeyPress
        ' As in match entry the box only ever holds L or K: space toggles, K sets K, any other
        ' key sets L, and Enter leaves it as it is.
        If Asc(e.KeyChar) <> Keys.Enter Then
            If e.KeyChar = " " Then
                If txtLK.Text = "L" Then txtLK.Text = "K" Else txtLK.Text = "L"
            ElseIf e.KeyChar.ToString.ToUpper = "K" Then
                txtLK.Text = "K"
            Else
                txtLK.Text = "L"
            End If
            txtLK.SelectionStart = 2
        End If
        e.Handled = True
    End Sub
#End Region

#Region " Modify / delete "
    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If e.RowIndex = -1 Or m_Declared Then Exit Sub
        If mUser.HasPerm("TMAT.M", True) = False Then Exit Sub
        If Grid.Rows(e.RowIndex).Cells(2).Tag = "D" Then
            MsgBox("Deleted Entry.")
            Exit Sub
        End If
        If MsgBox("Do you want to modify selected record?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ModifyRec(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Loads one bet row into the entry boxes; the next save writes over it.
    ''' </summary>
    Private Sub ModifyRec(ByVal gRow As Integer)
        With Grid.Rows(gRow)
            txtSNo.Text = .Cells(0).Value
            txtParty.Text = .Cells(1).Value
            txtRate.Text = .Cells(2).Value
            txtAmount.Text = Replace(.Cells(3).Value, ",", "")
            txtLK.Text = .Cells(4).Value
            cmbTeam.Text = .Cells(5).Value
            m_TransID = Val(.Tag)
            m_PartyID = Val(.Cells(1).Tag)
        End With
        txtParty.Focus()
        txtParty.SelectAll()
    End Sub

    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyDown
        If e.KeyCode = Keys.Delete AndAlso Grid.CurrentRow IsNot Nothing AndAlso m_Declared = False Then
            DeleteRow()
        End If
    End Sub

    ''' <summary>
    ''' As in match entry a deleted bet stays in the list with status 'D'; it counts for nothing.
    ''' </summary>
    Private Sub DeleteRow()
        If mUser.HasPerm("TMAT.D", True) = False Then Exit Sub
        If MsgBox("Are you sure to delete this row?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, "Delete Row") = MsgBoxResult.No Then Exit Sub

        For Each R As DataGridViewRow In Grid.SelectedRows
            Exec("UPDATE CUPTRANS SET STATUS='D',RESULTAMT=0,COMMAMT=0,REVFLAG='Y' WHERE TRANSID=@p0", Nothing, CInt(R.Tag))
        Next

        Dim gridRow As Integer = Grid.CurrentCell.RowIndex
        ClearData()
        LoadCupBets()
        Grid.CurrentCell = Grid.Rows(gridRow).Cells(0)
        txtRate.Focus()
    End Sub
#End Region

#Region " Declaration "
    Private Sub btnDeclare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeclare.Click
        ' An expired licence blocks both declaring and undeclaring, as for a match.
        If mMain.Expired = True Then
            MsgBox("CBM is expired " & vbCrLf & "Contact your software dealer to renew CBM", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If m_Declared Then
            Dim val As Date? = Cfg.DateValue("FreezeDate")
            If val IsNot Nothing AndAlso m_CupDate <= val Then
                MsgBox("Data freezed.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            If MsgBox("Do you want to undeclare this cup?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim Tran As FbTransaction = Conn.BeginTransaction
                UndeclareCup(Tran)
                Tran.Commit()
                IncVChCount()
                LoadCupBets()
            End If
        Else
            If MsgBox("Do you want to declare this cup?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim F As New fCupDeclare
                F.CupID = CupID
                ' A cancelled dialog leaves everything unchanged.
                If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                    DeclareCup(F.SelID, F.DeclareDate)
                    LoadCupBets()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes everything a declaration wrote: the cup's vouchers, its CUPDECLARE rows, the bets'
    ''' results and the declared flag.
    ''' </summary>
    Private Sub UndeclareCup(ByVal Tran As FbTransaction)
        ' Details go first, while the masters still name the cup.
        Exec("DELETE FROM ACTRANSDETAIL WHERE TRANSID IN (SELECT TRANSID FROM ACTRANSMASTER WHERE CUPID=@p0)", Tran, CupID)
        Exec("DELETE FROM ACTRANSMASTER WHERE CUPID=@p0", Tran, CupID)
        Exec("DELETE FROM CUPDECLARE WHERE CUPID=@p0", Tran, CupID)
        Exec("UPDATE CUPTRANS SET RESULTAMT=0,COMMAMT=0,REVFLAG='Y' WHERE CUPID=@p0", Tran, CupID)
        Exec("UPDATE CUPMAIN SET DECLARED='N',DECLAREDATE=NULL,REVFLAG='Y' WHERE CUPID=@p0", Tran, CupID)
    End Sub

    ''' <summary>
    ''' Declares WinTeam the cup's winner on DDate, in one transaction: a CUPDECLARE row per cup team
    ''' (W for the winner, L for the rest), each bet's RESULTAMT and COMMAMT, CUPMAIN's DECLARED and
    ''' DECLAREDATE, and the journal vouchers (TransSrc 5, CupID set): one per party for its net and
    ''' one per partner for its share of the book, as a match declaration posts them.
    ''' </summary>
    Private Function DeclareCup(ByVal WinTeam As Integer, ByVal DDate As Date) As Boolean
        ' Only an exact total of 100 is accepted, for the partners who started on or before the cup
        ' date, as for a match.
        If eNullN(Scalar("Select Sum(Profit_Rate) from PartyMaster where TypeID=@p0 and Start_Date <= @p1 and Status in ('R','N')", Nothing, CInt(eTypes.Partner), m_CupDate)) <> 100 Then
            MsgBox("Please set your partner profit ratio. It must sum to 100.00", MsgBoxStyle.Exclamation)
            Return False
        End If

        ' d is the number of decimal places used when rounding party amounts.
        Dim d As Integer = Val(Cfg.Item("Decimal"))
        Dim Tran As FbTransaction = Conn.BeginTransaction
        Try
            ' A second declaration replaces the first.
            UndeclareCup(Tran)
            Exec("UPDATE CUPMAIN SET DECLARED='Y',DECLAREDATE=@p0,REVFLAG='Y' WHERE CUPID=@p1", Tran, DDate, CupID)
            Exec("INSERT INTO CUPDECLARE (CUPID,TEAMID,TEAMRESULT,DDATE,REVFLAG) SELECT MAINID,SUBID,IIF(SUBID=@p0,'W','L'),CAST(@p1 AS DATE),'Y' FROM TRELATE WHERE RELID='CUP' AND MAINID=@p2", Tran, WinTeam, DDate, CupID)

            Using dt As DataTable = GetTable("SELECT * FROM CUPTRANS WHERE CUPID=@p0", Tran, CupID)
                For Each dr As DataRow In dt.Rows
                    Dim ResultAmt As Decimal = BetResult(dr, WinTeam)
                    Dim CommRate As Decimal = eNullN(dr("Comm"))
                    Dim CommAmt As Decimal = 0
                    ' As Comm2 on a match bet: a positive rate pays back that percent of a loss,
                    ' a negative rate takes it from a win. 2 on -5000 gives 100; -2 on 5000
                    ' gives -100.
                    If CommRate > 0 And ResultAmt < 0 Then
                        CommAmt = Decimal.Round(-(ResultAmt * CommRate / 100), 2)
                    ElseIf CommRate < 0 And ResultAmt > 0 Then
                        CommAmt = Decimal.Round(ResultAmt * CommRate / 100, 2)
                    End If
                    Exec("UPDATE CUPTRANS SET RESULTAMT=@p0,COMMAMT=@p1,REVFLAG='Y' WHERE TRANSID=@p2", Tran, ResultAmt, CommAmt, dr("TransID"))
                Next
            End Using

            Dim V As New CVoucher
            V.Trn = Tran
            ' BookAmt sums the party vouchers; the partners take it back in their shares, so the
            ' cup's vouchers add up to zero apart from rounding.
            Dim BookAmt As Decimal = 0
            Using dt As DataTable = GetTable("SELECT PARTYID,SUM(RESULTAMT+COMMAMT) AS AMT FROM CUPTRANS WHERE CUPID=@p0 GROUP BY PARTYID", Tran, CupID)
                For Each dr As DataRow In dt.Rows
                    ' The party's net with its sign flipped, as for a match: a party that wins
                    ' 800 gets -800, narrated Profit.
                    Dim Amt As Decimal = Decimal.Round(0 - eNullN(dr("Amt")), d)
                    If Amt <> 0 Then
                        PostVoucher(V, dr("PartyID"), Amt, DDate, IIf(Amt > 0, "Loss", "Profit"))
                        BookAmt += Amt
                    End If
                Next
            End Using
            Using dt As DataTable = GetTable("Select Profit_Rate,PartyID from PartyMaster where TypeID=@p0 and Start_Date <= @p1 and Status in ('R','N')", Tran, CInt(eTypes.Partner), m_CupDate)
                For Each dr As DataRow In dt.Rows
                    Dim Amt As Decimal = Decimal.Round(0 - (BookAmt * eNullN(dr("Profit_Rate")) / 100), 2)
                    If Amt <> 0 Then PostVoucher(V, dr("PartyID"), Amt, DDate, IIf(Amt > 0, "Book Loss", "Book Profit"))
                Next
            End Using

            Tran.Commit()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Tran.Rollback()
            Return False
        End Try

        fMain.AutoBackupGMail()
        ' The balance screens re-read when the voucher count changes.
        IncVChCount()
        Return True
    End Function

    ''' <summary>
    ''' One single-line journal voucher of the cup for a party.
    ''' </summary>
    Private Sub PostVoucher(ByVal V As CVoucher, ByVal PartyID As Integer, ByVal Amt As Decimal, ByVal DDate As Date, ByVal Narration As String)
        V.NewVoucher()
        V.CupID = CupID
        V.Date = DDate
        V.Book = "J"
        V.TransSrc = eTransSrc.Cup
        V.AddBlankRow()
        V.Rows(0).PartyID = PartyID
        V.Rows(0).Narration = Narration & " (" & m_CupName & ")"
        V.Rows(0).Amount = Amt
        V.Save()
    End Sub
#End Region

End Class
