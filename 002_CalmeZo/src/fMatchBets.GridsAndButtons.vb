' Drives the match-bet screen's two grids and its buttons. Double-clicking a bet row or pressing
' Ctrl+M copies that row into the entry boxes through ModifyRec. Ctrl+U runs every non-deleted row
' through ModifyRec and then AddRec. Delete marks the selected transactions as deleted in
' MatchTrans and reloads the screen. Moving through Grid keeps PGrid's current row on the same
' party by matching Tags. Most actions depend on the shared m_Declared flag, and ModifyRec leaves
' m_TransID and m_PartyID set for the save that follows.
Partial Public Class fMatchBets
    Inherits System.Windows.Forms.Form

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        ' Users without the modify permission get neither the deleted-entry notice nor the prompt.
        If mMain.mUser.HasPerm("TMAT.M", True) = False Then Exit Sub

        ' Errors are swallowed here. A header double-click has RowIndex -1, so Grid.Rows(-1)
        ' throws; the prompt still appears, and ModifyRec(-1) then returns at its guard.
        Try
            ' A row whose rate cell Tag is "D" is treated as deleted and cannot be edited. The
            ' same test skips such rows in Ctrl+U.
            If Grid.Rows(e.RowIndex).Cells(2).Tag = "D" Then
                MsgBox("Deleted Entry.")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        If MsgBox("Do you want to modify selected record?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ModifyRec(e.RowIndex)
        End If
    End Sub

    Private Sub Grid_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellEnter
        SelectGParty(e.RowIndex)

    End Sub

    Private Sub SelectGParty(ByVal gRow As Integer)
        Dim thisID As Integer

        ' The party ID sits in the Tag of the party cell (column 1). Val turns an empty tag into
        ' 0.
        thisID = Val(Grid.Rows(gRow).Cells(1).Tag)

        ' Nothing is synced when PGrid has no current row, and the selection is left alone when
        ' PGrid is already on this party.
        If PGrid.CurrentRow IsNot Nothing Then
            If thisID = Val(PGrid.CurrentRow.Tag) Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' This is a linear scan, and the first PGrid row whose Tag equals the ID becomes current.
        ' If no row matches, PGrid stays where it was.
        For i As Integer = 0 To PGrid.Rows.Count - 1
            If eNullN(PGrid.Rows(i).Tag) = thisID Then
                PGrid.CurrentCell = PGrid.Rows(i).Cells(0)
                Exit For
            End If
        Next
    End Sub


    ''' <summary>
    ''' A row index of -1 comes from header clicks, so the method returns without touching the entry
    ''' boxes.
    ''' </summary>
    Private Sub ModifyRec(ByVal gRow As Integer)
        If gRow = -1 Then Exit Sub

        Using dt As New DataTable
            With Grid.Rows(gRow)


                txtSNo.Text = .Cells(0).Value
                txtParty.Text = .Cells(1).Value
                txtRate.Text = .Cells(2).Value
                ' Thousands separators are stripped, so a shown "1,500" is re-entered as "1500".
                txtAmount.Text = Replace(.Cells(3).Value, ",", "")
                txtLK.Text = .Cells(4).Value
                cmbTeam.Text = .Cells(5).Value
                ' The row Tag holds the transaction ID and the party cell Tag holds the party ID.
                ' In the Ctrl+U loop, AddRec runs straight after this with these values set.
                m_TransID = Val(.Tag)
                m_PartyID = Val(.Cells(1).Tag)
                txtParty.Focus()
                txtParty.SelectAll()
            End With
        End Using

    End Sub

    Private Sub m_SGrid_RowSelected(ByVal e As RowValueEventArgs) Handles m_SGrid.RowSelected
        ' Choosing a party in m_SGrid overrides the party ID loaded by ModifyRec.
        m_PartyID = m_SGrid.SelID

    End Sub

    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyDown
        ' Delete and Ctrl+M both need a current row and an undeclared match.
        If e.KeyCode = Keys.Delete Then
            If Grid.CurrentRow IsNot Nothing And m_Declared = False Then
                DeleteRow()
            End If
        ElseIf e.KeyCode = Keys.M And e.Control = True Then
            If Grid.CurrentRow IsNot Nothing And m_Declared = False Then
                ' Ctrl+M does nothing unless OLStatus is "U". It sets m_DontUpdateEdStatus before
                ' loading the row and then puts the cursor in the amount box.
                If mMain.mRegInfo.OLStatus = "U" Then
                    m_DontUpdateEdStatus = True
                    ModifyRec(Grid.CurrentRow.Index)
                    txtAmount.SelectAll()
                    txtAmount.Focus()
                End If
            End If
        ElseIf e.KeyCode = Keys.U And e.Control = True Then
            If mMain.mUser.HasPerm("TMAT.M", True) = False Then Exit Sub
            If m_Declared = True Then Exit Sub

            ' DefaultButton2 makes No the default answer, because this edits every bet.
            If MsgBox("Do you want modify / update all bets ?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' m_CtrlU stays True for the whole loop and is cleared once the loop ends.
                m_CtrlU = True
                For i As Integer = 0 To Grid.Rows.Count - 1
                    Dim gr As DataGridViewRow

                    If Grid.Rows(i).Cells(2).Tag <> "D" Then
                        gr = Grid.Rows(i)
                        ' The current cell follows each row being processed. DoEvents lets the
                        ' grid and boxes repaint between steps.
                        Grid.CurrentCell = gr.Cells(2)
                        Application.DoEvents()
                        ModifyRec(i)
                        Application.DoEvents()
                        ' The first AddRec that returns False stops the loop. Rows before it stay
                        ' saved, and rows after it are not processed.
                        If AddRec() = False Then
                            Exit For
                        Else
                            Application.DoEvents()
                        End If

                    End If
                Next

                m_CtrlU = False

            End If
        End If
    End Sub


    Private Sub DeleteRow()
        If mMain.mUser.HasPerm("TMAT.D", True) = False Then Exit Sub

        Dim idx As Integer

        ' The confirmation defaults to No.
        If MsgBox("Are you sure to delete this row?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, "Delete Row") = MsgBoxResult.No Then Exit Sub

        If Grid.SelectedRows.Count > 1 Then
            If MsgBox("You have selected multiple rows for deletion. All rows will be deleted. Do you want to delete?", MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        End If

        ' Each selected row's TransID comes from its Tag. That row is soft-deleted: Status becomes
        ' 'D', all six amounts become 0 and RevFlag becomes 'Y', but the record stays in
        ' MatchTrans.
        For i As Integer = Grid.SelectedRows.Count - 1 To 0 Step -1
            idx = Grid.SelectedRows(i).Index

            ExecuteImmediate(mMain.Conn, "Update MatchTrans Set Status='D',Amt1=0,Amt2=0,Amt3=0,Amt1_Show=0,Amt2_Show=0,Amt3_Show=0,RevFlag='Y' " & _
                             "where TransID=" & Val(Grid.Rows(idx).Tag), Nothing)
        Next

        Dim gridRow As Integer
        ' The row index is kept before the reload so the cursor returns to the same position
        ' afterwards.
        gridRow = Grid.CurrentCell.RowIndex
        ClearData()
        LoadMatchBets()
        txtRate.Focus()
        Grid.CurrentCell = Grid.Rows(gridRow).Cells(0)

    End Sub

    Private Sub cmbDay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDay.SelectedIndexChanged
        ' The day change reloads the bets only while the day list is shown.
        If cmbDay.Visible = True Then
            ClearData()
            LoadMatchBets()
            txtRate.Focus()
        End If
    End Sub

    Private Sub PGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PGrid.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub

        With New fBetDetails
            .MatchID = m_MatchID
            ' The party ID comes from the PGrid row Tag. The details form opens in match mode as
            ' an MDI child.
            .PartyID = CInt(PGrid.Rows(e.RowIndex).Tag)
            .BetMode = fBetDetails.enBetMode.Match
            .MdiParent = fMain
            .Show()
        End With
    End Sub

    Private Sub btnDeclare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeclare.Click
        ' An expired licence blocks both declaring and undeclaring and turns the button red.
        If mMain.Expired = True Then
            btnDeclare.BackColor = Color.Red
            MsgBox("CBM is expired " & vbCrLf & "Contact your software dealer to renew CBM", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' m_Declared chooses between the undeclare and declare paths.
        If m_Declared = True Then
            Dim val As Date?
            Dim sqlLastMatchDay, result As String
            Dim lastMatchDay As Date

            val = mMain.Cfg.DateValue("FreezeDate")
            ' A match dated on or before FreezeDate cannot be undeclared. For example, a freeze on
            ' the 10th blocks a match dated the 10th.
            If val IsNot Nothing AndAlso MatchTrans.MatchDate <= val Then
                MsgBox("Data freezed.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' With StopUndeclareOld set to "1", only today's match can be undeclared. If any match
            ' is dated after today, the system date is taken as wrong. An empty result skips the
            ' check.
            If mMain.Cfg("StopUndeclareOld") = "1" Then
                If MatchTrans.MatchDate = Date.Today Then
                    sqlLastMatchDay = "SELECT MAX(MATCHDATE) FROM MATCHMAIN"
                    result = GetQryResult(mMain.Conn, sqlLastMatchDay, Nothing)
                    If Not String.IsNullOrEmpty(result) Then
                        lastMatchDay = CDate(result)
                        If lastMatchDay > Date.Today Then
                            MsgBox("Invalid system date. System date cannot be less than " & lastMatchDay.ToString("dd/MM/yyyy"), MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    End If
                Else
                    MsgBox("Only current date match can be undeclared.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If

            If MsgBox("Do you want to undeclare this match?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' After undeclaring, the bets are reloaded so the grid shows the new state.
                UndeclareMatch(True)
                LoadMatchBets()
            End If
        Else
            If MsgBox("Do you want to declare this match?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                ' The limit chart is hidden before the match is declared.
                MatchTrans.HideLimitChart()
                If GetQryResultN(mMain.Conn, "SELECT WIN_TEAM FROM MATCHMAIN WHERE MATCHID=" & m_MatchID, Nothing) = 0 Then
                End If

                DeclareMatch()

                LoadMatchBets()

            End If
        End If
    End Sub

    Private Sub Grids_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseClick, PGrid.MouseClick
        ' A right-click on either grid is passed, with its coordinates, to the shared grid
        ' handler.
        If e.Button = Windows.Forms.MouseButtons.Right Then mMain.HandleGridRightClick(CType(sender, DataGridView), e.X, e.Y)
    End Sub

    Private Sub btnPartySummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPartySummary.Click
        Dim f As New fPMSummary
        f.MatchID = m_MatchID
        f.MdiParent = fMain
        f.Show()
    End Sub

    Private Sub btnTallyBook_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTallyBook.Click
        Dim f As New fMatchBook
        ' The tally book gets a CMatch built from the current match ID.
        f.Match = New CMatch(m_MatchID)
        f.MdiParent = fMain
        f.Show()
    End Sub

    Private Sub BtnEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEmail.Click
        EMailGrid("Match Bets", Grid)
    End Sub

    Private Sub BtnEmail2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEmail2.Click
        EMailGrid("Party Book", PGrid)
    End Sub

    ''' <summary>
    ''' Exports the grid and offers to mail it, as the report screens do.
    ''' </summary>
    Private Sub EMailGrid(ByVal Title As String, ByVal G As DataGridView)
        Dim Exp As New CExport
        Exp.Title = Title
        ' Title1 names both teams. Title2 stamps the current time in 12-hour form with AM/PM, and
        ' the mail subject repeats the title.
        Exp.Title1 = lblTeamName1.Text & " vs. " & lblTeamName2.Text
        Exp.Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        Exp.Subject = Exp.Title
        Exp.Export(G)
    End Sub
End Class
