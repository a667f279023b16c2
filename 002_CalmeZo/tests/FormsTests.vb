Imports System.Reflection

''' <summary>
''' fSearch, fPartyLedger, fVoucher, fBetDetails, fCupPartyBets and fInputEMail, each reached
''' through its caller: CMaster2's Find, a double-click on a balance, ledger, book or cup summary
''' row, and CExport's e-mail; a tick in fPartyHide; and a letter typed in fCommitedBalances.
''' </summary>
<Collection("db")>
Public Class FormsTests
    <Fact>
    Public Sub FindOnAMasterShowsThePickedRecordAndCloseLeavesIt()
        TestDb.Start()
        Dim A As String = "FIND A" & NewID(), B As String = "FIND B" & NewID()
        NewParty(B)
        NewParty(A)
        Dim F As New fParty With {.TypeID = eTypes.Party, .MdiParent = MasterTests.Main()}
        F.Show()
        Dim Pick As Func(Of String, IDisposable) = Function(N) Answering(Sub(d)
                                                                          Dim S As fSearch = TryCast(d, fSearch)
                                                                          If S Is Nothing Then Exit Sub
                                                                          S.txtFind.Text = N
                                                                          S.uba1("Select").PerformClick()
                                                                      End Sub)
        Using Pick(B)
            F.uba1("Find").PerformClick()
        End Using
        Assert.Equal(B, F.txtParty.Text)
        Using Answering(Sub(d) If TypeOf d Is fSearch Then CType(d, fSearch).uba1("Close").PerformClick())
            F.uba1("Find").PerformClick()
        End Using
        Assert.Equal(B, F.txtParty.Text)
        ' A party saved elsewhere since the list was loaded is not in it, so the record stays.
        Dim C As String = "FIND C" & NewID()
        NewParty(C)
        Using Pick(C)
            F.uba1("Find").PerformClick()
        End Using
        Assert.Equal(B, F.txtParty.Text)
    End Sub

    <Fact>
    Public Sub DoubleClickOnABalanceOpensThePartyLedger()
        TestDb.Start()
        Dim P As Integer = NewParty("LEDGER " & NewID())
        Voucher(P, #4/1/2024#, 500, "PAID")
        Voucher(P, #4/2/2024#, -200, "RECEIVED")
        Dim Q As Integer = NewParty("LEDGER " & P & " B")
        Voucher(Q, #4/1/2024#, 100, "PAID")
        Dim B As New fPartyBalances With {.TypeID = eTypes.Party, .MdiParent = MasterTests.Main()}
        B.Show()
        Dim Row As Integer = B.Grid.Rows.Cast(Of DataGridViewRow).First(Function(r) Val(r.Cells(1).Tag) = P).Index
        CallPrivate(B, "Grid_CellDoubleClick", B.Grid, New DataGridViewCellEventArgs(1, Row))
        Dim L As fPartyLedger = Application.OpenForms.OfType(Of fPartyLedger).Single(Function(x) x.PartyID = P)
        Assert.Equal("PAID", L.Grid.Rows(1).Cells(1).Value)
        Assert.Equal(FmtAmt(500), L.Grid.Rows(1).Cells(2).Value)
        Assert.Equal(FmtAmt(200), L.Grid.Rows(2).Cells(3).Value)
        Assert.Equal(FmtBal(300), L.Grid.Rows(2).Cells(4).Value)
        Assert.Equal(FmtBal(300), L.lblTotal.Text)

        ' Five parties a row: P and Q sort next to each other, so one of them is in a later slot,
        ' whose serial number opens that party and not the one before it.
        B.uba1("5Columns").PerformClick()
        Dim Cell As DataGridViewCell = B.Grid.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)).First(Function(c) c.ColumnIndex > 1 AndAlso c.ColumnIndex Mod 3 = 1 AndAlso (Val(c.Tag) = P OrElse Val(c.Tag) = Q))
        CallPrivate(B, "Grid_CellDoubleClick", B.Grid, New DataGridViewCellEventArgs(Cell.ColumnIndex - 1, Cell.RowIndex))
        Assert.Equal(CInt(Val(Cell.Tag)), Application.OpenForms.OfType(Of fPartyLedger).Last().PartyID)
    End Sub

    ''' <summary>
    ''' fVoucher lists journal vouchers only, so a declaration's row opens nothing (it used to end
    ''' the program in fVoucher's Load), and a journal row opens that voucher.
    ''' </summary>
    <Fact>
    Public Sub DoubleClickOnALedgerRowOpensItsJournalVoucherOnly()
        TestDb.Start()
        Dim P As Integer = NewParty("LEDGER " & NewID())
        Voucher(P, #4/1/2024#, 500, "PAID")
        Voucher(P, #4/2/2024#, -200, "RESULT", eTransSrc.Declaration)
        Dim L As New fPartyLedger With {.PartyID = P, .MdiParent = MasterTests.Main()}
        L.Show()
        Dim Before As Integer = Application.OpenForms.OfType(Of fVoucher).Count
        CallPrivate(L, "Grid_CellDoubleClick", L.Grid, New DataGridViewCellEventArgs(1, 2))
        Assert.Equal(Before, Application.OpenForms.OfType(Of fVoucher).Count)
        CallPrivate(L, "Grid_CellDoubleClick", L.Grid, New DataGridViewCellEventArgs(1, 1))
        Assert.Equal("PAID", Application.OpenForms.OfType(Of fVoucher).Last().txtNarration.Text)
    End Sub

    <Fact>
    Public Sub DoubleClickOnABookRowOpensThePartysBets()
        TestDb.Start()
        Dim T1 As Integer = NewID(), T2 As Integer = NewID(), M As Integer = NewID(), P As Integer = NewParty("BETS " & NewID())
        Exec("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (@p0,@p1,102)", T1, "T" & T1)
        Exec("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (@p0,@p1,102)", T2, "T" & T2)
        Exec("INSERT INTO MATCHMAIN (MATCHID,MATCHDATE,DECLAREDATE,MATCHTYPE,TEAM1,TEAM2,DECLARED) VALUES (@p0,@p1,@p1,1,@p2,@p3,'N')", M, Date.Today, T1, T2)
        For Each S As String In {"N", "D", "N"}
            Exec("INSERT INTO MATCHTRANS (TRANSID,MATCHID,TEAMID,PARTYID,MATCHDAY,RATE,AMOUNT,LK,AMT1,AMT2,AMT3,STATUS,HIDDENROW) VALUES (@p0,@p1,@p2,@p3,1,0.8,1000,'L',800,-1000,0,@p4,'N')", NewID(), M, T1, P, S)
        Next
        Dim Book As New fMatchBook With {.Match = New CMatch(M), .MdiParent = MasterTests.Main()}
        Book.Show()
        Dim Row As Integer = Book.Grid1.Rows.Cast(Of DataGridViewRow).First(Function(r) Val(r.Tag) = P).Index
        CallPrivate(Book, "Grid1_CellDoubleClick", Book.Grid1, New DataGridViewCellEventArgs(0, Row))
        Dim F As fBetDetails = Application.OpenForms.OfType(Of fBetDetails).Single(Function(x) x.PartyID = P)
        ' Two bets (the deleted one is left out), a blank row and the total row.
        Assert.Equal(4, F.Grid.RowCount)
        Assert.Equal(FmtAmt(1600), F.Grid.Rows(3).Cells(6).Value)
    End Sub

    <Fact>
    Public Sub DoubleClickOnACupSummaryRowOpensThePartysCupBets()
        TestDb.Start()
        Dim C As Integer = NewID(), T As Integer = NewID(), P As Integer = NewParty("CUP " & NewID())
        Exec("INSERT INTO TEAMMASTER (TEAMID,TEAMNAME,GROUPID) VALUES (@p0,@p1,102)", T, "T" & T)
        Exec("INSERT INTO CUPMAIN (CUPID,CUPNAME,CUPDATE,GROUPID,DECLARED) VALUES (@p0,@p1,@p2,102,'N')", C, "CUP" & C, Date.Today)
        For Each R As Decimal In {300, -100}
            Exec("INSERT INTO CUPTRANS (TRANSID,CUPID,TEAMID,PARTYID,RATE,AMOUNT,LK,COMMAMT,RESULTAMT) VALUES (@p0,@p1,@p2,@p3,2,100,'L',0,@p4)", NewID(), C, T, P, R)
        Next
        Dim S As New fCupPSummary With {.CupID = C, .MdiParent = MasterTests.Main()}
        S.Show()
        Dim Row As Integer = S.Grid.Rows.Cast(Of DataGridViewRow).First(Function(r) Val(r.Cells(1).Tag) = P).Index
        CallPrivate(S, "Grid_CellDoubleClick", S.Grid, New DataGridViewCellEventArgs(1, Row))
        Dim F As fCupPartyBets = Application.OpenForms.OfType(Of fCupPartyBets).Single(Function(x) x.PartyID = P)
        Assert.Equal(4, F.Grid.RowCount)
        Assert.Equal(FmtBal(200), F.lblTotal.Text)
    End Sub

    <Fact>
    Public Sub EMailOnAnExportReturnsTheAddressesPickedFromTheList()
        TestDb.Start()
        Exec("UPDATE OR INSERT INTO EMAILLIST (ID,EMAIL) VALUES (990,'book@example.com') MATCHING (ID)")
        Dim X As New CExport With {.Subject = "Party Ledger", .Msg = "Balance"}
        Using Answering(Sub(d)
                            If TypeOf d Is fInputMultiEMail Then
                                Dim L As fInputMultiEMail = d
                                L.lstEMails.SetItemChecked(L.lstEMails.FindStringExact("book@example.com"), True)
                                L.uba1("Select").PerformClick()
                            ElseIf TypeOf d Is fInputEMail Then
                                Dim E As fInputEMail = d
                                If Application.OpenForms.OfType(Of fInputMultiEMail).Any() Then Exit Sub
                                ' The list dialog opens after this tick, so that the timer answers it too.
                                If E.txtEMail.Text = "" Then E.BeginInvoke(New Action(AddressOf E.btnEMails.PerformClick)) : Exit Sub
                                E.txtCC.Text = "cc@example.com"
                                E.txtSubject.Text &= " (April)"
                                E.uba1("Ok").PerformClick()
                            Else
                                d.DialogResult = DialogResult.OK
                            End If
                        End Sub)
            X.SendMail(IO.Path.GetTempFileName())
        End Using
        Assert.Equal("cc@example.com", X.CC)
        Assert.Equal("Party Ledger (April)", X.Subject)
    End Sub

    <Fact>
    Public Sub ATickInHidePartiesIsSavedOnTheClick()
        TestDb.Start()
        Dim P As Integer = NewParty("HIDE " & NewID())
        Dim F As New fPartyHide With {.MdiParent = MasterTests.Main()}
        F.Show()
        Application.DoEvents()
        Dim Row As Integer = F.Grid.Rows.Cast(Of DataGridViewRow).First(Function(r) Val(r.Cells(1).Tag) = P).Index
        F.Grid.CurrentCell = F.Grid.Rows(Row).Cells(2)
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F.Grid, {New DataGridViewCellEventArgs(2, Row)})
        Assert.Equal("H", TestDb.Scalar("SELECT STATUS FROM PARTYMASTER WHERE PARTYID=" & P))
        F.Close()
    End Sub

    <Fact>
    Public Sub ALetterInTheBalancesPassesTheBlankRowToAMatchingParty()
        TestDb.Start()
        Dim A As String = "ZA " & NewID(), B As String = "ZB " & NewID()
        For Each Name As String In {A, B}
            Dim P As Integer = NewParty(Name)
            TestDb.Run("UPDATE PARTYMASTER SET COMMITED=0 WHERE PARTYID=" & P)
            Voucher(P, Today, 100, "COMMITED")
        Next
        ' After ZB come the blank row and the grand total, then ZA; Party Balances puts its Sr.
        ' number before the name.
        For Each F As Form In {New fCommitedBalances, New fPartyBalances}
            F.MdiParent = MasterTests.Main()
            F.Show()
            Dim Grid As DataGridView = F.Controls.Find("Grid", True)(0)
            Dim Col As Integer = If(TypeOf F Is fPartyBalances, 1, 0)
            Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(Col).Value = B).Cells(0)
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Grid, {New KeyPressEventArgs("z"c)})
            Assert.Equal(A, Grid.CurrentRow.Cells(Col).Value)
            F.Close()
        Next
    End Sub

    ''' <summary>
    ''' CalmeZo.exe ends when Mono, finalizing a dialog, lets go a form that the dialog still owns
    ''' and lays the dialog out with its fonts already freed. This host ignores exceptions on the
    ''' finalizer thread (its config sets legacyUnhandledExceptionPolicy), so what ends the program
    ''' is checked: the message box of fInputEMail's OK with no address must not stay owned.
    ''' </summary>
    <Fact>
    Public Sub ADialogThatShowedAMessageBoxIsCollectedAndTheProgramGoesOn()
        TestDb.Start()
        Dim Dialog As WeakReference = ShowEMailWithNoAddress()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Assert.False(Dialog.IsAlive)
        Assert.False(MasterTests.Main().IsDisposed)
    End Sub

    Private Shared Function ShowEMailWithNoAddress() As WeakReference
        Dim F As New fInputEMail, Seen As Form = Nothing
        Using Answering(Sub(d)
                            If d IsNot F Then
                                Seen = d
                                d.Close()
                            ElseIf Seen IsNot Nothing Then
                                F.Close()
                            ElseIf F.Tag Is Nothing Then
                                F.Tag = "OK"
                                F.BeginInvoke(New Action(AddressOf F.uba1("Ok").PerformClick))
                            End If
                        End Sub)
            F.ShowDialog()
        End Using
        Assert.NotNull(Seen)
        Assert.Empty(F.OwnedForms)
        Return New WeakReference(F)
    End Function

    Friend Shared Function NewParty(ByVal Name As String) As Integer
        Dim ID As Integer = NewID()
        Exec("INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,GROUPID,STATUS,M_PER,M_COMM) VALUES (@p0,@p1,1,101,'R',100,0)", ID, Name)
        Return ID
    End Function

    Friend Shared Sub Voucher(ByVal PartyID As Integer, ByVal D As Date, ByVal Amt As Decimal, ByVal Narration As String, Optional ByVal Src As eTransSrc = eTransSrc.Journal)
        Dim T As Integer = NewID()
        Exec("INSERT INTO ACTRANSMASTER (TRANSID,TRANSDATE,BOOK,TRANSSRC) VALUES (@p0,@p1,'J',@p2)", T, D, CInt(Src))
        Exec("INSERT INTO ACTRANSDETAIL (TRANSID,SUBID,SRNO,PARTYID,NARRATION,AMT) VALUES (@p0,1,1,@p1,@p2,@p3)", T, PartyID, Narration, Amt)
    End Sub

    Private Shared Sub CallPrivate(ByVal F As Form, ByVal Name As String, ByVal ParamArray Args() As Object)
        F.GetType().GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, Args)
    End Sub

End Class
