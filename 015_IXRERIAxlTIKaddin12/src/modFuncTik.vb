' Each routine makes sure the Excel add-in titled MelvoTixFunc is installed, then creates the COM
' object of that ProgID late-bound and passes the active cell to one of its form methods. FuncTik
' calls ShowFormGetVal and FuncTikName calls ShowFormTikName. Any error jumps to L0 and its
' description is shown in a message box.
Imports Microsoft.Office.Interop

Module modFuncTik
    ''' <summary>
    ''' Serves both as the add-in title to match and as the ProgID given to CreateObject.
    ''' </summary>
    Public Const MelvoTixFunc As String = "MivibexFunctionTik4.MivibexTikFunction"
    Public Sub FuncTik()

        Dim FnClass As Object
        Dim RetVal As Object
        Dim x As Excel.AddIn

        Err.Clear()
        ' Any failure, including a missing COM class, jumps to L0 and is reported to the user.
        On Error GoTo L0

        For Each x In xlHost.AddIns
            If StrComp(x.Title, MelvoTixFunc, CompareMethod.Text) = 0 Then
                If Not x.Installed Then
                    x.Installed = True
                End If
            End If
        Next

        FnClass = CreateObject(MelvoTixFunc)
        RetVal = FnClass.ShowFormGetVal(xlHost.ActiveCell)
        x = Nothing
' L0 is also reached after a successful call; Err.Number is then 0, so no message appears.
L0:
        FnClass = Nothing
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        End If
        x = Nothing

    End Sub

    Public Function FuncTikName()

        Dim FnClass As Object
        Dim RetVal As Object
        Dim x As Excel.AddIn

        Err.Clear()
        On Error GoTo L0

        For Each x In xlHost.AddIns
            If StrComp(x.Title, MelvoTixFunc, CompareMethod.Text) = 0 Then
                If Not x.Installed Then
                    x.Installed = True
                End If
            End If
        Next

        FnClass = CreateObject(MelvoTixFunc)
        RetVal = FnClass.ShowFormTikName(xlHost.ActiveCell)
        x = Nothing
L0:
        ' The result is Nothing on every path.
        FuncTikName = Nothing
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        End If
        x = Nothing

    End Function
    '----
End Module
