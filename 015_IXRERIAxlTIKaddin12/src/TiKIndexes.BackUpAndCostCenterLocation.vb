' Keeps rotating backup copies of the active workbook in a BackUp folder beside it, and finds a
' cost center's row in a cached list read from the workbook's Cost Centers sheet. BackUpActiveBook
' first lets the daily routine run, then fills or overwrites one of five recent-backup slots. The
' daily routine overwrites one of five daily slots at most once per calendar day. The lookup keeps
' its list in module fields and reads it again only when the active workbook changes or its
' refresh stamp is newer than the last read.
Imports IXRERIA.Logs.Msg

Partial Module TiKIndexes

#Region "Files BackUp"

    Function BackUpActiveBook() As String

        BackUpActiveBook = ""

        ' The daily copy is attempted before the recent copy. Its own handler reports its errors,
        ' so a failure there does not stop the recent backup.
        BackUpActiveBookOnceAday()

        On Error GoTo ErrorHandler

        Dim RecentBackup As Short
        Dim NewestBackup As Short
        Dim BackUpFullBookName As String = ""
        Dim AppPath As String = ""
        Dim FilePath As String = ""
        Dim FileName As String = ""
        Dim RecentBackupDate
        Dim RecentBackupDate_(5)

        AppPath = xlHost.ActiveWorkbook.FullName
        SeparatePathAndFileName(AppPath, FilePath, FileName)

        Dim TAsk As String = FilePath & "\BackUp"
        If Not DirExists(TAsk) Then MkDir(TAsk)

        ' Slots are tried in order. The first slot whose file is missing takes the copy and the
        ' function ends, so slots fill 1 to 5 before any file is overwritten.
        For RecentBackup = 1 To 5 '1 based 
            BackUpFullBookName = TAsk & "\RecentBackup" & RecentBackup & " " & FileName
            If FileExists(BackUpFullBookName) Then
                RecentBackupDate_(RecentBackup) = FileDateTime(BackUpFullBookName)
            Else '0 based the extra is because VBA is 1 based SO THE WHOLE ARRAY HAVE TO BE +1
                ' Close fails when no workbook of that name is open. Resume Next lets the Kill
                ' still run.
                On Error Resume Next ' In Case it's already opened
                xlHost.Workbooks.Item("RecentBackup" & RecentBackup & " " & FileName).Close(SaveChanges:=False)
                Kill(BackUpFullBookName)
                On Error GoTo ErrorHandler
                ' Alerts are off so that SaveCopyAs does not stop on a prompt. They are turned
                ' back on here and in the handler.
                xlHost.DisplayAlerts = False
                xlHost.ActiveWorkbook.SaveCopyAs(BackUpFullBookName)
                xlHost.DisplayAlerts = True
                Exit Function
            End If
        Next

        RecentBackupDate = CDate(RecentBackupDate_(1))
        NewestBackup = 1

        ' Because of the greater-than test, the earliest file date is kept. For example, with slot
        ' 1 at 10:00 and slot 2 at 09:00, slot 2 is overwritten. NewestBackup therefore ends up
        ' naming the oldest copy.
        For RecentBackup = 2 To 5  '1 based SO THE WHOLE ARRAY HAVE TO BE +1
            If RecentBackupDate > CDate(RecentBackupDate_(RecentBackup)) Then
                NewestBackup = RecentBackup
                RecentBackupDate = CDate(RecentBackupDate_(RecentBackup))
            End If
        Next

        BackUpFullBookName = TAsk & "\RecentBackup" & NewestBackup & " " & FileName

        On Error Resume Next
        xlHost.Workbooks.Item("RecentBackup" & NewestBackup & " " & FileName).Close(SaveChanges:=False)
        Kill(BackUpFullBookName)
        On Error GoTo ErrorHandler

        xlHost.DisplayAlerts = False
        xlHost.ActiveWorkbook.SaveCopyAs(BackUpFullBookName)
        xlHost.DisplayAlerts = True

        Exit Function
