Imports System.Collections.ObjectModel
Imports System.Data.Entity
Imports System.Windows
Imports System.Windows.Data
Imports IXRERIA

Class frmDateDefinitionWpf
    ''' <summary>
    ''' Registered under the name "Defenitions", while the wrapper property below is called
    ''' Definitions. The default metadata holds a single collection instance, so every window that
    ''' never sets its own value gets that same instance.
    ''' </summary>
    Public Shared ReadOnly DefinitionsProperty As DependencyProperty =
           DependencyProperty.Register("Defenitions",
                                       GetType(ObservableCollection(Of tblDateDefenition)),
                                       GetType(frmDateDefinitionWpf),
                                       New PropertyMetadata(New ObservableCollection(Of tblDateDefenition))
                                       )
    ''' <summary>
    ''' Untyped, so calls on it are late-bound: Window_Closed calls BringToFront on whatever object
    ''' is stored here.
    ''' </summary>
    Public Property Caller

    Public Property Definitions() As ObservableCollection(Of tblDateDefenition)
        Get
            Return GetValue(DefinitionsProperty)
        End Get
        Set(ByVal value As ObservableCollection(Of tblDateDefenition))
            SetValue(DefinitionsProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Looked up from the window resources in the constructor. Every navigation, add, delete and
    ''' current-row handler works through its View.
    ''' </summary>
    Private Entities2ViewSource As CollectionViewSource

    ''' <summary>
    ''' Tracks every pending change for the window. CancelCommandHandler replaces it with a new
    ''' instance.
    ''' </summary>
    Public Property context As Entities1

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' The window title is the language text looked up by the window's Tag.
        Me.Title = LANG.Language.ModLang.TXT(Tag, Nothing)
        ' Runs before the context is created, so the table exists before Window_Loaded loads it.
        CheckDatesDefinitionTable()
        context = New Entities1(IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.DBShort))

        ' Insert code required on object creation below this point.
        Entities2ViewSource = CType(Me.FindResource(NameOf(Entities2ViewSource)), CollectionViewSource)

        ' Bindings resolve against the window itself, which gives them access to Definitions and
        ' context.
        Me.DataContext = Me
    End Sub

    ''' <summary>
    ''' Errors, including a Caller of Nothing, are only printed to debug output.
    ''' </summary>
    Private Sub Window_Closed(sender As Object, e As EventArgs)
        Try
            Caller.BringToFront
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' Load fills the context's Local caches. Binding the view to Local means grid edits,
        ' additions and removals are exactly what SaveChanges writes.
        context.tblDateDefenitions.Load()
        context.tblCrCCreateCubes.Load()
        Dim setnames = context.tblCrCCreateCubes.Local
        Dim setnamesstring = (From c In setnames Select c.SetName).ToList
        Entities2ViewSource.Source = context.tblDateDefenitions.Local
        Activate()
    End Sub

    ''' <summary>
    ''' Creates tblDateDefenitions when it is missing. OBJECT_ID with type N'U' returns the user
    ''' table's id, or NULL when no such table exists.
    ''' </summary>
    Sub CheckDatesDefinitionTable()
        Dim cnSQL As SqlClient.SqlConnection = Nothing
        Dim cm As SqlClient.SqlCommand
        Dim vaRes
        Dim sql = "select OBJECT_ID(N'dbo.tblDateDefenitions', N'U')"
        Dim sqlCreate = "CREATE TABLE [dbo].[tblDateDefenitions](
	                        [ID] [smallint] IDENTITY(1,1) NOT NULL,
	                        [Name] [nvarchar](20)  DEFAULT (N'Global'),
	                        [XlFile] [nvarchar](300) NULL,
	                        [Comment] [nvarchar](300) NULL,
                            CONSTRAINT [PK_tblDateDefenitions_1] PRIMARY KEY CLUSTERED 
                            (
	                        [ID] ASC
                            ))"
        Try
            cnSQL = New SqlClient.SqlConnection
            cnSQL.ConnectionString = IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.DBLong)
            cnSQL.Open()
            cm = New SqlClient.SqlCommand(sql, cnSQL)
            vaRes = cm.ExecuteScalar
            ' Creates the table when the result is Nothing, DBNull or below 1. For example, a
            ' missing table returns DBNull, so the CREATE runs; an existing table returns a
            ' positive id, so nothing happens.
            If Not (Not IsNothing(vaRes) AndAlso Not IsDBNull(vaRes)) OrElse vaRes < 1 Then
                cm.CommandText = sqlCreate
                cm.ExecuteNonQuery()
            End If
        Catch ex As Exception
            ' Failures are only printed to debug output, so the window still opens even if the
            ' table could not be checked or created.
            Debug.Print(ex.Message)
        Finally
            ' Closes the connection only if it was created and actually opened.
            If IsNothing(cnSQL) = False AndAlso cnSQL.State = ConnectionState.Open Then cnSQL.Close()
        End Try
    End Sub

