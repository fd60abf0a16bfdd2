' Writes plain-text log entries to files whose names usually start with the current date, and a
' subclass that also shows each message in a dialog after logging it. LogFile chooses where to
' write. Its Path setter tests a folder by writing and deleting a scratch file, and falls back to
' a folder under the user's application data when that fails. SetDestiny picks the file name from
' a destination kind. Every write goes through WriteLineToFile, which reopens the file for each
' entry under a lock, so no stream stays open between calls. MsgOut logs its input first, then
' shows frmMsgBox with the current log file attached and logs the button pressed; ShowLog opens
' any log file from MsgLogBox.LogPath in the same form.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports IXRERIA.ZipManager
Imports IXRERIA.LANG

Namespace Msg
''' <summary>
''' Holds a folder, a base file name and the formatting switches, and rebuilds the full file path on
''' every write.
''' </summary>
Public Class LogFile
    ''' <summary>
    ''' Members without an explicit value count up from zero, so Default is 0 and is what the first
    ''' constructor leaves in _LogFileType; InfoEventOnly and OutputDebug are set to 64 and 128.
    ''' </summary>
    Public Enum LogDestiny
        [Default]
        Application
        [Error]
        Import
        Cube
        Operations
        Debug
        Delete
        UserDefined
        Scripts
        Addins
        ' Destinations that callers name; SetDestiny keeps the current file name for them.
        File
        FileAndScreen
        FileAndMsgBox
        File_And_ConsoleIde
        Project
        All
        Both
        eFolder
        eFile
        SqlOnly
        InfoEventOnly = 64
        OutputDebug = 128
    End Enum

    ''' <summary>
    ''' Folder only, never the file name; it is written only by the Path setter, after the folder
    ''' test.
    ''' </summary>
    Private _LogPath As String
    Private _LogFileName As String
    ''' <summary>
    ''' When True, the LogFileName getter puts the date in front of _LogFileName; SetDestiny turns
    ''' it back on for every destination except Scripts.
    ''' </summary>
    Private _FileDateName As Boolean
    Private _Encoding As Encoding
    Private _Append As Boolean
    Private _TimeStamp As Boolean
    ''' <summary>
    ''' Written after 80 spaces as the first line of every entry; WriteLine(Exception) blanks it for
    ''' a while so that only the "Error n" header carries it.
    ''' </summary>
    Private _SeperateLineStart As String
    Private _LogFileType As LogDestiny
    'Default Values
    Public Sub New()
        _LogPath = ""
        _LogFileName = "Log.txt"
        _FileDateName = True
        _Encoding = Encoding.Unicode
        _Append = True
        _TimeStamp = True
        _SeperateLineStart = "-------------------------------"

        ' Assigning Path runs the setter's folder test, so creating a LogFile can create
        ' directories, show message boxes and move the log folder.
        Path = MsgLogBox.LogPath
    End Sub
    Public Sub New(ByVal LogTo As LogDestiny)
        _LogPath = ""
        _LogFileName = "Log.txt"
        _FileDateName = True
        _Encoding = Encoding.Unicode
        _Append = True
        _TimeStamp = True
        _SeperateLineStart = "-------------------------------"

        Path = MsgLogBox.LogPath
        ' Runs after Path is set, so the folder is fixed before the destination picks the file
        ' name.
        SetDestiny(LogTo)
    End Sub
    Public Property LogFileType() As LogDestiny
        Get
            Return _LogFileType
        End Get
        Set(ByVal value As LogDestiny)
            _LogFileType = value
            ' SetDestiny stores the value again and resets FileDateName, so changing the type also
            ' turns the date prefix back on, except for Scripts.
            SetDestiny(_LogFileType)
        End Set
    End Property
    Public Property UnicodeEncoding() As Encoding
        Get
            Return _Encoding
        End Get
        Set(ByVal value As Encoding)
            _Encoding = value
        End Set
    End Property
    Public Property TimeStamp() As Boolean
        Get
            Return _TimeStamp
        End Get
        Set(ByVal value As Boolean)
            _TimeStamp = value
        End Set
    End Property
    Public Property Append() As Boolean
        Get
            Return _Append
        End Get
        Set(ByVal value As Boolean)
            _Append = value
        End Set
    End Property

    Public Property SeperateLineStart() As String
        Get
            Return _SeperateLineStart
        End Get
        Set(ByVal value As String)
            _SeperateLineStart = value
        End Set
    End Property

    Public Property Path() As String
        Get
            Dim TempPath As String
            TempPath = _LogPath

            ' Adds a trailing separator to a bare folder such as C:\Logs, giving C:\Logs\. A value
            ' with an extension is returned unchanged.
            If System.IO.Path.GetExtension(TempPath) = "" And TempPath.Substring(TempPath.Length - 1) <> System.IO.Path.DirectorySeparatorChar Then
                TempPath = TempPath & System.IO.Path.DirectorySeparatorChar
            End If
            Return TempPath
        End Get
        Set(ByVal value As String)
            ' Without the trailing separator, GetDirectoryName would return the parent of a bare
            ' folder. With it, the folder itself is kept, while a value like C:\Logs\a.txt still
            ' gives C:\Logs.
            If System.IO.Path.GetExtension(value) = "" And Right(value, 1) <> System.IO.Path.DirectorySeparatorChar Then
                value = value & System.IO.Path.DirectorySeparatorChar
                value = value & System.IO.Path.DirectorySeparatorChar
            End If
            Dim LogPath As String = System.IO.Path.GetDirectoryName(value)
            Try
                Dim TempStream As System.IO.StreamWriter = Nothing
                Try
                    ' Creating the folder and writing then deleting delme.txt proves it is
                    ' writable before it becomes the log folder; any failure goes to the fallback
                    ' below.
                    CreateLogPath(LogPath)
                    TempStream = New System.IO.StreamWriter(LogPath & "\delme.txt", False, UnicodeEncoding, 512)
                    TempStream.WriteLine("Test")
                    TempStream.Close()
                    File.Delete(LogPath & "\delme.txt")
                Catch ex As Exception
                    Try
                        If TempStream IsNot Nothing Then TempStream.Close()
                        ' Fallback folder under the per-user application data folder; it is tested
                        ' the same way before it is accepted.
                        LogPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\IXRERIA\Melvotix17\ 'm2007-3-5"
                        CreateLogPath(LogPath)
                        TempStream = New System.IO.StreamWriter(LogPath & "\delme.txt", False, UnicodeEncoding, 512)
                        TempStream.Close()
                        File.Delete(LogPath & "\delme.txt")
                        ' Stored here as well as after the outer Try, so the fallback folder is
                        ' kept even if the Finally block below raises.
                        _LogPath = LogPath
                        MessageBox.Show(Language.ModLang.TXT("Limited user right found" & ControlChars.CrLf & "This can cause failures executing this program when basic read\write functions are being denied" & ControlChars.CrLf & "Please consult the system administrator when needed", Nothing), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        MessageBox.Show(Language.ModLang.TXT("Log location changed to ", Nothing) & LogPath, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Catch ex2 As Exception
                        MessageBox.Show(Language.ModLang.TXT("Limited user right found", Nothing), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        MessageBox.Show(Language.ModLang.TXT("Apply read\write permissions for ", Nothing) & LogPath, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        MessageBox.Show(Language.ModLang.TXT("Exit program", Nothing) & LogPath, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        System.Threading.Thread.CurrentThread.Abort()
                    End Try

                Finally
                    Try
                        TempStream.Dispose()
                    Catch ex3 As Exception
                    End Try
                End Try
            Catch ex3 As Exception
            End Try
            ' Reached on success and after a successful fallback; in the fallback case LogPath
            ' already holds the new folder.
            _LogPath = LogPath
        End Set
    End Property

    Public Property FileDateName() As Boolean
        Get
            Return _FileDateName
        End Get
        Set(ByVal value As Boolean)
            _FileDateName = value
        End Set
    End Property

    ''' <summary>
    ''' Built from the date on each call, so with FileDateName on, writes after midnight go to a new
    ''' file and Delete only removes today's file.
    ''' </summary>
    Public ReadOnly Property GetFullPath() As String
        Get
            Return Path & System.IO.Path.DirectorySeparatorChar & LogFileName
        End Get
    End Property

    ''' <summary>
    ''' With FileDateName on and base name Error.txt, this returns the date prefix, then " - ", then
    ''' Error.txt.
    ''' </summary>
    Public Property LogFileName() As String
        Get
            If _FileDateName Then
                'Year-Month-Day - Name
                Return DatePrefix() & " - " & _LogFileName
            Else
                Return _LogFileName
            End If
        End Get
        Set(ByVal value As String)
            ' Setting the type first makes SetDestiny turn FileDateName on and leave _LogFileName
            ' alone, so the name assigned next is not overwritten.
            LogFileType = LogDestiny.UserDefined
            _LogFileName = System.IO.Path.GetFileName(value)
            ' Only a value that includes a folder moves the log; a bare file name keeps the
            ' current Path.
            If System.IO.Path.GetDirectoryName(value) <> "" Then
                Path = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the current local time from Now.
    ''' </summary>
    Private Function DatePrefix() As String
        Return GetDatePrefix(Now)
    End Function

    Private Function DatePrefix(ByVal TheDate As Date) As String
        Return GetDatePrefix(TheDate)
    End Function

    ''' <summary>
    ''' Builds a year-month-day text with two-digit month and day: month 3 and day 7 become "03" and
    ''' "07". The year is left as it is.
    ''' </summary>
    Private Function GetDatePrefix(ByVal TheDate As Date) As String
        Dim sYear As String
        Dim sMonth As String
        Dim sDay As String
        sYear = TheDate.Year.ToString
        sMonth = TheDate.Month.ToString
        sDay = TheDate.Day.ToString
        If sMonth.Length = 1 Then sMonth = "0" & sMonth
        If sDay.Length = 1 Then sDay = "0" & sDay
        Return sYear & "-" & sMonth & "-" & sDay
    End Function

    Public Sub Delete()
        Try
            ' The existence check skips deleting a file that was never written; any other failure
            ' is passed to MsgLogBox.MsgBox instead of being thrown.
            If File.Exists(GetFullPath) Then
                File.Delete(GetFullPath)
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Every call first sets FileDateName to True; only Scripts turns it off again. UserDefined and
    ''' the members from File onward keep whatever _LogFileName already holds.
    ''' </summary>
    Private Sub SetDestiny(ByVal LogTo As LogDestiny)
        FileDateName = True
        Select Case LogTo
            Case LogDestiny.Application
                _LogFileName = "ApplicationLog.txt"
            Case LogDestiny.Cube
                _LogFileName = "CubeLog.txt"
            Case LogDestiny.Debug
                _LogFileName = "DebugLog.txt"
            Case LogDestiny.Default
                _LogFileName = "Log.txt"
            Case LogDestiny.Delete
                _LogFileName = "Delete.txt"
            Case LogDestiny.Error
                _LogFileName = "Error.txt"
            Case LogDestiny.Import
                _LogFileName = "Import.txt"
            Case LogDestiny.Operations
                _LogFileName = "Operations.txt"
            Case LogDestiny.Scripts
                _LogFileName = "ScriptLog.txt"
                FileDateName = False
            Case LogDestiny.Addins
                _LogFileName = "Addins.txt"
            Case LogDestiny.UserDefined
                'do nothing
        End Select
        ' Writes the field directly rather than the property, so the LogFileType setter does not
        ' call back into this method.
        _LogFileType = LogTo
    End Sub

    Protected Sub CreateLogPath(ByVal Path As String)
        Try
            ' Same trailing-separator step as the Path setter, so a bare folder name is created
            ' itself and not only its parent.
            If System.IO.Path.GetExtension(Path) = "" And Right(Path, 1) <> System.IO.Path.DirectorySeparatorChar Then
                Path = Path & System.IO.Path.DirectorySeparatorChar
            End If
            Dim LogDir As String = System.IO.Path.GetDirectoryName(Path)
            If Not System.IO.Directory.Exists(LogDir) Then
                System.IO.Directory.CreateDirectory(LogDir)
            End If
        Catch ex As Exception
            ' Rethrows so that the Path setter's catch block can switch to the fallback folder.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Each call produces one entry: the separator line, an optional timestamp line, then the text.
    ''' </summary>
    Public Sub WriteLine(ByVal Text As String)
        WriteLineToFile(Text)
    End Sub

    Public Sub WriteLine(ByVal Exception As Exception)
        Try
            Dim sSeparateLineStart As String = SeperateLineStart
            Dim bIncludeTimeStamp As Boolean = TimeStamp
            Try
                ' A Static local in an instance method lives per instance, so error numbers count
                ' up separately for each LogFile object and are never reset.
                Static lInternalCount As Long
                lInternalCount = lInternalCount + 1
                WriteLineToFile("Error " & lInternalCount.ToString)
                ' Blanks the separator and the timestamp, so that the section lines below go out
                ' as bare lines under the numbered header.
                SeperateLineStart = ""
                TimeStamp = False
                Try
                    If Exception.Message.ToString <> "" Then
                        WriteLineToFile("Default:")
                        WriteLineToFile(Exception.Message.ToString)
                        WriteLineToFile("")
                    End If
                Catch
                End Try
                Try
                    If Exception.ToString <> "" Then
                        WriteLineToFile("Detailed:")
                        WriteLineToFile(Exception.ToString)
                        WriteLineToFile("")
                    End If
                Catch
                End Try
                Try
                    ' Each section has its own Try, so a missing part such as a Nothing
                    ' InnerException, Source, TargetSite or HelpLink only skips that section.
                    If Exception.InnerException.ToString <> "" Then
                        WriteLineToFile("InnerException:")
                        WriteLineToFile(Exception.InnerException.ToString)
                        WriteLineToFile("")
                    End If
                Catch
                End Try
                Try
                    If Exception.Source.ToString <> "" Then
                        WriteLineToFile("Source:")
                        WriteLineToFile(Exception.Source.ToString)
                        WriteLineToFile("")
                    End If
                Catch
                End Try
                Try
                    If Exception.TargetSite.ToString <> "" Then
                        WriteLineToFile("TargetSite:")
                        WriteLineToFile(Exception.TargetSite.ToString)
                        WriteLineToFile("")
                    End If
                Catch
                End Try
                Try
                    If Exception.HelpLink.ToString <> "" Then
                        WriteLineToFile("HelpLink:")
                        WriteLineToFile(Exception.HelpLink.ToString)
                        WriteLineToFile("")
                    End If
                Catch
                End Try
            Catch ex As Exception
                Try
                    MsgLogBox.MsgBox(ex, False)
                Catch ex2 As Exception
                    MessageBox.Show(ex.ToString)
                End Try
            Finally
                ' Restoring the settings in Finally keeps later entries formatted normally even
                ' when a section write fails.
                SeperateLineStart = sSeparateLineStart
                TimeStamp = bIncludeTimeStamp
            End Try
        Catch
        End Try
    End Sub

    Private Sub WriteLineToFile(ByVal Text As String)
        ' Locking on the instance serializes writes through this object; separate LogFile objects
        ' writing the same file are not coordinated.
        SyncLock Me
            Try
                Dim TSW As StreamWriter = Nothing
                Dim SB As New StringBuilder
                SB.Append(" "c, 80)
                Try
                    ' Opened for every entry with the _Append flag. With Append False, each entry
                    ' replaces the file, so only the last one remains.
                    If TSW Is Nothing Then TSW = New StreamWriter(GetFullPath, _Append, UnicodeEncoding, 512)
                    TSW.WriteLine(SB.ToString & _SeperateLineStart)
                    If _TimeStamp Then
                        ' Appends 10 more spaces to the 80 already there, so the timestamp is
                        ' indented 90 spaces while the separator is indented 80.
                        SB.Append(" "c, 10)
                        TSW.WriteLine(SB.ToString & Now.ToString)
                    End If
                    TSW.WriteLine(Text)
                    TSW.Close()
                Catch ex As Exception
                    ' The rethrow reaches the outer catch, which shows the error in a message box,
                    ' so write failures never reach the caller.
                    Throw ex
                Finally
                    TSW = Nothing
                    SB = Nothing
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
        End SyncLock
    End Sub
End Class


''' <summary>
''' Adds dialog display on top of logging; it writes to the same file that the dialog is given
''' through GetFullPath.
''' </summary>
Public Class MsgOut
    Inherits LogFile
    ''' <summary>
    ''' When False, ShowMsg only logs and returns -1 without showing anything.
    ''' </summary>
    Private _ShowMessageBox As Boolean = True
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal LogTo As LogDestiny)
        MyBase.New(LogTo)
    End Sub
    Public Property ShowMessageBox() As Boolean
        Get
            Return _ShowMessageBox
        End Get
        Set(ByVal value As Boolean)
            _ShowMessageBox = value
        End Set
    End Property

    ''' <summary>
    ''' The DialogResult is returned as a MsgBoxResult; the two enums share the numbers for OK
    ''' through No.
    ''' </summary>
    Public Shared Function ShowLog() As MsgBoxResult
        Dim LogFile As String
        ' Looks in the folder where MsgLogBox writes the logs. Returns Abort when that folder is missing.
        Dim LogPath As String = MsgLogBox.LogPath()
        Try
            Dim OFD As New OpenFileDialog
            With OFD
                If System.IO.Directory.Exists(LogPath) Then
                    .RestoreDirectory = False
                    .InitialDirectory = LogPath
                    .Filter = "Log Files (*.txt;*.log;*.rtf)|*.txt;*.log;*.rtf|All files (*.*)|*.*"
                    .FilterIndex = 1
                    .CheckFileExists = True
                    .Multiselect = False
                Else
                    MsgLogBox.MsgBox(LogPath & Language.ModLang.TXT(" not found", Nothing))
                    Return MsgBoxResult.Abort
                End If
                If OFD.ShowDialog = DialogResult.OK Then
                    LogFile = .FileName
                Else
                    ' Cancelling ends the function without a Return, so it yields zero, which
                    ' matches none of the named MsgBoxResult members.
                    Exit Function
                End If
            End With
        Catch ex As Exception
            Interaction.MsgBox(ex.ToString)
            Return MsgBoxResult.Abort
        End Try

        Try
            Dim TempMsgBox As frmMsgBox
            Dim TempDResults As DialogResult
            TempMsgBox = New frmMsgBox
            Try
                TempMsgBox.LogFile = LogFile

                ' Tries Unicode plain text first, which matches what WriteLineToFile writes by
                ' default, then ANSI plain text, then RTF, moving on only after an
                ' ArgumentException.
                Try
                    TempMsgBox.RichTextBox1.LoadFile(LogFile, RichTextBoxStreamType.UnicodePlainText)
                Catch ex As ArgumentException
                    Try
                        TempMsgBox.RichTextBox1.LoadFile(LogFile, RichTextBoxStreamType.PlainText)
                    Catch ex2 As ArgumentException
                        TempMsgBox.RichTextBox1.LoadFile(LogFile, RichTextBoxStreamType.RichText)
                    End Try
                End Try

                TempDResults = TempMsgBox.ShowDialog()
                Return TempDResults
            Catch ex As Exception
                TempMsgBox = Nothing
                Interaction.MsgBox(ex.ToString)
                Return MsgBoxResult.Abort
            End Try
        Catch ex As Exception
            Interaction.MsgBox(ex.ToString)
            Return MsgBoxResult.Abort
        End Try
    End Function

    Public Function ShowMsg(ByVal Text As String) As MsgBoxResult
        ' Logs before showing the dialog, so the message is recorded even if the dialog fails or
        ' is suppressed.
        WriteLine(Text)
        If _ShowMessageBox Then
            Try
                Dim TempDResults As DialogResult
                Using TempMsgBox As New frmMsgBox
                    Try
                        TempMsgBox.LogFile = GetFullPath
                        TempDResults = TempMsgBox.ShowDialog(Text)
                        ' Records the user's answer as its own entry right after the message
                        ' entry.
                        WriteLine("User Responded with : " & TempDResults.ToString)
                        Return TempDResults
                    Catch ex As Exception
                        ' If the dialog raises, the error is shown and the function ends without a
                        ' Return, which yields zero.
                        Interaction.MsgBox(ex.ToString)
                    End Try
                End Using
            Catch ex As Exception
                Interaction.MsgBox(ex.ToString)
                Return MsgBoxResult.Abort
            End Try
        Else
            ' -1 matches no MsgBoxResult member, so callers can tell that no dialog was shown.
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Same flow as the text-only overload; only the style is passed on to the dialog.
    ''' </summary>
    Public Function ShowMsg(ByVal Text As String, ByVal MsgBoxStyle As MsgBoxStyle) As MsgBoxResult
        WriteLine(Text)
        If _ShowMessageBox Then
            Try
                Dim TempDResults As DialogResult
                Using TempMsgBox As New frmMsgBox
                    Try
                        TempMsgBox.LogFile = GetFullPath
                        TempDResults = TempMsgBox.ShowDialog(Text, MsgBoxStyle)
                        WriteLine("User Responded with : " & TempDResults.ToString)
                        Return TempDResults
                    Catch ex As Exception
                        Interaction.MsgBox(ex.ToString)
                    End Try
                End Using
            Catch ex As Exception
                Interaction.MsgBox(ex.ToString)
                Return MsgBoxResult.Abort
            End Try
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Passes Nothing as the fourth ShowDialog argument together with the title.
    ''' </summary>
    Public Function ShowMsg(ByVal Text As String, ByVal MsgBoxStyle As MsgBoxStyle, ByVal Title As String) As MsgBoxResult
        WriteLine(Text)
        If _ShowMessageBox Then
            Try
                Dim TempDResults As DialogResult
                Using TempMsgBox As New frmMsgBox
                    Try
                        TempMsgBox.LogFile = GetFullPath
                        TempDResults = TempMsgBox.ShowDialog(Text, MsgBoxStyle, Title, Nothing)
                        WriteLine("User Responded with : " & TempDResults.ToString)
                        Return TempDResults
                    Catch ex As Exception
                        Interaction.MsgBox(ex.ToString)
                    End Try
                End Using
            Catch ex As Exception
                Interaction.MsgBox(ex.ToString)
                Return MsgBoxResult.Abort
            End Try
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Logs the exception through the sectioned WriteLine(Exception) before showing it.
    ''' </summary>
    Public Function ShowMsg(ByVal Exception As Exception) As MsgBoxResult
        WriteLine(Exception)
        If _ShowMessageBox Then
            Try
                Dim TempDResults As DialogResult
                Using TempMsgBox As New frmMsgBox
                    Try
                        TempMsgBox.LogFile = GetFullPath
                        TempDResults = TempMsgBox.ShowDialog(Exception)
                        WriteLine("User Responded with : " & TempDResults.ToString)
                        Return TempDResults
                    Catch ex As Exception
                        Interaction.MsgBox(ex.ToString)
                    End Try
                End Using
            Catch ex As Exception
                Interaction.MsgBox(ex.ToString)
                Return MsgBoxResult.Abort
            End Try
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Same as the exception overload above, with the style passed on to the dialog.
    ''' </summary>
    Public Function ShowMsg(ByVal Exception As Exception, ByVal MsgBoxStyle As MsgBoxStyle) As MsgBoxResult
        WriteLine(Exception)
        If _ShowMessageBox Then
            Try
                Dim TempDResults As DialogResult
                Using TempMsgBox As New frmMsgBox
                    Try
                        TempMsgBox.LogFile = GetFullPath
                        TempDResults = TempMsgBox.ShowDialog(Exception, MsgBoxStyle)
                        WriteLine("User Responded with : " & TempDResults.ToString)
                        Return TempDResults
                    Catch ex As Exception
                        Interaction.MsgBox(ex.ToString)
                    End Try
                End Using
            Catch ex As Exception
                Interaction.MsgBox(ex.ToString)
                Return MsgBoxResult.Abort
            End Try
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Exception with style and title; Nothing is passed as the fourth ShowDialog argument, and -1
    ''' is returned when dialogs are off.
    ''' </summary>
    Public Function ShowMsg(ByVal Exception As Exception, ByVal MsgBoxStyle As MsgBoxStyle, ByVal Title As String) As MsgBoxResult
        WriteLine(Exception)
        If _ShowMessageBox Then
            Try
                Dim TempDResults As DialogResult
                Using TempMsgBox As New frmMsgBox
                    Try
                        TempMsgBox.LogFile = GetFullPath
                        TempDResults = TempMsgBox.ShowDialog(Exception, MsgBoxStyle, Title, Nothing)
                        WriteLine("User Responded with : " & TempDResults.ToString)
                        Return TempDResults
                    Catch ex As Exception
                        Interaction.MsgBox(ex.ToString)
                    End Try
                End Using
            Catch ex As Exception
                Interaction.MsgBox(ex.ToString)
                Return MsgBoxResult.Abort
            End Try
        Else
            Return -1
        End If
    End Function
End Class

End Namespace
