''' <summary>
''' Match master over MATCHMAIN (rights TMAT): date, the two teams, match type, ground and country.
''' Each match keeps its MCOUNTER row (match id, match date), as cUpdateDB seeds it, for
''' fMatchLedger.
''' </summary>
Public Class fMatch
    Public FI As CFormInfo
    Private WithEvents mCM As CMaster2
    Private mDI1 As CDateInput

    Private Sub fMatch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fMatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not mUser.HasPerm("TMAT.V", True) Then Me.Close() : Exit Sub
        FI = New CFormInfo(Me.Text, Me)

        ' Teams as fTeam lists them (TeamID 201 is DRAW).
        FillListControl(Conn, "Select TeamName,TeamID from TeamMaster where TeamID>1000 order by TeamName", cmbTeam1)
        FillListControl(Conn, "Select TeamName,TeamID from TeamMaster where TeamID>1000 order by TeamName", cmbTeam2)
        ' Index + 1 is MatchType, as CMatch.MatchType reads it.
        cmbMatchType.Items.AddRange(New Object() {"One Day", "Twenty-20", "Test Match", "T-10"})
        mDI1 = New CDateInput(txtDate)

        mCM = New CMaster2
        With mCM
            .Conn = Conn
            .FocusCtrl = txtDate
            .HasRGrid = True
            .QryOrder = "MatchID"
            .PermType = "TMAT"
            .Init(Me, "MatchMain", "MatchID", "MatchName", fSearch.SearchTypes.Matches)
        End With
    End Sub

    Private Sub mCM_NewClick() Handles mCM.NewClick
        txtDate.Text = Now.ToString("dd/MM/yyyy")
        cmbMatchType.SelectedIndex = 0
    End Sub

    Private Sub mCM_BeforeSave(ByVal e As ValidationEventArgs) Handles mCM.BeforeSave
        If Not Date.TryParseExact(txtDate.Text, "dd/MM/yyyy", Nothing, Globalization.DateTimeStyles.None, Nothing) Then
            MsgBox("Please enter match date (dd/mm/yyyy)", MsgBoxStyle.Exclamation)
            txtDate.Focus() : e.Cancel = True : Exit Sub
        End If
        If cmbTeam1.SelectedItem Is Nothing Then
            MsgBox("Please select Team 1", MsgBoxStyle.Exclamation)
            cmbTeam1.Focus() : e.Cancel = True : Exit Sub
        End If
        If cmbTeam2.SelectedItem Is Nothing OrElse cmbTeam2.SelectedIndex = cmbTeam1.SelectedIndex Then
            MsgBox("Please select a different Team 2", MsgBoxStyle.Exclamation)
            cmbTeam2.Focus() : e.Cancel = True : Exit Sub
        End If
        If cmbMatchType.SelectedIndex < 0 Then
            MsgBox("Please select Match Type", MsgBoxStyle.Exclamation)
            cmbMatchType.Focus() : e.Cancel = True : Exit Sub
        End If
    End Sub

    Private Sub mCM_SaveValues(ByVal e As RowValueEventArgs) Handles mCM.SaveValues
        With e.DataRow
            .Item("MatchDate") = Date.ParseExact(txtDate.Text, "dd/MM/yyyy", Nothing)
            .Item("Team1") = cmbTeam1.SelectedItem.ItemData
            .Item("Team2") = cmbTeam2.SelectedItem.ItemData
            .Item("MatchType") = cmbMatchType.SelectedIndex + 1
            ' The name CMatch.MatchName gives, kept for the reports that read MATCHNAME.
            .Item("MatchName") = cmbTeam1.Text & " vs. " & cmbTeam2.Text & "  -  " & cmbMatchType.Text
            ' A new match is not declared; declaring (fMatchBets) sets these.
            If IsDBNull(.Item("Declared")) Then .Item("Declared") = "N"
            If IsDBNull(.Item("Abandon")) Then .Item("Abandon") = "N"
            ' DeclareDate (not null, the date of the match's vouchers) follows the match date until
            ' the match is declared, as cUpdateDB sets it for the matches it finds.
            If .Item("Declared") <> "Y" Then .Item("DeclareDate") = .Item("MatchDate")
        End With
        ' The match's MCOUNTER row, in the save's own transaction (SaveValues runs before the
        ' commit; AfterSave after it).
        DeleteRecords("MCOUNTER", "TID=" & mCM.ID, mCM.Trn)
        Using Cmd As New FbCommand("INSERT INTO MCOUNTER (TID,TDATE) VALUES (@TID,@TDATE)", Conn, mCM.Trn)
            Cmd.Parameters.AddWithValue("@TID", mCM.ID)
            Cmd.Parameters.AddWithValue("@TDATE", e.DataRow("MatchDate"))
            Cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub mCM_ShowValues(ByVal e As RowValueEventArgs) Handles mCM.ShowValues
        With e.DataRow
            txtDate.Text = If(IsDBNull(.Item("MatchDate")), "", CDate(.Item("MatchDate")).ToString("dd/MM/yyyy"))
            FindComboItemData(cmbTeam1, eNullN(.Item("Team1")), True)
            FindComboItemData(cmbTeam2, eNullN(.Item("Team2")), True)
            cmbMatchType.SelectedIndex = eNullN(.Item("MatchType")) - 1
        End With
    End Sub

    Private Sub mCM_BeforeDelete(ByRef e As ValidationEventArgs) Handles mCM.BeforeDelete
        Using Cmd As New FbCommand("Select (Select Count(*) from MatchTrans where MatchID=@M)+(Select Count(*) from SessionTrans where MatchID=@S) from RDB$DATABASE", Conn)
            Cmd.Parameters.AddWithValue("@M", mCM.ID)
            Cmd.Parameters.AddWithValue("@S", mCM.ID)
            If Cmd.ExecuteScalar() > 0 Then
                MsgBox("Bets found for this match. You cannot delete it.", MsgBoxStyle.Exclamation)
                e.Cancel = True
            End If
        End Using
    End Sub

    Private Sub mCM_DeleteRecord() Handles mCM.DeleteRecord
        DeleteRecords("MCOUNTER", "TID=" & mCM.ID, mCM.Trn)
    End Sub
End Class
