''' <summary>
''' The form's MsgBox calls. An exception goes to the suite's error box, 042's Msg.MsgLogBox.MsgBox(Exception),
''' reached by name at run time: 042 builds on this part (its IXRERIA.Logs.frmFileTransferor is this form),
''' so this part can't reference it. Text goes to VB's MsgBox.
''' </summary>
Friend Module SuiteMsgBox
    Friend Function MsgBox(ByVal Ex As Exception) As DialogResult
        Dim box As Type = Type.GetType("IXRERIA.Logs.Msg.MsgLogBox, IXRERIALogs", True)
        Return CType(box.GetMethod("MsgBox", {GetType(Exception), GetType(Boolean)}).Invoke(Nothing, {Ex, False}), DialogResult)
    End Function

    Friend Function MsgBox(ByVal Prompt As Object, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As MsgBoxResult
        Return Interaction.MsgBox(Prompt, Buttons, Title)
    End Function
End Module
