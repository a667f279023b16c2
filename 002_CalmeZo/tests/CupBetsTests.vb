Imports System.Reflection

''' <summary>
''' Cup bets through fCupBets: entry into CUPTRANS and the declaration of the cup.
''' </summary>
<Collection("db")>
Public Class CupBetsTests
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' A cup of 10/01/2024 with teams A, B and C, and two parties; the second gets 2% commission
    ''' on losses.
    ''' </summary>
    Private Shared Function MakeCup(ByRef Teams() As Integer, ByRef Parties() As Integer) As Integer
        TestDb.Start()
        Dim CupID As Integer = NewID()
        Run("INSERT INTO CUPMAIN (CUPID,CUPNAME,CUPDATE,GROUPID,DECLARED) VALUES (" & CupID & ",'CUP " & CupID & "','2024-01-10',102,'N')")
        Teams = New Integer() {NewID(), NewID(), NewID()}
        For i As Integer = 0 To 2
            Run("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (" & Teams(i) & ",'" & "ABC"(i) & Teams(i) & "',102)")
            Run("INSERT INTO TRELATE (RELID,MAINID,SUBID) VALUES ('CUP'," & CupID & "," & Teams(i) & ")")
        Next
        Parties = New Integer() {NewID(), NewID()}
        Run("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS,CUP_PER,C_COMM) VALUES (" & Parties(0) & ",'CP1 " & Parties(0) & "',1,101,'R',100,0)")
        Run("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS,CUP_PER,C_COMM) VALUES (" & Parties(1) & ",'CP2 " & Parties(1) & "',1,101,'R',100,2)")
        Return CupID
    End Function

    ''' <summary>
    ''' Opens fCupBets on the cup and enters 1000 L at 0.80 on A and 300 K at 1.00 on B for the
    ''' first party, and 500 L at 2.00 on B for the second. The form stays open: under Mono a
    ''' closed MDI child can still get a mouse message, which ends the application in the next
    ''' DoEvents.
    ''' </summary>
    Private Shared Function EnterBets(ByVal CupID As Integer, ByVal Teams() As Integer, ByVal Parties() As Integer) As fCupBets
        Dim f As New fCupBets With {.CupID = CupID}
        f.Show()
        Application.DoEvents()
        Bet(f, Parties(0), Teams(0), "0.80", "1000", "L")
        Bet(f, Parties(0), Teams(1), "1.00", "300", "K")
        Bet(f, Parties(1), Teams(1), "2.00", "500", "L")
        Return f
    End Function

    Private Shared Sub Bet(ByVal f As fCupBets, ByVal PartyID As Integer, ByVal TeamID As Integer, ByVal Rate As String, ByVal Amount As String, ByVal LK As String)
        GetType(fCupBets).GetField("m_PartyID", Flags).SetValue(f, PartyID)
        f.Controls.Find("txtRate", True)(0).Text = Rate
        f.Controls.Find("txtAmount", True)(0).Text = Amount
        f.Controls.Find("txtLK", True)(0).Text = LK
        Dim cmb As ComboBox = f.Controls.Find("cmbTeam", True)(0)
        cmb.SelectedItem = cmb.Items.Cast(Of ComboItem).First(Function(c) c.ItemData = TeamID)
        Assert.True(GetType(fCupBets).GetMethod("AddRec", Flags).Invoke(f, Nothing))
    End Sub

    <Fact>
    Public Sub BetsAreEnteredIntoCupTrans()
        Dim Teams() As Integer = Nothing, Parties() As Integer = Nothing
        Dim CupID As Integer = MakeCup(Teams, Parties)
        EnterBets(CupID, Teams, Parties)

        Assert.Equal(3, CInt(TestDb.Scalar("SELECT COUNT(*) FROM CUPTRANS WHERE CUPID=" & CupID & " AND STATUS='N' AND RESULTAMT=0")))
        Assert.Equal(1800D, CDec(TestDb.Scalar("SELECT SUM(AMOUNT) FROM CUPTRANS WHERE CUPID=" & CupID)))
        Assert.Equal("K", TestDb.Scalar("SELECT LK FROM CUPTRANS WHERE CUPID=" & CupID & " AND TEAMID=" & Teams(1) & " AND PARTYID=" & Parties(0)))
        Assert.Equal(2D, CDec(TestDb.Scalar("SELECT COMM FROM CUPTRANS WHERE CUPID=" & CupID & " AND PARTYID=" & Parties(1))))
        Assert.Equal(3, CInt(TestDb.Scalar("SELECT MAX(SRNO) FROM CUPTRANS WHERE CUPID=" & CupID)))
    End Sub

    <Fact>
    Public Sub DeclaringTheCupWritesResultsAndVouchers()
        Dim Teams() As Integer = Nothing, Parties() As Integer = Nothing
        Dim CupID As Integer = MakeCup(Teams, Parties)
        Dim f As fCupBets = EnterBets(CupID, Teams, Parties)
        ' A partner holds the whole book on the cup date, and is stopped afterwards so that it
        ' counts in no other test's book.
        Dim Partner As Integer = 0
        If TestDb.Scalar("SELECT COALESCE(SUM(PROFIT_RATE),0) FROM PARTYMASTER WHERE TYPEID=2 AND STATUS IN ('R','N') AND START_DATE<='2024-01-10'") = 0 Then
            Partner = NewID()
            Run("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS,PROFIT_RATE,START_DATE) VALUES (" & Partner & ",'CUP PARTNER',2,101,'R',100,'2020-01-01')")
        End If
        Dim Declared As Boolean = GetType(fCupBets).GetMethod("DeclareCup", Flags).Invoke(f, New Object() {Teams(0), New Date(2024, 1, 12)})
        If Partner <> 0 Then Run("UPDATE PARTYMASTER SET STATUS='S' WHERE PARTYID=" & Partner)
        Assert.True(Declared)

        ' A wins: the first party wins 800 + 300; the second loses 500 and gets 2% of it back.
        Dim Sum As String = "SELECT SUM(RESULTAMT+COMMAMT) FROM CUPTRANS WHERE CUPID=" & CupID & " AND PARTYID="
        Assert.Equal(1100D, CDec(TestDb.Scalar(Sum & Parties(0))))
        Assert.Equal(-490D, CDec(TestDb.Scalar(Sum & Parties(1))))
        Assert.Equal(10D, CDec(TestDb.Scalar("SELECT SUM(COMMAMT) FROM CUPTRANS WHERE CUPID=" & CupID)))

        Assert.Equal("Y", TestDb.Scalar("SELECT DECLARED FROM CUPMAIN WHERE CUPID=" & CupID))
        Assert.Equal(New Date(2024, 1, 12), CDate(TestDb.Scalar("SELECT DECLAREDATE FROM CUPMAIN WHERE CUPID=" & CupID)))
        Assert.Equal(3, CInt(TestDb.Scalar("SELECT COUNT(*) FROM CUPDECLARE WHERE CUPID=" & CupID)))
        Assert.Equal(Teams(0), CInt(TestDb.Scalar("SELECT TEAMID FROM CUPDECLARE WHERE TEAMRESULT='W' AND CUPID=" & CupID)))
        ' The cup picker names the winner, and the group as the cup's type.
        Using Picker As New fSelectMatch With {.CupMode = True, .DeclaredOnly = True}
            Picker.Show()
            Dim R As DataGridViewRow = Picker.Grid.Rows.Cast(Of DataGridViewRow).Single(Function(x) x.Tag = CupID)
            Assert.Equal("A" & Teams(0), R.Cells(2).Value)
            Assert.Equal("DEFAULT", R.Cells(3).Value)
        End Using

        ' The party ledgers carry the nets with the sign flipped; the partners take the book back.
        Dim Vch As String = "SELECT SUM(D.AMT) FROM ACTRANSDETAIL D INNER JOIN ACTRANSMASTER M ON D.TRANSID=M.TRANSID WHERE M.TRANSSRC=5 AND M.CUPID=" & CupID
        Assert.Equal(-1100D, CDec(TestDb.Scalar(Vch & " AND D.PARTYID=" & Parties(0))))
        Assert.Equal(490D, CDec(TestDb.Scalar(Vch & " AND D.PARTYID=" & Parties(1))))
        Assert.Equal(0D, CDec(TestDb.Scalar(Vch)))
    End Sub
End Class
