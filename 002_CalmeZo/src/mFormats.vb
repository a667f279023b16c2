Public Module mFormats
    ''' <summary>
    ''' fCup passes eucGeneral to CMaster2.Init as its fSearch.SearchTypes value.
    ''' </summary>
    Public Enum ZColType
        eucGeneral = 2
    End Enum
End Module
