' IXRERIA.RunBatch: the batch-command sets of the RunBatch task, for comOperations and RunOperationThread,
' on the tables as 021's model holds them: tblRunBatchHeader (Name) and tblRunBatchDetail (Name, Path, Delay).
Imports System.Data.SqlClient

Namespace Global.IXRERIA.RunBatch

    ''' <summary>The settings the batch commands share.</summary>
    Public Class clDConnection
        ''' <summary>When set, a command that fails stops the remaining operations.</summary>
        Public Shared Property StopCmdBatchOnErr As Boolean
    End Class

    ''' <summary>Creates the tables of the batch-command sets where they are missing.</summary>
    Public Class ComandBatch
        Inherits System.ComponentModel.Component

        ''' <summary>Opens cn if needed and leaves it open; the caller owns it.</summary>
        Public Sub createTables(ByVal cn As SqlConnection)
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using cm As New SqlCommand(
                "IF OBJECT_ID(N'[dbo].[tblRunBatchHeader]', N'U') IS NULL CREATE TABLE [dbo].[tblRunBatchHeader](" &
                "[Name] [nvarchar](50) NOT NULL, CONSTRAINT [PK_tblRunBatchHeader] PRIMARY KEY CLUSTERED ([Name] ASC)); " &
                "IF OBJECT_ID(N'[dbo].[tblRunBatchDetail]', N'U') IS NULL CREATE TABLE [dbo].[tblRunBatchDetail](" &
                "[Name] [nvarchar](50) NOT NULL, [Path] [nvarchar](500) NULL, [Delay] [smallint] NULL, " &
                "CONSTRAINT [PK_tblRunBatchDetail] PRIMARY KEY CLUSTERED ([Name] ASC), " &
                "CONSTRAINT [FK_tblRunBatchDetail_tblRunBatchHeader] FOREIGN KEY ([Name]) REFERENCES [dbo].[tblRunBatchHeader] ([Name]) ON DELETE CASCADE);", cn)
                cm.ExecuteNonQuery()
            End Using
        End Sub
    End Class

    ''' <summary>Runs the command of one batch set.</summary>
    Public Class ExecuteCmd
        ''' <summary>
        ''' Runs the set's command file, waits for it to end and then the set's Delay in seconds. Returns OK,
        ''' or the reason it failed (a missing set or file, or the command's exit code).
        ''' </summary>
        Public Function readDataAndExecute(ByVal Name As String) As String
            Dim path As String = Nothing
            Dim delay As Short = 0
            Using cn As New SqlConnection(IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.Normal)),
                  cm As New SqlCommand("SELECT [Path], [Delay] FROM [tblRunBatchDetail] WHERE [Name] = @Name", cn)
                cm.Parameters.AddWithValue("@Name", Name)
                cn.Open()
                Using r As SqlDataReader = cm.ExecuteReader()
                    If r.Read() Then
                        If Not r.IsDBNull(0) Then path = r.GetString(0)
                        If Not r.IsDBNull(1) Then delay = r.GetInt16(1)
                    End If
                End Using
            End Using
            If String.IsNullOrEmpty(path) Then Return "No command defined for " & Name
            If Not IO.File.Exists(path) Then Return "File not found: " & path
            Dim psi As New ProcessStartInfo(path) With {.UseShellExecute = False, .WorkingDirectory = IO.Path.GetDirectoryName(IO.Path.GetFullPath(path))}
            Using p As Process = Process.Start(psi)
                p.WaitForExit()
                If p.ExitCode <> 0 Then Return path & " ended with exit code " & p.ExitCode
            End Using
            If delay > 0 Then Threading.Thread.Sleep(delay * 1000)
            Return "OK"
        End Function
    End Class
End Namespace
