''' <summary>
''' Module holding shared BtnImgList and iActiveFY values and SDecimal, which strips commas and then
''' parses with Val: "1,250.5" gives 1250.5.
''' </summary>
Module mControls
    Public BtnImgList As ImageList
    Public iActiveFY As Integer
    Public Function SDecimal(ByVal value As String) As Decimal
        If value.Contains(",") Then
            Dim v As Double

            v = Val(value.Replace(",", ""))
            Return v
        Else
            Dim v As Double
            v = Val(value)
            Return v
        End If
    End Function

End Module
