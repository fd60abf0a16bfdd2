' Stand-in for the ADODB COM library (ADO 2.x): the enums that the suite uses, with ADO's values.
Public Enum ConnectOptionEnum
    adConnectUnspecified = -1
End Enum

Public Enum ObjectStateEnum
    adStateClosed = 0
    adStateOpen = 1
End Enum

Public Enum SchemaEnum
    adSchemaCatalogs = 1
    adSchemaCubes = 32
    adSchemaDimensions = 33
    adSchemaMeasures = 36
End Enum

Public Enum CursorLocationEnum
    adUseServer = 2
    adUseClient = 3
End Enum

Public Enum CursorTypeEnum
    adOpenUnspecified = -1
    adOpenForwardOnly = 0
    adOpenKeyset = 1
    adOpenDynamic = 2
End Enum

Public Enum LockTypeEnum
    adLockUnspecified = -1
    adLockReadOnly = 1
    adLockOptimistic = 3
    adLockBatchOptimistic = 4
End Enum

Public Enum SearchDirectionEnum
    adSearchBackward = -1
    adSearchForward = 1
End Enum
