' Shares assembly-wide state: an index dataset whose events Handles clauses can catch, and a
' direction enum.
Imports IXRERIA.ConClassLib.Cls.cSQLConClass

Module Globals

    'DEFINITIONS
    '~~~~~~~~~~~~~~
    Friend WithEvents dsIDXs As DefIndexes
    ''' <summary>
    ''' Right is 0 and Left is 1, from default enum numbering.
    ''' </summary>
    Enum Direction
        Right
        Left
    End Enum
    Private ccs As dsCCs
End Module
