' Reads the cube settings for the current Setname from the settings dataset and queries a SQL
' Server table to size the obs dimension. ReturnLocalPath fills its ByRef arguments and many
' class-level flags from the matching destination row. ReturnBalanceColsNAndNames feeds each
' included balance row through LastMemberinBalance into CalcMembers. The two OBS functions rebuild
' the shared ObsHeaders list and return a level count. All of them depend on the class-level
' Setname and ClSetCube, and they report failures through MsgLogBox or the CubeReport event
' instead of throwing.
Option Strict Off
Imports System.Data.OleDb
Imports IXRERIA.Logs.msg
Imports System
Imports System.Data
Imports System.Collections
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports IXRERIA.DefineCube
Imports System.Xml
Imports System.Drawing
Partial Public Class RunCube


#Region "Local Get Properties"


#End Region



    ''' <summary>
    ''' Returns 0 once the destination row has been read and 1 if any step fails. A missing row
    ''' makes Dv.Item(0) throw and so returns 1. Columns 1, 3, 7 and 8 are read by position, so the
    ''' column order of tblCrCDestination matters.
    ''' </summary>
    Private Function ReturnLocalPath(ByRef strFile As String, ByRef strCube As String) As Long
        Dim Dv As DataView
        Dv = ClSetCube.DsSetts.tblCrCDestination.DefaultView
        Try
            ' Quotes are doubled so that a set name such as O'Neil becomes 'O''Neil' inside the
            ' filter expression.
            Dv.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
            strFile = Dv.Item(0).Item(1)
            strCube = Dv.Item(0).Item(3)
            If Len(Dv.Item(0).Item(7)) = 0 Then
                strUser = ""
            Else
                strUser = Dv.Item(0).Item(7)
            End If
            If Len(Dv.Item(0).Item(8)) = 0 Then
                strPassword = ""
            Else
                strPassword = Dv.Item(0).Item(8)
            End If
            CubeType = Dv.Item(0).Item("CubeType")
            ' CubeType is compared with numbers through late-bound conversion. Example with type
            ' 1: "SalesTIK" becomes "Sales", then "SalesFNC". Replace is case-sensitive while
            ' InStr is not, so "Salesfnc" is left unchanged.
            Select Case CubeType.Trim
                Case 0  'Classic
                Case 1  'Financial
                    strCube = strCube.Replace("TIK", "")
                    If InStr(strCube, "FNC", CompareMethod.Text) > 0 Then
                    Else
                        strCube = strCube & "FNC"
                    End If
                Case 2  'Tik
                    strCube = strCube.Replace("FNC", "")
                    If InStr(strCube, "TIK", CompareMethod.Text) > 0 Then
                    Else
                        strCube = strCube & "TIK"
                    End If
            End Select

            AllDimsInTIK = Dv.Item(0).Item("Incomplete")
            ' Financial cubes always get AllDimsInTIK = 5, which overrides the Incomplete column.
            If CubeType.Trim = 1 Then
                AllDimsInTIK = 5
            End If
            ReadFromData = Dv.Item(0).Item("GetActAccNameFromDb")
            KeepTemporaryTables = Dv.Item(0).Item("KeepTemporaryTables")
            KeepTablesOlP = Dv.Item(0).Item("KeepTablesOlP")
            CreateCubeScriptsOnly = Dv.Item(0).Item("CreateCubeScriptsOnly")
            CreateTabFile = Dv.Item(0).Item("CreateTabFile")
            NotKey = Dv.Item(0).Item("NotKey")
            UseGl2Mode = Dv.Item(0).Item("GL2")
            GroupingBy = Dv.Item(0).Item("GroupingBy")
            GroupMore = Dv.Item(0).Item("GroupMore")
            CompressTab = Dv.Item(0).Item("CompressTab")
            GroupMonthly = Dv.Item(0).Item("GroupMonthly")
            ReturnLocalPath = 0
            xmlPath = Dv.Item(0).Item("Server")
            ' Drops the last four characters of Server and adds the cube file name. For example,
            ' "C:\Cubes\Data.cub" with CubeName "Sales" gives "C:\Cubes\Data\Sales.xml". A Server
            ' value shorter than four characters throws and returns 1, even though the flags above
            ' are already set.
            xmlPath = xmlPath.Substring(0, xmlPath.Length - 4) & "\" & Dv.Item(0).Item("CubeName") & ".xml"
        Catch exc As Exception
            ReturnLocalPath = 1
            ' In script mode the caller gets a fixed message through the event, not a dialog.
            If bScriptMode Then
                RaiseEvent CubeReport("Set Not Found")
            Else
                MsgLogBox.MsgBox(exc.ToString, MsgBoxStyle.Critical, "ReturnLocalPath")
            End If

        End Try
        Dv = Nothing
    End Function

    ''' <summary>
    ''' The return value is never assigned, so it is always 0. Dv is the same DefaultView as the
    ''' table's, so the loop bound counts only the filtered rows.
    ''' </summary>
    Private Function ReturnBalanceColsNAndNames(ByVal AccX As Integer, ByVal DimName As String, ByVal TopLev As Integer, ByVal imerge As Integer, ByVal StrAllLevel As String) As Long
        Dim Dv As DataView
        Dv = ClSetCube.DsSetts.tblCrCBalances.DefaultView
        Try
            Dv.RowFilter = ""
            Dv.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
            Dim strResultName As String
            Dim i As Integer
            For i = 0 To ClSetCube.DsSetts.tblCrCBalances.DefaultView.Count - 1
                If Dv.Item(i).Item("Include") <> 0 Then
                    strResultName = LastMemberinBalance(AccX, TopLev, Dv.Item(i).Item("Dim_Name"), imerge)
                    CalcMembers(DimName, Dv.Item(i).Item("LevelCaption"), strResultName, StrAllLevel)
                End If
            Next
        Catch exc As Exception
            MsgLogBox.MsgBox(exc.ToString, MsgBoxStyle.Critical, "ReturnBalancesColAndNames")
        End Try
        Dv = Nothing
    End Function

    ''' <summary>
    ''' Probes L8 down to L1 and stops at the highest level that has non-empty values for this ActX
    ''' and ObsName. For example, if only L1 to L3 hold data, it returns 3 and ObsHeaders ends with
    ''' L1, L2, L3. If no level has data, NL stays 0 and only the five fixed headers are added. Any
    ''' error returns 0.
    ''' </summary>
    Private Function ReturnOBSColsNAndNames(ByVal ActX As Integer, ByVal ObsName As String) As Long
        Dim cmd As SqlClient.SqlCommand = Nothing
        Dim cn As SqlClient.SqlConnection = Nothing
        Dim i As Integer
        Dim StrSQL As String
        Try
            cn = New SqlClient.SqlConnection
            ObsHeaders.Clear()
            cn.ConnectionString = ClSetCube.ConnectionString
            Try
                ' The rethrow sends control to the outer Catch, which shows the exception again
                ' and returns 0.
                cn.Open()
            Catch exc As Exception
                MsgLogBox.MsgBox(LANG.Language.ModLang.TXT("Error opening connection:", Nothing) & " " & ClSetCube.ConnectionString, MsgBoxStyle.Critical)
                MsgLogBox.MsgBox(LANG.Language.ModLang.TXT("Try again with different setting for connection pooling", Nothing), MsgBoxStyle.Exclamation)
                Throw exc
            End Try

            Dim NL As Integer
            For i = 8 To 1 Step -1
                StrSQL = "SELECT COUNT(L" & i.ToString & ") FROM tblIDXOBS  WHERE " & _
                "(LEN(L" & i.ToString & ") > 0)  AND (ID_ActX = " & ActX & ") AND (ObsName = @ObsName)"
                cmd = New SqlCommand(StrSQL, cn)
                ' ObsName is bound as a parameter, with Nothing sent as an empty string. ActX is
                ' an integer, so concatenating it cannot break the SQL text.
                cmd.Parameters.AddWithValue("@ObsName", If(ObsName, ""))
                NL = cmd.ExecuteScalar
                If NL > 0 Then
                    NL = i
                    Exit For
                End If
            Next
            cn.Close()
            ObsHeaders.Clear()
            ObsHeaders.Add("ActAtt")
            ObsHeaders.Add("ActCode")
            ObsHeaders.Add("ActName")
            ObsHeaders.Add("CCrank")
            ObsHeaders.Add("CCname")
            For i = 1 To NL
                ObsHeaders.Add("L" & i.ToString)
            Next
            ReturnOBSColsNAndNames = NL

        Catch exc As Exception
            MsgLogBox.MsgBox(exc, False)
            ReturnOBSColsNAndNames = 0
        Finally
            If cmd IsNot Nothing Then cmd.Dispose()
            If cn IsNot Nothing Then cn.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Same level probe and header rebuild as ReturnOBSColsNAndNames, but counted over the whole
    ''' tblIDXOBS table with no ActX or ObsName filter.
    ''' </summary>
    Private Function ReturnOBSColsNAndNames_TIK() As Long
        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection
        Dim i As Integer
        Dim StrSQL As String
        Try
            cn = New SqlClient.SqlConnection
            ObsHeaders.Clear()
            cn.ConnectionString = ClSetCube.ConnectionString
            cn.Open()
            Dim NL As Integer
            For i = 8 To 1 Step -1
                StrSQL = "SELECT COUNT(L" & i.ToString & ") FROM tblIDXOBS  WHERE " & _
                "(LEN(L" & i.ToString & ") > 0) "
                cmd = New SqlCommand(StrSQL, cn)
                NL = cmd.ExecuteScalar
                If NL > 0 Then
                    NL = i
                    Exit For
                End If
            Next
            cn.Close()
            ObsHeaders.Clear()
            ObsHeaders.Add("ActAtt")
            ObsHeaders.Add("ActCode")
            ObsHeaders.Add("ActName")
            ObsHeaders.Add("CCrank")
            ObsHeaders.Add("CCname")
            For i = 1 To NL
                ObsHeaders.Add("L" & i.ToString)
            Next
            ReturnOBSColsNAndNames_TIK = NL

        Catch exc As Exception
            MsgLogBox.MsgBox(exc.ToString())
            ReturnOBSColsNAndNames_TIK = 0
        Finally
            If cn IsNot Nothing Then cn.Dispose()
        End Try
    End Function
    Private Sub ReturnAccXNames()

    End Sub
    Private Sub ReturnDateNames()

    End Sub
End Class
