''' <summary>
''' Shows the registration or demo status, install path, version and a disclaimer, and makes the
''' user accept it or quit. Status comes from mRegInfo, Cfg and a shared Expired flag that this form
''' also writes. "Agree" closes only this form; "Close" ends the whole process.
''' </summary>
Public Class fDisclaimer

    Private Sub fDisclaimer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With uba1
            .AddStdButton("Agree")
            .AddStdButton("Close")
        End With

        If mRegInfo.RegOK Then ' Get Registered 
            ' Whole days from today to the expiry date, negative once the date has passed; an
            ' expiry ten days ahead gives 10, as does the TimeSpan used in the label below.
            Daysleft = DateDiff(DateInterval.Day, Now.Date, mRegInfo.ExpiryDate)
            lblRegister.Text = "Register To: " & mRegInfo.Company
            lblDaysLeft.Text = "Days Left : [ Days " & (mRegInfo.ExpiryDate - Now.Date).Days & " ]"

            ' Stores the expiry state in the shared Expired flag so code outside this form can see
            ' it.
            If mRegInfo.Expired Then
                Expired = True
                lblDaysLeft.Text = "[ Expired ]"
                lblDaysLeft.BackColor = Color.FromArgb(234, 50, 137)
                lblRegister.BackColor = Color.FromArgb(234, 50, 137)
                lblRegister.ForeColor = Color.White
                lblDaysLeft.ForeColor = Color.White
            Else
                Expired = False
            End If

        ElseIf mRegInfo.Demo Then '' Get Not Register But use Demo 
            lblRegister.Text = "Register To : [ Demo Version ]"
            lblRegister.Text = "[ Demo Version ]"
            lblDaysLeft.Text = "Days Left : [ - ]"
            ' Expired is only read here, so it holds whatever value it had before this form
            ' loaded.
            If Expired Then
                lblRegister.Text = "[ Demo Version Expired ]"
                lblRegister.BackColor = Color.FromArgb(234, 50, 137)
                lblDaysLeft.Text = "Days Left : [ Expired ]"
                lblDaysLeft.BackColor = Color.FromArgb(234, 50, 137)

            End If
            ' Val takes the leading number of the "DD" setting and gives 0 if there is none; a
            ' value of 101 or more marks the demo expired.
            If CInt(Val(Cfg("DD"))) > 100 Then
                lblRegister.Text = "Register To : [ Demo Version Expired ]"
                lblDaysLeft.Text = "Days Left : [ Expired ]"
                lblDaysLeft.BackColor = Color.FromArgb(234, 50, 137)
                lblRegister.BackColor = Color.FromArgb(234, 50, 137)
                Expired = True
            End If
        End If

        lblPath.Text = "Path : " & System.Windows.Forms.Application.StartupPath
        lblVer.Text = "Version Info : " & CDec(Val(System.Windows.Forms.Application.ProductVersion)).ToString("#0.000")

        lbl.Text = "This Software is not gambling operator, or a gambling software " & _
         "of any kind. We are simply here to provide information about accounts only." & vbNewLine & vbNewLine & _
         "Although it Is the responsibility Of all users Of this Software To check current " & _
         "local laws In their own area Or country before Using this Software. It Is your " & _
         "responsibility To know And follow your local laws In place." & vbNewLine & vbNewLine & _
         "Our Software Is here To provide accounts related only And should be used As that " & _
         "And Nothing more." & vbNewLine & vbNewLine & _
          "I have read and agree to the Disclaimer and terms."
    End Sub
    Private Sub NoAgree()
        ' Ends the process at once instead of returning to the caller, so declining stops the
        ' application.
        Environment.Exit(0)
    End Sub

    Private Sub Agree()

        Me.Close()

    End Sub


    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        ' The keys match the button captions added in Load.
        Select Case e.Key

            Case "Agree"
                Agree()
            Case "Close"
                NoAgree()

        End Select
    End Sub

    Private Sub uba1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uba1.Load

    End Sub

    Private Sub lblRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRegister.Click
        ' The labels are set only in Load, so they are not refreshed after this dialog closes.
        fRegister.ShowDialog()
    End Sub
End Class
