' Turns the current VB Err state and optional context from the caller into a report, writes it to
' the log and shows it in a message box. ErrMsg must run while Err still holds the error, before
' anything clears it. PrintToLog either breaks SQL or MDX text at separators and keywords, or
' splits long plain text into fixed-width log lines.
Option Strict On
Option Explicit On
Imports IXRERIA.Logs.Msg


Module ErrorHndl


    ''' <summary>
    ''' HelpFile is ByRef, so a caller variable that passes 0 comes back as 1300; the message box is
    ''' the same whichever HelpContex is passed.
    ''' </summary>
    Sub ErrMsg(Optional ByRef CustomDescription As String = "", Optional ByRef FuncName As String = "", Optional ByRef ModName As String = "", Optional ByRef HelpFile As Int32 = 0, Optional ByRef HelpContex As Int32 = 0)
        Dim ErrMsgString As String = "Error : "

        ErrMsgString += "" & Err.Number & vbCrLf & vbCrLf & Err.Description
        If CustomDescription <> "" Then
            ErrMsgString += vbCrLf & vbCrLf & CustomDescription
        End If
        ErrMsgString += vbCrLf

        ' Erl is nonzero only when the failing statement carries a line number, so unnumbered code
        ' adds no section line.
        If Erl() > 0 Then
            ErrMsgString += vbCrLf & vbCrLf & "Code Section : " & Erl()
        End If
        If FuncName <> "" Then
            ErrMsgString += vbCrLf & "Function : " & FuncName
        End If
        If ModName <> "" Then
            ErrMsgString += vbCrLf & "Module : " & ModName
        End If
        If HelpContex <> 0 Then
        End If
        ErrMsgString += vbCrLf & "Source : " & Err.Source

        If IsNothing(HelpFile) Then
        End If
        If HelpFile = 0 Then
            HelpFile = 1300
        End If
        Call PrintToLog(ErrMsgString, "LastErr" & My.Application.Info.ProductName)

        If HelpContex > 0 Then
            MsgLogBox.MsgBox(ErrMsgString, MsgBoxStyle.Exclamation, My.Application.Info.AssemblyName)
        Else
            MsgLogBox.MsgBox(ErrMsgString, MsgBoxStyle.Exclamation, My.Application.Info.AssemblyName)
        End If

    End Sub

    'Display same runtime error text also in attatched text log file
    Sub PrintToLog(ByVal Text As String, Optional ByRef FileName As String = "", Optional ByRef bAppend As Boolean = False, Optional ByRef LineLen As Int16 = 80, Optional ByRef SQLMDXparse As Boolean = False)
        Dim LineCharLimit As Int32 = 0

        ' The text comparison is case-insensitive, so "where x" becomes a line break followed by
        ' "WHERE x", and SELECT is also matched inside longer words.
        If SQLMDXparse Then
            Text = Replace(Text, ",", "," & vbCrLf, 1, -1, CompareMethod.Text)
            Text = Replace(Text, ";", ";" & vbCrLf, 1, -1, CompareMethod.Text)

            Text = Replace(Text, " AND ", " " & vbCrLf & "AND ", 1, -1, CompareMethod.Text)
            Text = Replace(Text, " OR ", " " & vbCrLf & "OR ", 1, -1, CompareMethod.Text)
            Text = Replace(Text, "WHERE ", " " & vbCrLf & "WHERE ", 1, -1, CompareMethod.Text)
            Text = Replace(Text, "SELECT", " " & vbCrLf & "SELECT" & vbCrLf, 1, -1, CompareMethod.Text)
            Text = Replace(Text, "OPTIONS", " " & vbCrLf & "OPTIONS", 1, -1, CompareMethod.Text)
            Text = Replace(Text, " FROM ", " " & vbCrLf & " FROM " & vbCrLf, 1, -1, CompareMethod.Text)
            Text = Replace(Text, "DIMENSION", " " & vbCrLf & "DIMENSION", 1, -1, CompareMethod.Text)

            Text = Replace(Text, "INNER JOIN", " " & vbCrLf & "INNER JOIN", 1, -1, CompareMethod.Text)
            Text = Replace(Text, Chr(9), Chr(9) & vbCrLf, 1, -1, CompareMethod.Text)



        End If
        Dim BuffText As String = ""


        ' With the default width of 80, a 200-character text is logged as three lines of 80, 80
        ' and 40 characters; parsed SQL or MDX text is always logged in one call.
        If Not SQLMDXparse And Len(Text) > LineLen Then
            LineCharLimit = 0
            Do While LineCharLimit < Len(Text)
                BuffText = Mid(Text, LineCharLimit + 1, LineLen)
                LineCharLimit += LineLen
                MsgLogBox.LogWrite(BuffText)
            Loop
        Else
            MsgLogBox.LogWrite(Text)

        End If
    End Sub

End Module
