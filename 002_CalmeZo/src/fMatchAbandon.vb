''' <summary>
''' A modal dialog that copies four checkbox states into public Boolean properties when OK is
''' clicked, then returns OK; the caller should read those properties only after an OK result.
''' </summary>
Public Class fMatchAbandon

  Public Property Session() As Boolean
  Public Property Player() As Boolean
  Public Property Khadda() As Boolean
  Public Property Meter() As Boolean

  Private Sub fConfig_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' Cancel never writes the properties, so they keep earlier values (False by default).
    Session = chkSessionBets.Checked
    Player = chkPlayerBets.Checked
    Khadda = chkKhaddaBets.Checked
    Meter = chkMeterBets.Checked

    ' On a modal form, setting DialogResult closes it, so no Close call is needed.
    Me.DialogResult = Windows.Forms.DialogResult.OK
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub fMatchAbandon_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

  End Sub
End Class
