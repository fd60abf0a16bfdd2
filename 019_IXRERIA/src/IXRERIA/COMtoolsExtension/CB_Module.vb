Namespace IXRERIA.COMtoolsExtension

    Public Module CB_Module

        ''' <summary>Lets the window's dispatcher run its pending work (rendering, input) before the caller goes on.</summary>
        Public Sub DoEvents()
            ' PushFrame keeps pumping messages until this frame's Continue is set to False.
            Dim frame As New System.Windows.Threading.DispatcherFrame()
            ' Queued at Background priority, below rendering and input, so the callback runs only
            ' once the higher-priority work already waiting has been handled.
            System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Background,
                New System.Windows.Threading.DispatcherOperationCallback(Function(f)
                                                                             CType(f, System.Windows.Threading.DispatcherFrame).Continue = False
                                                                             Return Nothing
                                                                         End Function), frame)
            ' Runs a nested message loop and returns once the callback has cleared Continue.
            System.Windows.Threading.Dispatcher.PushFrame(frame)
        End Sub

    End Module

End Namespace
