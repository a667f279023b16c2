' Maintains expense records kept in the PartyMaster table through a CMaster2 helper. On load the
' form checks the user's permission and then configures the helper, limiting rows to the expense
' type. The helper's BeforeSave event checks the name, and SaveValues writes fixed column values
' into the row. Enter moves to the next control and Escape closes the form.
Imports System.Data.OleDb

Public Class fExpense
    Public FI As CFormInfo
    Private WithEvents mCM As CMaster2
    Private Sub fExpense_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub
    Private Sub fPartner_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter is turned into Tab to step through the fields, and Handled stops the key's default
        ' processing.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fParty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Exits before FI and mCM are created, so a denied user never gets a configured helper.
        If Not mMain.mUser.HasPerm("MOTH.V", True) Then Me.Close() : Exit Sub
        FI = New CFormInfo(Me.Text, Me)

        mCM = New CMaster2
        With mCM
            .Conn = mMain.Conn
            .FocusCtrl = txtParty
            .HasRGrid = True
            .QryFilter = "TypeID=" & eTypes.Expense
            .PermType = "MOTH"
            .Init(Me, "PartyMaster", "PartyID", "Party", 1)
        End With

    End Sub

    Private Sub mCM_BeforeSave(ByVal e As ValidationEventArgs) Handles mCM.BeforeSave
        ' Only empty text is rejected, so a name of spaces passes.
        If String.IsNullOrEmpty(txtParty.Text) Then
            MsgBox("Please enter Expense name", MsgBoxStyle.Critical)
            e.Cancel = True
            txtParty.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub mCM_SaveValues(ByVal e As RowValueEventArgs) Handles mCM.SaveValues
        With e.DataRow
            .Item("Code") = Nothing
            .Item("TypeID") = 3
            .Item("Status") = "R"
            .Item("OBalance") = 0
            ' CBalance is set only when it is null, so an existing value survives an edit, while
            ' OBalance is always reset to 0.
            If IsDBNull(.Item("CBalance")) Then .Item("CBalance") = 0
        End With
    End Sub
 
    Private Sub txtParty_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtParty.KeyPress
        ' Each typed character is uppercased, so names are entered in capitals.
        e.KeyChar = e.KeyChar.ToString.ToUpper
    End Sub
End Class
