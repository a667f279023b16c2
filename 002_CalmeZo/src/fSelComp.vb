' Lets the user choose the working company and stores the choice in the shared CompID and CompCode
' values. ShowCompanyList opens a connection to COMP.fdb and fills the list from COMPMASTER. It
' shows the dialog only when two or more companies exist. With none, it inserts a default company
' 101, and with exactly one, it takes that company silently. The last chosen code is kept in the
' registry so the dialog can preselect it, and the connection stays open during the dialog so
' searches can requery.
Option Explicit On
Imports FirebirdSql.Data.FirebirdClient
Public Class fSelComp
    Dim conn2 As FbConnection
    ''' <summary>
    ''' Set True only by btnOK_Click, so closing by Escape or btnClose makes ShowCompanyList return
    ''' False.
    ''' </summary>
    Private OK As Boolean
    Dim ccode As String

    Public Function ShowCompanyList() As Boolean
        If OpenConn2() = False Then Return False
        Dim cnt As Integer = RefreshList()
        If cnt > 0 Then
            Try
                ' A stored "0" or a read error means no previous choice. Fall_Shown later matches
                ' this code against column 3 of the list.
                ccode = GetRegValue("SelCompany", "LastCompany", 0)
                If ccode = "0" Then ccode = ""
            Catch ex As Exception
                ccode = ""
            End Try
        End If

        If cnt = 0 Then
            CompID = 101
            CompCode = ""
            ' Seeds the empty table with the same ID 101 assigned above, so later calls find one
            ' row and take the single-company path.
            Dim sql As String = "INSERT INTO COMPMASTER (COMPID,COMPNAME,COMPCITY,COMPCODE) VALUES (101,'CALMEZO','','')"
            ExecuteImmediate(conn2, sql, Nothing)
            conn2.Close()
            Return True
        ElseIf cnt = 1 Then
            ' List columns are 0 name, 1 city, 2 ID and 3 code, in the order RefreshList adds
            ' them.
            CompID = lv1.Items(0).SubItems(2).Text
            CompCode = lv1.Items(0).SubItems(3).Text
            conn2.Close()
            Return True
        End If

        OK = False
        Me.ShowDialog()
        Return OK
    End Function

    Private Function RefreshList() As Integer
        lv1.Items.Clear()
        Dim cnt As Integer = 0
        Using dt As New DataTable
            If String.IsNullOrEmpty(txtSearch.Text) Then
                mProc2.FillTable(conn2, "SELECT * FROM COMPMASTER ORDER BY COMPNAME", dt, Nothing)
            Else
                ' Single quotes are doubled so the text cannot end the SQL literal. The text is
                ' upper-cased to match the UPPER() columns and searched as a prefix, so o'b
                ' becomes the pattern O''B%.
                Dim src As String = txtSearch.Text.ToUpper.Replace("'", "''")
                FillTable(conn2, "SELECT * FROM COMPMASTER WHERE UPPER(COMPNAME) Like '" & src & "%' OR UPPER(COMPCODE) LIKE '" & src & "%' ORDER BY COMPNAME", dt, Nothing)
            End If
            For Each dr As DataRow In dt.Rows
                cnt += 1
                With lv1.Items.Add(dr!CompName)
                    .SubItems.Add(dr!CompCity)
                    .SubItems.Add(dr!CompID)
                    .SubItems.Add(mProc2.eNull(dr!CompCode))
                End With
            Next
        End Using
        Return cnt
    End Function

    Function OpenConn2() As Boolean
        Try
            conn2 = New FbConnection
            conn2.ConnectionString = GetConnString("COMP.fdb")
            conn2.Open()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    Private Sub fSelCompany_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFormColors(Me)
    End Sub

    Private Sub lv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv1.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnOK.PerformClick()
            Exit Sub
        End If
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Dim cnt As Integer = RefreshList()
        ' When exactly one company matches, it is preselected so Enter or OK accepts it without
        ' clicking the row.
        If cnt = 1 Then
            lv1.Items(0).Selected = True
        End If
    End Sub

    Private Sub fSelCompany_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        For Each lst As ListViewItem In lv1.Items
            ' Preselects the company remembered in the registry. An empty ccode also matches a
            ' company whose code is empty.
            If lst.SubItems(3).Text = ccode Then
                lst.Selected = True
                lst.EnsureVisible()
                Exit Sub
            End If
        Next
    End Sub

    Private Sub lv1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lv1.SelectedIndexChanged
    End Sub

    Private Sub lv1_DoubleClick(sender As Object, e As EventArgs) Handles lv1.DoubleClick
        If lv1.SelectedItems.Count > 0 Then btnOK.PerformClick()
    End Sub

    Private Sub fSelComp_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Try
            conn2.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If lv1.SelectedItems.Count = 0 Then
            MsgBox("Select Company")
            Exit Sub
        End If
        OK = True
        CompID = lv1.SelectedItems(0).SubItems(2).Text
        CompCode = lv1.SelectedItems(0).SubItems(3).Text
        ' Saves the code so the next ShowCompanyList call preselects this company.
        SetRegValue("SelCompany", "LastCompany", CompCode)
        Me.Close()
    End Sub

    Private Sub fSelComp_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Closes the dialog with OK still False, which counts as a cancel.
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
