''' <summary>
''' A modal dialog that asks for one date or a date range, each typed into a text box wrapped by
''' CDateInput and mirrored by a month calendar. Callers set Date1, Date2 and SingleDate before
''' showing it. Load fills the inputs from those fields, or from defaults when a field is
''' Date.MinValue. In single-date mode it hides the second set of controls. Choosing Ok copies the
''' inputs back into Date1 and Date2 and returns DialogResult.OK. Every other way out leaves both
''' fields untouched.
''' </summary>
Public Class fGetDate

    Public Date1 As Date
    Public Date2 As Date
    Public SingleDate As Boolean

    Dim DI1 As CDateInput
    Dim DI2 As CDateInput

    Private Sub fGetDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        SetFormColors(Me)

        With uba1
            .AddStdButton("Ok")
            .AddStdButton("Cancle")
        End With

        DI1 = New CDateInput(txtDate1)

        If SingleDate Then

            ' Date.MinValue means the caller left Date1 unset, so it falls back to the current
            ' date and time.
            If Date1 <> Date.MinValue Then
                DI1.Value = Date1
            Else
                DI1.Value = Now()
            End If

            Label2.Visible = False
            txtDate2.Visible = False
            cal2.Visible = False
        Else

            ' DI2 is created only in range mode, which is why OK() reads it only when SingleDate
            ' is False.
            DI2 = New CDateInput(txtDate2)

            If Date1 <> Date.MinValue Then
                DI1.Value = Date1
            Else
                ' An unset range start defaults to 1 April 2009.
                DI1.Value = DateSerial(2009, 4, 1)
            End If

            If Date2 <> Date.MinValue Then
                DI2.Value = Date2
            Else
                DI2.Value = Now()
            End If

        End If

    End Sub

    Private Sub OK()
        Date1 = DI1.Value
        If Not SingleDate Then Date2 = DI2.Value
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles cal1.DateChanged
        DI1.Value = e.Start
    End Sub

    Private Sub cal2_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles cal2.DateChanged
        DI2.Value = e.Start
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtDate1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate1.TextChanged
        ' Only a valid entry moves the calendar, so partly typed text keeps the previous
        ' selection.
        If DI1.IsValid Then cal1.SetSelectionRange(DI1.Value, DI1.Value)
    End Sub

    Private Sub txtDate2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate2.TextChanged
        If DI2.IsValid Then cal2.SetSelectionRange(DI2.Value, DI2.Value)
    End Sub

    Private Sub fGetDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves to the next control like Tab instead of confirming the dialog.
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As CalmeZo.UBAClickEventArgs) Handles uba1.Click
        ' These keys must match the strings passed to AddStdButton in Load.
        Select Case e.Key
            Case "Ok" : OK()
            Case "Cancle" : Me.Close()
        End Select
    End Sub

    Private Sub fGetDate_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtDate1.Focus()
    End Sub
End Class
