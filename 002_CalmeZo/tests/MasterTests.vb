''' <summary>
''' The party, partner, match and group masters and the voucher through CMaster2's buttons, as a
''' user works them.
''' </summary>
<Collection("db")>
Public Class MasterTests
    <Fact>
    Public Sub PartyMasterSavesAPartyAndReloadsThePartyPickers()
        TestDb.Start()
        Dim Name As String = "PARTY " & NewID(), Count As Integer = mMain.PChCount
        Dim F As New fParty With {.TypeID = eTypes.Party, .MdiParent = Main()}
        F.Show()
        F.uba1("New").PerformClick()
        F.txtParty.Text = Name
        FindComboItemData(F.cmbGroup, 101)
        F.txtMComm.Text = "1.5"
        ' A limit too large for its column is refused with a message, and the save can be made
        ' again once it is right.
        F.txtLimit.Text = StrDup(30, "9"c)
        Using Answering(Sub(d) d.DialogResult = DialogResult.OK)
            F.uba1("Save").PerformClick()
        End Using
        F.txtLimit.Text = "5000"
        F.uba1("Save").PerformClick()
        Dim ID As Integer = TestDb.Scalar("SELECT PARTYID FROM PARTYMASTER WHERE TYPEID=1 AND STATUS='R' AND GROUPID=101 AND PARTY='" & Name & "'")
        Using P As New CParty(ID)
            Assert.Equal(5000D, P.Limit)
            Assert.Equal(1.5D, P.dRow("M_Comm"))
            Assert.Equal(100D, P.dRow("M_Per"))
        End Using
        Assert.Equal(Count + 1, mMain.PChCount)
    End Sub

    <Fact>
    Public Sub PartnerMasterSavesAPartnerWithItsShare()
        TestDb.Start()
        Dim Name As String = "PARTNER " & NewID()
        Dim F As New fParty With {.TypeID = eTypes.Partner, .MdiParent = Main()}
        F.Show()
        F.uba1("New").PerformClick()
        F.txtParty.Text = Name
        F.txtProfitRate.Text = "40"
        F.txtStartDate.Text = "01/04/2024"
        F.uba1("Save").PerformClick()
        Assert.Equal(40D, TestDb.Scalar("SELECT PROFIT_RATE FROM PARTYMASTER WHERE TYPEID=2 AND START_DATE='2024-04-01' AND PARTY='" & Name & "'"))
    End Sub

    <Fact>
    Public Sub MatchMasterSavesAnUndeclaredMatchWithItsCounterRow()
        TestDb.Start()
        Dim T1 As Integer = NewID(), T2 As Integer = NewID()
        Exec("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (@p0,@p1,102)", T1, "HOME" & T1)
        Exec("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (@p0,@p1,102)", T2, "AWAY" & T2)
        Dim F As New fMatch With {.MdiParent = Main()}
        F.Show()
        F.uba1("New").PerformClick()
        FindComboItemData(F.cmbTeam1, T1)
        FindComboItemData(F.cmbTeam2, T2)
        F.cmbMatchType.SelectedIndex = 1
        F.txtGround.Text = "EDEN GARDENS"
        F.txtDate.Text = "20/12/2024"
        F.uba1("Save").PerformClick()
        Dim ID As Integer = TestDb.Scalar("SELECT MATCHID FROM MATCHMAIN WHERE TEAM1=" & T1)
        Using M As New CMatch(ID)
            Assert.False(M.Declared)
            Assert.Equal("Twenty-20", M.MatchType)
            Assert.Equal(#12/20/2024#, M.MatchDate)
            Assert.Equal("EDEN GARDENS", M.dRow("Ground"))
        End Using
        Assert.Equal(1, TestDb.Scalar("SELECT COUNT(*) FROM MCOUNTER WHERE TID=" & ID & " AND TDATE='2024-12-20'"))
    End Sub

    <Fact>
    Public Sub VoucherSavesItsLedgerRowAndThePartyBalance()
        TestDb.Start()
        Dim P As Integer = NewID()
        Exec("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS) VALUES (@p0,@p1,1,101,'R')", P, "VPARTY " & P)
        Dim F As New fVoucher With {.MdiParent = Main()}
        F.Show()
        F.uba1("New").PerformClick()
        F.txtParty.Text = "VPARTY " & P
        GetType(fVoucher).GetField("m_PartyID", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(F, P)
        F.txtNarration.Text = "PAID"
        F.txtDebit.Text = "1000"
        F.uba1("Save").PerformClick()
        Assert.Equal(1000D, TestDb.Scalar("SELECT SUM(AMT) FROM ACTRANSDETAIL WHERE PARTYID=" & P))
        Using Party As New CParty(P)
            Assert.Equal(1000D, Party.Balance)
        End Using

        ' A delete asks for the EPP password of the settings; a refused one closes the dialog.
        Dim Tried As Boolean = False
        Using Answering(Sub(d)
                            If Not TypeOf d Is fLogin2 Then
                                d.DialogResult = DialogResult.Yes
                            ElseIf Tried Then
                                If Not Application.OpenForms.Cast(Of Form).Any(Function(o) o.GetType.Name = "MessageBoxForm") Then d.Close()
                            Else
                                Tried = True
                                CType(d, fLogin2).txtPwd.Text = mMain.Cfg("EPP")
                                d.BeginInvoke(New Action(AddressOf CType(d, fLogin2).uba1("Login").PerformClick))
                            End If
                        End Sub)
            F.uba1("Delete").PerformClick()
        End Using
        Assert.Equal(0, TestDb.Scalar("SELECT COUNT(*) FROM ACTRANSDETAIL WHERE PARTYID=" & P))
    End Sub

    <Fact>
    Public Sub DeletingADeclaredCupIsRefusedAndRolledBack()
        TestDb.Start()
        Dim C As Integer = NewID(), T As Integer = NewID()
        Exec("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (@p0,@p1,102)", T, "WINNER " & T)
        Exec("INSERT INTO CUPMAIN (CUPID,CUPNAME,CUPDATE,GROUPID,DECLARED) VALUES (@p0,@p1,'2024-01-10',102,'Y')", C, "DECLARED " & C)
        Exec("INSERT INTO CUPDECLARE (CUPID,TEAMID,TEAMRESULT,DDATE) VALUES (@p0,@p1,'W','2024-01-12')", C, T)
        Dim F As New fCup With {.MdiParent = Main()}
        F.Show()
        F.RGrid.CurrentCell = F.RGrid.Rows.Cast(Of DataGridViewRow).First(Function(R) R.Cells(0).Value = "DECLARED " & C).Cells(0)
        ' The second delete begins its own transaction, so the first one must be rolled back.
        Dim Seen As New List(Of String)
        For I As Integer = 1 To 2
            Using Answering(Sub(d)
                                Seen.Add(d.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d))
                                d.DialogResult = DialogResult.Yes
                            End Sub)
                F.uba1("Delete").PerformClick()
            End Using
        Next
        F.Close()
        Assert.Equal(2, Seen.Where(Function(S) S.StartsWith("Transactions related to this Record found")).Count)
        Assert.Equal(1, TestDb.Scalar("SELECT COUNT(*) FROM CUPMAIN WHERE CUPID=" & C))
    End Sub

    <Fact>
    Public Sub DeletingAMiddleRecordShowsANeighbour()
        TestDb.Start()
        Dim N As String = "GROUP " & NewID()
        For Each S As String In {" A", " B", " C"}
            Exec("INSERT INTO GROUPMASTER (GROUPID,GROUPNAME,GROUPTYPE) VALUES (@p0,@p1,1)", NewID(), N & S)
        Next
        Dim F As New fGroup With {.GroupType = 1, .MdiParent = Main()}
        F.Show()
        F.RGrid.CurrentCell = F.RGrid.Rows.Cast(Of DataGridViewRow).First(Function(R) R.Cells(0).Value = N & " B").Cells(0)
        Using Answering(Sub(d) d.DialogResult = DialogResult.Yes)
            F.uba1("Delete").PerformClick()
        End Using
        Assert.Equal(0, TestDb.Scalar("SELECT COUNT(*) FROM GROUPMASTER WHERE GROUPNAME='" & N & " B'"))
        Assert.Equal(N & " C", F.txtGroup.Text)
        Assert.Equal(N & " C", F.RGrid.CurrentCell.Value)
    End Sub

    <Fact>
    Public Sub PreviousOnTheFirstRecordOfAListOpenedEmptyStaysOnIt()
        TestDb.Start()
        Dim F As New fGroup With {.GroupType = 7, .MdiParent = Main()}
        F.Show()
        For Each S As String In {"EMPTY A", "EMPTY B"}
            F.uba1("New").PerformClick()
            F.txtGroup.Text = S
            F.uba1("Save").PerformClick()
        Next
        F.RScroll.Value = 1
        ' The scroll bar's left arrow: one SmallChange down, no lower than Minimum.
        F.RScroll.Value = Math.Max(F.RScroll.Minimum, F.RScroll.Value - F.RScroll.SmallChange)
        Assert.Equal("1/2", F.RLabel.Text)
        Assert.Equal("EMPTY A", F.txtGroup.Text)
    End Sub

    ''' <summary>
    ''' The main window: a screen is made its child before Show, as fMain's menu does.
    ''' </summary>
    Friend Shared Function Main() As Form
        Return Global.CalmeZo.My.MyProject.Forms.fMain
    End Function

End Class
