''' <summary>
''' For 005 (RunCube, clsRunCube) and 013 (frmSelect): the cube types of
''' tblCrCCubeType, the blank placeholder, and the date and merge codes that frmSelect lists.
''' </summary>
''' <remarks>
''' CubeType follows the ids that ClCubeSet.CreateDataSet seeds into tblCrCCubeType (Pivot 0, Function 1,
''' Reports 2, Tabular 3); a set's tblCrCDestination.CubeType holds these ids as text.
''' </remarks>
Public Enum CubeType
    Pivot = 0
    [Function] = 1
    Reports = 2
    Tabular = 3
End Enum

Public Module General
    ''' <summary>
    ''' The text that Ctrl+P puts into a caption on the cube builder (013) to stand for an empty name;
    ''' RunCube (005) strips it with its leading space from the generated SELECT.
    ''' </summary>
    Public Function GetBlankPlaceHolder() As String
        Return "_BLANK_"
    End Function
End Module

Namespace Constants
    ''' <summary>The date part that a date level format belongs to (frmSelect.SetDateFormat).</summary>
    Public Enum DateFormats
        DNone = 0
        DYear
        DQuarter
        DMonth
        DWeek
        DDay
        DDayDate
    End Enum

    ''' <summary>The date level formats that frmSelect.SetDateFormat lists, one code each.</summary>
    Public Enum CbDimDateFormatID
        None = 0
        Year
        YY
        YYYY
        Quarter
        Q
        Q_YY
        Q_YYYY
        q_q
        q_q_yy
        q_q_yyyy
        MM
        MM_yy
        MM_YYYY
        mmm
        mmmm
        ww
        w_ww
        w_ww_yy
        w_ww_yyyy
        Day
        dd
        dd_mm
        dd_mm_yy
        dd_mm_yyyy
        DayName
        ddd
        dddd
    End Enum

    ''' <summary>How a member shows its number and name: the Merge_ID of tblCrCMergeType as ClCubeSet seeds it.</summary>
    Public Enum Cb
        Name = 0
        Number = 1
        NameNumber = 2
        NumberName = 3
    End Enum
End Namespace
