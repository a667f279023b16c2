' Maintains company records in the COMP.fdb database through a CMaster2 instance, which raises
' events this form handles to validate input and control field editing. Load opens conn2 first and
' creates mCM only if that works, so the events fire only with a live connection. Before each
' save, the name and code are checked and tested for duplicates. Creating a new company also
' copies an empty template database to a per-company file. Closing the form closes the connection.
Imports FirebirdSql.Data.FirebirdClient
Imports System.Text.RegularExpressions

Public Class fCompMaster
    Public FI As CFormInfo

    Private WithEvents mCM As CMaster2
    Private conn2 As FbConnection


    ''' <summary>
    ''' Enter is turned into a Tab press so focus moves to the next field, and Escape closes the
    ''' form.
    ''' </summary>
    Private Sub fParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fParty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FI = New CFormInfo(MyBase.Text, Me)

        ' If the connection fails, mCM stays Nothing, so no master events are wired for this form.
        If OpenConn2() Then
            mCM = New CMaster2
            With mCM
                .Conn = conn2
                .FocusCtrl = txtCompName
                .HasRGrid = True
                .UseMaxID = True
                .Init(Me, "CompMaster", "CompID", "CompName", CMaster2.DelModes.Flag)
            End With
        End If
    End Sub


    Private Sub mCM_BeforeSave(ByVal e As ValidationEventArgs) Handles mCM.BeforeSave
        ' Trimming first means a name of only spaces fails the empty check, and the trimmed text
        ' is what the duplicate check compares.
        txtCompName.Text = txtCompName.Text.Trim

        If String.IsNullOrEmpty(txtCompName.Text) Then
            MsgBox("Please enter company name", MsgBoxStyle.Critical)
            e.Cancel = True
            txtCompName.Focus()
            Return
        End If

        If String.IsNullOrEmpty(txtCompCode.Text) Then
            MsgBox("Please enter company code", MsgBoxStyle.Critical)
            e.Cancel = True
            txtCompCode.Focus()
            Return
        End If

        ' Only uppercase letters, digits and underscore are accepted. For example, "ACME_01"
        ' passes, while "acme" and "ACME 01" fail, because this box is not uppercased as the name
        ' box is.
        Dim re As Regex = New Regex("^[A-Z0-9_]*$")
        If re.IsMatch(txtCompCode.Text) = False Then
            MsgBox("Invalid Company Code. Company Code cannot have special characters / spaces.", MsgBoxStyle.Exclamation)
            txtCompCode.Focus()
            e.Cancel = True
            Exit Sub
        End If

        ' COMPID<>mCM.ID leaves out the record being edited, so saving a record with its own name
        ' is not a duplicate. The query runs in mCM.Trn.
        If GetQryResultN(conn2, "SELECT COUNT(COMPID) FROM COMPMASTER WHERE COMPNAME='" & txtCompName.Text.Replace("'", "''") & "' AND COMPID<>" & mCM.ID, mCM.Trn) > 0 Then
            MsgBox("This Company name already exists.", MsgBoxStyle.Critical)
            e.Cancel = True
            Exit Sub
        End If

        If GetQryResultN(conn2, "SELECT COUNT(COMPID) FROM COMPMASTER WHERE COMPCODE='" & txtCompCode.Text.Replace("'", "''") & "' AND COMPID<>" & mCM.ID, mCM.Trn) > 0 Then
            MsgBox("This Company code already exists.", MsgBoxStyle.Critical)
            e.Cancel = True
            Exit Sub
        End If

        ' The database file is created only for new records and only after every check has passed.
        ' If the file step fails, the save is cancelled.
        If mCM.NewMode = True Then
            If CreateNewCompany() = False Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub mCM_NewClick() Handles mCM.NewClick
    End Sub

    Private Sub mCM_SaveValues(ByVal e As RowValueEventArgs) Handles mCM.SaveValues
    End Sub

    Private Sub mCM_ShowValues(ByVal e As RowValueEventArgs) Handles mCM.ShowValues
    End Sub

    Private Sub txtParty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCompName.KeyPress
        ' Each typed character in the name box is uppercased as it is entered.
        e.KeyChar = CChar(e.KeyChar.ToString.ToUpper)
    End Sub

    Private Sub mCM_AfterSave(ByVal e As RowValueEventArgs) Handles mCM.AfterSave
    End Sub

    Private Function CreateNewCompany() As Boolean
        ' The template database must already exist in DBPath, or no company can be created.
        Dim fn As String = DBPath & "\" & "EMPTYDBCBM.fdb"
        If My.Computer.FileSystem.FileExists(fn) = False Then
            MsgBox("Error: empty DB file not found.", MsgBoxStyle.Critical)
            Return False
        End If

        Dim intCId As Integer = GetQryResultN(conn2, "SELECT MAX(COMPID) FROM COMPMASTER", Nothing) + 1

        Dim nCCode As String = txtCompCode.Text
        ' Any existing row with this code, found outside mCM's transaction, stops the creation.
        Dim id As Integer = GetQryResultN(conn2, "SELECT COMPID FROM COMPMASTER WHERE COMPCODE='" & nCCode & "'", Nothing)
        If id > 0 Then
            MsgBox("This Company Code already exists.", MsgBoxStyle.Exclamation)
            Return False
        End If

        ' Allowed code characters keep this a valid file name, e.g. code ACME_01 gives
        ' "DBC-ACME_01.fdb", the name that mMain and CBackup open.
        Dim nDbFilename As String = "DBC-" & nCCode & ".fdb"
        Dim nNewFN As String = DBPath & "\" & nDbFilename

        ' An existing file is never overwritten. The user may keep using it, and the default
        ' button is No.
        If My.Computer.FileSystem.FileExists(nNewFN) Then
            If MsgBox("File already exists : " & nNewFN & vbCrLf & vbCrLf & "Do you want to continue ?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                Return False
            End If
        Else
            My.Computer.FileSystem.CopyFile(fn, nNewFN)
        End If
        Return True
    End Function

    Public Function OpenConn2() As Boolean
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

    ''' <summary>
    ''' The code is editable only in new mode or when the loaded record has no code. Once a code is
    ''' set it stays locked.
    ''' </summary>
    Private Sub mCM_ModeChanged(ByVal e As ModeChangeEventArgs) Handles mCM.ModeChanged
        If mCM.NewMode = True Then
            txtCompCode.Enabled = e.Enable

        ElseIf String.IsNullOrEmpty(txtCompCode.Text) Then
            txtCompCode.Enabled = e.Enable

        Else
            txtCompCode.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Any error from closing the connection is swallowed so the form can still close.
    ''' </summary>
    Private Sub fCompMaster_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            conn2.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
