''' <summary>
''' Codes stored in the database: PartyMaster.TypeID, AcTransMaster.TransSrc, GroupMaster.GroupType
''' and MatchMain.Win_Team.
''' </summary>
Public Module Constants
    Public Enum eTypes
        Party = 1
        Partner = 2
        Expense = 3
        Cash = 4
    End Enum

    Public Enum eTransSrc
        Journal = 1
        Cash = 2
        Transfer = 3
        Declaration = 4
        Cup = 5
        PartnershipProfit = 6
        OpeningBalance = 9
    End Enum

    Public Enum ENTRY_TYPES
        Journal = eTransSrc.Journal
        OpeningBalance = eTransSrc.OpeningBalance
    End Enum

    ''' <summary>
    ''' The backup slot that CBackup.AutoBackup takes; 0 is the next rotating slot.
    ''' </summary>
    Public Enum BACKUP_SOURCES
        DATABASE = 0
    End Enum

    Public Enum eGroupType
        Party = 1
        Team = 2
    End Enum

    Public Enum eMsterType
        Party = eGroupType.Party
        Team = eGroupType.Team
    End Enum

    Public Enum ZGroupType
        PARTY = eGroupType.Party
        CRICKET = eGroupType.Team
    End Enum

    ''' <summary>
    ''' The winner codes of fMDeclare and MatchMain.Win_Team.
    ''' </summary>
    Public Enum eResult
        Team1 = 1
        Team2 = 2
        Tie = 3
    End Enum
End Module
