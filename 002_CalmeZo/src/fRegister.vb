' Collects a party name, scratch key and reference, checks them locally, then passes them to
' mMain.mRegInfo, which validates the key and saves the registration on success. When the form is
' shown, and each time focus leaves the party field, an asynchronous request asks the portal's
' checkname page whether the name exists. The completion handler then updates an indicator image
' and RegNameOK.
Imports System.Windows.Forms.Form
Imports System.Net
Imports NetServ.Net.Json
Imports FirebirdSql.Data.FirebirdClient

Public Class fRegister
    Private WithEvents wc1 As CWebClient
    Private WithEvents wc As WebClient
    Private WithEvents wcNetStatus As CWebClient
    ''' <summary>
    ''' Set False on load; afterwards only the download handler changes it.
    ''' </summary>
    Dim RegNameOK As Boolean


    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If String.IsNullOrEmpty(txtParty.Text) Then
            MsgBox("Enter party name.", MsgBoxStyle.Exclamation)
            txtParty.Focus()
            Exit Sub
        End If

        If String.IsNullOrEmpty(txtScratchKey.Text) Then
            MsgBox("Enter scratch key.", MsgBoxStyle.Exclamation)
            txtScratchKey.Focus()
            Exit Sub
        End If

        ' Only a minimum length is enforced here, so longer input or non-digit characters pass
        ' this check.
        If txtScratchKey.Text.Length < 8 Then
            MsgBox("Scratch key must be of 8 digits", MsgBoxStyle.Exclamation)
            txtScratchKey.Focus()
            Exit Sub
        End If

        With mMain.mRegInfo
            .Company = txtParty.Text
            .ScratchKey = txtScratchKey.Text
            .Reference = txtRefName.Text
            .CompID = ""

            Try
                ' Both CheckScratchKey and RegOK must be True before the info is saved and the
                ' form closes; otherwise the same message shows and the form stays open.
                If .CheckScratchKey = True Then
                    If .RegOK = True Then
                        MsgBox("Activation successful.", MsgBoxStyle.Information)
                        .SaveRegInfo()
                        Me.Close()

                    Else
                        MsgBox("Entered scratch key cannot be validated.", MsgBoxStyle.Critical)
                    End If
                Else
                    MsgBox("Entered scratch key cannot be validated.", MsgBoxStyle.Critical)
                End If
            Catch ex As Exception
                ' Any exception from the check is shown and leaves the form open with nothing
                ' saved.
                MsgBox(ex.Message)
                Exit Sub
            End Try
        End With
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub txtParty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtParty.KeyPress
        ' Replacing each typed character with its uppercase form keeps keyboard entry uppercase.
        e.KeyChar = e.KeyChar.ToString.ToUpper
    End Sub

    Private Sub fRegister_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call mMain.SetFormColors(Me)

        With mMain.mRegInfo
            txtSoftKey.Text = .SoftKey
            txtParty.Text = .Company
        End With

        wc1 = New CWebClient
        wcNetStatus = New CWebClient()
        wcNetStatus.TimeOut = 3000
        RegNameOK = False
        ' Disabling this check lets handlers update controls without marshalling calls to the UI
        ' thread.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        txtParty.Focus()
    End Sub

    Private Sub fRegister_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim p1 As String
        Dim url As String

        Try
            ' A WebClient cannot run two async downloads at once, so any pending lookup is
            ' cancelled first.
            If wc1.IsBusy = True Then
                wc1.CancelAsync()
            End If
            p1 = txtParty.Text.ToUpper
            If mMain.App_Portal Is Nothing Then
                Call mMain.GetAppPortal()
            End If
            ' EscapeDataString keeps the name intact in the query; for example, "AB & CO" becomes
            ' AB%20%26%20CO.
            url = mMain.App_Portal & "/ereg/checkname.php?name=" & Uri.EscapeDataString(p1) & "&app=CBM"
            wc1.DownloadStringAsync(New Uri(url))
        Catch ex As Exception
            ' Lookup failures, such as a bad portal URL, are ignored silently and the indicator
            ' stays hidden.
            Exit Sub
        End Try


    End Sub

    Private Sub txtRefName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRefName.KeyPress
        e.KeyChar = e.KeyChar.ToString.ToUpper
    End Sub

    ''' <summary>
    ''' Repeats the Shown lookup so the indicator follows edits to the party name.
    ''' </summary>
    Private Sub txtParty_Leave(sender As Object, e As EventArgs) Handles txtParty.Leave
        Dim p1 As String
        Dim url As String
        Try
            If wc1.IsBusy = True Then
                wc1.CancelAsync()
            End If
            p1 = txtParty.Text.ToUpper
            If mMain.App_Portal Is Nothing Then
                Call mMain.GetAppPortal()
            End If
            url = mMain.App_Portal & "/ereg/checkname.php?name=" & Uri.EscapeDataString(p1) & "&app=CBM"
            wc1.DownloadStringAsync(New Uri(url))
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub wc1_DownloadStringCompleted(sender As Object, e As System.Net.DownloadStringCompletedEventArgs) Handles wc1.DownloadStringCompleted
        ' Cancelled or failed lookups leave the indicator and RegNameOK unchanged.
        If e.Cancelled OrElse e.Error IsNot Nothing Then
            Exit Sub
        End If
        ' Only the exact reply "ok:found" marks the name as taken; any other reply, including
        ' empty, counts as available.
        If e.Result = "ok:found" Then
            picValidName.Image = My.Resources.off
            RegNameOK = False
        Else
            picValidName.Image = My.Resources._on
            RegNameOK = True
        End If
        picValidName.Visible = True
    End Sub
End Class
