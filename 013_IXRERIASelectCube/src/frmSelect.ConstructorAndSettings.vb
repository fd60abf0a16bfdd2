' The constructor of frmSelect (it calls InitializeComponent), the loading of the settings (TavlaReader, UpdateDsetfromTAble), the name input
' box (getInputBox) and FilterAct, the activity counterpart of FilterAcc (frmSelect.SetCopyAndAccountFilter.vb).
Partial Public Class frmSelect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: the connection string is set before TavlaReader runs the adapters, and
    ''' the views are built only after the tables are filled.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The designer's connection names a design-time server; the suite's settings point it at the
        ' server in use.
        SqlConnection1.ConnectionString = IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.Standard)
        ArrType = New ArrayList
        ' Each caption name is paired with its zero-based position, so "SumCode1" gets 0 and "PL"
        ' gets 4.
        ArrCaptionAcc = Captions({"SumCode1", "SumCode2", "SumCode3", "AccCode", "PL"})
        ArrCaptionAct = Captions({"PlBsAct", "ActCode", "CcRank", "L1", "L2", "L3", "L4", "L5", "L6", "L7", "L8"})
        ' ReDim with an upper bound of 27 gives 28 slots, indexes 0 to 27.
        ReDim ArrDateStruc(27)
        SetDateFormat()
        TavlaReader()
        UpdateDsetfromTAble(0)
        PopulateSetList()
    End Sub

    Private Shared Function Captions(ByVal names As String()) As StructMerge()
        ' The Select overload with two lambda parameters passes each item's zero-based index as
        ' the second argument.
        Return names.Select(Function(n, i) New StructMerge(n, i)).ToArray
    End Function

    ''' <summary>Reads the settings tables and the lists they refer to into DsDefineCube1.</summary>
    Private Sub TavlaReader()
        Try
            ' Clearing first means a repeated load replaces the rows instead of adding duplicates.
            DsDefineCube1.Clear()
            ' With constraints off, the tables can be filled in any order without keys or
            ' relations failing partway through.
            DsDefineCube1.EnforceConstraints = False
            For Each da As SqlClient.SqlDataAdapter In {DaCrcCreateCube, DaCrcDimensions, DaCrcDestination, DaCrCDateType,
                    DaCrCDateFields, DaCrCActivities, DaCrCActivityFields, DaCrcAccount, DaCrcAccountFields, DaCrCMeasures,
                    DaCalcMeasures, DaCrcBalance, DaCrCGEneralDimensions, DaGeneralFilter, DaCrcGlobalSettings,
                    DaCrcMergeType, DaCrcStrongName, DaCrcTypeMeasures, DaCrcSourceType, DaCrcConvertion, DaCrcCubeType,
                    DaCrCOrderBy, DaDateType, AccXAdapter, DaActX, DaObsName, DaFirma, DaExtra, DaGenAtt, DaOpenBalance,
                    DaNumRAtes, DaNumCurNames, DaNumGroupNames, DaNumAcredit, DaVWAcredit_Rate, DaTblSoumGroup1}
                ' Each adapter fills the tables it maps to inside the shared dataset, so all of
                ' them end up in DsDefineCube1.
                da.Fill(DsDefineCube1)
            Next
            ' Turning constraints back on checks every table at once and throws a
            ' ConstraintException if any row breaks a rule. If any fill throws, the remaining
            ' adapters are skipped and this line is never reached.
            DsDefineCube1.EnforceConstraints = True
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>Sets the form's views over the tables of DsDefineCube1 (mode 0: every view).</summary>
    Private Sub UpdateDsetfromTAble(ByVal mode As Integer)
        With DsDefineCube1
            dvCreatecube = New DataView(.tblCrCCreateCube)
            dvDimensions = New DataView(.TblCrCDimensions)
            dvDestination = New DataView(.tblCrCDestination)
            dvDate = New DataView(.tblCrCDatesFields)
            dvDateType = New DataView(.tblCrCDateType)
            dvMeasures = New DataView(.tblCrCMeasures)
            dvCalcMeasures = New DataView(.tblCrcCalcMeasures)
            dvCrCGeneralDim = New DataView(.tblCrCGeneralDimensionsCaptions)
            dvGeneralFilter = New DataView(.tblCrCGeneralDimFilter)
            dvBalances = New DataView(.tblCrCBalances)
            dvActivites = New DataView(.tblCrCActivities)
            dvActivitiFields = New DataView(.tblCrCActivityFields)
            dvAccounts = New DataView(.tblCrcAccount)
            dvAccountsFields = New DataView(.tblCrCAccountFields)
            dvGlobalSettings = New DataView(.tblCrcGlobalSettings)
            dvMergeTypeFull = New DataView(.tblCrCMergeType)
            ' Two views over the same table let each one carry its own filter and sort without
            ' affecting the other.
            dvMergeTypeRAnk = New DataView(.tblCrCMergeType)
            dvDateFormat = New DataView(.tblCrcDateFormat)
            dvACCX = New DataView(.tblIDXAccX)
            dvObsName = New DataView(.tblIDXOBSName)
            dvFirma = New DataView(.tblIDXFirma)
            dvExtra = New DataView(.VWExtra)
            dvGenAtt = New DataView(.vwGenAtt)
            dvOpenBalance = New DataView(.VWOpenBalance)
            dvNumRates = New DataView(.tblNumRates)
            dvNumCurName = New DataView(.tblNumCurNames)
            dvNumGroupName = New DataView(.tblNumGroupNames)
            dvNumAcredit = New DataView(.tblNumAcredit)
            dvVwAcredit_Rate = New DataView(.vwAcredit_Rate)
        End With
    End Sub

    ''' <summary>
    ''' Asks for a name: 0 a new dimension, 1 a new measure, 2 and 3 their new names, 4 and 5 the names
    ''' of their copies. Returns the trimmed name, or "" when cancelled.
    ''' </summary>
    Private Function getInputBox(ByVal mode As Integer) As String
        ' The mode picks the title by position, so a mode outside 0 to 5 throws
        ' IndexOutOfRangeException.
        Dim titles As String() = {"New Dimension", "New Measure", "Rename Dimension", "Rename Measure", "Copy Dimension", "Copy Measure"}
        ' Using disposes the dialog on every return path, including the early cancel.
        Using formmodal As New frmInputBox(IXRERIA.LANG.Language.ModLang.TXT(titles(mode), Nothing), IXRERIA.LANG.Language.ModLang.TXT("Insert Name", Nothing), "")
            If formmodal.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return ""
            ' A name made only of spaces trims to "", the same result as a cancel.
            Return Trim(formmodal.TXTName.Text)
        End Using
    End Function

    ''' <summary>
    ''' Ensures strSet has a dimension row, an activity row and one field row per ArrCaptionAct entry
    ''' for strDim. Rows that already exist are kept.
    ''' </summary>
    Public Sub FilterAct(strSet As String, strDim As String)
        Dim Strfilter As String = "SetName= '" & strSet & "' AND Dim_Name = '" & strDim & "'"
        Dim dvRowview As DataRowView
        Try
            dvActivites.RowFilter = Strfilter
            ' The dimension row is added only together with a missing activity row.
            If dvActivites.Count = 0 Then
                dvRowview = dvDimensions.AddNew
                dvRowview("Dim_Name") = strDim
                dvRowview("SetName") = strSet
                ' EndEdit commits the new row to the underlying table, so later filters and views
                ' see it.
                dvRowview.EndEdit()
                dvRowview = dvActivites.AddNew
                dvRowview("Strongs") = False
                dvRowview("Def_Cost_Center") = "00000"
                ' This takes the first column of the first ActX row, or 0 when that table is
                ' empty.
                dvRowview("Filter_Actx") = If(DsDefineCube1.tblIDXActX.Rows.Count > 0, DsDefineCube1.tblIDXActX.Rows(0)(0), 0)
                dvRowview("Filter_Obs") = "-1"
                dvRowview("Filter_Level") = ""
                dvRowview("Filter_Member") = ""
                dvRowview("Dim_Name") = strDim
                dvRowview("SetName") = strSet
                dvRowview("Prefix") = ""
                dvRowview("ShowAccInAct") = False
                dvRowview.EndEdit()
            End If
            ' The field rows are checked separately from the activity row, so missing fields are
            ' still created when the activity row already exists.
            dvActivitiFields.RowFilter = Strfilter
            If dvActivitiFields.Count = 0 Then
                ' This writes one row per caption, with Order_ID set to its position. The 11
                ' captions give Order_IDs 0 to 10, from "PlBsAct" at 0 to "L8" at 10.
                For i As Integer = 0 To ArrCaptionAct.Length - 1
                    dvRowview = dvActivitiFields.AddNew
                    dvRowview("Include") = True
                    dvRowview("Level_Name") = ArrCaptionAct(i).getName
                    ' Level_Name keeps the untranslated name, while Level_Caption holds the
                    ' translated text.
                    dvRowview("Level_Caption") = IXRERIA.LANG.Language.ModLang.TXT(ArrCaptionAct(i).getName, Nothing)
                    dvRowview("Dim_Name") = strDim
                    dvRowview("SetName") = strSet
                    dvRowview("Order_ID") = i
                    dvRowview("Merge_ID") = 0
                    dvRowview.EndEdit()
                Next
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
End Class

''' <summary>frmSelect's task pane background: a vertical gradient of the pane's size.</summary>
Friend Module Gradient
    Friend Function MelvoTixGradient1(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer) As Image
        ' The Bitmap constructor throws on a width or height of zero or less, so such sizes return
        ' Nothing instead.
        If width <= 0 OrElse height <= 0 Then Return Nothing
        Dim bmp As New Bitmap(width, height)
        ' The brush covers the same rectangle as the fill, so the colour runs from White at the
        ' top edge to LightSteelBlue at the bottom.
        Using g As Graphics = Graphics.FromImage(bmp), b As New Drawing2D.LinearGradientBrush(New Rectangle(x, y, width, height), Color.White, Color.LightSteelBlue, Drawing2D.LinearGradientMode.Vertical)
            g.FillRectangle(b, x, y, width, height)
        End Using
        ' The bitmap is not disposed here because it is returned; the caller owns it.
        Return bmp
    End Function
End Module
