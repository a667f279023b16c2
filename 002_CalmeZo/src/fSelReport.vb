''' <summary>
''' Shows one button per comma-separated name in RepNames, stacked from btn0's position with its
''' size and font; clicking one stores its name in SelRep and closes with OK, while Escape closes
''' with Cancel. RepNames must be set before the form loads.
''' </summary>
Public Class fSelReport
    Public Property RepNames As String
    Public Property SelRep As String

    Private Sub fSelReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If

    End Sub
    Private Sub fSelReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lets the form see Escape even when a button has focus.
        Me.KeyPreview = True
        ' An empty RepNames still yields one blank button.
        Dim ary = RepNames.Split(",")
        Dim i, iTop As Int32
        Dim btn As Button
        iTop = btn0.Top
        For Each s As String In ary
            btn = New Button()
            ' Tag keeps the raw name for BtnClick.
            btn.Text = s.Replace("_", " ")
            btn.Tag = s
            btn.Location = New Point(btn0.Left, iTop)
            btn.Size = btn0.Size
            btn.Font = btn0.Font
            Me.Controls.Add(btn)
            AddHandler btn.Click, AddressOf BtnClick
            iTop += btn.Height + 4

        Next
        ' Adds the title bar and border height plus a 12-pixel margin so the last button fits.
        iTop += Me.Height - Me.DisplayRectangle.Height + 12
        Me.Height = iTop

    End Sub
    Private Sub BtnClick(ByVal Sender As Object, ByVal e As EventArgs)
        ' Trimming means " B" from "A, B" is returned as "B".
        SelRep = Sender.tag.ToString.Trim
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
