' Converts between points and centimetres, and finds slicers in the active workbook by name.
' GetSlicers resolves a shape, or each member of a grouped shape, through GetSlicer, which scans
' every slicer cache and stops at the first match.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Diagnostics

Public Module Helper

    ''' <summary>
    ''' One point is 1/72 inch and an inch is 2.54 cm, so 72 pt gives about 2.54 cm.
    ''' </summary>
    Friend Function ConvertPointToCm(pnt As Double) As Double

        Return pnt * 0.03527778

    End Function

    ''' <summary>
    ''' This is the inverse factor: 2.54 cm times 28.34646 gives about 72 points.
    ''' </summary>
    Friend Function ConvertCmToPoint(cm As Double) As Double

        Return cm * 28.34646

    End Function

    Friend Function GetSlicer(sName As String, xlApp As Application) As Slicer

        Dim oSlicer As Slicer = Nothing

        Try

            For Each slcCache As SlicerCache In xlApp.ActiveWorkbook.SlicerCaches

                Try

                    ' Item throws when this cache has no slicer of that name, and the inner catch
                    ' lets the search go on to the next cache.
                    oSlicer = slcCache.Slicers.Item(sName)

                    If Not IsNothing(oSlicer) Then

                        Exit For

                    End If

                Catch ex As Exception

                    Debug.Print(ex.Message)

                End Try

            Next

        Catch ex As Exception

            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)

        End Try

        ' Nothing is returned when no cache holds the name or enumerating the caches failed.
        Return oSlicer

    End Function

    Friend Function GetSlicers(sh As Shape, xlApp As Application) As List(Of Slicer)

        Dim ret As List(Of Slicer) = Nothing

        Dim osl As Slicer = Nothing

        Try

            ret = New List(Of Slicer)

            ' If reading GroupItems throws, the catch below falls back to looking up the shape's
            ' own name.
            If sh.GroupItems.Count > 0 Then

                For Each shp As Object In sh.GroupItems

                    osl = GetSlicer(CStr(shp.Name), xlApp)

                    If Not IsNothing(osl) Then

                        ret.Add(osl)

                    End If

                Next

            Else

                osl = GetSlicer(sh.Name, xlApp)

                If Not IsNothing(osl) Then

                    ret.Add(osl)

                End If

            End If

        Catch ex As Exception

            osl = GetSlicer(sh.Name, xlApp)

            If Not IsNothing(osl) Then

                ret.Add(osl)

            End If

        End Try

        ' The list is empty, not Nothing, when no slicer matches.
        Return ret

    End Function

End Module
