' Shows, for one session, the net amount for each run level in a two-column grid. The grid is
' filled on first activation and can be refilled through the public RefreshGrid; closing by the
' user only hides the form, so the same instance and its SessionID are reused.
Option Explicit On

Public Class fSessionChart
    ''' <summary>
    ''' Must be set before the form is first activated, because every query filters on it.
    ''' </summary>
    Public Property SessionID As Integer 'Input
    Private m_Init As Boolean

    Private Sub fSessionChart_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If m_Init = False Then
            m_Init = True
            RefreshGrid()
        End If
    End Sub

    Private Sub MakeGrids()
        With RGrid
            .Columns.Clear()
            .Columns.Add("", "Run")
            .Columns.Add("", "Amount")

            .Columns(0).Width = 50
            .Columns(1).Width = 100
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    Private Sub fSessionChart_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            ' User closes are turned into a hide so the form can be shown again without being
            ' rebuilt.
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub fSessionChart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MakeGrids()

    End Sub

    Public Sub RefreshGrid()
        Dim RNo As Integer, nRuns As Integer
        Dim ProfitCol As Integer
        Dim Row As Integer
        RGrid.SuspendLayout()

        ProfitCol = 1

        Using dt As New DataTable
            FillTable(Conn, "Select Min(Runs),Max(Runs) from SessionTrans Where SessionID=" & SessionID, dt, Nothing)
            RGrid.Rows.Clear()
            If IsDBNull(dt.Rows(0).Item(0)) = False Then
                Dim MinRN As Integer = CInt(dt.Rows(0).Item(0))
                Dim MaxRN As Integer = CInt(dt.Rows(0).Item(1))

                ' Run numbers below 1 get no row, so amounts for such runs have no row to show
                ' them.
                If MinRN < 1 Then MinRN = 1

                For RNo = MinRN To MaxRN
                    RGrid.Rows.Add()
                    RGrid.Rows.Item(RGrid.Rows.Count - 1).Cells(0).Value = RNo
                Next
            End If
        End Using


        Using dt As New DataTable
            ' Distinct run values in ascending order mark the upper edge of each summed band.
            FillTable(Conn, "Select distinct Runs from SessionTrans Where SessionID=" & SessionID & _
                        " order by Runs", dt, Nothing)

            Row = 0
            For Ind = 0 To dt.Rows.Count - 1
                RNo = CInt(dt.Rows(Ind).Item(0))
                Using dt2 As New DataTable
                    ' Each band covers runs above the previous distinct value up to the current
                    ' one, starting above 0; for distinct runs 3 and 5 the bands are 1–3 and 4–5.
                    ' Amounts are reduced by Patti_Per percent (Amt1 100 with Patti_Per 2 gives
                    ' 98), and the second amount is also multiplied by Rate.
                    FillTable(Conn, "Select Sum(Amt1-(Amt1*Patti_Per/100)),Sum((Amt2-(Amt2*Patti_Per/100))*Rate) from" & _
                        " SessionTrans Where Runs>" & nRuns & " and Runs<=" & RNo & " and" & _
                        " SessionID=" & SessionID, dt2, Nothing)
                    If dt2.Rows.Count > 0 Then
                        For Row = 0 To RGrid.Rows.Count - 1
                            If RGrid.Rows(Row).Cells(0).Value = RNo Then
                                RGrid.Rows(Row).Cells(0).Style.Font = New Font(RGrid.DefaultCellStyle.Font, FontStyle.Bold)
                                ' Net amount is the first sum minus the second; only rows that
                                ' match a distinct run get a value and bold text, other rows keep
                                ' an empty amount.
                                RGrid.Rows(Row).Cells(1).Value = dt2.Rows(0).Item(0) - dt2.Rows(0).Item(1)
                                Exit For
                            End If
                        Next
                    End If
                End Using
                nRuns = RNo
            Next
        End Using

        ' Both cells of a row take the colour chosen from the amount, so the run number is
        ' coloured like its amount.
        For Row = 0 To RGrid.Rows.Count - 1
            RGrid.Rows(Row).Cells(ProfitCol).Style.BackColor = mMain.GetAmtColor2(CDec(RGrid.Rows(Row).Cells(1).Value))
            RGrid.Rows(Row).Cells(0).Style.BackColor = RGrid.Rows(Row).Cells(1).Style.BackColor
        Next
        RGrid.ResumeLayout(True)
    End Sub
End Class
