' Defines integer codes 0 to 3 marking a measure as unchanged, added, deleted or moved.
Namespace IXRERIA.COMtoolsExtension
    Public Enum MeasureActions As Integer
        Unchanged = 0
        Added = 1
        Deleted = 2
        Moved = 3
    End Enum
End Namespace
