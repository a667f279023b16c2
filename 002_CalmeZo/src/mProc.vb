''' <summary>
''' Imported by fSelectTeam, fSelectPlayer and fSelectGround; the shared routines live in mProc2.
''' </summary>
Public Module mProc
End Module
