''' <summary>
''' Holds the section and key names of the TiK.ini file and reads and writes its values through the
''' Windows profile-string functions. IniSec and IniKey each build a fresh structure of name strings
''' on every access. Callers pass one section name and one key name to IniTikRead or IniTikWrite,
''' for example IniSec.Formats with IniKey.Formats.AccountNumLen. Both functions target TiK.ini in
''' the folder held by Settings.LastTikPath, so that setting has to point at a usable folder before
''' any value is read or written.
''' </summary>
Public Module IniTik
  Public Const TikIni As String = "TiK.ini"

#Region "Ini by enumeration"
  Public ReadOnly Property IniSec As iniSecNames
    Get
      ' Tinisec is a new local on every call, so Destinations is always empty and the names are
      ' always filled in. Callers get a copy, so assigning to its fields changes nothing kept
      ' here.
      Dim Tinisec As iniSecNames
      If Tinisec.Destinations = "" Then
        Tinisec.Periods = "Periods"
        Tinisec.System_Renamed = "System"
        Tinisec.TiK = "TiK"
        Tinisec.Destinations = "Destinations"
        Tinisec.Formats = "Formats"
        Tinisec.MelvoTix = "MelvoTix"
        Tinisec.Currency = "Currency"
        Tinisec.DataBase = "DataBase"
        Tinisec.Reports = "Reports"
        ' Data is not assigned here, so IniSec.Data is Nothing, while IniKey.Data does carry key
        ' names.
        Tinisec.Indexes = "Indexes"
      End If
      Return Tinisec
    End Get
  End Property

  ''' <summary>
  ''' Like IniSec, this is rebuilt on every access and returned as a copy. The strings are key names
  ''' in the file. AccountNumLen and ActivityNumLen appear under both Formats and MelvoTix, and are
  ''' kept apart only by the section they are read with.
  ''' </summary>
  Public ReadOnly Property IniKey As iniKeyNames
    Get
      Dim Tinikey As iniKeyNames
      With Tinikey
        If .TiK.MePath = "" Then
          ' OriginalPrintDestination and OriginalOutPutFile are left unassigned, so those two key
          ' names are Nothing.
          With .Destinations
            .DefaultOutPutFile = "DefaultOutPutFile"
            .DefaultPrintDestination = "DefaultPrintDestination"
            .IndexSetsFile = "IndexSetsFile"
            .OutputFileInBooklet = "OutPutFileInBooklet"
          End With

          With .Periods
            .PeriodName = "Period"
          End With

          With .System_Renamed
            .ActivePrinter = "ActivePrinter"
            .OperatingSystem = "OperatingSystem"
            .StandardFont = "StandardFont"
            .StandardFontSize = "StandardFontSize"
            .xlBuild = "xlBuild"
            .xlOrganizationName = "xlOrganizationName"
            .xlUILanguage = "xlUILanguage"
            .xlVersion = "xlVersion"
            .Vba6 = "Vba6"
          End With

          With .TiK
            .CustomerName = "CustomerName"
            .MePath = "MePath"
            .TikUserName = "TikUserName"
            .TikVersion = "TikVersion"
            .UpdateBefore = "UpdateBefore"
            .UpdateBeforeDelay = "UpdateBeforeDelay"
            .LastOpened = "LastOpened"
            .LastClosed = "LastClosed"
            .TikUILanguage = "TikUILanguage"
            .TikQueryVersion = "TikQueryVersion"
          End With

          With .Formats
            .AccountNumLen = "AccountNumLen"
            .ActivityNumLen = "ActivityNumLen"
            .LowerPriceFormat = "LowerPriceFormat"
            .LowerPriceFormatIndex = "LowerPriceFormatIndex"
            .UpperPriceFormat = "UpperPriceFormat"
            .UpperPriceFormatIndex = "UpperPriceFormatIndex"
            .PriceFormatBoundary = "PriceFormatBoundary"
            .PositiveFormatColour = "PositiveFormatColour"
            .NegativeFormatColour = "NegativeFormatColour"
            .PercentFormatIndex = "PercentFormatIndex"
            .PercentFormatMin = "PercentFormatMin"
            .PercentFormatMax = "PercentFormatMax"
            .FormatPatternHeaderIndex = "FormatPatternHeaderIndex"
            .FormatPatternIrguniStructIndex = "FormatPatternIrguniStructIndex"
            .FormatPatternPercentColumnIndex = "FormatPatternPercentColumnIndex"
            .FormatPatternTotalsIndex = "FormatPatternTotalsIndex"
            .FormatIndent = "FormatIndent"
            .FormatBGColorHeaderIndex = "FormatBGColorHeaderIndex"
            .FormatBGColorIrguniStructIndex = "FormatBGColorIrguniStructIndex"
            .FormatBGColorPercentColumnIndex = "FormatBGColorPercentColumnIndex"
            .FormatBGColorTotalsIndex = "FormatBGColorTotalsIndex"
            .FormatZoomMin = "FormatZoomMin"
            .FormatZoomMax = "FormatZoomMax"
            .FormatZoomPortraitLandscape = "FormatZoomPortraitLandscape"
          End With

          With .Currency
            .defENCurSign = "defENCurSign"
            .defHECurSign = "defHECurSign"
          End With

          With .MelvoTix
            .AccountNumLen = "AccountNumLen"
            .ActivityNumLen = "ActivityNumLen"
            .DoImport = "DoImport"
            .OutFileName = "OutFileName"
            .LastCubeQueryData = "LastCubeQueryData"
            .LastCubeQueryPeriods = "LastCubeQueryPeriods"
            .AccIndexes = "AccIndexes"
            .IndexFileBackupPath = "IndexFileBackupPath"
            .ActIndexes = "ActIndexes"
            .CubePath = "CubePath"
            .CubeDate = "CubeDate"
          End With

          With .DataBase
            .DoCompress = "DoCompress"
          End With

          With .Reports
            .LastPrintedBundel = "LastPrintedBundel"
            .LastPrintedReport = "LastPrintedReport"
            .ReportFontName = "ReportFontName"
            .ReportFontSize = "ReportFontSize"
            .ReportFontNameIndex = "ReportFontNameIndex"
            .ReportFontSizeIndex = "ReportFontSizeIndex"
          End With

          With .Indexes
            .PatchID = "PatchID"
            .CostCentersRows = "CostCentersRows"
          End With

          With .Data
            .ImportType = "ImportType"
            .MadadIndex = "MadadIndex"
          End With
        End If
      End With
      Return Tinikey
    End Get
  End Property
#End Region

  ''' <summary>
  ''' Inside this function, the parameters IniSec and IniKey hide the module properties of the same
  ''' names, so they are plain strings here. The value is trimmed before it is written, and the
  ''' API's result (non-zero on success, 0 on failure) is returned to the caller.
  ''' </summary>
  Public Function IniTikWrite(ByRef IniSec As String,
                          ByRef IniKey As String,
                          ByRef sValue As String) As Integer
    Return WritePrivateProfileString(IniSec, IniKey,
                                     Trim(sValue),
                                     Globals_Renamed.Settings.LastTikPath & "\" & TikIni)
  End Function

  ''' <summary>
  ''' Passing "" as the default makes a missing key or section read back as an empty string, which
  ''' the getters in IniFunc treat as a cue to use their default.
  ''' </summary>
  Public Function IniTikRead(ByRef IniSec As String,
                         ByRef IniKey As String) As String
    Dim s As String = New String(" "c, 255) ' Length is 255 to allow IniType = Always
    Dim n As Integer = Len(s)
    ' The API copies at most n - 1 characters and ends them with a Chr(0), so values longer than
    ' 254 characters come back cut short. The count it returns in i is not used; StringFromBuffer
    ' finds the end instead.
    Dim i = GetPrivateProfileString(IniSec, IniKey, "", s, n,
                                    Globals_Renamed.Settings.LastTikPath & "\" & TikIni)
    Return (StringFromBuffer(s))
  End Function

  ''' <summary>
  ''' Cuts a fixed-size API buffer at its first Chr(0). For "120" &amp; Chr(0) &amp; padding, InStr
  ''' gives 4 and Left keeps 3 characters, "120". When there is no Chr(0), the whole buffer is
  ''' returned, padding included.
  ''' </summary>
  Public Function StringFromBuffer(ByRef Buffer As String) As String
    Dim iLen As Integer = InStr(Buffer, Chr(0))
    If iLen > 0 Then
      Return Left$(Buffer, iLen - 1)
    Else
      Return Buffer
    End If

  End Function

#Region "Ini Sections and Keys structure"
  ''' <summary>
  ''' Section names as written in brackets in the file. The field names match those of iniKeyNames,
  ''' so IniSec.X pairs with IniKey.X.
  ''' </summary>
  Public Structure iniSecNames
    Dim TiK As String
    Dim Destinations As String
    Dim System_Renamed As String
    Dim Periods As String
    Dim Formats As String
    Dim MelvoTix As String
    Dim Currency As String
    Dim DataBase As String
    Dim Reports As String
    Dim Indexes As String
    Dim Data As String
  End Structure

  Public Structure iniDestinationKeyNames
    Dim OriginalPrintDestination As String
    Dim DefaultPrintDestination As String
    Dim OriginalOutPutFile As String
    Dim DefaultOutPutFile As String
    Dim IndexSetsFile As String
    Dim OutputFileInBooklet As String
  End Structure

  Public Structure iniPeriodKeyNames
    Dim PeriodName As String
  End Structure

  Public Structure iniSystemKeyNames
    Dim OperatingSystem As String
    Dim StandardFont As String
    Dim StandardFontSize As String
    Dim xlVersion As String
    Dim xlBuild As String
    Dim xlOrganizationName As String
    Dim xlUILanguage As String
    Dim ActivePrinter As String
    Dim Vba6 As String
  End Structure

  Public Structure iniTikKeyNames
    Dim TikVersion As String
    Dim CustomerName As String
    Dim UpdateBefore As String
    Dim UpdateBeforeDelay As String
    Dim MePath As String
    Dim TikUserName As String
    Dim LastOpened As String
    Dim LastClosed As String
    Dim TikUILanguage As String
    ''' <summary>
    ''' Declared without a type, so this field is Object; it is converted to String when passed to
    ''' IniTikRead or IniTikWrite.
    ''' </summary>
    Dim TikQueryVersion
  End Structure

  Public Structure iniFormatNames
    Dim AccountNumLen As String
    Dim ActivityNumLen As String
    Dim UpperPriceFormat As String
    Dim UpperPriceFormatIndex As String
    Dim LowerPriceFormat As String
    Dim LowerPriceFormatIndex As String
    Dim PriceFormatBoundary As String
    Dim PositiveFormatColour As String
    Dim NegativeFormatColour As String
    Dim PercentFormatIndex As String
    Dim PercentFormatMin As String
    Dim PercentFormatMax As String
    Dim FormatPatternHeaderIndex As String
    Dim FormatPatternIrguniStructIndex As String
    Dim FormatPatternPercentColumnIndex As String
    Dim FormatPatternTotalsIndex As String
    Dim FormatIndent As String
    Dim FormatBGColorHeaderIndex As String
    Dim FormatBGColorIrguniStructIndex As String
    Dim FormatBGColorPercentColumnIndex As String
    Dim FormatBGColorTotalsIndex As String
    Dim FormatZoomMin As String
    Dim FormatZoomMax As String
    Dim FormatZoomPortraitLandscape As String

  End Structure

  Public Structure iniMelvoTixNames
    Dim DoImport As String
    Dim AccountNumLen As String
    Dim ActivityNumLen As String
    Dim OutFileName As String
    Dim LastCubeQueryData As String
    Dim LastCubeQueryPeriods As String
    Dim AccIndexes As String
    Dim ActIndexes As String
    Dim IndexFileBackupPath As String
    Dim CubePath As String
    Dim CubeDate As String
  End Structure

  Public Structure iniCurrencyNames
    Dim defENCurSign As String
    Dim defHECurSign As String
  End Structure

  Public Structure iniDataBaseNames
    Dim DoCompress As String
  End Structure

  Public Structure iniReportsNames
    Dim ReportFontName As String
    Dim ReportFontSize As String
    Dim ReportFontNameIndex As String
    Dim ReportFontSizeIndex As String
    Dim LastPrintedBundel As String
    Dim LastPrintedReport As String
  End Structure

  Public Structure iniIndexesNames
    Dim PatchID As String
    Dim CostCentersRows As String
  End Structure

  Public Structure iniDataNames
    Dim ImportType As String
    Dim MadadIndex As String
  End Structure

  ''' <summary>
  ''' One nested structure per section, so a key is reached as IniKey.Section.Key, and each nested
  ''' field holds that key's text in the file.
  ''' </summary>
  Public Structure iniKeyNames
    Dim TiK As iniTikKeyNames
    Dim Destinations As iniDestinationKeyNames
    Dim System_Renamed As iniSystemKeyNames
    Dim Periods As iniPeriodKeyNames
    Dim Formats As iniFormatNames
    Dim MelvoTix As iniMelvoTixNames
    Dim Currency As iniCurrencyNames
    Dim DataBase As iniDataBaseNames
    Dim Reports As iniReportsNames
    Dim Indexes As iniIndexesNames
    Dim Data As iniDataNames
  End Structure
#End Region

End Module
