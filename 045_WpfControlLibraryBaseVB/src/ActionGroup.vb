''' <summary>
''' Values number implicitly from zero, so None is 16 and an unset ActionGroup defaults to
''' ImportDataFile.
''' </summary>
Public Enum ActionGroup
    ImportDataFile
    Cubes
    ImportIDX
    ExportIDX
    Deletes
    Utilities
    StopIfUnassigned
    RunCommand
    SendMail
    RefreshXls
    FlatPlan
    RefreshPlan
    ZipXls
    TikReports
    PDFToXls
    ExcelHeaders
    None
End Enum
