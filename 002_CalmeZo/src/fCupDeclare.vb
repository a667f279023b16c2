' A dialog for picking a cup's winning team and a declare date. On load it queries the teams
' linked to CupID and adds one button per team, copying btnTeam1's size and font and stacking the
' buttons in columns. All buttons share one click handler, which stores the date and the team id
' and closes with OK. Callers set CupID before showing the form and read SelID and DeclareDate
' afterwards.
Imports System.Data.OleDb
Public Class fCupDeclare
    Public FI As CFormInfo
    Public CupID As Integer
    Public SelID As Integer
    Public DeclareDate As Date
    Private mDI1 As CDateInput

    Private Sub fMDeclare_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fMDeclare_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFormColors(Me)
        '---Teams to Choose as Winners
        Using DT1 As New DataTable
            ' Column 0 becomes the button text and column 1, the team id, goes into Tag.
            FillTable(Conn, "SELECT T.TEAMNAME,A.SUBID FROM TRELATE A INNER JOIN TEAMMASTER T ON A.SUBID=T.TEAMID WHERE A.RELID='CUP' AND A.MAINID=" & CupID, DT1, Nothing)
            Dim X1 As Integer
            Dim XL, YT As Integer
            XL = btnTeam1.Left
            YT = btnTeam1.Top
            For X1 = 0 To DT1.Rows.Count - 1 Step 1
                Dim btnX As New Button
                btnX.Bounds = New Rectangle(XL, YT, btnTeam1.Width, btnTeam1.Height)
                btnX.Font = btnTeam1.Font
                btnX.Text = DT1.Rows(X1).Item(0)
                btnX.Tag = DT1.Rows(X1).Item(1)
                Me.Controls.Add(btnX)
                YT += btnTeam1.Height + 5
                ' Starts a new column once the next button would sit within 100 pixels of the
                ' form's bottom.
                If YT > Me.Height - 100 Then
                    XL += btnTeam1.Width + 5
                    YT = btnTeam1.Top
                End If
                btnX.Visible = True
                AddHandler btnX.Click, AddressOf btnTeam1_Click
            Next X1
            ' Widens the form so the last column fits.
            Me.Width = XL + btnTeam1.Width + 20
        End Using
        Dim BH As Integer = uba1.Height
        mDI1 = New CDateInput(txtDate)
        txtDate.Text = Now.ToString("dd/MM/yyyy")
    End Sub

    Private Sub btnTeam1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTeam1.Click
        If txtDate.Text = "" Then
            MsgBox("Enter declare date.", MsgBoxStyle.Exclamation)
            txtDate.Focus()
            Exit Sub
        End If
        ' ParseExact throws a FormatException if the text is not exactly dd/MM/yyyy.
        DeclareDate = Date.ParseExact(txtDate.Text, "dd/MM/yyyy", Nothing)
        ' The sender is the clicked button, so its Tag holds that team's id.
        SelID = sender.tag
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
