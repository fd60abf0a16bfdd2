' Start window whose buttons hide or close it and raise events for the host to handle; the
' Application handles OpenDefinitions by showing the definitions dialog and then showing this
' window again. Each time the window becomes visible, ReInit builds a new ViewModel and binds its
' Settings list, unless the current ViewModel is still running. The close buttons end the whole
' process.
Imports System.Data.Entity
Imports System.IO
Imports System.Windows
Imports IXRERIA
Imports IXRERIA.Melvotix

Partial Public Class StartRichGUI
    Inherits Window

    Private Sub Button_Click(sender As Object, e As RoutedEventArgs)
        ' Hidden before raising, so the handler can show another window in its place.
        Me.Hide()
        RaiseEvent RunStandardGUI()
    End Sub

    Event RunStandardGUI()
    Event OpenOperations()
    Event OpenDefinitions()

    Private Sub btnClose_Click(sender As Object, e As RoutedEventArgs)
        Me.Close()
        ' Ends the process even if other windows are still open.
        Environment.Exit(0)
    End Sub

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Closes the operations window and disposes the ViewModel before raising the event; because
    ''' DataContext is left Nothing, the later Show runs ReInit, which builds a fresh ViewModel.
    ''' </summary>
    Public Sub OpenDefinitionsExecuted()
        Try
            Dim xVieModel As ViewModel = CType(Me.DataContext, ViewModel)
            If Not IsNothing(xVieModel) Then
                If Not IsNothing(xVieModel.OperationsOwner) Then
                    xVieModel.OperationsOwner.Close()
                End If
                xVieModel.Dispose()
            End If
            Me.DataContext = Nothing
            ' Waits for pending finalizers before the full collection.
            GC.WaitForPendingFinalizers()
            GC.Collect()
            Me.Hide()
            RaiseEvent OpenDefinitions()
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub
    Public Sub OpenOperationsExecuted()
        Try
            RaiseEvent OpenOperations()

        Catch ex As Exception
            Debug.Print(ex.Message)
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try

    End Sub

    Private Sub Window_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)
        If (e.NewValue = True) Then
            ReInit()

        End If
    End Sub
    Public Sub ReInit()
        Dim xVm As ViewModel = Nothing
        Try
            ' Skips the work while the window is not yet attached to a presentation source or not
            ' visible.
            If IsNothing(System.Windows.PresentationSource.FromVisual(Me)) OrElse Me.Visibility <> Visibility.Visible Then Return

            xVm = CType(Me.DataContext, ViewModel)
            ' A running ViewModel is kept as it is; an idle one is disposed and replaced. Example:
            ' on the first show DataContext is Nothing, so a new ViewModel is created.
            If Not IsNothing(xVm) AndAlso Not xVm.IsRunning Then xVm.Dispose()
            If IsNothing(xVm) OrElse Not xVm.IsRunning Then
                Me.DataContext = Nothing
                xVm = New ViewModel With {.Owner = Me}

                xVm.InitSettings()
                ' The list is bound directly in addition to the data context.
                lvInfo.ItemsSource = xVm.Settings
                Me.DataContext = xVm
                Me.InvalidateVisual()
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try

    End Sub

    Private Sub btnExcel_Click(sender As Object, e As RoutedEventArgs) Handles btnExcel.Click
        Try
            System.Diagnostics.Process.Start("EXCEL.EXE")
        Catch ex As Exception
            Debug.Print(ex.Message)
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try

    End Sub

    Private Sub btnVideos_Click(sender As Object, e As RoutedEventArgs) Handles btnVideos.Click
        System.Diagnostics.Process.Start("https://www.youtube.com/channel/CHANNEL_ID")

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As RoutedEventArgs) Handles btnHelp.Click
        ' Opens the help file in the install folder through the shell's file association.
        System.Diagnostics.Process.Start(IO.Path.Combine(Registration.GetInstallPath, "MelvoTixHeb.chm"))

    End Sub
    Private Sub btnMelvotixSite_Click(sender As Object, e As RoutedEventArgs) Handles btnMelvotixSite.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/")
    End Sub

    Private Sub Button_Click_1(sender As Object, e As RoutedEventArgs)
        Me.Close()
        Environment.Exit(0)
    End Sub

    Private Sub Window_IsVisibleChanged_1(sender As Object, e As DependencyPropertyChangedEventArgs)

    End Sub
End Class