#Region "CommandHandlers"
    ''' <summary>
    ''' Each navigation handler moves the current item of the shared view. Any exception, for
    ''' instance when the view is not ready yet, is swallowed.
    ''' </summary>
    Private Sub LastCommandHandler(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            Entities2ViewSource.View.MoveCurrentToLast()
        Catch
            ' ignore everything
        End Try
    End Sub

    Private Sub FirstCommandHandler(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            Entities2ViewSource.View.MoveCurrentToFirst()
        Catch
            ' ignore everything
        End Try
    End Sub

    Private Sub NextCommandHandler(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            Entities2ViewSource.View.MoveCurrentToNext()
        Catch
            ' ignore everything
        End Try
    End Sub

    Private Sub PreviousCommandHandler(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            Entities2ViewSource.View.MoveCurrentToPrevious()
        Catch
            ' ignore everything
        End Try
    End Sub


    Private Sub DeleteRowCommandHandler(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            Dim definition As tblDateDefenition = Entities2ViewSource.View.CurrentItem
            ' Removing the entity from Local marks it as deleted in the context. The database row
            ' goes away only when Save is run.
            If Not IsNothing(definition) Then context.tblDateDefenitions.Local.Remove(definition)

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub


    Private Sub SaveCommandHandler(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            ' With more than one row, the user gets a warning, but the save still goes ahead.
            If context.tblDateDefenitions.Local.Count > 1 Then
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox("There are multiple definition rows set, system will use the first one.",
                                             MsgBoxStyle.Exclamation)
            End If
            ' Writes every pending addition, edit and deletion tracked by the context.
            context.SaveChanges()
        Catch ex As Exception
            Debug.Print(ex.Message)
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, True)
        End Try
    End Sub

    Private Sub AddCommandHandler(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        ' The new row gets the same "Global" name as the column default. Adding it to the set puts
        ' it into Local, so the bound view shows it, and the next line makes it the current row.
        Dim definition = context.tblDateDefenitions.Create
        definition.Name = "Global"
        context.tblDateDefenitions.Add(definition)
        Entities2ViewSource.View.MoveCurrentTo(definition)
    End Sub

    Private Sub CancelCommandHandler(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            ' Discards unsaved changes by replacing the context and reloading from the database,
            ' then rebinds the view to the new Local collection.
            context = New Entities1(IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.DBShort))
            context.tblDateDefenitions.Load()
            Entities2ViewSource.Source = context.tblDateDefenitions.Local
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Private Sub SearchPathCommandHandler(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            ' When there is no current row, definition is Nothing and the assignment below throws.
            ' The exception is then logged.
            Dim definition As tblDateDefenition = Entities2ViewSource.View.CurrentItem
            Dim dlg As New Microsoft.Win32.OpenFileDialog
            dlg.Filter = "Excel files (.xls?)|*.xls*"
            dlg.Title = "Choose Excel Dates file"
            dlg.InitialDirectory = IXRERIA.Melvotix.Registration.WorkPath

            dlg.Multiselect = False
            dlg.CheckFileExists = True

            ' ShowDialog returns a nullable Boolean; the path is taken only when the user confirms
            ' a file.
            If dlg.ShowDialog() Then
                definition.XlFile = dlg.FileName
            End If

            ' Refresh is needed because tblDateDefenition raises no change notifications, so bound
            ' controls would not show the new path otherwise.
            Entities2ViewSource.View.Refresh()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub

    Private Sub TestConnectionCommandHandler(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        SetConnection()
    End Sub

    ''' <summary>
    ''' Runs SetLinkedServersExcel.exe from the install path, passing the long-timeout connection
    ''' string and the current row's Excel path, each in quotes. The command line is written to a
    ''' batch file in the work path and started through Shell.
    ''' </summary>
    Public Sub SetConnection()
        Try

            Dim definition As tblDateDefenition = Entities2ViewSource.View.CurrentItem
            ' Rejects a path containing invalid path characters before it goes onto the command
            ' line. A Nothing path passes this check and becomes an empty quoted argument.
            If definition.XlFile IsNot Nothing AndAlso definition.XlFile.IndexOfAny(IO.Path.GetInvalidPathChars()) >= 0 Then
                Throw New ArgumentException("The Excel file path contains invalid characters.")
            End If
            Dim myProcess As New ProcessStartInfo
            Dim refProgram = IO.Path.Combine(IXRERIA.Melvotix.Registration.GetInstallPath, "SetLinkedServersExcel.exe")
            myProcess.FileName = String.Concat(Chr(34), refProgram, Chr(34))
            myProcess.Arguments = String.Concat(
                Chr(34), IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.DBLong), Chr(34), " ",
                Chr(34), definition.XlFile, Chr(34))
            myProcess.UseShellExecute = False
            myProcess.RedirectStandardOutput = True
            myProcess.CreateNoWindow = True
            myProcess.RedirectStandardError = True
            Dim commandLine = String.Concat(myProcess.FileName, Chr(32), myProcess.Arguments)
            Dim batPath = String.Concat(IXRERIA.Melvotix.Registration.WorkPath, "\SetLinkedServersExcel.bat")
            ' Percent signs are doubled so the batch file treats them as literal text rather than
            ' variable references. For example, "a%b" is written as "a%%b" and runs as "a%b".
            IO.File.WriteAllText(batPath, commandLine.Replace("%", "%%"))
            ' With Wait set to False, Shell returns at once without waiting for the batch to
            ' finish.
            Interaction.Shell(batPath, vbNormalFocus, False)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
        End Try
    End Sub

    Private Sub LoadToSQLCommand_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            Dim definition As tblDateDefenition = Entities2ViewSource.View.CurrentItem
            Dim d As New DataUtilities
            ' Hands the current row's Excel path to DataUtilities.CheckDatesTable. A missing
            ' current row or any failure ends in the message box below.
            d.CheckDatesTable(definition.XlFile)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region

End Class
