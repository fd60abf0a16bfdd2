''' <summary>
''' 021's Common: the entity connection string of 023's Common (one copy of it) and Inform.
''' </summary>
Public Module Common
    Public Function ToEntityConnectionString(sqlClientConnStr As String, modelFileName As String,
                                             Optional multipleActiceResultSet As Boolean = True) As String
        Return DI_Controls22.Common.ToEntityConnectionString(sqlClientConnStr, modelFileName, multipleActiceResultSet)
    End Function

    ''' <summary>Tells the user that something is done: an information box with a title.</summary>
    Public Sub Inform(title As String, message As String)
        IXRERIA.Logs.Msg.MsgLogBox.MsgBox(message, MsgBoxStyle.Information, title)
    End Sub
End Module
