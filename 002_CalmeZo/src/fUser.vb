''' <summary>
''' Manages user records and their permission sets through a CMaster2 instance that the form creates
''' on load and whose events it handles. On load, a two-level TreeView of permission keys is built,
''' and then mCM is initialised for the Users table. When a record is shown, the stored PermStr list
''' checks the matching nodes; when it is saved, the checked node names are joined back into
''' PermStr. Validation hooks stop the admin user from being deleted, and stop a save with a blank
''' name, mismatched passwords, a duplicate name or a disallowed password. bShowMode is shared
''' between ShowValues and AfterCheck so that loading a record does not trigger parent-to-child
''' cascading.
''' </summary>
Public Class fUser
    Public FI As CFormInfo
    Private WithEvents mCM As CMaster2
    Private bShowMode As Boolean

    Private Sub fPartner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter is turned into a Tab so the user moves from field to field, while Escape closes
        ' the form.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fParty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FI = New CFormInfo(Me.Text, Me)

        With TreeView1
            .Nodes.Add("MPRT", "Party Master")
            .Nodes.Add("MPAR", "Partner Master")
            .Nodes.Add("MOTH", "Other Masters")
            .Nodes.Add("TMAT", "Match Transactions")
            .Nodes.Add("TLGR", "Ledger Transactions")
            .Nodes.Add("RMAT", "Match Reports")
            .Nodes.Add("RLGR", "Ledger Reports")
            Dim i As TreeNode
            ' Each top-level node gets a View child keyed like "TMAT.V"; nodes whose text contains
            ' "Reports" get only View, and the others also get Add, Modify and Delete, e.g.
            ' "TMAT.D".
            For Each i In .Nodes
                i.Nodes.Add(i.Name & ".V", "View")
                If InStr(i.Text, "Reports") = 0 Then
                    i.Nodes.Add(i.Name & ".A", "Add")
                    i.Nodes.Add(i.Name & ".M", "Modify")
                    i.Nodes.Add(i.Name & ".D", "Delete")
                End If
            Next
        End With

        mCM = New CMaster2
        With mCM
            .Conn = mMain.Conn
            .FocusCtrl = txtUsername
            .HasRGrid = True
            .Init(Me, "Users", "UserID", "UserName", 8)
        End With
    End Sub

    Private Sub mCM_BeforeDelete(ByRef e As ValidationEventArgs) Handles mCM.BeforeDelete
        If txtUsername.Text.ToUpper = "ADMIN" Then
            MsgBox("Admin cannot be deleted.", MsgBoxStyle.Critical)
            e.Cancel = True
        End If
    End Sub

    Private Sub mCM_BeforeSave(ByVal e As ValidationEventArgs) Handles mCM.BeforeSave
        If String.IsNullOrEmpty(txtUsername.Text) Then
            MsgBox("Please enter User name", MsgBoxStyle.Critical)
            e.Cancel = True
            txtUsername.Focus()
        ElseIf txtPwd1.Text <> txtPwd2.Text Then
            MsgBox("Confirm Password shuold be same as Password.", MsgBoxStyle.Critical)
            txtPwd1.Focus()
            e.Cancel = True
        ElseIf mProc2.GetQryResultN(mMain.Conn, "SELECT USERID FROM USERS WHERE UPPER(USERNAME)='" & txtUsername.Text.ToUpper.Replace("'", "''") & "' AND USERID<>" & mCM.ID, Nothing) > 0 Then
            MsgBox("This username already exists", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            Dim sEPP As String
            ' A password equal to the configured EPP value, compared ignoring case, is refused; a
            ' fixed fallback is used when the setting is empty.
            sEPP = mMain.Cfg("EPP")
            If sEPP = "" Then sEPP = "EPP_PLACEHOLDER"
            If txtPwd1.Text.ToUpper = sEPP.ToUpper Then
                MsgBox("This password is not allowed. Please try another password.", MsgBoxStyle.Critical)
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub mCM_ModeChanged(ByVal e As ModeChangeEventArgs) Handles mCM.ModeChanged
        TreeView1.Enabled = e.Enable

        If e.Enable Then
            ' When editing is enabled for the admin user, its name and its permission tree stay
            ' locked.
            If UCase(txtUsername.Text) = "ADMIN" Then
                txtUsername.Enabled = False
                TreeView1.Enabled = False
            End If
        End If
    End Sub

    Private Sub mCM_ModifyClick() Handles mCM.ModifyClick
    End Sub

    Private Sub mCM_SaveValues(ByVal e As RowValueEventArgs) Handles mCM.SaveValues
        Dim s As String = ""

        Dim i As TreeNode
        Dim j As TreeNode
        For Each i In TreeView1.Nodes
            If i.Checked Then s &= "," & i.Name
            For Each j In i.Nodes
                If j.Checked Then s &= "," & j.Name
            Next
        Next
        ' Example: with MPRT, MPRT.V and MPRT.A checked, the result is "MPRT,MPRT.V,MPRT.A"; with
        ' nothing checked, PermStr becomes empty.
        If s.StartsWith(",") Then s = s.Substring(1)
        e.DataRow("PermStr") = s
    End Sub

    Private Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterCheck
        ' Checking or unchecking a parent copies its state to all its children, but not while
        ' ShowValues is loading stored states.
        If Not bShowMode Then
            Dim i As TreeNode
            For Each i In e.Node.Nodes
                i.Checked = e.Node.Checked
            Next
        End If
    End Sub

    Private Sub mCM_ShowValues(ByVal e As RowValueEventArgs) Handles mCM.ShowValues
        ' The trailing comma lets each key be matched as "key," so that "MPRT," does not match
        ' inside "MPRT.V,"; e.g. "MPRT,MPRT.V" becomes "MPRT,MPRT.V,", which checks only MPRT and
        ' MPRT.V.
        Dim s As String = e.DataRow("PermStr") & ","

        bShowMode = True

        ' The user named exactly "admin" is shown with every node checked, whatever PermStr holds.
        If txtUsername.Text = "admin" Then
            Dim i As TreeNode
            Dim j As TreeNode
            For Each i In TreeView1.Nodes
                i.Checked = True
                For Each j In i.Nodes
                    j.Checked = True
                Next
            Next
        Else
            Dim i As TreeNode
            Dim j As TreeNode
            For Each i In TreeView1.Nodes
                If s.Contains(i.Name & ",") Then
                    i.Checked = True
                Else
                    i.Checked = False
                End If
                For Each j In i.Nodes
                    If s.Contains(j.Name & ",") Then
                        j.Checked = True
                    Else
                        j.Checked = False
                    End If
                Next
            Next
        End If
        bShowMode = False
    End Sub
End Class
