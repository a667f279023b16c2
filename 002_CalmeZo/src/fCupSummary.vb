''' <summary>
''' Shows, for one cup, each party's summed result, commission and net amount, with a grand total
''' row and an overall profit or loss label. Load checks permission and adds the toolbar buttons. On
''' first activation the form either asks for a cup through fSelectMatch or checks that the given
''' cup exists. It then runs MakeGrids, which must come first because RefreshGrid reads the group
''' combo it fills. Changing the group re-runs RefreshGrid, and the toolbar prints, previews,
''' e-mails or closes.
''' </summary>
Public Class fCupSummary

    Public FI As CFormInfo
    ''' <summary>
    ''' Zero means no cup was passed in, so activation prompts the user to pick one.
    ''' </summary>
    Public CupID As Integer
    ''' <summary>
    ''' When above zero, the grid row for this party becomes the current cell after each refresh.
    ''' </summary>
    Public PartyID As Integer

    ''' <summary>
    ''' Activated fires every time the form regains focus, so this flag limits setup to the first
    ''' time.
    ''' </summary>
    Private m_Init As Boolean
    ''' <summary>
    ''' Set by RefreshGrid and used only in the printed header.
    ''' </summary>
    Private m_CupDate As Date

    Private Sub fCupSummary_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If m_Init = True Then Exit Sub
        ' The flag is set before the dialog opens, so cancelling leaves the form open with an
        ' empty grid and does not prompt again.
        m_Init = True
        If CupID = 0 Then
            Dim xFrm As New fSelectMatch
            xFrm.CupMode = True
            xFrm.DeclaredOnly = True
            If xFrm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                xFrm.Dispose()
                Exit Sub
            End If
            CupID = xFrm.CupID
            xFrm.Close()
            xFrm.Dispose()
        Else
            Dim xCup As New CCup(CupID)
            ' A cup ID with no matching row closes the form instead of showing an empty summary.
            If xCup.dRow Is Nothing Then Me.Close() : Exit Sub
        End If
        MakeGrids()
        RefreshGrid()
    End Sub


    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The message line combines the won-by text with the profit or loss caption and amount that
    ''' RefreshGrid wrote.
    ''' </summary>
    Private Sub EMail()
        With New CExport()
            .Title = " CUP Summary"
            .Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
            .Subject = .Title
            .Msg = lblWonBy.Text & " (" & lblPLName.Text & "    " & lblPL.Text & ")"
            .Export(Grid)
        End With
    End Sub

    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without this permission the form closes before any setup or toolbar is built.
        If mMain.mUser.HasPerm("RMAT.V", True) = False Then
            Me.Close() : Exit Sub
        End If

        FI = New CFormInfo(Me.Text, Me)

        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With
    End Sub

    Private Sub MakeGrids()
        With Grid.Columns
            .Clear()
            .Add("", "S.N")
            .Add("", "Party")
            .Add("", "Result")
            .Add("", "Comm.")
            .Add("", "Net Amt.")

            With Grid
                .Columns(0).Width = 40
                .Columns(1).Width = 120

                Dim I As Integer
                ' Columns 2 to 4 hold the money values, so they share a width and right alignment.
                For I = 2 To 4
                    .Columns(I).Width = 95
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Next

                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With
        End With

        FillListControl(mMain.Conn, "Select GroupName,GroupID from GroupMaster where GroupType=" & eMsterType.Party & " order by GroupName", cmbGroups)
        ' The "---All---" entry is appended last and selected, so the first view covers every
        ' group; RefreshGrid treats the last index as "no group filter".
        cmbGroups.Items.Add(New ComboItem("---All---", -999))
        cmbGroups.SelectedIndex = cmbGroups.Items.Count - 1
    End Sub

    Private Sub RefreshGrid()
        Dim I As Integer, SN As Integer, J As Integer
        Dim TPL As Decimal, PL As Decimal
        Dim Tot(19) As Decimal
        Dim xQry As String = ""

        xQry = "a.CupID=" & CupID

        ' Any index before the final "All" entry adds that group's ID to the WHERE clause.
        If cmbGroups.SelectedIndex < cmbGroups.Items.Count - 1 Then
            xQry &= " and p.GroupID=" & cmbGroups.SelectedItem.ItemData
        End If
        Using xCup As New CCup(CupID)
            lblCupName.Text = xCup.CupName
            lblCupName.BackColor = Color.White
            ' The cup date is cached here because the CCup object is disposed at the end of this
            ' block.
            m_CupDate = xCup.dRow("CupDate")
        End Using
        Grid.Rows.Clear()

        Using dt As New DataTable

            Dim SQL As String = _
                "SELECT A.PARTYID,P.PARTY,SUM(A.RESULTAMT) AS RESULT," & _
                "SUM(A.COMMAMT) AS COMM " & _
                "FROM CUPTRANS A INNER JOIN PARTYMASTER P ON A.PARTYID=P.PARTYID " & _
                "WHERE " & xQry & " GROUP BY A.PARTYID,P.PARTY ORDER BY P.PARTY"


            FillTable(mMain.Conn, SQL, dt, Nothing)

            ' Two extra rows follow the parties: a blank spacer and the grand total in the last
            ' row. For example, 3 parties give 5 rows, with the total at index 4.
            Grid.RowCount = dt.Rows.Count + 2
            Dim Dr As DataGridViewRow
            Dim R As DataRow
            For I = 0 To dt.Rows.Count - 1
                SN += 1
                Dr = Grid.Rows(I)
                R = dt.Rows(I)
                Dr.Cells(1).Tag = R("PartyID")

                If PartyID > 0 AndAlso R("PartyID") = PartyID Then
                    Grid.CurrentCell = Dr.Cells(1)
                End If

                Dr.Cells(0).Value = SN
                Dr.Cells(1).Value = R("Party")
                Dr.Cells(2).Value = Format(R("Result"), "#0.00")
                Dr.Cells(3).Value = Format(R("Comm"), "#0.00")

                ' Net is result plus commission, so a result of 100 with a commission of -5 gives
                ' 95.
                Dim Amt As Decimal = R("Result") + R("Comm")
                Dr.Cells(4).Value = Format(Amt, "#0.00")

                For J = 2 To 4
                    ' Totals are built from the two-decimal text already in the cells, so they add
                    ' up the rounded figures shown on screen.
                    Tot(J) += Val(Dr.Cells(J).Value)
                Next

                ' TPL builds up the negated sum of net amounts, so party nets of 95 and -40 give
                ' -55, which is shown as "Loss".
                TPL -= Amt

            Next
        End Using

        With Grid.Rows(Grid.RowCount - 1)
            .DefaultCellStyle.BackColor = mMain.StdColors.GrandTotal
            .DefaultCellStyle.Font = mMain.StdColors.Font12Bold
            .Cells(1).Value = "Grand Total"

            For J = 2 To 4
                .Cells(J).Value = Tot(J).ToString("#0.00")
            Next
        End With
        ' A total of exactly zero is labelled "Profit".
        If TPL < 0 Then lblPLName.Text = "Loss" Else lblPLName.Text = "Profit"
        lblPLName.BackColor = GetAmtColor(TPL)
        lblPL.Text = TPL.ToString("#0.00")
    End Sub

   
    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
       
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PrintGrid(True)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PrintGrid(False)
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using xPrn As New CPrintGrid
            With xPrn
                .Vars.Add("Title", Me.Text)
                .Vars.Add("LTitle1", "Cup: " & lblCupName.Text & "    Date: " & m_CupDate.ToString("dd/MM/yyyy"))
                .Vars.Add("LTitle2", "Won By: " & lblWonBy.Text)
                .CheckTotalCol = 1
                .Landscape = False
                .PrintGrid(Grid, Preview)
            End With
        End Using
    End Sub

    Private Sub btnEMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With New CExport
            .Title = " CUP " & lblCup1.Text
            .Title2 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")
            .Export(Grid)
            .Subject = .Title
        End With
    End Sub

    Private Sub cmbGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroups.SelectedIndexChanged
        ' The refresh is skipped while the combo is hidden.
        If cmbGroups.Visible = False Then Exit Sub
        RefreshGrid()
    End Sub

    ''' <summary>
    ''' These keys must match the names given to AddStdButton in Load, or the button does nothing.
    ''' </summary>
    Private Sub uba1_Click(ByVal sender As Object, ByVal e As CalmeZo.UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Preview"
                PrintGrid(True)
            Case "Print"
                PrintGrid(False)
            Case "E-Mail"
                EMail()
            Case "Close"
                Me.Close()
        End Select
    End Sub
End Class
