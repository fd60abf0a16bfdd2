' Turns a stored export definition for one workbook into data-import settings, then imports the
' workbook's sheets through ImportText. RunImport finds the workbook's row in DsLocalSettings1 and
' copies its flags and numbers into the properties. It then calls CreateSettings, which writes
' global, UI-field, source, file, data-link and data-field rows into the shared dcDI_settings data
' set and fills IDXSheetArr with the sheet names. RunImport converts the workbook with
' ConvertXlsToTxt, imports each listed sheet under the same pGlobal, deletes the converted files
' and removes the global settings row. Progress from ImportText and dcDI_settings is re-raised as
' WriteToStatus and StatusBar, and messages go out as Msg.
Imports System.IO
''' <summary>
''' The properties are the state that RunImport fills and CreateSettings reads. Reusing one instance
''' keeps pGlobal and the static flag in AddSSGLeftFunctions from earlier runs.
''' </summary>
Public Class ImportIDX


    ''' <summary>
    ''' Holds every settings table CreateSettings writes to, through DI_sets.DsDI_Settings1, and
    ''' persists them with SaveData and SaveChangeInUI_FIeldds. WithEvents lets its Info event reach
    ''' DI_sets_Info.
    ''' </summary>
    Private WithEvents DI_sets As dcDI_settings
    ''' <summary>
    ''' RunImport gives this a new ImportText for each sheet. Because it is WithEvents, assigning a
    ''' new instance moves the Handles subscriptions below to that instance, and setting it to
    ''' Nothing in RunImport's Finally detaches them.
    ''' </summary>
    Private WithEvents ImpTxt As ImportText
    ''' <summary>
    ''' Filled by LoadFastIDXSettings; RunImport reads the tblImExportIDX row for a workbook from
    ''' it.
    ''' </summary>
    Private WithEvents DsLocalSettings1 As IXRERIA.MelvoTix.Data.dsLocalSettings
    Private WithEvents DsDI_Settings1 As dsDI_Settings


    ''' <summary>
    ''' Backing fields for the public properties. The four flags decide which sheets go into
    ''' IDXSheetArr, and AccX, ActX and ObsName are built into the global, UI-field and source
    ''' names.
    ''' </summary>
    Private p_CheckBoxIncludeActsChecked As Boolean
    Private p_CheckBoxIncludeObsChecked As Boolean
    Private p_CheckBoxIncludeSSGsChecked As Boolean
    Private p_CheckBoxIncludeAccsChecked As Boolean
    Private p_AccX As Integer
    Private p_ActX As Integer
    Private p_ObsName As String
    ''' <summary>
    ''' Starts empty so the first CreateSettings derives a name. A value set from outside, or left
    ''' from an earlier call on the same instance, is reused as it stands.
    ''' </summary>
    Private p_pGlobal As String = ""
#Region "Methods"

    ''' <summary>
    ''' Builds its own settings object and loads it before reading the local export settings. An
    ''' exception is logged and leaves the instance partly set up.
    ''' </summary>
    Public Sub New()
        Try
            DI_sets = New dcDI_settings
            DI_sets.LoadData()
            Me.LoadFastIDXSettings()

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Shares the caller's settings object, so rows added here are visible to the caller. This
    ''' constructor does not call LoadData, so the tables hold whatever the caller has already
    ''' loaded.
    ''' </summary>
    Public Sub New(ByRef dcDI As dcDI_settings)
        Try
            Me.DI_sets = dcDI
            Me.LoadFastIDXSettings()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every settings row that ImportText needs for the selected sheets, then saves them.
    ''' Each section has its own Try, so a failure is logged and the later sections still run. The
    ''' function returns 0 on every path, including the no-sheet exit and swallowed errors.
    ''' </summary>
    Public Function CreateSettings() As Long

        Try

            ' With no sheet selected, the user gets a message through the Msg event and control
            ' jumps straight to Return 0. Nothing is deleted or written in that case.
            If CheckBoxIncludeAccsChecked = False AndAlso CheckBoxIncludeActsChecked = False AndAlso CheckBoxIncludeObsChecked = False AndAlso CheckBoxIncludeSSGsChecked = False Then
                OnMsg("No Sheets Included")
                Exit Try
            End If

            Try
                ' Runs before any name is derived, with whatever pGlobal holds now. A global row
                ' with that name left from an earlier run is deleted and saved, so the rows below
                ' are built fresh under it.
                DeleteSettings()
                ' A name that is already set is kept; only an empty name is derived.
                If pGlobal.Length > 0 Then
                Else
                    ' Example: TextBoxPath "C:\Data\Budget.xls" with AccX 3, ActX 4 and ObsName
                    ' "Obs1" gives "IDX Budget 3 4 Obs1". A result longer than 50 characters keeps
                    ' only its last 50, so the "IDX " prefix is cut first.
                    pGlobal = Microsoft.VisualBasic.Right("IDX " & System.IO.Path.GetFileNameWithoutExtension(TextBoxPath) & " " & AccX & " " & ActX & " " & ObsName, 50)
                End If


                Try
                    Dim drTblDI_Global As dsDI_Settings.tblDI_GlobalRow
                    ' Ensures a global row exists for pGlobal before any child row that names it
                    ' is added. A new row carries only the name.
                    drTblDI_Global = DI_sets.DsDI_Settings1.tblDI_Global.FindByGlobalName(pGlobal)
                    If IsNothing(drTblDI_Global) Then
                        ' Ny rad
                        Try
                            drTblDI_Global = DI_sets.DsDI_Settings1.tblDI_Global.NewtblDI_GlobalRow
                            drTblDI_Global.GlobalName = pGlobal
                            DI_sets.DsDI_Settings1.tblDI_Global.AddtblDI_GlobalRow(drTblDI_Global)
                        Catch ex As Exception
                            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                        End Try
                    End If

                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                End Try

                ' A UI-field row keyed "<None>" is ensured because the "Firma" data fields of
                ' Accounts and Activities use it as their ID_UI_Fields.
                Dim UI_FieldsName As String = "<None>"
                Try
                    Dim drUI_Fields As dsDI_Settings.tblDI_UIFieldsRow
                    drUI_Fields = DI_sets.DsDI_Settings1.tblDI_UIFields.FindByID_UI_Fields(UI_FieldsName)
                    If IsNothing(drUI_Fields) Then
                        ' Ny rad
                        Try
                            drUI_Fields = DI_sets.DsDI_Settings1.tblDI_UIFields.NewtblDI_UIFieldsRow
                            With drUI_Fields
                                .ID_UI_Fields = UI_FieldsName
                            End With
                            DI_sets.DsDI_Settings1.tblDI_UIFields.AddtblDI_UIFieldsRow(drUI_Fields)
                        Catch ex As Exception
                            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                        End Try
                    End If

                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                End Try

                Dim dvUI_Fields As DataView = New DataView(DI_sets.DsDI_Settings1.tblDI_UIFields)
                Try
                    ' This ID, e.g. "3 4 Obs1", is reused as ID_UI_Fields for every other data
                    ' field below. CShort throws when AccX or ActX lies outside -32768 to 32767;
                    ' the Catch below logs it and SaveChangeInUI_FIeldds is skipped.
                    UI_FieldsName = AccX & " " & ActX & " " & ObsName
                    Dim drUI_Fields As dsDI_Settings.tblDI_UIFieldsRow
                    drUI_Fields = DI_sets.DsDI_Settings1.tblDI_UIFields.FindByID_UI_Fields(UI_FieldsName)
                    If IsNothing(drUI_Fields) Then
                        ' Ny rad
                        Try
                            drUI_Fields = DI_sets.DsDI_Settings1.tblDI_UIFields.NewtblDI_UIFieldsRow
                            With drUI_Fields
                                .ID_UI_Fields = UI_FieldsName
                                .ID_AccX = CShort(AccX)
                                .ID_ActX = CShort(ActX)
                                .ObsName = ObsName
                            End With
                            DI_sets.DsDI_Settings1.tblDI_UIFields.AddtblDI_UIFieldsRow(drUI_Fields)
                        Catch ex As Exception
                            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                        End Try
                    Else
                        'Uppdatera rad
                        With drUI_Fields
                            ' For an existing row, each column is written only when it differs
                            ' from the stored value.
                            If Not .ID_AccX = CShort(AccX) Then .ID_AccX = CShort(AccX)
                            If Not .ID_ActX = CShort(ActX) Then .ID_ActX = CShort(ActX)
                            If Not .ObsName = ObsName Then .ObsName = ObsName
                        End With
                    End If

                    ' Saves the UI-field rows on their own here; the rest of the tables are saved
                    ' by SaveData at the end of CreateSettings.
                    DI_sets.SaveChangeInUI_FIeldds()

                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                End Try

                ' bygg upp Export stringen
                Try
                    ' The order of this list is the order in which CreateSettings writes settings
                    ' and RunImport imports the sheets. The SSG flag alone adds three sheets.
                    IDXSheetArr = New ArrayList()

                    If CheckBoxIncludeAccsChecked = True Then IDXSheetArr.Add("Accounts")
                    If CheckBoxIncludeActsChecked = True Then IDXSheetArr.Add("Activities")
                    If CheckBoxIncludeSSGsChecked = True Then
                        IDXSheetArr.Add("Summary Groupings")
                        IDXSheetArr.Add("Super Summary Groupings2")
                        IDXSheetArr.Add("Super Summary Groupings1")
                    End If
                    If CheckBoxIncludeObsChecked = True Then IDXSheetArr.Add("Obs")

                    Try

                        For Each CurSheet As String In IDXSheetArr

                            Try

                                ' UtVisningsRutiner
                                ' DataFields

                                Dim FileProp_SourceName As String
                                ' Accounts and Summary Groupings are named by AccX only, e.g.
                                ' "Accounts 3". The other sheets also carry ActX and ObsName, e.g.
                                ' "Obs 4 Obs1". RunImport rebuilds these names with the same rule.
                                If CurSheet = "Accounts" OrElse CurSheet = "Summary Groupings" Then
                                    FileProp_SourceName = CurSheet & " " & AccX
                                Else
                                    FileProp_SourceName = CurSheet & " " & ActX & " " & ObsName
                                End If



                                Dim drTblDI_SourceName As dsDI_Settings.tblDI_SourceNameRow
                                ' Source rows are keyed by global name and source name. An
                                ' existing row has only its source type reset.
                                drTblDI_SourceName = DI_sets.DsDI_Settings1.tblDI_SourceName.FindByGlobalNameSourceName(pGlobal, FileProp_SourceName)
                                If IsNothing(drTblDI_SourceName) Then
                                    ' Ny rad
                                    Try
                                        drTblDI_SourceName = DI_sets.DsDI_Settings1.tblDI_SourceName.NewtblDI_SourceNameRow
                                        With drTblDI_SourceName
                                            .GlobalName = pGlobal
                                            .SourceName = FileProp_SourceName
                                            .ID_SourceType = ImportDataLinks.SourceType.ExcelFileIndexes
                                        End With
                                        DI_sets.DsDI_Settings1.tblDI_SourceName.AddtblDI_SourceNameRow(drTblDI_SourceName)
                                    Catch ex As Exception
                                        IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                                    End Try
                                Else
                                    'Uppdatera rad
                                    With drTblDI_SourceName
                                        .ID_SourceType = ImportDataLinks.SourceType.ExcelFileIndexes
                                    End With
                                End If


                                Dim drTblDI_FileProps As dsDI_Settings.tblDI_FilePropsRow
                                drTblDI_FileProps = DI_sets.DsDI_Settings1.tblDI_FileProps.FindByGlobalNameSourceName(pGlobal, FileProp_SourceName)
                                If IsNothing(drTblDI_FileProps) Then
                                    ' Ny rad
                                    Try
                                        drTblDI_FileProps = DI_sets.DsDI_Settings1.tblDI_FileProps.NewtblDI_FilePropsRow
                                        With drTblDI_FileProps
                                            .GlobalName = pGlobal
                                            .SourceName = FileProp_SourceName
                                            ' Ensures a TMP folder next to the workbook. The
                                            ' stored path is the text file beside the workbook:
                                            ' "C:\Data\Budget.xls" with sheet "Accounts" gives
                                            ' "C:\Data\Budget.Accounts.txt".
                                            If Not System.IO.Directory.Exists(Path.GetDirectoryName(TextBoxPath) & System.IO.Path.DirectorySeparatorChar & "TMP") Then
                                                System.IO.Directory.CreateDirectory(Path.GetDirectoryName(TextBoxPath) & System.IO.Path.DirectorySeparatorChar & "TMP")
                                            End If
                                            .Path = Path.GetDirectoryName(TextBoxPath) & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileNameWithoutExtension(TextBoxPath) & "." & CurSheet & ".txt"
                                            .Encoding = 1
                                            .CodePage = 0
                                            .GlobalDelimiter = vbTab
                                            ' IncludeZer0 and CheckLen are set only on a new row;
                                            ' the update branch below leaves the stored values.
                                            .IncludeZer0 = True
                                            .CheckLen = True
                                        End With
                                        DI_sets.DsDI_Settings1.tblDI_FileProps.AddtblDI_FilePropsRow(drTblDI_FileProps)
                                    Catch ex As Exception
                                        IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                                    End Try
                                Else
                                    ' An existing file row gets its path, encoding, code page and
                                    ' tab delimiter refreshed, but keeps its other columns.
                                    With drTblDI_FileProps
                                        If Not System.IO.Directory.Exists(Path.GetDirectoryName(TextBoxPath) & System.IO.Path.DirectorySeparatorChar & "TMP") Then
                                            System.IO.Directory.CreateDirectory(Path.GetDirectoryName(TextBoxPath) & System.IO.Path.DirectorySeparatorChar & "TMP")
                                        End If
                                        .Path = Path.GetDirectoryName(TextBoxPath) & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileNameWithoutExtension(TextBoxPath) & "." & CurSheet & ".txt"
                                        .Encoding = 1
                                        .CodePage = 0
                                        .GlobalDelimiter = vbTab
                                    End With
                                End If


                                'Uppdatera rad 
                                ' DefaultloadFileFileOpen

                                Dim drTblDI_DataLinks As dsDI_Settings.tblDI_DataLinksRow
                                ' The data link uses the source name as its own name, so each
                                ' sheet has exactly one link. IncludeIndex is forced to 1 whether
                                ' the row is new or existing.
                                drTblDI_DataLinks = DI_sets.DsDI_Settings1.tblDI_DataLinks.FindByGlobalNameSourceNameDataLinkName(pGlobal, FileProp_SourceName, FileProp_SourceName)
                                If IsNothing(drTblDI_DataLinks) Then
                                    ' Ny rad
                                    Try
                                        drTblDI_DataLinks = DI_sets.DsDI_Settings1.tblDI_DataLinks.NewtblDI_DataLinksRow
                                        With drTblDI_DataLinks
                                            .GlobalName = pGlobal
                                            .SourceName = FileProp_SourceName
                                            .DataLinkName = FileProp_SourceName
                                            .IncludeIndex = 1
                                        End With
                                        DI_sets.DsDI_Settings1.tblDI_DataLinks.AddtblDI_DataLinksRow(drTblDI_DataLinks)
                                    Catch ex As Exception
                                        IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                                    End Try
                                Else
                                    'Uppdatera rad
                                    With drTblDI_DataLinks
                                        .IncludeIndex = 1
                                    End With
                                End If

                                ' SelectStr carries the ID_UI_Fields value passed to
                                ' UpdateUI_Fields, and Location the column position stored on the
                                ' data field.
                                Dim SelectStr As String
                                Dim DataFieldName As String
                                Dim Location As Short


                                Dim drTblDI_DataFields As dsDI_Settings.tblDI_DataFieldsRow

                                ' Each field below follows the same pattern. It looks up the data
                                ' field by the full key with MergeRank 0, then lets
                                ' UpdateUI_Fields add the row or update it.
                                If CurSheet = "Accounts" Then

                                    ' Accounts is only in IDXSheetArr when this flag is set, so
                                    ' the test repeats the list condition.
                                    If CheckBoxIncludeAccsChecked = True Then

                                        'DefaultloadFileFile
                                        SelectStr = "<None>"
                                        ' Firma links to the "<None>" UI field, unlike the other
                                        ' Accounts fields. It sits at location 2, between AccCode
                                        ' at 0 and AccName at 1.
                                        DataFieldName = "Firma"
                                        Location = 2
                                        drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                        UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                        'DefaultloadFileField
                                        SelectStr = UI_FieldsName
                                        DataFieldName = "AccCode"
                                        Location = 0
                                        drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                        UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                        'DefaultloadFileField
                                        SelectStr = UI_FieldsName
                                        DataFieldName = "AccName"
                                        Location = 1
                                        drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                        UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                        'DefaultloadFileField
                                        SelectStr = UI_FieldsName
                                        DataFieldName = "Profit/Loss"
                                        Location = 3
                                        drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                        UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)


                                        ' When summary groupings are included, the Accounts sheet
                                        ' also maps SumCode3 and SumName3, at locations 5 and 6.
                                        If CheckBoxIncludeSSGsChecked = True Then

                                            'DefaultloadFileField
                                            SelectStr = UI_FieldsName
                                            DataFieldName = "SumCode3"
                                            Location = 5
                                            drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                            UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                            'DefaultloadFileField
                                            SelectStr = UI_FieldsName
                                            DataFieldName = "SumName3"
                                            Location = 6
                                            drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                            UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                        End If

                                        'DefaultloadFileField
                                        SelectStr = UI_FieldsName
                                        DataFieldName = "CCNameDef"
                                        Location = 7
                                        drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                        UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                    End If

                                ElseIf CurSheet = "Activities" Then

                                    ' Activities mirrors Accounts. Firma uses "<None>" at location
                                    ' 2, with ActCode, ActName and CCName at 0, 1 and 3.
                                    If CheckBoxIncludeActsChecked = True Then

                                        'DefaultloadFileField
                                        SelectStr = "<None>"
                                        DataFieldName = "Firma"
                                        Location = 2
                                        drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                        UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                        'DefaultloadFileField
                                        SelectStr = UI_FieldsName
                                        DataFieldName = "ActCode"
                                        Location = 0
                                        drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                        UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                        'DefaultloadFileField
                                        SelectStr = UI_FieldsName
                                        DataFieldName = "ActName"
                                        Location = 1
                                        drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                        UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                        'DefaultloadFileField
                                        SelectStr = UI_FieldsName
                                        DataFieldName = "CCName"
                                        Location = 3
                                        drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                        UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                    End If


                                ElseIf CurSheet = "Summary Groupings" Then

                                    ' Summary Groupings maps three level-3 columns at locations 0
                                    ' to 2.
                                    If CheckBoxIncludeSSGsChecked = True Then

                                        'DefaultloadFileField
                                        SelectStr = UI_FieldsName
                                        DataFieldName = "SumCode3"
                                        Location = 0
                                        drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                        UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                        'DefaultloadFileField
                                        SelectStr = UI_FieldsName
                                        DataFieldName = "SumName3"
                                        Location = 1
                                        drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                        UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                        'DefaultloadFileField
                                        SelectStr = UI_FieldsName
                                        DataFieldName = "UnitName3"
                                        Location = 2
                                        drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                        UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                    End If

                                ElseIf CurSheet = "Super Summary Groupings2" Then

                                    ' The function rows must exist before a data field names
                                    ' "Left(2)" as its FunctionUserName. The two Super Summary
                                    ' sheets have no checkbox test because they are only in the
                                    ' list when the SSG flag is set.
                                    AddSSGLeftFunctions(DI_sets)

                                    'DefaultloadFileField
                                    SelectStr = UI_FieldsName
                                    DataFieldName = "SumCode2"
                                    Location = 0
                                    drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                    ' Only the code column gets the "Left(2)" function user name;
                                    ' the name and Multiply fields pass none.
                                    UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location, "Left(2)")

                                    'DefaultloadFileField
                                    SelectStr = UI_FieldsName
                                    DataFieldName = "SumName2"
                                    Location = 1
                                    drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                    UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                    'DefaultloadFileField
                                    SelectStr = UI_FieldsName
                                    DataFieldName = "Multiply"
                                    Location = 2
                                    drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                    UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                ElseIf CurSheet = "Super Summary Groupings1" Then

                                    ' Calls the same helper again; once both function rows have
                                    ' been written, its static flag makes this call do nothing.
                                    AddSSGLeftFunctions(DI_sets)

                                    'DefaultloadFileField
                                    SelectStr = UI_FieldsName
                                    DataFieldName = "SumCode1"
                                    Location = 0
                                    drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                    ' Level 1 uses "Left(1)" on its code column and also maps a
                                    ' balance name, Multiply and MultiplySum at locations 2 to 4.
                                    UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location, "Left(1)")

                                    'DefaultloadFileField
                                    SelectStr = UI_FieldsName
                                    DataFieldName = "SumName1"
                                    Location = 1
                                    drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                    UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                    'DefaultloadFileField
                                    SelectStr = UI_FieldsName
                                    DataFieldName = "BalanceName1"
                                    Location = 2
                                    drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                    UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)


                                    'DefaultloadFileField
                                    SelectStr = UI_FieldsName
                                    DataFieldName = "Multiply"
                                    Location = 3
                                    drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                    UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                    'DefaultloadFileField
                                    SelectStr = UI_FieldsName
                                    DataFieldName = "MultiplySum"
                                    Location = 4
                                    drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                    UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                ElseIf CurSheet.Length > 2 Then

                                    ' Any sheet name longer than two characters whose first three
                                    ' letters are "OBS", in any case, takes this branch; "Obs"
                                    ' does.
                                    If StrComp(Left(CurSheet, 3), "OBS", vbTextCompare) = 0 Then

                                        If CheckBoxIncludeObsChecked = True Then

                                            'DefaultloadFileField
                                            SelectStr = UI_FieldsName
                                            DataFieldName = "CCRank"
                                            Location = 0
                                            drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                            UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                            'DefaultloadFileField
                                            SelectStr = UI_FieldsName
                                            DataFieldName = "CCName"
                                            Location = 1
                                            drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                            UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)

                                            'DefaultloadFileField
                                            SelectStr = UI_FieldsName
                                            ' Adds the eight level fields after CCRank at 0 and
                                            ' CCName at 1. For example, iLevel 1 gives "ObsL1" at
                                            ' location 2, and iLevel 8 gives "ObsL8" at location
                                            ' 9.
                                            For iLevel As Short = 1 To 8
                                                DataFieldName = "ObsL" & iLevel.ToString
                                                Location = iLevel + 1
                                                drTblDI_DataFields = DI_sets.DsDI_Settings1.tblDI_DataFields.FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(pGlobal, FileProp_SourceName, FileProp_SourceName, SelectStr, DataFieldName, 0)
                                                UpdateUI_Fields(drTblDI_DataFields, FileProp_SourceName, SelectStr, DataFieldName, Location)
                                            Next

                                        End If

                                    End If
                                End If

                            Catch ex As Exception
                                ' A failure in one sheet, including an exception passed on by
                                ' UpdateUI_Fields, is logged here and the loop goes on with the
                                ' next sheet.
                                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                            End Try

                        Next

                    Catch ex As Exception
                        IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                    End Try


                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                End Try

                'Save Settings
                DI_sets.SaveData()

            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)

            Finally

            End Try

        Catch ex As Exception

        End Try

        ' The return value carries no status; callers learn of failures only through the logged
        ' messages.
        Return 0
    End Function
    ''' <summary>
    ''' Passes a text to whoever handles the Msg event.
    ''' </summary>
    Private Sub OnMsg(strMsg As String)
        RaiseEvent Msg(strMsg)
    End Sub
    ''' <summary>
    ''' Ensures the "Left(2)" and "Left(1)" rows in tblDI_Functions that the Super Summary data
    ''' fields refer to. The parameter has the same name as the field and shadows it inside this
    ''' method.
    ''' </summary>
    Private Sub AddSSGLeftFunctions(ByRef DI_sets As dcDI_settings)
        ' A Static local in an instance method keeps its value per instance across calls. It
        ' becomes True only when both rows were written, so a failed attempt is retried on the
        ' next call.
        Static bDone As Boolean = False
        Dim b2 As Boolean
        Dim b1 As Boolean

        If bDone = True Then

        Else
            Try
                Dim FunctionUserName As String = "Left(2)"
                Dim dr As dsDI_Settings.tblDI_FunctionsRow
                ' Function rows are keyed by user name and nesting level 0. An existing row has
                ' its function name and all five properties overwritten with the values below.
                dr = DI_sets.DsDI_Settings1.tblDI_Functions.FindByFunctionUserNameFunctionNesting(FunctionUserName, 0)
                If IsNothing(dr) Then
                    Try
                        dr = DI_sets.DsDI_Settings1.tblDI_Functions.NewtblDI_FunctionsRow
                        With dr
                            .FunctionUserName = FunctionUserName
                            .FunctionNesting = 0
                            .FunctionName = "Left"
                            .Prop1 = "2"
                            .Prop2 = ""
                            .Prop3 = ""
                            .Prop4 = ""
                            .Prop5 = ""
                        End With
                        DI_sets.DsDI_Settings1.tblDI_Functions.AddtblDI_FunctionsRow(dr)
                        b2 = True

                    Catch ex As Exception
                        IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                    End Try
                Else
                    With dr
                        .FunctionName = "Left"
                        .Prop1 = "2"
                        .Prop2 = ""
                        .Prop3 = ""
                        .Prop4 = ""
                        .Prop5 = ""
                    End With
                    b2 = True
                End If

            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try

            Try
                ' Same steps as the block above, for the row with Prop1 "1".
                Dim FunctionUserName As String = "Left(1)"
                Dim dr As dsDI_Settings.tblDI_FunctionsRow
                dr = DI_sets.DsDI_Settings1.tblDI_Functions.FindByFunctionUserNameFunctionNesting(FunctionUserName, 0)
                If IsNothing(dr) Then
                    Try
                        dr = DI_sets.DsDI_Settings1.tblDI_Functions.NewtblDI_FunctionsRow
                        With dr
                            .FunctionUserName = FunctionUserName
                            .FunctionNesting = 0
                            .FunctionName = "Left"
                            .Prop1 = "1"
                            .Prop2 = ""
                            .Prop3 = ""
                            .Prop4 = ""
                            .Prop5 = ""
                        End With
                        DI_sets.DsDI_Settings1.tblDI_Functions.AddtblDI_FunctionsRow(dr)
                        b1 = True
                    Catch ex As Exception
                        IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                    End Try
                Else
                    With dr
                        .FunctionName = "Left"
                        .Prop1 = "1"
                        .Prop2 = ""
                        .Prop3 = ""
                        .Prop4 = ""
                        .Prop5 = ""
                    End With
                    b1 = True
                End If

            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try

            ' Both rows must have been added or updated for the work to count as done.
            bDone = b2 And b1
        End If

    End Sub
    ''' <summary>
    ''' Removes the global row whose name equals pGlobal and saves at once. CreateSettings calls it
    ''' before rebuilding the rows, and RunImport calls it after a completed import.
    ''' </summary>
    Private Sub DeleteSettings()

        Dim dvtblDI_Global As DataView

        Try
            dvtblDI_Global = New DataView(DI_sets.DsDI_Settings1.tblDI_Global)

            Dim drvtblDI_Global As DataRowView

            With dvtblDI_Global
                ' Single quotes are doubled for the filter expression, so "O'Brien" becomes
                ' 'O''Brien'.
                .RowFilter = "GlobalName= '" & Replace(pGlobal, "'", "''") & "'"
                If .Count > 0 Then
                    ' Only the first matching row is deleted. FindByGlobalName elsewhere shows
                    ' GlobalName is the table's key, so at most one row can match.
                    drvtblDI_Global = .Item(0)
                    drvtblDI_Global.BeginEdit()
                    drvtblDI_Global.Delete()
                    drvtblDI_Global.EndEdit()
                    ' Saving right away persists the deletion before CreateSettings adds a row
                    ' with the same name.
                    DI_sets.SaveData()

                    .RowFilter = ""
                End If
            End With

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Imports one workbook. It looks up the workbook's export definition, builds settings with
    ''' CreateSettings, converts the workbook, and runs ImportText for each sheet. It returns 1 when
    ''' a sheet import throws and 0 otherwise, including the no-sheet exit.
    ''' </summary>
    Public Function RunImport(ByVal xlsFile As String) As Long

        ' Requires LoadFastIDXSettings to have filled DsLocalSettings1 in the constructor.
        If DsLocalSettings1.tblImExportIDX Is Nothing Then _
            Throw New Exception(LANG.Language.ModLang.TXT("An Error in IXRERIA.IDX.Sets.xml. Please check your settings", Nothing))

        Dim ImportResult As Long
        Dim i As Short

        Dim dvInfo As DataView
        dvInfo = DsLocalSettings1.tblImExportIDX.DefaultView
        ' The file path must match a row exactly. Row 0 is read with no count check, and this part
        ' is outside any Try, so a missing row throws out of RunImport before any setting is
        ' written.
        dvInfo.RowFilter = LANG.Language.ModLang.TXT("FilePath ='", Nothing) & Replace(xlsFile, "'", "''") & "'"

        ' These assignments replace whatever the caller set on the properties. pGlobal is not
        ' touched, so a name from an earlier run on this instance stays.
        TextBoxPath = dvInfo(0)("FilePath")
        CheckBoxIncludeAccsChecked = dvInfo(0)("ExportAccs")
        CheckBoxIncludeActsChecked = dvInfo(0)("ExportActs")
        CheckBoxIncludeObsChecked = dvInfo(0)("ExportObs")
        CheckBoxIncludeSSGsChecked = dvInfo(0)("ExportSSGs")
        AccX = dvInfo(0)("AccX")
        ActX = dvInfo(0)("ActX")
        ObsName = dvInfo(0)("ObsName")

        dvInfo = Nothing

        ' With no sheet selected, the function exits with the default value 0 and skips
        ' CreateSettings.
        If CheckBoxIncludeAccsChecked = False AndAlso CheckBoxIncludeActsChecked = False AndAlso CheckBoxIncludeObsChecked = False AndAlso CheckBoxIncludeSSGsChecked = False Then
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(LANG.Language.ModLang.TXT("No Sheets Included", Nothing))
            Exit Function
        End If

        ImportResult = 0

        ' The return value is ignored. What matters is that this fills IDXSheetArr and writes the
        ' settings the imports below read.
        CreateSettings()

        i = 0

        Try

            ' An empty or unset list skips the import. The Finally still clears ImpTxt and reports
            ' "Finished".
            If IsNothing(IDXSheetArr) OrElse IDXSheetArr.Count = 0 Then
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox("IsNothing(IDXSheetArr) Or IDXSheetArr.Count = 0")
                Exit Try
            End If

            Dim cArray As Array
            ' The returned entries are treated as file paths and deleted after all sheets are
            ' imported.
            cArray = DI_sets.ConvertXlsToTxt(pGlobal, xlsFile)

            For Each CurSheet As String In IDXSheetArr
                Try

                    Dim FileProp_SourceName As String
                    ' Rebuilds the same source name CreateSettings used, so ImportText finds the
                    ' settings rows written for this sheet.
                    If CurSheet = "Accounts" OrElse CurSheet = "Summary Groupings" Then
                        FileProp_SourceName = CurSheet & " " & AccX
                    Else
                        FileProp_SourceName = CurSheet & " " & ActX & " " & ObsName
                    End If

                    RaiseEvent WriteToStatus(LANG.Language.ModLang.TXT("Starting import of selected indexes to Database", Nothing))

                    ' Each sheet gets a new ImportText. Because ImpTxt is WithEvents, that
                    ' instance's progress events reach the handlers below.
                    ImpTxt = New ImportText()
                    ImpTxt.ImportTextNew(pGlobal, FileProp_SourceName, False)
                    i += 1

                Catch ex As Exception
                    ' The first failing sheet ends the run with result 1. The Finally still runs,
                    ' but later sheets, the deletion of the converted files and DeleteSettings are
                    ' skipped.
                    OnMsg(ex.ToString)
                    ImportResult = 1
                    Return ImportResult


                End Try
            Next


            Try
                If IsArray(cArray) Then
                    ' Converted files are removed only after every sheet has imported. An error
                    ' here is reported but does not stop DeleteSettings.
                    For ii As Short = 0 To UBound(cArray)
                        If System.IO.File.Exists(cArray(ii)) Then
                            File.Delete(cArray(ii))
                        End If
                    Next
                End If
            Catch ex As Exception
                OnMsg(ex.ToString)
            End Try

            ' Removes the global row for pGlobal and saves, which drops the settings built by
            ' CreateSettings for this run.
            DeleteSettings()

        Catch ex As Exception
            OnMsg(ex.ToString)

        Finally

            ' Clearing the WithEvents field detaches the handlers from the last ImportText.
            ImpTxt = Nothing

            OnMsg(LANG.Language.ModLang.TXT("Finished", Nothing))

        End Try

        Return ImportResult

    End Function
    ''' <summary>
    ''' Loads the local export definitions for the database named in Registration.SQLDBName. On
    ''' failure the error is logged and DsLocalSettings1 stays unset.
    ''' </summary>
    Private Sub LoadFastIDXSettings()
        Try

            Dim clsExportIDX As IXRERIA.IDX.ExportIDX
            Try
                clsExportIDX = New IXRERIA.IDX.ExportIDX
                DsLocalSettings1 = clsExportIDX.XmlData(Registration.SQLDBName)

            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                clsExportIDX = Nothing
            End Try


        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a data-field row or updates the one found by the caller. New rows get MergeRank 0,
    ''' Mandatory True, the source name as data-link name, and the optional function user name,
    ''' which defaults to empty.
    ''' </summary>
    Public Sub UpdateUI_Fields(drDataField As dsDI_Settings.tblDI_DataFieldsRow, SourceName As String, ID_UI_Fields As String, DataFieldName As String, Location As Short, Optional FunctionUserName As String = "")

        If IsNothing(drDataField) Then
            Try
                drDataField = DI_sets.DsDI_Settings1.tblDI_DataFields.NewtblDI_DataFieldsRow
                With drDataField
                    .GlobalName = pGlobal
                    .SourceName = SourceName
                    .DataLinkName = SourceName
                    .ID_UI_Fields = ID_UI_Fields
                    .DataFieldName = DataFieldName
                    .MergeRank = 0
                    .Location = Location
                    .Mandatory = True
                    .FunctionUserName = FunctionUserName
                End With
                DI_sets.DsDI_Settings1.tblDI_DataFields.AddtblDI_DataFieldsRow(drDataField)

            Catch ex As Exception
                ' The exception goes to the caller; in CreateSettings the per-sheet Catch logs it
                ' and moves on to the next sheet.
                Throw ex
            End Try
        Else
            ' An existing row keeps its MergeRank, Mandatory and FunctionUserName. When called
            ' from CreateSettings, the lookup key already matches ID_UI_Fields and DataFieldName,
            ' so only Location can change.
            With drDataField
                .ID_UI_Fields = ID_UI_Fields
                .DataFieldName = DataFieldName
                .Location = Location
            End With
        End If

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Global settings name that every row in CreateSettings is filed under. Once set,
    ''' CreateSettings reuses it instead of deriving a new one.
    ''' </summary>
    Public Property pGlobal As String
        Get
            Return p_pGlobal
        End Get
        Set(value As String)
            p_pGlobal = value
        End Set
    End Property

    Private p_TextBoxPath As String
    ''' <summary>
    ''' Full path of the workbook. Its folder and base name give the global name, the TMP folder and
    ''' the text file paths.
    ''' </summary>
    Public Property TextBoxPath As String
        Get
            Return p_TextBoxPath
        End Get
        Set(value As String)
            p_TextBoxPath = value
        End Set
    End Property

    ''' <summary>
    ''' Used in the global name and the UI-field ID, and stored as ID_AccX, so it must fit in a
    ''' Short for the UI-field row to be saved.
    ''' </summary>
    Public Property AccX As Integer
        Get
            Return p_AccX
        End Get
        Set(value As Integer)
            p_AccX = value
        End Set
    End Property
    Public Property ActX As Integer
        Get
            Return p_ActX
        End Get
        Set(value As Integer)
            p_ActX = value
        End Set
    End Property
    Public Property ObsName As String
        Get
            Return p_ObsName
        End Get
        Set(value As String)
            p_ObsName = value
        End Set
    End Property

    ''' <summary>
    ''' Set by RunImport from the export definition. Together these flags decide which sheets
    ''' CreateSettings configures and RunImport imports.
    ''' </summary>
    Public Property CheckBoxIncludeAccsChecked As Boolean
        Get
            Return p_CheckBoxIncludeAccsChecked
        End Get
        Set(value As Boolean)
            p_CheckBoxIncludeAccsChecked = value
        End Set
    End Property
    Public Property CheckBoxIncludeSSGsChecked As Boolean
        Get
            Return p_CheckBoxIncludeSSGsChecked
        End Get
        Set(value As Boolean)
            p_CheckBoxIncludeSSGsChecked = value
        End Set
    End Property
    Public Property CheckBoxIncludeActsChecked As Boolean
        Get
            Return p_CheckBoxIncludeActsChecked
        End Get
        Set(value As Boolean)
            p_CheckBoxIncludeActsChecked = value
        End Set
    End Property
    Public Property CheckBoxIncludeObsChecked As Boolean
        Get
            Return p_CheckBoxIncludeObsChecked
        End Get
        Set(value As Boolean)
            p_CheckBoxIncludeObsChecked = value
        End Set
    End Property

#End Region
#Region "Events"


    ''' <summary>
    ''' Msg carries errors and the final "Finished" text; WriteToStatus carries progress lines from
    ''' ImportText and dcDI_settings.
    ''' </summary>
    Public Event Msg(StrMsg As String)
    Public Event WriteToStatus(strSatus As String)


#End Region

    ''' <summary>
    ''' Filled by CreateSettings and read by RunImport, so CreateSettings must run first on the same
    ''' instance.
    ''' </summary>
    Private IDXSheetArr As ArrayList


    ''' <summary>
    ''' Forwards the import percentage unchanged to the StatusBar event.
    ''' </summary>
    Private Sub ImpTxt_ProgressPercent(Percent As Byte) Handles ImpTxt.ProgressPercent
        RaiseEvent StatusBar(Percent)
    End Sub

    Private Sub ImpTxt_BulkInsertDataTable(BulkInsertTxt As String) Handles ImpTxt.BulkInsertDataTable
        RaiseEvent WriteToStatus(BulkInsertTxt)
    End Sub

    Private Sub ImpTxt_DeleteDataTable(DeleteTxt As String) Handles ImpTxt.DeleteDataTable
        RaiseEvent WriteToStatus(DeleteTxt)
    End Sub

    Private Sub ImpTxt_ProgresInfo(ProgresInfo As String) Handles ImpTxt.ProgresInfo
        RaiseEvent WriteToStatus(ProgresInfo)
    End Sub
    Private Sub ImpTxt_ProgressFinished(Summary As String) Handles ImpTxt.ProgressFinished
        RaiseEvent WriteToStatus(Summary)
    End Sub

    ''' <summary>
    ''' Per-row progress is not forwarded; callers get percentages through StatusBar instead.
    ''' </summary>
    Private Sub ImpTxt_ProgressRow(RowNumber As Long) Handles ImpTxt.ProgressRow
    End Sub

    Private Sub ImpTxt_ProgressRowsToRead(RowCnt As Long) Handles ImpTxt.ProgressRowsToRead
        ' Reports the row count followed by the text returned by ModLang.TXT for "rows found".
        RaiseEvent WriteToStatus(RowCnt.ToString & " " & LANG.Language.ModLang.TXT("rows found", Nothing))
    End Sub
    Public Event StatusBar(Percent As Byte)

    Private Sub ImpTxt_ProgressStarted(FileName As String) Handles ImpTxt.ProgressStarted
        RaiseEvent WriteToStatus(FileName)
    End Sub



    ''' <summary>
    ''' Settings messages from dcDI_settings go out on the same status event as the import progress.
    ''' </summary>
    Private Sub DI_sets_Info(InfoText As String) Handles DI_sets.Info
        RaiseEvent WriteToStatus(InfoText)
    End Sub
End Class