ErrorHandler:
        ' Alerts are restored before the message so that Excel is not left with prompts
        ' suppressed.
        xlHost.DisplayAlerts = True
        ErrMsg("Error Creating Backup", "BackUpActiveBook", "TiKIndexes", 0, 0)
    End Function

    Function BackUpActiveBookOnceAday() As String

        BackUpActiveBookOnceAday = ""

        On Error GoTo ErrorHandler

        Dim DailyBackup As Short
        Dim NewestBackup As Short
        Dim BackUpFullBookName As String = ""
        Dim AppPath As String = ""
        Dim FilePath As String = ""
        Dim FileName As String = ""
        Dim RecentBackupDate
        Dim RecentBackupDate_(5)

        AppPath = xlHost.ActiveWorkbook.FullName
        SeparatePathAndFileName(AppPath, FilePath, FileName)

        Dim TAsk As String = FilePath & "\BackUp"
        If Not DirExists(TAsk) Then MkDir(TAsk)

        ' Only slots whose file exists get a date. A missing slot stays Nothing, which CDate turns
        ' into the earliest possible date, so an empty slot is chosen before any dated one.
        For DailyBackup = 1 To 5 '1 based 
            BackUpFullBookName = TAsk & "\DailyBackup" & DailyBackup & " " & FileName
            If FileExists(BackUpFullBookName) Then
                RecentBackupDate_(DailyBackup) = FileDateTime(BackUpFullBookName)
            End If
        Next

        RecentBackupDate = CDate(RecentBackupDate_(1))

        ' Today is midnight, so any daily copy written since midnight counts as done. A copy saved
        ' at 08:00 today makes every later call exit here.
        If CDate(RecentBackupDate_(1)) > Today Then
            Exit Function
        End If

        NewestBackup = 1

        ' Slot 1 was tested above. This loop applies the same today test to slots 2 to 5 while it
        ' looks for the earliest date to overwrite.
        For DailyBackup = 2 To 5  '1 based SO THE WHOLE ARRAY HAVE TO BE +1
            If CDate(RecentBackupDate_(DailyBackup)) > Today Then
                Exit Function
            End If
            If RecentBackupDate > CDate(RecentBackupDate_(DailyBackup)) Then
                NewestBackup = DailyBackup
                RecentBackupDate = CDate(RecentBackupDate_(DailyBackup))
            End If
        Next

        BackUpFullBookName = TAsk & "\DailyBackup" & NewestBackup & " " & FileName

        On Error Resume Next
        xlHost.Workbooks.Item("DailyBackup" & NewestBackup & " " & FileName).Close(SaveChanges:=False)
        Kill(BackUpFullBookName)
        On Error GoTo ErrorHandler

        xlHost.DisplayAlerts = False
        xlHost.ActiveWorkbook.SaveCopyAs(BackUpFullBookName)
        xlHost.DisplayAlerts = True

        Exit Function

ErrorHandler:
        xlHost.DisplayAlerts = True
        ErrMsg("Error Creating Backup", "BackUpActiveBookOnceAday", "TiKIndexes", 0, 0)
    End Function

#End Region

#Region "Cost Center Refer"

    ''' <summary>
    ''' These fields persist between calls and are shared by every lookup. They hold the workbook
    ''' whose list is cached, when that list was read, and the list itself.
    ''' </summary>
    Private cachedBook As String
    Private listReadAt As Date
    Private cachedCostCenters

    Function CostCenterLocation(ByRef CostCenter As String) As Integer
        Try
            ' E2 holds a refresh stamp as an OLE Automation date number. When E2 is empty, Val
            ' gives 0, which becomes the base date.
            Dim LastRefresh As Date = Date.FromOADate(Val(xlHost.Sheets("Cost Centers").Range("E2").Formula))

            Dim CTbook As String = xlHost.ActiveWorkbook.FullName
            ' A different workbook resets listReadAt so its list is read afresh.
            If StrComp(cachedBook, CTbook, CompareMethod.Text) <> 0 Then
                cachedBook = CTbook
                listReadAt = Date.FromOADate(0)
            End If

            ' A zero stamp forces a read on every call. Otherwise the list is read only when the
            ' stamp is later than the time of the last read.
            If LastRefresh = Date.FromOADate(0) Or LastRefresh > listReadAt Then
                ' A range of several cells yields a two-dimensional array based on 1. A single
                ' cell yields one value, which is why there are two branches below.
                cachedCostCenters = xlHost.Sheets("Cost Centers").Range(AnafimAddress()).Formula
                listReadAt = Now
            End If

            If IsArray(cachedCostCenters) Then
                '*********************************************************************BREAKPOINT A
                Dim NumOfCosts, i As Integer
                ' UBound with no dimension gives the row count. For three rows with the match in
                ' row 2, the result is 2. With no match, the result stays 0.
                NumOfCosts = UBound(cachedCostCenters)
                For i = 1 To NumOfCosts
                    ' The comparison ignores case, and the first matching row wins.
                    If StrComp(CostCenter, cachedCostCenters(i, 1), CompareMethod.Text) = 0 Then
                        CostCenterLocation = i
                        Exit For
                    End If
                Next i
            Else
                If StrComp(CostCenter, cachedCostCenters, CompareMethod.Text) = 0 Then
                    CostCenterLocation = 1
                End If
            End If
        Catch ex As Exception
            ' -1 marks a failure, as distinct from 0 for not found.
            CostCenterLocation = -1
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Function

#End Region

End Module

Module UpgradeSupport
    ''' <summary>
    ''' A single Excel Global interop object, available to the whole project.
    ''' </summary>
    Friend ExcelGlobal_definst As New Microsoft.Office.Interop.Excel.Global
End Module
