' Stand-in for Excel's interop assembly: the Xl* enums and Constants that the code uses, with Excel's
' own type-library values. XlSheetType and XlWindowState are those of 038's
' Microsoft_CSharp_excel_12.0_generated.cs (a C# file, which can't join this project).
Namespace Microsoft.Office.Interop.Excel
    ''' <summary>
    ''' Each enum here declares only some of Excel's members, and Constants has far fewer than
    ''' Excel's, so code that names any other member won't compile against this stub even though it
    ''' would against Excel's interop assembly.
    ''' </summary>
    Public Enum Constants
        xlAutomatic = -4105
        xlBoth = 1
        xlBottom = -4107
        xlCenter = -4108
        xlColor1 = 7
        xlContext = -5002
        xlCorner = 2
        xlFormats = -4122
        xlLeft = -4131
        xlNone = -4142
        xlRight = -4152
        xlSolid = 1
        xlTop = -4160
    End Enum
    Public Enum XlAutoFillType
        xlFillDefault = 0
        xlFillCopy = 1
        xlFillSeries = 2
    End Enum
    Public Enum XlAutoFilterOperator
        xlAnd = 1
        xlOr = 2
    End Enum
    Public Enum XlBorderWeight
        xlHairline = 1
        xlThin = 2
        xlMedium = -4138
        xlThick = 4
    End Enum
    Public Enum XlBordersIndex
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
        xlInsideVertical = 11
        xlInsideHorizontal = 12
    End Enum
    Public Enum XlCalculation
        xlCalculationAutomatic = -4105
        xlCalculationManual = -4135
        xlCalculationSemiautomatic = 2
    End Enum
    Public Enum XlCalculationState
        xlDone = 0
        xlCalculating = 1
        xlPending = 2
    End Enum
    Public Enum XlCellType
        xlCellTypeConstants = 2
        xlCellTypeBlanks = 4
        xlCellTypeLastCell = 11
        xlCellTypeVisible = 12
        xlCellTypeFormulas = -4123
    End Enum
    Public Enum XlCmdType
        xlCmdCube = 1
        xlCmdSql = 2
        xlCmdTable = 3
        xlCmdDefault = 4
    End Enum
    Public Enum XlColorIndex
        xlColorIndexAutomatic = -4105
        xlColorIndexNone = -4142
    End Enum
    Public Enum XlConnectionType
        xlConnectionTypeOLEDB = 1
        xlConnectionTypeODBC = 2
        xlConnectionTypeXMLMAP = 3
        xlConnectionTypeTEXT = 4
        xlConnectionTypeWEB = 5
        xlConnectionTypeDATAFEED = 6
        xlConnectionTypeMODEL = 7
        xlConnectionTypeWORKSHEET = 8
        xlConnectionTypeNOSOURCE = 9
    End Enum
    Public Enum XlCubeFieldType
        xlHierarchy = 1
        xlMeasure = 2
        xlSet = 3
    End Enum
    Public Enum XlCutCopyMode
        xlCopy = 1
        xlCut = 2
    End Enum
    Public Enum XlDirection
        xlDown = -4121
        xlToLeft = -4159
        xlToRight = -4161
        xlUp = -4162
    End Enum
    Public Enum XlEnableCancelKey
        xlDisabled = 0
        xlInterrupt = 1
        xlErrorHandler = 2
    End Enum
    Public Enum XlFileAccess
        xlReadWrite = 2
        xlReadOnly = 3
    End Enum
    Public Enum XlFileFormat
        xlCSV = 6
        xlExcel12 = 50
        xlOpenXMLWorkbook = 51
        xlOpenXMLWorkbookMacroEnabled = 52
        xlExcel8 = 56
        xlWorkbookDefault = 51
        xlWorkbookNormal = -4143
    End Enum
    Public Enum XlFilterAction
        xlFilterInPlace = 1
        xlFilterCopy = 2
    End Enum
    Public Enum XlFindLookIn
        xlFormulas = -4123
        xlComments = -4144
        xlValues = -4163
    End Enum
    Public Enum XlHAlign
        xlHAlignGeneral = 1
        xlHAlignCenter = -4108
        xlHAlignLeft = -4131
        xlHAlignRight = -4152
    End Enum
    Public Enum XlInsertShiftDirection
        xlShiftDown = -4121
        xlShiftToRight = -4161
    End Enum
    Public Enum XlLineStyle
        xlContinuous = 1
        xlDash = -4115
        xlDot = -4118
        xlDouble = -4119
        xlLineStyleNone = -4142
    End Enum
    Public Enum XlLookAt
        xlWhole = 1
        xlPart = 2
    End Enum
    Public Enum XlMousePointer
        xlNorthwestArrow = 1
        xlWait = 2
        xlIBeam = 3
        xlDefault = -4143
    End Enum
    Public Enum XlOrientation
        xlHorizontal = -4128
        xlVertical = -4166
        xlDownward = -4170
        xlUpward = -4171
    End Enum
    Public Enum XlPasteSpecialOperation
        xlPasteSpecialOperationNone = -4142
        xlPasteSpecialOperationAdd = 2
        xlPasteSpecialOperationSubtract = 3
        xlPasteSpecialOperationMultiply = 4
        xlPasteSpecialOperationDivide = 5
    End Enum
    Public Enum XlPasteType
        xlPasteAll = -4104
        xlPasteFormats = -4122
        xlPasteFormulas = -4123
        xlPasteValues = -4163
    End Enum
    Public Enum XlPattern
        xlPatternSolid = 1
        xlPatternGray8 = 18
        xlPatternAutomatic = -4105
        xlPatternNone = -4142
    End Enum
    Public Enum XlPivotTableMissingItems
        xlMissingItemsDefault = -1
        xlMissingItemsNone = 0
        xlMissingItemsMax = 32500
    End Enum
    Public Enum XlPivotTableSourceType
        xlDatabase = 1
        xlExternal = 2
        xlConsolidation = 3
        xlScenario = 4
        xlPivotTable = -4148
    End Enum
    Public Enum XlPlacement
        xlMoveAndSize = 1
        xlMove = 2
        xlFreeFloating = 3
    End Enum
    Public Enum XlReferenceStyle
        xlA1 = 1
        xlR1C1 = -4150
    End Enum
    Public Enum XlRobustConnect
        xlAsRequired = 0
        xlAlways = 1
        xlNever = 2
    End Enum
    Public Enum XlSaveAsAccessMode
        xlNoChange = 1
        xlShared = 2
        xlExclusive = 3
    End Enum
    Public Enum XlSearchDirection
        xlNext = 1
        xlPrevious = 2
    End Enum
    Public Enum XlSearchOrder
        xlByRows = 1
        xlByColumns = 2
    End Enum
    Public Enum XlSheetType
        xlChart = -4109
        xlDialogSheet = -4116
        xlExcel4IntlMacroSheet = 4
        xlExcel4MacroSheet = 3
        xlWorksheet = -4167
    End Enum
    Public Enum XlSheetVisibility
        xlSheetVisible = -1
        xlSheetHidden = 0
        xlSheetVeryHidden = 2
    End Enum
    Public Enum XlSlicerCacheType
        xlSlicer = 1
        xlTimeline = 2
    End Enum
    Public Enum XlSlicerCrossFilterType
        xlSlicerNoCrossFilter = 1
        xlSlicerCrossFilterShowItemsWithDataAtTop = 2
        xlSlicerCrossFilterShowItemsWithNoData = 3
        xlSlicerCrossFilterHideButtonsWithNoData = 4
    End Enum
    Public Enum XlSortDataOption
        xlSortNormal = 0
        xlSortTextAsNumbers = 1
    End Enum
    Public Enum XlSortMethod
        xlPinYin = 1
        xlStroke = 2
    End Enum
    Public Enum XlSortOrder
        xlAscending = 1
        xlDescending = 2
    End Enum
    Public Enum XlSortOrientation
        xlSortColumns = 1
        xlSortRows = 2
    End Enum
    Public Enum XlUnderlineStyle
        xlUnderlineStyleNone = -4142
        xlUnderlineStyleDouble = -4119
        xlUnderlineStyleSingle = 2
    End Enum
    Public Enum XlUpdateLinks
        xlUpdateLinksUserSetting = 1
        xlUpdateLinksNever = 2
        xlUpdateLinksAlways = 3
    End Enum
    Public Enum XlVAlign
        xlVAlignBottom = -4107
        xlVAlignCenter = -4108
        xlVAlignTop = -4160
    End Enum
    Public Enum XlWBATemplate
        xlWBATChart = -4109
        xlWBATExcel4IntlMacroSheet = 4
        xlWBATExcel4MacroSheet = 3
        xlWBATWorksheet = -4167
    End Enum
    Public Enum XlWindowState
        xlMaximized = -4137
        xlMinimized = -4140
        xlNormal = -4143
    End Enum
    Public Enum XlWindowType
        xlWorkbook = 1
        xlClipboard = 3
        xlChartInPlace = 4
        xlChartAsWindow = 5
    End Enum
    Public Enum XlXmlLoadOption
        xlXmlLoadPromptUser = 0
        xlXmlLoadOpenXml = 1
        xlXmlLoadImportToList = 2
        xlXmlLoadMapXml = 3
    End Enum
    Public Enum XlYesNoGuess
        xlGuess = 0
        xlYes = 1
        xlNo = 2
    End Enum
End Namespace
