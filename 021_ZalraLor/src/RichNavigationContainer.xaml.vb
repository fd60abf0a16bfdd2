' Hosts a navigation Frame whose pages all share one ViewModel as their data context. After each
' page finishes loading, the window picks a context if it has none: the page's own, then the owner
' window's, else a new ViewModel tied to the owner and to this window. It then pushes that context
' and the window's resources into the page, records the page in PageHistory, and closes the pop-up
' windows the ViewModel tracks. Closing the window closes those pop-ups too, and both Navigate2
' overloads only log failures.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Navigation
Imports IXRERIA


Partial Public Class RichNavigationContainer
    Inherits Window

    Sub New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property CurrentPage As Object
        Get
            Return Me.frmNavigationBase.Content
        End Get
    End Property

    Private Sub frmNavigationBase_LoadCompleted(sender As Object, e As NavigationEventArgs)
        ' Stays Nothing when the frame holds no page, so the pop-up cleanup below falls back to
        ' the window's own context.
        Dim xViewModel As ViewModel = Nothing
        Try
            Dim xFrame As Frame = CType(sender, Frame)
            ' Content that is not a Page throws here, so the outer handler logs it and the pop-ups
            ' stay open.
            Dim xPage As Page = CType(xFrame.Content, Page)
            ' Only the first loaded page decides the shared context; later pages inherit it.
            If IsNothing(Me.DataContext) AndAlso Not IsNothing(xPage.DataContext) Then
                Me.DataContext = xPage.DataContext
            ElseIf IsNothing(Me.DataContext) AndAlso Not IsNothing(Owner) AndAlso Not IsNothing(Owner.DataContext) Then
                Me.DataContext = Owner.DataContext
            ElseIf IsNothing(Me.DataContext) Then
                Me.DataContext = New ViewModel
                ' OperationsOwner lets StartRichGUI.OpenDefinitionsExecuted close this window when
                ' it tears the ViewModel down.
                CType(Me.DataContext, ViewModel).Owner = Owner
                CType(Me.DataContext, ViewModel).OperationsOwner = Me
            End If
            If Not IsNothing(xPage) Then
                xPage.DataContext = Me.DataContext
                ' The page's own resource dictionary is replaced, so page-level resources must
                ' live in the window.
                xPage.Resources = Me.Resources
                xViewModel = CType(xPage.DataContext, ViewModel)
                ' Prevents duplicate history entries when the same page instance is shown again.
                If Not xViewModel.PageHistory.Contains(xPage) Then
                    xViewModel.PageHistory.Add(xPage)
                End If
            End If
            ' A separate handler keeps a pop-up close failure from being logged as a page-load
            ' failure.
            Try
                If IsNothing(xViewModel) Then
                    xViewModel = CType(Me.DataContext, ViewModel)
                End If
                For Each xWindow As Window In xViewModel.PopUpWindows
                    xWindow.Close()
                Next
                xViewModel.PopUpWindows.Clear()
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try

        Catch ex As Exception
            Debug.Print(ex.Message)
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try


    End Sub

    Public Sub Navigate2(fObjectDefinition As Uri)
        Try
            Me.frmNavigationBase.Source = fObjectDefinition
        Catch ex As Exception
            Debug.Print(ex.Message)
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try

    End Sub
    Public Sub Navigate2(fObject As Object)
        Try
            Me.frmNavigationBase.Content = fObject
        Catch ex As Exception
            Debug.Print(ex.Message)
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try

    End Sub

    Private Sub Window_Closing(sender As Object, e As CancelEventArgs)
        Dim xVm As ViewModel = Nothing
        Try
            xVm = CType(Me.DataContext, ViewModel)
            For Each xWindow As Window In xVm.PopUpWindows
                xWindow.Close()
            Next
            xVm.PopUpWindows.Clear()
        Catch ex As Exception
            Debug.Print(ex.Message)
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try

    End Sub

    Private Sub frmNavigationBase_Navigating(sender As Object, e As NavigatingCancelEventArgs)

    End Sub

    Private Sub frmNavigationBase_Navigated(sender As Object, e As NavigationEventArgs)
        Dim xFrame As Frame = CType(sender, Frame)
        Dim xPage As Page = CType(xFrame.Content, Page)
        If Not IsNothing(xPage) Then
            Dim xViewModel As ViewModel = CType(xPage.DataContext, ViewModel)
            ' WPF raises Navigated before LoadCompleted, so this flag is read from whatever
            ' context the page had before it was rebound above.
            If Not IsNothing(xViewModel) AndAlso xViewModel.IsCombinationEdited Then
                xViewModel.IsCombinationEdited = False
            End If
        End If
    End Sub
End Class
