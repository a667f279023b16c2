''' <summary>
''' Row showing a name beside one back and one lay rate control, and passing values and colour
''' resets to both.
''' </summary>
Public Class RateRow
    Dim m_Show6Rates As Boolean
    Public Sub SetValues(ByVal Name As String, ByVal Back As String, ByVal Lay As String)
        TeamName.Text = Name
        Back1.Rate = Back
        Lay1.Rate = Lay
    End Sub

    Private Sub UpdateCtrls()

    End Sub

    Public Sub ResetColors()
        Back1.ResetColor()
        Lay1.ResetColor()
    End Sub

End Class
