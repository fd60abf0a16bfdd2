' Holds two maintenance routines: one moves a file by deleting the target, copying the source over
' it and deleting the source; the other shrinks the configured SQL Server database. Failures are
' logged and shown through MsgLogBox.
Imports System.Data.SqlClient
Imports System.IO
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg

Public Module ModUtility

#Region "ReName File"

    ''' <summary>
    ''' Returns 0 on success and 1 when the user cancels. Choosing Retry calls the function again
    ''' with the same paths, so the whole delete-copy-delete sequence runs again.
    ''' </summary>
    Public Function RenameFile(ByVal strSource As String, ByVal strTarget As String) As Long

        Try
            File.Delete(strTarget)
            File.Copy(strSource, strTarget, True)
            File.Delete(strSource)

            Return 0
        Catch ex As Exception

            MsgLogBox.LogWrite(ex)
            If MsgLogBox.MsgBox(ex.Message & vbNewLine & vbNewLine & LANG.Language.ModLang.TXT("Press Cancel To Rename File", Nothing), MsgBoxStyle.RetryCancel) = Windows.Forms.DialogResult.Retry Then

                Return RenameFile(strSource, strTarget)

            Else
                Return 1

            End If

        Finally
        End Try

    End Function

#End Region
#Region "ShrinkDB "

    Public Sub ShrinkDb()

        Try

            Dim cn As SqlConnection = Nothing
            Dim cmd As SqlCommand = Nothing
            Try
                cn = New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))
                cmd = New SqlCommand
                If Not cn.State = ConnectionState.Open Then cn.Open()

                With cmd
                    .CommandType = CommandType.Text
                    .Connection = cn
                    .CommandTimeout = CInt(Registration.TimeOutLong)
                End With
                With cmd
                    ' Closing brackets in the name are doubled so the name stays inside the
                    ' bracketed identifier. A Nothing name becomes an empty string.
                    Dim dbName As String = If(Registration.SQLDBName, "").Replace("]", "]]")
                    ' Switches to the database and then shrinks it with a target of 0 percent free
                    ' space, both in one batch.
                    .CommandText = "use [" & dbName & "]" _
                        & "DBCC SHRINKDATABASE (" & "[" & dbName & "], 0) "

                    .ExecuteNonQuery()
                End With
                cn.Close()
            Catch ex As SqlException

                MsgLogBox.MsgBox(ex, False)
            Catch ex As Exception

                MsgLogBox.MsgBox(ex, False)

            Finally
                cmd.Dispose()
                cn.Dispose()

            End Try

        Catch ex As Exception

            MsgLogBox.LogWrite(ex)

        End Try

    End Sub

#End Region

End Module
