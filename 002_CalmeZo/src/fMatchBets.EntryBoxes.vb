Partial Public Class fMatchBets
  Inherits System.Windows.Forms.Form

  Private Sub ClearData()
    txtSNo.Text = ""
    txtParty.Text = ""
    cmbTeam.Text = ""
    m_PartyID = 0
    lblPartyT.Text = "Party"
  End Sub

  Private Sub txtRate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRate.KeyPress
    e.Handled = HandleNumKey(e.KeyChar)
  End Sub
  Private Sub txtRate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.LostFocus
    ' Val reads only the leading number, so "1.5x" becomes "1.5000" and text with no number
    ' becomes "0.0000".
    txtRate.Text = Val(txtRate.Text).ToString("#0.0000")
  End Sub
  Private Sub txtLK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLK.KeyPress
    ' Enter (character 13) leaves the side unchanged.
    If Asc(e.KeyChar) <> Keys.Enter Then
      If e.KeyChar = " " Then
        If txtLK.Text = "L" Then
          txtLK.Text = "K"
        Else
          txtLK.Text = "L"
        End If
      Else
        If e.KeyChar.ToString.ToUpper = "K" Then
          txtLK.Text = "K"
        Else
          txtLK.Text = "L"
        End If
      End If
      ' Puts the caret after the single letter.
      txtLK.SelectionStart = 2
    End If
    ' Every key is swallowed, so the box only ever holds L or K; any key other than space or K,
    ' Backspace included, sets L.
    e.Handled = True
  End Sub
  Private Sub txtAmount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.LostFocus
    txtAmount.Text = FmtAmt(Val(txtAmount.Text))
  End Sub

  Private Sub CalcTotals()
    CalcTotals2(True)
    CalcTotals2(False)
  End Sub

  Private Sub EntryBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.GotFocus, txtAmount.GotFocus, txtLK.GotFocus, txtParty.GotFocus
    ' What is typed replaces the box's text.
    CType(sender, TextBox).SelectAll()
  End Sub

  Private Sub EntryBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRate.KeyDown, txtAmount.KeyDown, txtLK.KeyDown, txtParty.KeyDown
    ' While the party list is open, Up and Down move in the list (CSearchGrid).
    If SGrid1.Visible Then Exit Sub
    ' Up goes back to the previous box, Down to the bets, where Delete and Ctrl+M work.
    If e.KeyCode = Keys.Up Then
      SelectNextControl(CType(sender, Control), False, True, True, True)
      e.Handled = True
    ElseIf e.KeyCode = Keys.Down Then
      Grid.Focus()
      e.Handled = True
    End If
  End Sub

  Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
    mMain.HandleAmtChange(txtAmount)
  End Sub

  Private Sub txtParty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.TextChanged
    ' Changed text no longer names the picked party. Picking from the list sets the text first and
    ' m_PartyID after it, as ModifyRec does.
    m_PartyID = 0
  End Sub

  Private Sub txtParty_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtParty.Validating
    ' A name typed in full, without picking it from the list, is taken when the list holds it.
    If m_PartyID <> 0 OrElse txtParty.Text = "" Then Exit Sub
    For Each r As DataRow In m_SGrid.DataTable1.Rows
      If String.Compare(r(0), txtParty.Text, True) = 0 Then
        m_PartyID = r(1)
        Exit For
      End If
    Next
  End Sub

  Private Sub chkCutting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCutting.CheckedChanged
    CalcTotals()
  End Sub

  Private Sub cmbBookNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBookNo.SelectedIndexChanged
    ' As for cmbDay, a change made while the combo is hidden (LoadMatch) is left to LoadMatchBets.
    If cmbBookNo.Visible Then CalcTotals()
  End Sub

End Class
