''' <summary>
''' Lists parties whose latest match was at least a chosen number of days ago, together with each
''' party's account balance as of today, and lets the user print, preview or e-mail that list. On
''' load it checks a permission, builds the grid columns, sets the day filter to 3 and fills the
''' grid. Leaving the day box fills the grid again. RefreshGrid takes the latest match date per
''' party, adds the transaction total up to today and the party name, and keeps only rows that meet
''' the day filter. Print, preview and e-mail all work from the rows currently in the grid, so they
''' show the result of the last refresh.
''' </summary>
Public Class fPartyAttendes

    Public FI As CFormInfo

    Private m_Country, m_Ground As String
    Private m_Init As Boolean

    Private Sub fPartySBets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Close()
            e.Handled = True
        End If

    End Sub

    Private Sub fPartySBets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Without the permission the form closes before the grid or buttons are set up.
        If Not mMain.mUser.HasPerm("RMAT.V", True) Then
            Close()
            Exit Sub
        End If

        FI = New CFormInfo(Me.Text, Me)

        With uba1
            .AddStdButton("Print")
            .AddStdButton("Preview")
            .AddStdButton("E-Mail")
            .AddStdButton("Close")
        End With

        MakeGrids()
        txtDays.Text = 3
        RefreshGrid()

    End Sub

    Private Sub MakeGrids()

        With Grid
            .Columns.Clear()
            .Columns.Add("", "Party")
            .Columns.Add("", "Last Date")
            .Columns.Add("", "Days")
            .Columns.Add("", "Balance")

            .Columns(0).Width = 280
            .Columns(1).Width = 120
            .Columns(2).Width = 120
            .Columns(3).Width = 120

            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        End With

    End Sub

    Private Sub RefreshGrid()

        Using DT As New DataTable
            Dim S, S1, S2 As String
            S1 = "SELECT A.PARTYID,MAX(B.MATCHDATE) AS LASTDATE FROM MATCHSUMMARY9 A INNER JOIN MATCHMAIN B ON A.MATCHID=B.MATCHID GROUP BY A.PARTYID"
            S2 = "Select a1.PartyID,Sum(a1.Amt) as CBal from AcTransDetail a1 Inner Join AcTransMaster a2 on a1.TransID=a2.TransID where a2.TransDate<=" _
                & mMain.FmtFbDate(Now.Date) & " group by a1.PartyID"
            ' Both joins are left joins, so a party that has matches but no transactions, or no
            ' master record, is still listed, with a null balance or a null name.
            S = "SELECT Q1.PARTYID,P.PARTY,Q1.LASTDATE,Q2.CBAL FROM ((" & S1 & ") Q1 LEFT JOIN (" & S2 & ") Q2 ON Q1.PARTYID=Q2.PARTYID) LEFT JOIN PARTYMASTER P ON Q1.PARTYID=P.PARTYID ORDER BY P.PARTY"
            FillTable(Conn, S, DT, Nothing)

            Dim D As Integer
            Dim R As Integer
            Grid.Rows.Clear()

            For Each DR As DataRow In DT.Rows
                ' Days are counted as whole days from the last match date to now. For example,
                ' with the filter at 3, a last match 10 days ago gives D = 10 and the row is
                ' shown, while 2 days ago is skipped. Val returns 0 for empty or non-numeric text,
                ' so then every party is listed.
                D = (Now.Subtract(DR("LASTDATE"))).DAYS
                If D >= Val(txtDays.Text) Then
                    R = Grid.Rows.Add

                    With Grid.Rows(R)
                        ' The row keeps the party id in its Tag, while the cells hold only display
                        ' text.
                        .Tag = DR("PartyID")
                        .Cells(0).Value = DR("Party")
                        .Cells(1).Value = Format(DR("LASTDATE"), "dd/MM/yyyy")
                        .Cells(2).Value = D
                        .Cells(3).Value = FmtBal(eNullN(DR("CBAL")))
                    End With

                End If
            Next

            If Grid.Rows.Count > 0 Then
                ' After filling, the first cell of the last row is selected.
                Grid.CurrentCell = Grid.Rows(Grid.Rows.Count - 1).Cells(0)
            End If

        End Using

    End Sub

    Private Sub PrintGrid(ByVal Preview As Boolean)

        Using P As New CPrintGrid
            P.Vars.Add("Title", Me.Text)
            P.Vars.Add("LTitle1", "Filter Days: " & txtDays.Text)
            P.PrintGrid(Grid, Preview)
        End Using

    End Sub

    Private Sub EMail()

        Dim X As New CExport
        X.Title = "Party Attandes"
        X.Title1 = "Filter Days: " & txtDays.Text
        X.Subject = X.Title
        X.Msg = ""
        X.Export(Grid)

    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click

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

    Private Sub txtDays_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDays.Leave
        ' This runs on every exit from the box, even if the value has not changed.
        RefreshGrid()
    End Sub

End Class
