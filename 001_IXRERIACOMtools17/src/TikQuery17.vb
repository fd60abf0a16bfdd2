' Exposes a COM-visible class whose three entry points read period-set and data-source settings
' through a ViewModel and return them to a COM client as nested Object arrays. ShowQCform lets the
' user choose settings in a modal frmPeriods dialog and returns five slots: the OBS value pair,
' the period numbers 1 to 12, the period labels, the data source and the period set. RunQuery
' takes those settings as arguments, fetches the CubeDB table, exports it to OutputPath and
' returns the same five-slot shape. Qinfo lists the stored period sets and data sources with their
' cube files. Each method closes and clears the shared PeriodsForm and forces garbage collection
' in its Finally block.
Imports System.Runtime.InteropServices
Imports System.Windows.Input
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports IXRERIA.COMtoolsExtension
<ProgId("IXRERIA.TikQuery17")>
<Microsoft.VisualBasic.ComClass("b6b16dd7-12ce-4746-8317-b10461cfb81a", "60f044d3-0d3f-435f-9dce-76c6be9ac8ce", "dde8f4da-aeb6-4d7b-8b24-be56a169f1f3")>
Public Class TikQuery17
    Implements IDisposable

    ''' <summary>
    ''' These constants must stay identical to the three GUIDs in the ComClass attribute above.
    ''' </summary>
    Public Const ClassId As String = "b6b16dd7-12ce-4746-8317-b10461cfb81a"
    Public Const InterfaceId As String = "60f044d3-0d3f-435f-9dce-76c6be9ac8ce"
    Public Const EventsId As String = "dde8f4da-aeb6-4d7b-8b24-be56a169f1f3"

    ''' <summary>
    ''' Interface to the Form to set DataSource and Perioids names 
    ''' </summary>
    Property PeriodsForm As frmPeriods = Nothing
    ''' <summary>
    ''' Returns Nothing when the dialog is not confirmed or an exception occurs; otherwise the
    ''' five-slot array is built below.
    ''' </summary>
    Public Function ShowQCform(ByRef ErrCode As Integer, ByRef TargetPath As String)
        Dim myWinManager As ViewModel = Nothing
        Try
            LogWrite("ShowQCform")
            Dim result(4) As Object
            Dim PeriodNumbers As Array = Array.CreateInstance(GetType(Integer), New Integer() {12}, New Integer() {1})
            Dim Dates As Array = Array.CreateInstance(GetType(String), New Integer() {12}, New Integer() {1})
            Dim OBSvalue(1) As String
            ' A new dialog is created only when PeriodsForm is Nothing, which every Finally block
            ' ensures by clearing it.
            If IsNothing(PeriodsForm) Then PeriodsForm = New frmPeriods
            PeriodsForm.ShowDialog()
            ' Proceeds only when DialogResult is True; a cancelled or closed dialog falls through
            ' to Return Nothing.
            If Not IsNothing(PeriodsForm) AndAlso PeriodsForm.DialogResult Then
                myWinManager = PeriodsForm.DataContext
                For I = 1 To 12
                    If String.IsNullOrEmpty(myWinManager.Periods(I - 1).Text) Then
                        ' An empty label becomes the single character U+200F, so no slot holds an
                        ' empty string.
                        Dates(I) = ChrW(&H200F)
                    Else
                        Dates(I) = myWinManager.Periods(I - 1).Text
                    End If
                    PeriodNumbers(I) = I
                Next

                ' Takes the first OBS row whose column 0 equals the ViewModel's OBS key; its
                ' column 1 is the value returned.
                Dim ResRow As DataRow = (From listOfOBS As DataRow In myWinManager.cubeDataSet.Tables("OBS").Select() Where listOfOBS(0) = myWinManager.OBS).FirstOrDefault

                If Not IsNothing(ResRow) Then
                    OBSvalue(0) = ResRow(1).ToString
                Else
                    OBSvalue(0) = ""
                End If
                ' Both elements of the pair carry the same value, an empty string when no row
                ' matched.
                OBSvalue(1) = OBSvalue(0)
                result(0) = OBSvalue
                result(1) = PeriodNumbers
                result(2) = Dates
                result(3) = myWinManager.DataSource
                result(4) = myWinManager.SelectedPeriodSet
                Return result
            End If
        Catch ex As Exception
            LogWrite(ex)
            MsgBox(ex, False)
        Finally
            If Not IsNothing(myWinManager) Then myWinManager = Nothing
            ' Closing and clearing the form means the next ShowQCform call shows a new dialog.
            If Not IsNothing(PeriodsForm) Then
                PeriodsForm.Close()
                PeriodsForm = Nothing
            End If

            ' Two finalize-and-collect rounds let objects freed by the first round's finalizers be
            ' reclaimed in the second.
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns four parallel arrays on success, or a one-element array holding the exception
    ''' message on failure, so the caller can tell them apart by length.
    ''' </summary>
    Public Function Qinfo()
        Dim obj As Object = Nothing
        Dim names(), SourceName(), CubeFile(), LastEdit() As Object
        Dim OutVal() As Object = Nothing
        Dim myWinManager As ViewModel = Nothing


        Try
            LogWrite("Qinfo")
            myWinManager = New ViewModel()

            Dim I As Integer = 0
            ' ReDim Preserve grows names by one slot per Periods row, keeping earlier entries.
            For Each ro In myWinManager.mdbDataSet.Periods
                ReDim Preserve names(I)
                names(I) = ro.SetName
                I += 1
            Next
            ' With no Periods rows names is still Nothing, so one empty-string entry is returned
            ' instead.
            If IsNothing(names) OrElse names.Length = 0 Then
                ReDim names(0)
                names(0) = ""
            End If

            I = 0
            For Each ro In myWinManager.mdbDataSet.DataSourceInfo
                ReDim Preserve SourceName(I), CubeFile(I), LastEdit(I)
                SourceName(I) = ro.SetName
                ' For a missing cube file the path is empty and the last-edit text is "0:00:00";
                ' for an existing one, CStr formats the write time with the current culture.
                If System.IO.File.Exists(ro.CubeFile) Then
                    CubeFile(I) = ro.CubeFile
                    LastEdit(I) = CStr(System.IO.File.GetLastWriteTime(ro.CubeFile))
                Else
                    CubeFile(I) = ""
                    LastEdit(I) = "0:00:00"
                End If
                I += 1
            Next

            ' Same placeholder as for names, so all three data-source arrays keep one matching
            ' entry.
            If IsNothing(SourceName) OrElse SourceName.Length = 0 Then
                ReDim Preserve SourceName(0), CubeFile(0), LastEdit(0)
                SourceName(0) = ""
                CubeFile(0) = ""
                LastEdit(0) = "0:00:00"
            End If

            ReDim OutVal(3)
            OutVal(0) = names
            OutVal(1) = SourceName
            OutVal(2) = CubeFile
            OutVal(3) = LastEdit
        Catch ex As Exception
            LogWrite(ex)
            ReDim OutVal(0)
            OutVal(0) = ex.Message
        Finally

            If Not IsNothing(myWinManager) Then myWinManager = Nothing
            ' Qinfo never opens the form but still closes one left open by an earlier call.
            If Not IsNothing(PeriodsForm) Then
                PeriodsForm.Close()
                PeriodsForm = Nothing
            End If


            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()

        End Try
        Return OutVal
    End Function

    ''' <summary>
    ''' Returns the same five-slot shape as ShowQCform; on failure it returns two slots, code 2222
    ''' and a message.
    ''' </summary>
    Public Function RunQuery(CubeSetName As String, PeriodsName As String, OutputPath As String) As Object
        Dim res As Object
        Dim PeriodNumbers As Array = Array.CreateInstance(GetType(Integer), New Integer() {12}, New Integer() {1})
        Dim Dates As Array = Array.CreateInstance(GetType(String), New Integer() {12}, New Integer() {1})
        Dim OBSvalue(1) As String
        Dim myWinManager As ViewModel = Nothing
        Try
            LogWrite("Run query started ____________________")
            LogWrite("Set Name: " & CubeSetName)
            LogWrite("Period Name: " & PeriodsName)
            LogWrite("Output Path: " & OutputPath)

            ' The wait cursor is restored to the arrow in Finally, even after an exception.
            Mouse.SetCursor(Cursors.Wait)
            myWinManager = New ViewModel

            ' Data source and period set are assigned before the data fetch and the export that
            ' follow.
            myWinManager.DataSource = CubeSetName
            myWinManager.SelectedPeriodSet = PeriodsName

            myWinManager.GetDataSoon("CubeDB")
            myWinManager.ExportToExcelSoon(myWinManager.cubeDataSet.Tables("CubeDB"), OutputPath)
            ' Closes the mdbAdapter connection only when one exists.
            If Not myWinManager.mdbAdapter.Connection Is Nothing Then
                myWinManager.mdbAdapter.Connection.Close()
            End If

            ReDim res(4)
            For I = 1 To 12
                If String.IsNullOrEmpty(myWinManager.Periods(I - 1).Text) Then
                    Dates(I) = ChrW(&H200F)
                Else
                    Dates(I) = myWinManager.Periods(I - 1).Text
                End If
                PeriodNumbers(I) = I
            Next

            Dim ResRow As DataRow = (From listOfOBS As DataRow In myWinManager.cubeDataSet.Tables("OBS").Select() Where listOfOBS(0) = myWinManager.OBS).FirstOrDefault

            If Not IsNothing(ResRow) Then
                OBSvalue(0) = ResRow(1).ToString
            Else
                OBSvalue(0) = ""
            End If
            OBSvalue(1) = OBSvalue(0)
            res(0) = OBSvalue
            res(1) = PeriodNumbers
            res(2) = Dates
            ' Unlike ShowQCform, slots 3 and 4 echo the caller's arguments rather than values read
            ' back from the ViewModel.
            res(3) = CubeSetName
            res(4) = PeriodsName
            LogWrite("Run query finished no exceptions  ____________________")
        Catch ex As Exception
            LogWrite(ex)
            ' Replaces any partly filled result, so the caller can detect failure from the length
            ' of 2 and the code 2222 in slot 0.
            ReDim res(1)
            res(0) = 2222
            res(1) = "Can't read Settings:      " & ex.Message
        Finally
            Mouse.SetCursor(Cursors.Arrow)

            If Not IsNothing(myWinManager) Then myWinManager = Nothing
            If Not IsNothing(PeriodsForm) Then
                PeriodsForm.Close()
                PeriodsForm = Nothing
            End If

            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        End Try
        Return res
    End Function


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' disposedValue turns a second Dispose call into a no-op; the form is closed only on an
        ' explicit Dispose.
        If Not Me.disposedValue Then
            If disposing Then
                If Not IsNothing(PeriodsForm) Then
                    PeriodsForm.Close()
                    PeriodsForm = Nothing
                End If
            End If

        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
