''' <summary>
''' One party's amounts on the three results (team 1, team 2, draw), summed by fMatchBets for its
''' party book. A class, so a change made through a reference reaches the entry held in a
''' Dictionary.
''' </summary>
Public Class T_PartyAmt
    Public PartyID As Integer
    Public Party As String
    Public Amt1 As Decimal
    Public Amt2 As Decimal
    Public Amt3 As Decimal
End Class
