' Runs a backup from a form and can mail the resulting file. A toolbar click calls Backup, which
' checks the address when mailing is ticked and saves it to the config and the current user's
' registry. It then runs CBackup.AutoBackup, shows the file size and, if asked, sends the file
' through the shared MailBackup. Load fills the address from the config, but a non-empty EMail
' property set before showing takes precedence.
Imports System.IO

Public Class fBackup
    Inherits System.Windows.Forms.Form

    Dim BackupFile As String
    Public FI As CFormInfo
    Property EMail As String
    Property Attachments As String
    Property Message As String
    Property Subject As String
    Property Username As String
    Property Password As String

    Private Sub Backup()
        Dim bSuccess As Boolean = False
        If chkmail.Checked Then
            If txtEMail.Text.Length = 0 Then
                MsgBox("Please enter E-Mail ID", MsgBoxStyle.Exclamation)
                txtEMail.Focus()
                Exit Sub
            ElseIf Not txtEMail.Text.Contains("@") Or Not txtEMail.Text.Contains(".") Then
                MsgBox("Please enter valid E-Mail ID", MsgBoxStyle.Exclamation)
                txtEMail.Focus()
                Exit Sub
            End If
        End If
        lblStatus.Text = "Taking backup ..."
        lblStatus.Visible = True
        ' Addresses longer than 50 characters are saved to the config as empty, while the registry
        ' write below still stores the full text.
        If txtEMail.Text.Length <= 50 Then mMain.Cfg.Item("EMail-SendTo") = txtEMail.Text Else mMain.Cfg.Item("EMail-SendTo") = ""

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\ZENREMEX", "BackupMailTo", txtEMail.Text)

        Dim oBack As New CBackup
        oBack.ShowWait = False
        ' Success is read afterwards from BackupComplete and BackupFile rather than from a return
        ' value.
        oBack.AutoBackup(True, 0)
        If oBack.BackupComplete Then
            bSuccess = True
            BackupFile = oBack.BackupFile
            Dim fInfo As New FileInfo(BackupFile)
            ' Integer division truncates, so a 1,572,864-byte file shows as 1 MB and anything
            ' under 1 MB shows 0 MB.
            lblSize.Text = "Backup file size : " & fInfo.Length \ (1024 * 1024) & " MB"
            lblSize.Visible = True
            If chkmail.Checked Then
                lblStatus.Text = "Backup complete ... Sending e-mail"
                uba1.Item("Backup").Enabled = False
                uba1.Item("Backup").Enabled = False
                ' If the send fails, the form closes right after the message box, and the success
                ' message is never shown.
                If MailBackup(txtEMail.Text, BackupFile) Then
                    bSuccess = True
                Else
                    MsgBox("Can't send mail", MsgBoxStyle.Exclamation)
                    bSuccess = False
                    Me.Close()
                End If
            End If
        Else
            MsgBox("Backup not complete.", MsgBoxStyle.Exclamation)
            bSuccess = False
        End If
        oBack = Nothing
        lblStatus.Text = "Backup complete ..."
        ' The form stays open only when the backup did not succeed, and then the status and size
        ' labels are hidden again.
        If bSuccess Then
            MsgBox("Backup complete", MsgBoxStyle.Information)
            Me.Close()
        End If
        lblStatus.Visible = False
        lblSize.Visible = False
    End Sub

    ''' <summary>
    ''' Mails the backup file with no message boxes; fMain.AutoBackupGMail sends through here too.
    ''' </summary>
    Public Shared Function MailBackup(ByVal EMailTo As String, ByVal BackupFile As String) As Boolean
        Dim cm As New CEMailCDO
        cm.NoMsg = True
        cm.EMailTo = EMailTo
        ' Without a registered company the subject gets a "Demo" prefix; otherwise it carries the
        ' company name and a BACKUP tag, followed by a 12-hour time with AM/PM.
        If String.IsNullOrEmpty(mRegInfo.Company) Then
            cm.Subject = "Demo : " & Now.ToString("dd-MMM-yy hh:mm tt")
        Else
            cm.Subject = "(" & mRegInfo.Company & ")(BACKUP) : " & Now.ToString("dd-MMM-yy hh:mm tt")
        End If
        If Not String.IsNullOrEmpty(CompCode) Then cm.Subject &= " - Code : " & CompCode
        cm.AttachmentFile = BackupFile
        Return cm.SendMail
    End Function

    Private Sub fBackup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form, and Handled marks the key as used.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fBackup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mMain.SetFormColors(Me)

        txtEMail.Text = mMain.Cfg.Item("EMail-SendTo")
        With Me.uba1
            .AddStdButton("Backup")
            .AddStdButton("Close")
        End With
        If Not String.IsNullOrEmpty(EMail) Then txtEMail.Text = EMail
    End Sub
    Private Sub txtEMail_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEMail.KeyPress
        ' Lowercases each character as it is typed.
        e.KeyChar = Char.ToLower(e.KeyChar)
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            ' The keys match the names given to AddStdButton in Load.
            Case "Backup" : Backup()
            Case "Close"
                Me.Close()
        End Select
    End Sub
End Class
