''' <summary>
''' Finds the next row of a host DataGridView whose narration contains given text, whose debit,
''' credit or balance equals a given amount, or both, and moves the grid's current cell to it. Grid
''' and the four column indexes must be set before Find is used, because FindValue reads them on
''' every search. The search starts after the current row and wraps to the top. Enter in either
''' input box runs Find, and Escape closes the form.
''' </summary>
Public Class ffindValue
    Public Property Grid As DataGridView
    Public Property NarCol As Integer
    Public Property DebitCol As Integer
    Public Property CreditCol As Integer
    Public Property BalanceCol As Integer
    Private m_ImageKeys As Collection


    Private Sub ffindValue_Load(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles MyBase.Load

        mMain.SetFormColors(Me)

        With uba1
            .AddStdButton("Find")
            .AddStdButton("Close")
        End With

    End Sub

    Private Sub FindValue()

        Dim CrNar As String
        Dim Find As String
        Dim FindAmt As String
        Dim DbAmt As String
        Dim CrAmt As String
        Dim BalAmt As String
        Dim iRow As Integer
        Dim i As Integer
        Dim Debit As Boolean
        Dim Credit As Boolean
        Dim NotFound As Boolean = True

        Find = uiNarration.Text
        ' Commas are stripped and the sign is dropped, so "-1,250" becomes "1250". Text that Val
        ' cannot read gives 0, which counts as no amount.
        FindAmt = Math.Abs(Val(Replace(uiFindAmt.Text, ",", "")))

        uiFindAmt.Focus()

        If String.IsNullOrEmpty(Find) And CDbl(FindAmt) = 0 Then
            MsgBox("Enter Narration / Amount.", MsgBoxStyle.Exclamation)
            uiNarration.Focus()
            Exit Sub
        End If
        ' Here Debit means a narration was entered and Credit means an amount was entered. They do
        ' not refer to ledger sides.
        If Not String.IsNullOrEmpty(Find) Then Debit = True
        If CDbl(FindAmt) <> 0 Then Credit = True

        ' With no current cell, starting at the last row makes the first step wrap to row 0.
        If Grid.CurrentCell Is Nothing Then iRow = Grid.RowCount - 1 Else iRow = Grid.CurrentCell.RowIndex

        ' The loop visits RowCount-1 rows after the starting one, so repeated Finds step on to
        ' later matches. For example, with 5 rows and row 3 current, it checks rows 4, 0, 1 and 2.
        For i = 1 To Grid.RowCount - 1

            iRow = iRow + 1
            If iRow > Grid.RowCount - 1 Then iRow = 0

            With Grid.Rows(iRow)
                CrNar = mProc2.eNull(.Cells(NarCol).Value)
                ' Amounts are absolute values compared as converted text, so a debit of -100
                ' matches an entered 100.
                DbAmt = Math.Abs(Val(mProc2.eNull(.Cells(DebitCol).Value)))
                CrAmt = Math.Abs(Val(mProc2.eNull(.Cells(CreditCol).Value)))
                BalAmt = Math.Abs(Val(Replace(mProc2.eNull(.Cells(BalanceCol).Value), ",", "")))

                'If Debit And Credit Is True Then Look By Narration and Amount
                If Debit And Credit Then
                    ' The narration match ignores case. The amount may equal either the debit or
                    ' the credit, but the balance is not checked here.
                    If InStr(1, CrNar, Find, CompareMethod.Text) > 0 And (DbAmt = FindAmt Or CrAmt = FindAmt) Then
                        Grid.CurrentCell = .Cells(NarCol)
                        NotFound = False
                        Exit For
                    End If

                ElseIf Debit Then
                    If InStr(1, CrNar, Find, CompareMethod.Text) > 0 Then
                        Grid.CurrentCell = .Cells(NarCol)
                        NotFound = False
                        Exit For
                    End If
                ElseIf Credit Then
                    ' The columns are tried in order: debit, then credit, then balance. The
                    ' matching cell is selected, so the user sees which column matched.
                    If DbAmt = FindAmt Then
                        Grid.CurrentCell = .Cells(DebitCol)
                        NotFound = False
                        Exit For
                    ElseIf CrAmt = FindAmt Then
                        Grid.CurrentCell = .Cells(CreditCol)
                        NotFound = False
                        Exit For
                    ElseIf BalAmt = FindAmt Then
                        Grid.CurrentCell = .Cells(BalanceCol)
                        NotFound = False
                        Exit For
                    End If
                End If
            End With

        Next

        If NotFound Then Call MsgBox("Value not found.", MsgBoxStyle.Exclamation)

    End Sub
    Private Sub fFindValue_KeyDown(ByVal sender As Object, _
                                        ByVal e As System.Windows.Forms.KeyEventArgs) _
                                        Handles Me.KeyDown

        ' Enter moves to the next control as Tab would.
        If e.KeyCode = Keys.Return Then
            SendKeys.Send("{TAB}")
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If

    End Sub

    Private Sub uba1_Click(ByVal sender As Object, ByVal e As UBAClickEventArgs) Handles uba1.Click
        Select Case e.Key
            Case Is = "Find"
                FindValue()
            Case Is = "Close"
                Me.Close()
        End Select
    End Sub
 
    Private Sub uiNarration_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uiNarration.KeyDown
        If e.KeyCode = Keys.Return Then
            uba1("Find").PerformClick()
            ' FindValue moves focus to the amount box, so focus is put back here to allow another
            ' Enter to search again.
            uiNarration.Focus()
        End If
    End Sub
    Private Sub uiFindAmt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uiFindAmt.KeyDown
        If e.KeyCode = Keys.Return Then
            uba1("Find").PerformClick()
        End If
    End Sub
End Class
