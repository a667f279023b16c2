' Dialog for keeping the EMAILLIST table and choosing several addresses from it. The list box is
' filled from the table, and txtEMail with btnAdd saves an address as a new row or as an edit of
' an existing one. m_ID carries the add-or-edit state between Modify and btnAdd. Select joins the
' checked addresses into EMailIDs and closes the dialog with OK.
Option Explicit On
Imports System.Data.OleDb
Imports System.Collections.Generic

Public Class fInputMultiEMail
    Public Property EMailIDs() As String
    ''' <summary>
    ''' 0 means the next save inserts a new row; a nonzero value is set by ModifyClick and names the
    ''' row to update. It is reset to 0 after every save.
    ''' </summary>
    Private m_ID As Integer
    Private Sub InputMultiEMail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetFormColors(Me)
        With uba1
            .AddStdButton("Modify")
            .AddStdButton("Select")
            .AddStdButton("Cancle")
        End With

        m_ID = 0
        FillList()
    End Sub

    Private Sub FillList()
        lstEMails.Items.Clear()
        Using dt As New DataTable
            FillTable(mMain.Conn, "SELECT * FROM EMAILLIST", dt, Nothing)
            For Each dr As DataRow In dt.Rows
                ' Each item is built from the EMail and ID columns; later code reads the ID back
                ' through itemdata and compares ToString with typed text.
                lstEMails.Items.Add(New ComboItem(CStr(dr.Item("EMail")), CInt(dr.Item("ID"))))
            Next
        End Using
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If txtEMail.Text = "" Then
            MsgBox("Enter E-Mail ID")
            txtEMail.Focus()
            Exit Sub
        End If
        ' The new ID is one above the larger of 100 and the highest listed ID. IDs 101 and 105
        ' give 106, and an empty list gives 101.
        Dim HighestID As Integer = 100
        Dim iID As Integer
        Dim bAddNew As Boolean
        For iID = 0 To lstEMails.Items.Count - 1
            If lstEMails.Items(iID).ToString = txtEMail.Text Then
                MsgBox("This e-mail already exists.")
                Exit Sub
            Else
                If lstEMails.Items(iID).itemdata > HighestID Then HighestID = lstEMails.Items(iID).itemdata
            End If
        Next

        If m_ID = 0 Then
            m_ID = HighestID + 1
            bAddNew = True
        End If
        ' Apostrophes are doubled for the SQL literal. MATCHING (ID) updates the row when that ID
        ' exists and inserts one otherwise.
        ExecuteImmediate(mMain.Conn, "UPDATE OR INSERT INTO EMAILLIST (ID,EMAIL) VALUES (" & m_ID & ",'" & txtEMail.Text.Replace("'", "''") & "') MATCHING (ID)", Nothing)
        ' A new address is appended and checked in place. An edit reloads the whole list, which
        ' clears all check marks.
        If bAddNew Then
            lstEMails.Items.Add(New ComboItem(txtEMail.Text, m_ID))
            lstEMails.SetItemChecked(lstEMails.Items.Count - 1, True)
        Else
            FillList()
        End If
        m_ID = 0
        txtEMail.Text = ""
        txtEMail.Focus()
    End Sub

    ''' <summary>
    ''' Puts the selected address into edit mode; the next btnAdd click updates that row instead of
    ''' adding one.
    ''' </summary>
    Private Sub ModifyClick()
        If lstEMails.SelectedItem IsNot Nothing Then
            m_ID = lstEMails.SelectedItem.itemdata
            txtEMail.Text = lstEMails.SelectedItem.ToString()
            txtEMail.Focus()
        End If
    End Sub

    Private Sub SelectClick()
        If lstEMails.CheckedItems.Count = 0 Then
            MsgBox("No E-Mail ID selected.")
            lstEMails.Focus()
            Exit Sub
        End If
        Dim CL As New List(Of String)
        For iItem As Integer = 0 To lstEMails.CheckedItems.Count - 1
            CL.Add(lstEMails.CheckedItems.Item(iItem).ToString)
        Next
        EMailIDs = String.Join(",", CL.ToArray)
        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub fInputMultiEMail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close() : e.Handled = True : Exit Sub
        If e.KeyCode = Keys.Enter Then Windows.Forms.SendKeys.Send("{TAB}")

    End Sub

    ''' <summary>
    ''' Checks or unchecks every address to match CheckBox1.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        For iItem As Integer = 0 To lstEMails.Items.Count - 1
            lstEMails.SetItemChecked(iItem, CheckBox1.Checked)
        Next
    End Sub

    Private Sub uba1_Click(ByVal sender As System.Object, ByVal e As CalmeZo.UBAClickEventArgs) Handles uba1.Click
        ' These keys must match the strings registered with AddStdButton in the Load handler.
        Select Case e.Key
            Case "Modify"
                ModifyClick()
            Case "Select"
                SelectClick()
            Case "Cancle"
                Me.Close()
        End Select


    End Sub


End Class
