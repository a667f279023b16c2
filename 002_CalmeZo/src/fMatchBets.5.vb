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

End Class
