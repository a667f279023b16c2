' Lets the user pick a cutoff date and purges all accounting, match and cup records dated on or
' before it. The purge can first carry each party's running balance forward as an opening-balance
' voucher. A database backup is taken first. Every delete and balance update then runs inside one
' Firebird transaction. Within that transaction, balances are read before any rows are removed,
' and child tables are cleared before the main tables their filters query.
Imports FirebirdSql.Data.FirebirdClient

Public Class fDelData
    Public Date1 As Date
    Public Date2 As Date
    ''' <summary>
    ''' Created in Load around txtDate1; its Value is the cutoff date read by both btnOK_Click and
    ''' UpdateOpeningBalances.
    ''' </summary>
    Dim DI1 As CDateInput

    Private Sub txtDate1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate1.TextChanged
        ' Only a fully valid typed date moves the calendar selection, so partial typing leaves the
        ' calendar where it was.
        If DI1.IsValid = True Then
            cal1.SetSelectionRange(DI1.Value, DI1.Value)
        End If
    End Sub

    Private Sub fDelData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DI1 = New CDateInput(txtDate1)
        SetFormColors(Me)
    End Sub

    Private Sub cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles cal1.DateChanged
        ' Writing through DI1 puts the picked date into the text box, so the text box and calendar
        ' stay in step in both directions.
        DI1.Value = e.Start
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If String.IsNullOrEmpty(txtDate1.Text) Then
            MsgBox("Enter date")
            txtDate1.Focus()
            Exit Sub
        End If
        ' Answering No does nothing and leaves the form open; the whole purge lives in the Else
        ' branch.
        If MsgBox("Do you want to remove data upto: " & txtDate1.Text, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question) = MsgBoxResult.No Then
        Else
            Me.Hide()
            Dim dtDelAcc As New DataTable
            Dim CB As New CBackup
            ' The backup runs before the transaction begins, so it reflects the data as it was
            ' before any delete.
            CB.AutoBackup(True, BACKUP_SOURCES.DATABASE)
            fLoading.Show()
            Application.DoEvents()
            Dim lastDate As Date = DI1.Value

            Dim Trn As FbTransaction = Conn.BeginTransaction
            Try
                ' Answering No leaves dtDelAcc empty, so UpdateOpeningBalances loops over no rows
                ' and no opening balances change.
                If MsgBox("Do you want save Oppning Balance: " & txtDate1.Text, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ' Sums each party's detail amounts up to and including the cutoff, alongside
                    ' its current opening-balance voucher ID; this must run before the deletes
                    ' below remove those rows.
                    FillTable(Conn, "Select a.PartyID,sum(a.Amt) as Bal,m.OBal_TransID from (AcTransDetail a Inner Join AcTransMaster b on a.TransID=b.TransID) Inner Join PartyMaster m on a.PartyID=m.PartyID Where b.TransDate<=" & FmtFbDate(lastDate) & " Group by a.PartyID,m.OBal_TransID", dtDelAcc, Trn)
                End If
                ' Detail rows go first because their filter finds TransIDs through AcTransMaster
                ' dates; deleting the masters first would leave nothing to match.
                DeleteRecords("AcTransDetail", "TransID in (Select distinct TransID from AcTransMaster where TransDate<=" & FmtFbDate(lastDate) & " )", Trn)
                DeleteRecords("AcTransMaster", "TransDate<=" & FmtFbDate(lastDate), Trn)

                ' Every Match child table is filtered through MatchMain, so all of them are
                ' cleared before MatchMain itself; the Cup tables follow the same order with
                ' CupMain.
                DeleteRecords("SessionTrans", "MatchID in (Select Distinct MatchID from MatchMain where MatchDate<=" & FmtFbDate(lastDate) & ")", Trn)
                DeleteRecords("SessionMain", "MatchID in (Select Distinct MatchID from MatchMain where MatchDate<=" & FmtFbDate(lastDate) & ")", Trn)

                DeleteRecords("KhaddaTrans", "MatchID in (Select Distinct MatchID from MatchMain where MatchDate<=" & FmtFbDate(lastDate) & ")", Trn)
                DeleteRecords("KhaddaMain", "MatchID in (Select Distinct MatchID from MatchMain where MatchDate<=" & FmtFbDate(lastDate) & ")", Trn)

                DeleteRecords("PlayerTrans", "MatchID in (Select Distinct MatchID from MatchMain where MatchDate<=" & FmtFbDate(lastDate) & ")", Trn)
                DeleteRecords("PlayerMain", "MatchID in (Select Distinct MatchID from MatchMain where MatchDate<=" & FmtFbDate(lastDate) & ")", Trn)

                DeleteRecords("MeterTrans", "MatchID in (Select Distinct MatchID from MatchMain where MatchDate<=" & FmtFbDate(lastDate) & ")", Trn)
                DeleteRecords("MeterMain", "MatchID in (Select Distinct MatchID from MatchMain where MatchDate<=" & FmtFbDate(lastDate) & ")", Trn)

                DeleteRecords("MatchTrans", "MatchID in (Select Distinct MatchID from MatchMain where MatchDate<=" & FmtFbDate(lastDate) & ")", Trn)
                DeleteRecords("MatchPPT", "MatchID in (Select Distinct MatchID from MatchMain where MatchDate<=" & FmtFbDate(lastDate) & ")", Trn)
                DeleteRecords("MatchMain", "MatchDate<=" & FmtFbDate(lastDate), Trn)

                DeleteRecords("CupTrans", "CupID in (Select Distinct CupID from CupMain where CupDate<=" & FmtFbDate(lastDate) & ")", Trn)
                DeleteRecords("CupDeclare", "CupID in (Select Distinct CupID from CupMain where CupDate<=" & FmtFbDate(lastDate) & ")", Trn)
                DeleteRecords("CupMain", "CupDate<=" & FmtFbDate(lastDate), Trn)

                UpdateOpeningBalances(dtDelAcc, Trn)


                Trn.Commit()
            Catch
                Trn.Rollback()
                fLoading.Close()
                Throw
            End Try
            fLoading.Close()
            MsgBox("Complete")
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each row of dt1 is one party; the voucher is loaded by its stored ID, so a party with no
    ''' voucher loads with ID 0.
    ''' </summary>
    Private Sub UpdateOpeningBalances(ByVal dt1 As DataTable, ByVal trn As FbTransaction)
        Dim LastDate As Date = DI1.Value
        Dim OBAmt As Decimal
        Dim OBCode As Integer
        Dim PartyCode As Integer
        For Each Row1 As DataRow In dt1.Rows
            OBAmt = eNullN(Row1("Bal"))
            OBCode = eNullN(Row1("OBal_TransID"))
            PartyCode = Row1("PartyID")
            Dim objV As CVoucher = New CVoucher
            objV.Trn = trn
            objV.Load(OBCode)
            ' A zero balance removes any existing voucher and clears the party's link to it
            ' instead of saving a zero-amount entry.
            If OBAmt = 0 Then
                If objV.[New] = False Then
                    objV.Delete()
                End If
                If OBCode <> 0 Then
                    ExecuteImmediate(Conn, "Update PartyMaster set OBal_TransID=Null,REVFLAG='Y' where PartyID=" & PartyCode, trn)
                    OBCode = 0
                End If
            Else
                ' Dates the voucher on 1 April of the April-to-March year holding the cutoff. A
                ' February cutoff gives 1 April of the previous year, and a May cutoff gives 1
                ' April of the same year.
                If LastDate.Month > 3 Then
                    objV.Date = DateSerial(LastDate.Year, 4, 1)
                Else
                    objV.Date = DateSerial(LastDate.Year - 1, 4, 1)
                End If
                objV.Book = "O"
                objV.TransSrc = ENTRY_TYPES.OpeningBalance

                ' Reuses the first row of an existing voucher, otherwise adds one; only row 0 is
                ' filled.
                If objV.Rows.Count = 0 Then objV.AddBlankRow()
                objV.Rows(0).Narration = "Opening Balance"
                objV.Rows(0).PartyID = PartyCode
                objV.Rows(0).Amount = OBAmt
                objV.Save()
                ' TransID is read after Save, so a newly created voucher's ID is what gets linked
                ' to the party.
                ExecuteImmediate(Conn, "Update PartyMaster set OBal_TransID=" & objV.TransID & ",OBalance=" & OBAmt & ",REVFLAG='Y' where PartyID=" & PartyCode, trn)
            End If
            objV = Nothing
        Next
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub fDelData_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtDate1.Focus()
    End Sub
End Class
