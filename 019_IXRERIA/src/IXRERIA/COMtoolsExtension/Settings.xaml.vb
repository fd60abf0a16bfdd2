Imports System.IO
Imports System.Windows
Imports IXRERIA.COMtoolsExtension
Imports IXRERIA.Lang.Language
Imports IXRERIA.Logs.Msg

Namespace IXRERIA.COMtoolsExtension
Partial Public Class Settings

    Private Const defaultSheetName As String = "Default Measures"

#Region "Properties"
    Property CanWriteFolder As Boolean = False
    Property Save As Windows.Input.ICommand
    Property BrowseMeasuresLibrary As Windows.Input.ICommand

#Region "XAML"

    ''' <summary>
    ''' Bindings call SetValue directly, so all validation belongs in OnLibraryPathChanged, not in
    ''' the property setter.
    ''' </summary>
    Public Shared ReadOnly LibraryPathProperty As _
    DependencyProperty = DependencyProperty.Register("LibraryPath",
        GetType(String), GetType(Settings),
        New PropertyMetadata(New PropertyChangedCallback(AddressOf OnLibraryPathChanged)))

    Private Shared Sub OnLibraryPathChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)

        Try
            Dim aSettingsWindowInstance As Settings = CType(d, Settings)

            ' When the path names a folder, the folder is probed on every change, including the
            ' extension rewrite below, and is created if it does not exist.
            If Not String.IsNullOrEmpty(aSettingsWindowInstance.LibraryPath) AndAlso
               Not String.IsNullOrEmpty(System.IO.Path.GetDirectoryName(aSettingsWindowInstance.LibraryPath)) AndAlso
               aSettingsWindowInstance.PathHasWriteRights(System.IO.Path.GetDirectoryName(aSettingsWindowInstance.LibraryPath)) Then
                aSettingsWindowInstance.CanWriteFolder = True
            Else
                aSettingsWindowInstance.CanWriteFolder = False
            End If

            'validate file extension
            If Not String.IsNullOrEmpty(e.NewValue) Then
                Dim NewValue As String = CType(e.NewValue, String)
                Dim ext As String = System.IO.Path.GetExtension(NewValue)
                ' Any extension starting with .xls is kept. Anything else, or no extension,
                ' becomes .xlsx. For example, C:\lib\m.txt becomes C:\lib\m.xlsx.
                If Not ext.StartsWith(".xls", StringComparison.OrdinalIgnoreCase) Then
                    'keep the user selected directory and file name but change the extension to xlsx
                    aSettingsWindowInstance.LibraryPath = (System.IO.Path.Combine(System.IO.Path.GetDirectoryName(aSettingsWindowInstance.LibraryPath), (System.IO.Path.GetFileNameWithoutExtension(aSettingsWindowInstance.LibraryPath) + ".xlsx")))

                End If
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only code goes through this wrapper; the TwoWay TextBox binding writes the dependency
    ''' property directly.
    ''' </summary>
    Property LibraryPath As String
        Get
            Return GetValue(LibraryPathProperty)
        End Get
        Set(ByVal value As String)
            SetValue(LibraryPathProperty, value)
        End Set
    End Property

#End Region

#End Region

#Region "Helper Functions"

    ''' <summary>
    ''' - let the user select the measure library file
    ''' - set the path
    ''' </summary>
    Private Sub OnBrowseMeasuresLibrary()
        Try
            Dim ofd As New Microsoft.Win32.OpenFileDialog()
            ofd.Multiselect = False
            ' Allows naming a library file that does not exist yet.
            ofd.CheckFileExists = False
            ofd.InitialDirectory = System.IO.Path.GetDirectoryName(Me.LibraryPath)
            ofd.FileName = Me.LibraryPath
            ofd.Filter = "Excel|*.xls*"
            Dim dresult As Boolean? = ofd.ShowDialog()

            ' ShowDialog returns a nullable Boolean, and only True means the user confirmed.
            If dresult = True Then
                Me.LibraryPath = ofd.FileName

            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' OK is allowed only when the last write probe of the library folder succeeded.
    ''' </summary>
    Private Function CanSaveLibraryPath() As Boolean

        'If writeAccess is ok, validity check is done with eatch property change event
        If CanWriteFolder = True Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub SaveLibraryPath()
        'attempt to write to file denied, ask user to set write access 
        Try
            Try
                My.Settings.Save()
                IXRERIA.Melvotix.Registration.ExcelMeasuresPath = Me.LibraryPath

                ' Throws unless the owner is a SelectMeasuresWindow; the exception is logged and
                ' the window still closes.
                CType(Me.Owner, SelectMeasuresWindow).SourceFileName = Me.LibraryPath
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            End Try

        Finally
            ' Runs whether or not saving succeeded.
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' test if directory readable and writable for code initiated user
    ''' </summary>
    ''' <param name="Path"></param>
    ''' <returns>True if OK, false if Access denied</returns>
    Private Function PathHasWriteRights(ByVal Path As String) As Boolean
        Dim Result As Boolean

        Dim sw As StreamWriter = Nothing
        Try
            If Not System.IO.Directory.Exists(Path) Then
                System.IO.Directory.CreateDirectory(Path)
            End If
            ' Writes and then deletes delme.txt, so an existing file of that name in the folder is
            ' overwritten and removed.
            sw = New StreamWriter(Path & "\delme.txt")
            sw.WriteLine("Test")
            sw.Close()
            System.IO.File.Delete(Path & "\delme.txt")
            Result = True
        Catch ex As Exception
            ' Every failure, including an invalid or empty path, is reported as missing rights and
            ' returns False.
            MsgBox(ex.ToString())
            MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Unsufficient user right found", Nothing), MsgBoxStyle.Exclamation)
            MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Apply read\write permissions for ", Nothing) & Path, MsgBoxStyle.Exclamation)
            Result = False
        Finally
            Try
                ' sw is Nothing when the failure came before the writer was created; the inner Try
                ' absorbs that.
                sw.Dispose()
            Catch ex As Exception

            End Try
        End Try
        Return Result
    End Function

#End Region

#Region "Wpf Eventhandler"

    ''' <summary>
    ''' Setting LibraryPath here already runs the write probe and may rewrite the extension.
    ''' </summary>
    Private Sub Window_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            'bind library variable to custom dependency property
            Me.LibraryPath = IXRERIA.Melvotix.Registration.ExcelMeasuresPath

            'bind commands
            Me.Save = New RelayCommand(AddressOf SaveLibraryPath, AddressOf CanSaveLibraryPath)
            Me.BrowseMeasuresLibrary = New RelayCommand(AddressOf OnBrowseMeasuresLibrary)

            ' The bindings read the commands when DataContext is assigned, so both commands must
            ' be created first.
            Me.DataContext = Me

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

#End Region

End Class
End Namespace
