''' <summary>
''' Plain holder of a party's ID, name and two Decimal amounts.
''' </summary>
Public Class TPattiDetail
    Public PartyID As Integer
    Public PartyName As String
    Public Amt As Decimal
    Public CommAmt As Decimal
End Class
