''' <summary>
''' The "please wait" box that CBackup, CExport and the e-mail classes show while they work.
''' </summary>
Public Class fWait
    Private Sub fWait_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
    End Sub
End Class
