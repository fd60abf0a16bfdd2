' Gathers module-wide constants and shared mutable state used across the add-in: workbook and
' sheet names, Excel number-format strings, a colour enumeration and scratch variables. Everything
' is Public in a Module, so any code can read or overwrite the variables. A value left by one
' routine is what the next one sees.
#Region "'**Module-level Variable Declarations-->** General public variables."

Imports IXRERIA.xlTIKaddin12.My.Resources
Imports Microsoft.Office.Interop

Module Tik9Globals
#Region "Public Constants"
    Public Const Pw As String = "MIK"
    Public Const New_ches As String = "new account"
    Public Const New_pal As String = "new activity"
    Public Const Outfile As String = "OutPut.xlsx"
    Public Const OutSheet As String = "OutPut"
    Public Const TikFormatSheet As String = "TiK formats"
    Public Const AnafSaifReplaceSheet As String = "Replace"
    Public Const Dbfile As String = "DataBase.xlsx"
    Public Const FinSheet As String = "tmpFinance"
    Public Const DbSheet As String = "Data"
    Public Const Yahfile As String = "Indexes.xlsx"
    Public Const AnafSheet As String = "Cost Centers"
    Public Const SaifSheet As String = "Summary Groupings"
    Public Const Import_filenames_sheet As String = "Import Files"
    Public Const SaifAlSheet As String = "Super Summary Groupings"
    Public Const PalSheet As String = "Activities"
    Public Const ChesSheet As String = "Accounts"
    Public Const ObsSheet As String = "OBS"
    Public Const Dochot As String = "Reports"
    Public Const PM2 As String = "External Reports"
    Public Const Stats As String = "Statics"
    Public Const Madad As String = "Rates"
    ''' <summary>
    ''' An A1-style range address, not a sheet name.
    ''' </summary>
    Public Const OBSAnafTableHeader As String = "C6:K6"
    Public Const WorkFile As String = "AddData.xlsx"
    Public Const AddDataSheet As String = "AddData"
    Public Const Difs_fin_tam_sheet As String = "Discrepancies"
    Public Const New_ches_sheet As String = "new Accounts"
    Public Const New_pal_sheet As String = "new Activities"
    Public Const Q_sheet As String = "Query"
    Public Const tmpCalcTotsSheet As String = "CalcTotals"
    Public Const Find_file As String = "TikFdata.xls"
    Public Const Tamd_file As String = "TikTdata.xls"
    Public Const Import_file As String = "tik7conv.tk7"
    Public Const ProviderNameHe = "ספק לדוגמה"
    Public Const ProviderNameEn = "Melvotix.IT"
    Public Const S_char As String = "²"
#End Region

    ''' <summary>
    ''' Members take 0 through 11 in declaration order, so inserting or reordering members changes
    ''' the number behind every later member.
    ''' </summary>
    Public Enum CellColors
        black
        black1
        white
        red
        light_Green
        blue
        Yellow
        Magenta
        Light_Blue
        Brown
        Green
        Dark_Blue
    End Enum

#Region "Typing Declaration"
    '-->** **Public Array of Integers for calculation ().
    Public Intgr(5) As Integer

    '-->** **Public Array of Strings for calculation ().
    Public Txt(6) As String

    Public Bool As Boolean
    Public Response As Short
    Public Found As Boolean
#End Region
#Region "Public Constants for Chart-TiKformats-NumberFormats-Cellcolors"
#Region "Excel Number formats"
#Region "positive-negative-zero"
    ''' <summary>
    ''' Sections are positive;negative;zero, and the empty third section shows zero as a blank cell;
    ''' _) pads positives by a bracket's width so they line up with bracketed negatives, e.g. -1234
    ''' shows (1,234) and 0 shows nothing.
    ''' </summary>
    Public Const NumFormatBB = "#,##0_);(#,##0);;"
    Public Const NumFormatBB00 = "#,##0.00_);(#,##0.00);;"
    ''' <summary>
    ''' A comma right after the last digit placeholder divides the shown value by one thousand, so
    ''' 1234567 displays as 1,235.
    ''' </summary>
    Public Const NumFormatBB000 = "#,##0,_);(#,##0,);;"
    Public Const NumFormatBR = "#,##0_);[Red](#,##0);;"
    Public Const NumFormatBR00 = "#,##0.00_);[Red](#,##0.00);;"
    Public Const NumFormatBR000 = "#,##0,_);[Red](#,##0,);;"
    Public Const NumFormatGR = "[Green]#,##0_);[Red](#,##0);;"
    Public Const NumFormatGR00 = "[Green]#,##0.00_);[Red](#,##0.00);;"
    Public Const NumFormatGR000 = "[Green]#,##0,_);[Red](#,##0,);;"
    ''' <summary>
    ''' Pads to three digits, so 7 displays as 007.
    ''' </summary>
    Public Const SaifFormat = "000"
#End Region
#Region "Magnitude Percent"
    ''' <summary>
    ''' The conditions send values between -0.005 and 0.005 to the empty third section, so 0.003 is
    ''' blank while 0.12 shows 12% in green.
    ''' </summary>
    Public Const NumFormatGRPercent005 = "[Green][>=0.005]##0%;[Red][<=-0.005]-##0%;;"
    Public Const NumFormatBBPercent005 = "[>=0.005]##0%;[<=-0.005]-##0%;;"
    Public Const NumFormatBRPercent = "##0%;[RED]-##0%;;"
    Public Const NumFormatBB1Percent = "[<>1]##0%;-##0%;;"
    ''' <summary>
    ''' Declared without a type and not Const, so it is an Object that starts as Nothing until
    ''' assigned at run time; NumFormatGR1PercentMinus1 below is likewise a plain String variable.
    ''' </summary>
    Public NumFormatGR1Percent
#End Region
    ''' <summary>
    ''' Values of 15 or more show as whole numbers, while smaller ones fall to the third section
    ''' with two decimals: 20.4 shows 20 and 7.5 shows 7.50.
    ''' </summary>
    Public Const NumFormatBB15 = "[>=15]#,##0;[<=-15]-#,##0;#,##0.00;"
#End Region
    ' -->** **Saifim Level 3 positive Only (8= 8รท), or Saifim Level 4 (8.3 8.รท).
    Public Const NumFormatBBMinus1 = "(#,##0);#,##0_);;"
    Public Const NumFormatBB00Minus1 = "(#,##0.00);#,##0.00_);;"
    Public Const NumFormatBB000Minus1 = "(#,##0,);#,##0,_);;"
    Public Const NumFormatBRMinus1 = "[Red](#,##0);#,##0_);;"
    Public Const NumFormatBR00Minus1 = "[Red](#,##0.00);#,##0.00_);;"
    Public Const NumFormatBR000Minus1 = "[Red](#,##0,);#,##0,_);;"
    Public Const NumFormatGRMinus1 = "[Red](#,##0);[Green]#,##0_);;"
    Public Const NumFormatGR00Minus1 = "[Red](#,##0.00);[Green]#,##0.00_);;"
    Public Const NumFormatGR000Minus1 = "[Red](#,##0,);[Green]#,##0,_);;"
    Public NumFormatGR1PercentMinus1 As String
    Public Const NumFormatGRPercent005Minus1 = "[Red][>=0.005]-##0%;[Green][<=-0.005]##0%;;"
    Public Const NumFormatBBPercent005Minus1 = "[>=0.005]-##0%;[<=-0.005]##0%;;"
    Public Const NumFormatBRPercentMinus1 = "[RED]-##0%;##0%;;"
    Public Const NumFormatBB1PercentMinus1 = "[<>1]-##0%;##0%;;"
    Public Const NumFormatBB15Minus1 = "[>=15]-#,##0;[<=-15]#,##0;#,##0.00;"
#End Region
#Region "TikFormats"
    Public Saifim_nUm_array() As String
    Public Saifim_nAm_array() As String
    Public Saifim_Qua_array() As String
    Public Cnt_of_saifim As Short
    Public Con_type As String
    '-->** **The Current TiKFormat for the Chart(mAtcHformAT).
    Public Ches_format As String
    Public Pal_format As String
#End Region
#Region "xlTikTabl"
    Public Cnt As Integer
    Public Cnt1 As Integer
    Public Cnt2 As Integer
    Public Cnt3 As Integer
    '-->** **Cell references.
    Public Cel As Excel.Range
    Public Tbl As Excel.Range
    Public Foundcell As Excel.Range
    Public s999ZZZ As String
#End Region
#Region "DefaultValues"
    '-->** **xlTikCoDefaults:
    Public FirmaArr() As String
    Public Msg As String
    Public Title As String
    Public Styl As Integer
    ''' <summary>
    ''' Computed once when the module is first used, from the folder of the executable that started
    ''' the process, which is not necessarily the add-in's own folder.
    ''' </summary>
    Public HelpFilePath As String = System.Windows.Forms.Application.StartupPath & "\" & "MelvoTixHeb.chm"
#End Region
End Module
#End Region
