Imports System.Data.SqlClient
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG.Language
''' <summary>
''' Extras menu "Run ADO command" (written from 003's call): runs a .sql file that the user picks
''' on the current database.
''' </summary>
Public Class FileCommandTemp
    Public Sub RunFileCommand()
        Dim file As String = SqlServer.CreateDB.SelectScript(Registration.WorkPath)
        If file.Length = 0 Then Exit Sub
        Using con As New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))
            con.Open()
            SqlServer.CreateDB.RunScriptFile(con, file, 6000)
        End Using
        MsgLogBox.MsgBox(ModLang.TXT("Finished", Nothing))
    End Sub
End Class
