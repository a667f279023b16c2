' Shows a notice that a newer version, held in NewVer, is available, with Download and Close
' buttons. Download hides the buttons, shows a progress bar and hands the work to
' fMain.DownloadNewVersion. Escape closes the form.
Imports System.Windows.Forms
Public Class fDownloads

    Public NewVer As String

    Private Sub fDownloads_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mMain.SetFormColors(Me)

        With uba1
            .AddStdButton("Download")
            .AddStdButton("Close")
        End With

    End Sub

    Private Sub fDownloads_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' NewVer is read here in Shown, not in Load, so the caller must set it before the form is
        ' displayed.
        Me.lblNewVer.Text = "New Version " & NewVer & "  is Avaliable"

    End Sub

    Private Sub Download()

        uba1("Download").Visible = False
        uba1("Close").Visible = False
        ' The whole button bar is hidden so that the download cannot be started twice from this
        ' form.
        uba1.Visible = False

        ProgressBar1.Visible = True

        fMain.DownloadNewVersion()

    End Sub
    Private Sub fDownloads_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If

    End Sub
    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case Is = "Download"
                Download()
            Case Is = "Close"
                Me.Close()

        End Select
    End Sub

End Class
