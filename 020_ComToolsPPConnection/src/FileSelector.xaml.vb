' Hosts a WPF window where the user manages the source files of an Excel workbook through a
' ViewModel. The caller sets XLApp and CurrentWB before showing the window. On load they are
' copied into the ViewModel, the sources are loaded, and only then does the ViewModel become the
' DataContext. Each command handler reads the ViewModel back from DataContext, calls one method on
' it and reports any exception through a message log box.
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Public Class FileSelector

    Public Property XLApp As Microsoft.Office.Interop.Excel.Application = Nothing
    Public Property CurrentWB As Microsoft.Office.Interop.Excel.Workbook = Nothing
    Public Property VM As ViewModel = Nothing

    Public Sub New()
        InitializeComponent()
        VM = New ViewModel
    End Sub

    Private Sub SaveCommandHandler(sender As Object, e As Windows.Input.ExecutedRoutedEventArgs)

        Try
            ' The local VM shadows the property, so the instance used is whatever DataContext
            ' holds; Window_Loaded sets that to the property's ViewModel.
            Dim VM As ViewModel = CType(DataContext, ViewModel)
            VM.SaveSources()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    Private Sub FixCommandHandler(sender As Object, e As Windows.Input.ExecutedRoutedEventArgs)

        Try
            Dim VM As ViewModel = CType(DataContext, ViewModel)
            VM.Run(False)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    Private Sub AddFileCommandHandler(sender As Object, e As Windows.Input.ExecutedRoutedEventArgs)

        Try
            Dim VM As ViewModel = CType(DataContext, ViewModel)
            VM.AddSourceFile()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    Private Sub Window_DataContextChanged(sender As Object, e As DependencyPropertyChangedEventArgs)

    End Sub

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)

        Try
            ' XLApp and CurrentWB are read only at this point, so changing the window's properties
            ' after load does not reach the ViewModel.
            With VM
                .XLApp = XLApp
                .Owner = Me
                .CurrentWB = CurrentWB
            End With

            ' Sources are loaded before DataContext is assigned, so bindings first see the
            ' ViewModel with its sources already filled.
            VM.LoadSources()
            DataContext = VM

            Activate()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    Private Sub DefaultDBCommandHandler(sender As Object, e As Windows.Input.ExecutedRoutedEventArgs)

        Try
            Dim VM As ViewModel = CType(DataContext, ViewModel)
            VM.ResetConnectionInfo()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    Private Sub cmbAction_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        Try
            ' Only the newly added items are checked. Choosing Validate disables the repeats box
            ' and hides its text with a transparent foreground, and any other choice restores it.
            If e.AddedItems.Contains(RunActions.Validate) Then
                cmbRepeats.IsEnabled = False
                cmbRepeats.Foreground = Brushes.Transparent
            Else
                cmbRepeats.IsEnabled = True
                cmbRepeats.Foreground = Brushes.DarkBlue
            End If
        Catch
        End Try

    End Sub

End Class
