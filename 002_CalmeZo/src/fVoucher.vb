''' <summary>
''' Lets a user enter and edit single-party journal vouchers, stored as one header row in
''' AcTransMaster and matching lines in AcTransDetail. CMaster2 runs the record cycle and raises
''' events back here. ShowValues loads the screen from the data, the Before* handlers can veto an
''' action, and SaveValues fills the header row. AfterSave then rewrites the detail lines inside the
''' same transaction (mCM.Trn). m_PartyID, m_PrevNar and m_MatchEntry carry state between these
''' events. When the party's type is expenses, the amount is also split across active partners by
''' their profit rates.
''' </summary>
Public Class fVoucher

    Public FI As CFormInfo
    ''' <summary>
    ''' When this is set to a nonzero ID before the form loads, Load opens that voucher and puts it
    ''' straight into modify mode.
    ''' </summary>
    Public TransID As Int32

    Private WithEvents mCM As CMaster2

    Private WithEvents m_SGrid As CSearchGrid

    Private m_DI1 As CDateInput
    ''' <summary>
    ''' Narration of the most recently saved detail row, reused as the default text for each new
    ''' voucher.
    ''' </summary>
    Private m_PrevNar As String

    ''' <summary>
    ''' Party picked in the search grid or loaded from the voucher. Zero means no party, and
    ''' BeforeSave rejects the save in that case.
    ''' </summary>
    Private m_PartyID As Int32
    ''' <summary>
    ''' Set in ShowValues when the header has a nonzero MatchID or CupID. It blocks both modify and
    ''' delete.
    ''' </summary>
    Private m_MatchEntry As Boolean

    Private Sub fParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Enter is turned into Tab, so the user can move through the fields with the Enter key.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        ElseIf e.KeyCode = Keys.Escape Then
            Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fParty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Without the view permission the form closes before any setup runs, so none of the fields
        ' below are ever built.
        If Not mMain.mUser.HasPerm("TLGR.V", True) Then
            Close()
            Return
        End If

        FI = New CFormInfo(Text, Me)
        mCM = New CMaster2
        With mCM
            .Conn = mMain.Conn
            .FocusCtrl = txtDate
            .HasRGrid = False
            .QryFilter = "TransSrc=" & eTransSrc.Journal
            .PermType = "TLGR"
            ' Binds the navigator to the AcTransMaster header table. The filter in QryFilter
            ' limits browsing to journal-source vouchers.
            .Init(Me, "AcTransMaster", "TransID", "Series", 5)
        End With
        m_SGrid = New CSearchGrid(txtParty, SGrid1)
        m_SGrid.FillFromQry("Select Party,PartyID from Partymaster Where (Status is Null or Status<>'H') Order by Party")
        m_DI1 = New CDateInput(txtDate)
        ' Most recent narration by TransID, used to prefill txtNarration in NewClick.
        m_PrevNar = mProc2.GetQryResult(mMain.Conn, "Select First 1 Narration from AcTransDetail order by TransID desc", Nothing)
        ' FindID runs before Modify so the record is loaded and shown before editing begins.
        If TransID <> 0 Then
            mCM.FindID(TransID)
            mCM.Modify()
        End If
        ' An expired installation can still browse and edit, but the New button is disabled and
        ' marked red.
        If mMain.Expired Then
            uba1("New").Enabled = False
            uba1("New").BackColor = Color.Red
        End If

    End Sub

    Private Sub mCM_AfterSave(ByVal e As CalmeZo.RowValueEventArgs) Handles mCM.AfterSave

        ' Existing detail rows are deleted first so a modified voucher does not keep its old lines
        ' next to the new ones. Both steps run in mCM.Trn.
        mMain.DeleteRecords("ACTRANSDETAIL", "TransID=" & mCM.ID, mCM.Trn)

        ' Debit is stored as a positive Amt and credit as a negative one. For example, a credit of
        ' 200 is stored as -200. The party's own line always has SubID and SrNo 1.
        mProc2.ExecuteImmediate(mMain.Conn, "Insert into AcTransDetail (TransID,SubID,SrNo,PartyID,Narration,Amt,REVFLAG) values (" & _
                                mCM.ID & ",1,1," & m_PartyID & "," & mMain.FmtFBStr(txtNarration.Text) & "," & (Val(txtDebit.Text) - Val(txtCredit.Text)) & ",'Y')", mCM.Trn)

        m_PrevNar = txtNarration.Text
        UpdateExpenseVoucher()
        mMain.IncVChCount()
    End Sub

    ''' <summary>
    ''' For an expenses party, adds one detail line per active partner, each holding that partner's
    ''' percentage share of the signed voucher amount.
    ''' </summary>
    Private Sub UpdateExpenseVoucher()
        Using oPY As CParty = New CParty(m_PartyID)
            If oPY.dRow("TypeID") = 3 Then ''Expenses
                Using dt As DataTable = New DataTable
                    Dim PPart As Decimal
                    Dim tAmt As Decimal = Val(txtDebit.Text) - Val(txtCredit.Text)
                    Dim PTot As Decimal
                    PTot = 0
                    ' Partner lines are numbered from 2, because v is raised before each insert
                    ' and 1 belongs to the party's own line.
                    Dim v As Int32 = 1
                    ' Only partners with status 'R' and a start date on or before the voucher date
                    ' take a share.
                    mProc2.FillTable(mMain.Conn, "Select Profit_Rate,PartyID from PartyMaster where TypeID=" & eTypes.Partner & " and Start_Date <= " & mMain.FmtFbDate(txtDate.Text) & " and Status='R'", dt, mCM.Trn)
                    For Each r As DataRow In dt.Rows
                        PPart = tAmt * r("Profit_Rate") / 100
                        PTot = PTot + PPart
                        v = v + 1
                        mProc2.ExecuteImmediate(mMain.Conn, "Insert into AcTransDetail (TransID,SubID,SrNo,PartyID,Narration,Amt,REVFLAG) values (" & mCM.ID & "," & v & "," & v & "," & r("PartyID") & "," & mMain.FmtFBStr(txtNarration.Text & " (" & txtParty.Text & ")") & "," & PPart & ",'Y')", mCM.Trn)
                    Next
                    ' The check compares the shares against the full amount. With 1000 and rates
                    ' 60 and 30, PTot is 900, so the warning shows. The lines are still saved.
                    If tAmt <> PTot Then
                        MsgBox("Check profit ratio of partners. It must sum to 100.000", MsgBoxStyle.Exclamation)
                    End If
                End Using
            End If
        End Using
    End Sub

    Private Sub mCM_BeforeDelete(ByRef e As CalmeZo.ValidationEventArgs) Handles mCM.BeforeDelete
        Dim mDate As DateTime

        ' Date checks run only when a date is entered. A failure to read the date or config inside
        ' the Try blocks skips that check silently.
        If txtDate.Text <> "" Then
            If Not (mMain.Cfg.DateValue("FreezeDate") Is Nothing) Then
                Try
                    mDate = m_DI1.Value
                    If mDate <= mMain.Cfg.DateValue("FreezeDate") Then
                        MsgBox("Data freezed.", MsgBoxStyle.Exclamation)
                        e.Cancel = True
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
            End If

            Try
                mDate = mMain.GetMaxDate
                ' The 7-day limit counts back from mMain.GetMaxDate, not from today. If that date
                ' is the 20th, an entry dated the 13th or earlier is refused while DeleteEnty7days
                ' is "1".
                Dim d As Date = mDate.AddDays(-7)
                If mMain.Cfg("DeleteEnty7days") = "1" Then
                    If m_DI1.Value <= d Then
                        MsgBox("You cannot delete entry older than 7 days.")
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try

        End If

        If m_MatchEntry Then
            MsgBox("Can't delete this voucher. It is inserted from Match/Cup.", MsgBoxStyle.Critical)
            e.Cancel = True
            Exit Sub
        End If

        ' As the last step, every delete must pass a login dialog in delete mode. Cancelling it
        ' vetoes the delete.
        Dim mZ As fLogin2 = New fLogin2
        mZ.DelMode = True
        If mZ.ShowDialog <> Windows.Forms.DialogResult.OK Then
            e.Cancel = True
        End If
        mZ.Dispose()
    End Sub

    ''' <summary>
    ''' Uses the same freeze-date and 7-day rules as BeforeDelete, keyed on ModifyEnty7days, plus
    ''' the match/cup block, but asks for no login.
    ''' </summary>
    Private Sub mCM_BeforeModify(ByVal e As CalmeZo.ValidationEventArgs) Handles mCM.BeforeModify
        Dim mDate As DateTime
        If txtDate.Text <> "" Then
            If Not (mMain.Cfg.DateValue("FreezeDate") Is Nothing) Then
                Try
                    mDate = m_DI1.Value
                    If mDate <= mMain.Cfg.DateValue("FreezeDate") Then
                        MsgBox("Data freezed.", MsgBoxStyle.Exclamation)
                        e.Cancel = True
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
            End If

            Try
                mDate = mMain.GetMaxDate
                Dim d As Date = mDate.AddDays(-7)
                If mMain.Cfg("ModifyEnty7days") = "1" Then
                    If m_DI1.Value <= d Then
                        MsgBox("You cannot modify entry older than 7 days.")
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
        If m_MatchEntry Then
            MsgBox("Can't modify this voucher. It is inserted from Match/Cup.", MsgBoxStyle.Critical)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub mCM_BeforeSave(ByVal e As CalmeZo.ValidationEventArgs) Handles mCM.BeforeSave
        Dim mDate As DateTime
        ' The date must parse exactly as dd/MM/yyyy. The parsed value in mDate is then used for
        ' the window check below.
        If (Not (Date.TryParseExact(txtDate.Text, "dd/MM/yyyy", Nothing, Globalization.DateTimeStyles.None, mDate))) Then
            MsgBox("Date  not specified.", MsgBoxStyle.Exclamation)
            txtDate.Focus()
            e.Cancel = True
            Exit Sub
        End If
        ' One of the two amounts must be nonzero. They are not checked for mutual exclusion here;
        ' the LostFocus handlers clear the opposite box instead.
        If Val(txtDebit.Text) = 0 And Val(txtCredit.Text) = 0 Then
            MsgBox("Amount not specified.", MsgBoxStyle.Exclamation)
            txtDebit.Focus()
            e.Cancel = True
            Exit Sub
        End If
        If m_PartyID = 0 Then
            MsgBox("Party not specified.", MsgBoxStyle.Exclamation)
            txtParty.Focus()
            e.Cancel = True
            Exit Sub
        End If
        ' Only new vouchers are limited to the range from 100 days before today up to today. Saved
        ' vouchers keep their dates.
        If mCM.NewMode() Then
            If mDate > Today.Date Then
                MsgBox("Date cannot be more than system date " & Today.ToString("dd-MMM-yyyy"), MsgBoxStyle.Exclamation)
                txtDate.Focus()
                e.Cancel = True
                Exit Sub
            End If
            If mDate < Today.AddDays(-100).Date Then
                MsgBox("Date cannot be less than date " & Today.AddDays(-100).ToString("dd-MMM-yyyy"), MsgBoxStyle.Exclamation)
                txtDate.Focus()
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Every save, new or modified, is also checked against the fixed earliest date in the
        ' code.
        If m_DI1.Value < #1/1/2020# Then
            MsgBox("Invalid Date.")
            txtDate.Focus()
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Only the detail lines are removed here, in mCM.Trn. The header row is left to CMaster2.
    ''' </summary>
    Private Sub mCM_DeleteRecord() Handles mCM.DeleteRecord
        mMain.DeleteRecords("ACTRANSDETAIL", "TransID=" & mCM.ID, mCM.Trn)
        mMain.IncVChCount()
    End Sub

    Private Sub mCM_NewClick() Handles mCM.NewClick
        txtDate.Text = Now.ToString("dd/MM/yyyy")
        txtNarration.Text = m_PrevNar

    End Sub

    ''' <summary>
    ''' MatchID and CupID are written as 0, so vouchers saved from this form are never flagged as
    ''' match entries by ShowValues.
    ''' </summary>
    Private Sub mCM_SaveValues(ByVal e As CalmeZo.RowValueEventArgs) Handles mCM.SaveValues
        With e.DataRow
            .Item("PartyID") = m_PartyID
            .Item("Book") = "J"
            .Item("TransSrc") = 1
            .Item("MatchID") = 0
            .Item("CupID") = 0
        End With
    End Sub

    Private Sub mCM_ShowValues(ByVal e As CalmeZo.RowValueEventArgs) Handles mCM.ShowValues

        ' eNullN is applied to both columns before they are compared with 0.
        If mProc2.eNullN(e.DataRow("MatchID")) <> 0 Or mProc2.eNullN(e.DataRow("CupID")) <> 0 Then
            m_MatchEntry = True
        Else
            m_MatchEntry = False
        End If

        Using dt As DataTable = New DataTable
            ' Only the party's own line (SubID 1) is read, so partner split lines never appear on
            ' screen. This read runs outside the transaction.
            mProc2.FillTable(mMain.Conn, "Select * from AcTransDetail where SubID=1 and TransID=" & mCM.ID, dt, Nothing)
            If dt.Rows.Count > 0 Then
                txtNarration.Text = dt.Rows(0).Item("Narration")
                ' Reverses the sign convention from AfterSave. An Amt of -200 shows as credit 200
                ' with debit blank.
                If dt.Rows(0).Item("Amt") > 0 Then
                    txtDebit.Text = dt.Rows(0).Item("Amt")
                    txtCredit.Text = ""
                Else
                    txtCredit.Text = 0 - dt.Rows(0).Item("Amt")
                    txtDebit.Text = ""
                End If

                m_PartyID = dt.Rows(0).Item("partyID")
                Using oPy As CParty = New CParty(m_PartyID)
                    txtParty.Text = oPy.dRow.Item("Party")
                    lblBalance.Text = mMain.FmtBal(oPy.Balance)
                End Using
                ' The date is filled only when a detail line exists. Otherwise the date box keeps
                ' its previous text.
                txtDate.Text = CDate(e.DataRow.Item("TransDate")).ToString("dd/MM/yyyy")

            Else
                txtNarration.Text = ""
                txtCredit.Text = ""
                txtDebit.Text = ""
            End If
        End Using
    End Sub



    Private Sub m_SGrid_RowSelected(ByVal e As CalmeZo.RowValueEventArgs) Handles m_SGrid.RowSelected
        ' The selected grid ID becomes the party used for saving and for the balance label.
        m_PartyID = m_SGrid.SelID
        ShowBalance()
    End Sub

    Private Sub txtDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.TextChanged
        Try
            ' Shows the entered date in long form. Any text that does not parse clears the label.
            lblDate.Text = Date.ParseExact(txtDate.Text, "dd/MM/yyyy", Nothing).ToString("dddd - MMMM d, yyyy")
        Catch ex As Exception
            lblDate.Text = ""
        End Try
    End Sub

    Private Sub ShowBalance()
        Using o As CParty = New CParty(m_PartyID)
            lblBalance.Text = mMain.FmtBal(o.Balance)
        End Using
    End Sub

    Private Sub txtDebit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCredit.KeyPress, txtDebit.KeyPress
        ' Key filtering is left to HandleNumKey; when it returns True the keystroke is dropped.
        e.Handled = mProc2.HandleNumKey(e.KeyChar)
    End Sub

    Private Sub txtDebit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDebit.LostFocus
        ' A positive debit clears the credit box so only one side holds a value, then moves focus
        ' to New for quick entry.
        If Val(txtDebit.Text) > 0 Then
            txtCredit.Text = ""
            uba1("New").Focus()
        End If
    End Sub

    Private Sub txtDebit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDebit.TextChanged
        mMain.HandleAmtChange(txtDebit)
    End Sub

    Private Sub txtCredit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCredit.LostFocus
        ' The counterpart of the debit handler: a positive credit clears the debit box, but focus
        ' stays where it moves next.
        If Val(txtCredit.Text) > 0 Then
            txtDebit.Text = ""
        End If
    End Sub

    Private Sub txtNarration_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration.KeyDown
        ' Up arrow jumps back to the party field.
        If e.KeyCode = Keys.Up Then
            txtParty.Focus()
        End If
    End Sub

    Private Sub txtCredit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCredit.TextChanged
        mMain.HandleAmtChange(txtCredit)
    End Sub

    Private Sub fVoucher_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        uba1("New").Focus()
    End Sub
End Class
