Imports System.Windows.Forms
''' <summary>
''' Lists every party, unhidden ones first, and saves each Hide tick straight to PartyMaster as soon
''' as it is changed.
''' </summary>
Public Class fPartyHide
    Public FI As CFormInfo
    Dim m_Init As Boolean

    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

    Private Sub fPartySBets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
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
            .Add("", "Sr")
            .Add("", "Party")

            Dim Index As Integer = .Add(New DataGridViewCheckBoxColumn)
            .Item(Index).HeaderText = "Hide"

            ' Widths scale with the grid width against a base of 1124 pixels. For example, a grid
            ' 1163 wide gives Cx of about 1.035, so the Party column is about 414.
            Dim Cx As Decimal = CDec(Grid.Width / 1124)
            With Grid
                .Columns(0).Width = CInt(25 * Cx)
                .Columns(1).Width = CInt(400 * Cx)

            End With
        End With
    End Sub

    Private Sub RefreshGrid()

        ' Tag "X" tells CellValueChanged to ignore the checkbox values set while filling.
        ' Otherwise every loaded row would be written back to the database.
        Grid.Tag = "X"
        Grid.Rows.Clear()

        Dim iRow As Integer
        Dim iSrNo As Integer

        Using dt As New DataTable
            ' qo puts visible parties (status not 'H', including null) before hidden ones, and
            ' "order by 1,3" sorts by qo and then by party name.
            Dim s As String = "Select 1 as qo,p.PartyID,p.Party,p.Status from Partymaster p" _
            & " where (p.Status<>'H' or p.Status is null) " _
            & " Union All" _
            & " Select 2 as qo,p.PartyID,p.Party,p.Status from Partymaster p" _
            & " where p.Status='H' order by 1,3"

            FillTable(Conn, s, dt, Nothing)

            For Each r In dt.Rows
                iSrNo += 1
                iRow = Grid.Rows.Add
                With Grid.Rows(iRow)
                    ' The PartyID is kept in the Party cell's Tag, which is where TallyRow reads
                    ' it.
                    .Cells(1).Tag = r("PartyID")

                    .Cells(0).Value = iSrNo
                    .Cells(1).Value = r("Party")

                    If eNull(r("Status")) = "H" Then
                        .DefaultCellStyle.BackColor = StdColors.SubTotal
                        .Cells(2).Value = True
                    Else
                        .Cells(2).Value = False
                    End If
                End With
            Next
        End Using

        Grid.Tag = Nothing
    End Sub

    Private Sub Grid_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellContentClick
        ' A tick stays in the cell until focus moves (under Mono the cell is not even marked dirty
        ' here). Committing here raises CellValueChanged at once, so the change is saved on the click.
        If e.ColumnIndex = 2 Then
            Grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub Grid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellValueChanged
        If e.RowIndex <> -1 AndAlso Grid.Tag <> "X" Then
            If e.ColumnIndex = 2 Then
                TallyRow(e.RowIndex)
            End If
        End If
    End Sub

    Private Sub TallyRow(iRow As Integer)
        Dim PartyID As Integer = CInt(eNullN(Grid.Rows(iRow).Cells(1).Tag()))

        ' A zero PartyID writes nothing.
        If PartyID = 0 Then Exit Sub

        Dim sStatus As String

        If Grid.Rows(iRow).Cells(2).Value = True Then
            sStatus = "H"

            Grid.Rows(iRow).DefaultCellStyle.BackColor = StdColors.SubTotal
        Else
            sStatus = "N"
            Grid.Rows(iRow).DefaultCellStyle.BackColor = Color.White
        End If

        If sStatus = "H" Then
            Dim sPartyName As String = CStr(Grid.Rows(iRow).Cells(1).Value())

            ' Hiding appends "-PartyID" to the name, so "Ram" with ID 15 becomes "Ram-15". The
            ' check stops a second suffix when the party is hidden again, and unhiding leaves the
            ' name as it is.
            If Not sPartyName.Contains("-" & PartyID) Then
                sPartyName = sPartyName & "-" & PartyID
            End If

            ' Single quotes are doubled so the name stays inside the SQL string literal.
            ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET STATUS='" & sStatus & "',PARTY='" & sPartyName.Replace("'", "''") & "' WHERE PARTYID=" & PartyID, Nothing)
        Else
            ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET STATUS='" & sStatus & "' WHERE PARTYID=" & PartyID, Nothing)
        End If

    End Sub

    Private Sub fMatchSummary_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' The grid is built once, on the first Shown, after layout has set the grid width that
        ' MakeGrids scales from.
        If Not m_Init Then
            m_Init = True
            MakeGrids()
            RefreshGrid()
        End If
    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)
        Using pg As New CPrintGrid
            pg.Vars.Add("Title", Text)
            pg.CheckTotalCol = 1
            pg.PrintGrid(Grid, Preview)
        End Using
    End Sub

    Private Sub EMail()
        Dim oEx As New CExport
        oEx.Title = "Party Hide List"

        oEx.Title1 = "Date: " & Now.ToString("dd/MM/yyyy hh:mm:ss tt")

        oEx.Subject = oEx.Title
        oEx.Msg = "Part Hide List"
        oEx.Export(Grid)

    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case "Print" : PrintGrid(False)
            Case "Preview" : PrintGrid(True)
            Case "E-Mail" : EMail()
            Case "Close" : Me.Close()

        End Select
    End Sub


End Class
