''' <summary>
''' Party master (TypeID 1, rights MPRT) and partner master (TypeID 2, rights MPAR) over
''' PARTYMASTER: the columns that match entry, its declaration, CParty and CCheckLimit read.
''' </summary>
Public Class fParty
    Public FI As CFormInfo
    ''' <summary>
    ''' eTypes.Party or eTypes.Partner; set before Show.
    ''' </summary>
    Public TypeID As Integer
    Private WithEvents mCM As CMaster2
    Private mDI1 As CDateInput
    ''' <summary>
    ''' The party pickers of a party and the PARTYMASTER column each one holds (0 for none).
    ''' </summary>
    Private m_PartyCombos As Dictionary(Of ComboBox, String)

    Private Sub fParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fParty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If TypeID = 0 Then TypeID = eTypes.Party
        Dim Rights As String = IIf(TypeID = eTypes.Partner, "MPAR", "MPRT")
        If Not mMain.mUser.HasPerm(Rights & ".V", True) Then Me.Close() : Exit Sub

        If TypeID = eTypes.Partner Then
            Me.Text = "Partner Master"
            GridTitle.Text = "List of Partners"
            pgGeneral.Text = "Partner Master"
            TabControl.TabPages.Remove(pgComm)
            TabControl.TabPages.Remove(pgPatti)
            For Each C As Control In New Control() {lblGroup, cmbGroup, lblPartyType, cmbPartyType, lblPartner, cmbPartner, lblLimit, txtLimit, lblMPer, txtMPer}
                C.Visible = False
            Next
        Else
            TabControl.TabPages.Remove(pgPartner)
        End If
        FI = New CFormInfo(Me.Text, Me)

        With cmbStatus.Items
            .Add(New ComboItem("Running", "R"))
            .Add(New ComboItem("Stop", "S"))
            .Add(New ComboItem("Defaulter", "D"))
            .Add(New ComboItem("Hidden", "H"))
        End With
        cmbPartyType.Items.Add(New ComboItem("Party", "P"))
        cmbPartyType.Items.Add(New ComboItem("Cutting", "C"))
        FillListControl(Conn, "Select GroupName,GroupID from GroupMaster where GroupType=" & eGroupType.Party & " order by GroupName", cmbGroup)
        m_PartyCombos = New Dictionary(Of ComboBox, String) From {
            {cmbPartner, "PartnerID"}, {cmbTrfAcTo, "TrfAcTo"}, {cmbTrfCommTo, "TrfCommTo"}, {cmbTrfCommTo_2, "TrfCommTo_2"},
            {cmbUnder1, "UnderPartyID"}, {cmbUnder2, "UnderPartyID2"}, {cmbUnder3, "UnderPartyID3"}, {cmbUnder4, "UnderPartyID4"},
            {cmbPPt1, "PPT1_PartyID"}, {cmbPPt2, "PPT2_PartyID"}}
        FillPartyCombos()
        mDI1 = New CDateInput(txtStartDate)

        mCM = New CMaster2
        With mCM
            .Conn = Conn
            .FocusCtrl = txtParty
            .HasRGrid = True
            .QryFilter = "TypeID=" & TypeID
            .PermType = Rights
            .Init(Me, "PartyMaster", "PartyID", "Party", IIf(TypeID = eTypes.Partner, fSearch.SearchTypes.Partners, fSearch.SearchTypes.Parties))
        End With
    End Sub

    ''' <summary>
    ''' Each picker starts with a blank item (0); the partner picker lists partners only.
    ''' </summary>
    Private Sub FillPartyCombos()
        For Each C As ComboBox In m_PartyCombos.Keys
            If C Is cmbPartner Then
                FillListControl(Conn, "Select Party,PartyID from PartyMaster where TypeID=" & eTypes.Partner & " order by Party", C)
            Else
                FillListControl(Conn, "Select Party,PartyID from PartyMaster where TypeID in (" & eTypes.Party & "," & eTypes.Partner & ") order by Party", C)
            End If
            C.Items.Insert(0, New ComboItem("", 0))
        Next
    End Sub

    Private Sub SelectTag(ByVal C As ComboBox, ByVal Value As String)
        ' A code not in the list (such as N, or none) shows the first item.
        C.SelectedIndex = 0
        For I As Integer = 0 To C.Items.Count - 1
            If C.Items(I).Tag = Value Then C.SelectedIndex = I
        Next
    End Sub

    Private Sub mCM_NewClick() Handles mCM.NewClick
        cmbStatus.SelectedIndex = 0
        cmbPartyType.SelectedIndex = 0
        For Each C As ComboBox In m_PartyCombos.Keys
            C.SelectedIndex = 0
        Next
        txtMPer.Text = "100"
        If TypeID = eTypes.Partner Then txtStartDate.Text = Now.ToString("dd/MM/yyyy")
    End Sub

    Private Sub mCM_BeforeSave(ByVal e As ValidationEventArgs) Handles mCM.BeforeSave
        txtParty.Text = txtParty.Text.Trim
        If String.IsNullOrEmpty(txtParty.Text) Then
            MsgBox("Please enter " & IIf(TypeID = eTypes.Partner, "Partner", "Party") & " name", MsgBoxStyle.Critical)
            e.Cancel = True : txtParty.Focus() : Exit Sub
        End If
        ' Every account shares one picker in vouchers, so a name is taken once across all types.
        Using Cmd As New FbCommand("Select Count(*) from PartyMaster where Party=@Party and PartyID<>@PartyID", Conn)
            Cmd.Parameters.AddWithValue("@Party", txtParty.Text)
            Cmd.Parameters.AddWithValue("@PartyID", mCM.ID)
            If Cmd.ExecuteScalar() > 0 Then
                MsgBox("This name already exists.", MsgBoxStyle.Exclamation, "Duplicate Entry")
                e.Cancel = True : txtParty.Focus() : Exit Sub
            End If
        End Using
        If TypeID = eTypes.Party AndAlso cmbGroup.SelectedItem Is Nothing Then
            MsgBox("Please select Group", MsgBoxStyle.Exclamation)
            e.Cancel = True : cmbGroup.Focus() : Exit Sub
        End If
        If TypeID = eTypes.Partner AndAlso Not Date.TryParseExact(txtStartDate.Text, "dd/MM/yyyy", Nothing, Globalization.DateTimeStyles.None, Nothing) Then
            MsgBox("Please enter start date (dd/mm/yyyy)", MsgBoxStyle.Exclamation)
            e.Cancel = True : txtStartDate.Focus() : Exit Sub
        End If
    End Sub

    Private Sub mCM_SaveValues(ByVal e As RowValueEventArgs) Handles mCM.SaveValues
        With e.DataRow
            ' Must match the TypeID filter set in Load, or a saved record drops out of the list.
            .Item("TypeID") = TypeID
            .Item("Status") = If(cmbStatus.SelectedItem Is Nothing, "R", cmbStatus.SelectedItem.Tag)
            If TypeID = eTypes.Party Then
                .Item("GroupID") = cmbGroup.SelectedItem.ItemData
                .Item("Party_Type") = If(cmbPartyType.SelectedItem Is Nothing, "P", cmbPartyType.SelectedItem.Tag)
                For Each P As KeyValuePair(Of ComboBox, String) In m_PartyCombos
                    .Item(P.Value) = If(P.Key.SelectedItem Is Nothing, 0, P.Key.SelectedItem.ItemData)
                Next
            Else
                .Item("Start_Date") = Date.ParseExact(txtStartDate.Text, "dd/MM/yyyy", Nothing)
            End If
            ' The defaults that cUpdateDB gives the records it finds without them.
            If IsDBNull(.Item("OBalance")) Then .Item("OBalance") = 0
            If IsDBNull(.Item("CBalance")) Then .Item("CBalance") = 0
            For Each Col As String In {"M_Per", "S_Per", "P_Per", "Cup_Per"}
                If IsDBNull(.Item(Col)) Then .Item(Col) = 100
            Next
            If IsDBNull(.Item("Patti_Sel")) Then .Item("Patti_Sel") = "MSPKC"
            If IsDBNull(.Item("Patti_Plus")) Then .Item("Patti_Plus") = "0000"
        End With
    End Sub

    Private Sub mCM_AfterSave(ByVal e As RowValueEventArgs) Handles mCM.AfterSave
        ' Party pickers (CSearchGrid) reload when the counter moves; it wraps above 99999.
        If mMain.PChCount > 99999 Then mMain.PChCount = 0 Else mMain.PChCount = mMain.PChCount + 1
        If TypeID = eTypes.Party Then FillPartyCombos()
    End Sub

    Private Sub mCM_ShowValues(ByVal e As RowValueEventArgs) Handles mCM.ShowValues
        With e.DataRow
            SelectTag(cmbStatus, eNull(.Item("Status")))
            If TypeID = eTypes.Party Then
                FindComboItemData(cmbGroup, eNullN(.Item("GroupID")), True)
                SelectTag(cmbPartyType, eNull(.Item("Party_Type")))
                For Each P As KeyValuePair(Of ComboBox, String) In m_PartyCombos
                    FindComboItemData(P.Key, eNullN(.Item(P.Value)), True)
                Next
            ElseIf IsDBNull(.Item("Start_Date")) Then
                txtStartDate.Text = ""
            Else
                txtStartDate.Text = CDate(.Item("Start_Date")).ToString("dd/MM/yyyy")
            End If
        End With
    End Sub

    Private Sub txtParty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtParty.KeyPress
        e.KeyChar = CChar(e.KeyChar.ToString.ToUpper)
    End Sub
End Class
