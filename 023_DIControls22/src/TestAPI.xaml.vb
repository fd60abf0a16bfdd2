Imports System.Net
Imports System.Windows
Imports IXRERIA.JsonViewer
Public Class TestAPI
  Public Property context As Entities22
  Public Property CurrentParams As tblDI_WebAPI
  Public Property JsonInput As String
  Public Sub New()
    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    JViewer.currentDispatcher = Me.Dispatcher
  End Sub
  ''' <summary>
  ''' A failed or cancelled download shows "Loading failed" and loads nothing.
  ''' </summary>
  Public Sub BindData(sender As Object, args As DownloadStringCompletedEventArgs)
    If args.Cancelled OrElse args.Error IsNot Nothing Then
      If args.Error IsNot Nothing Then Debug.Print(args.Error.Message)
      TextBlock.Text = "Loading failed"
      Return
    End If
    BindData(args.Result)
  End Sub

  ''' <summary>
  ''' A Nothing string skips loading but still reports finished.
  ''' </summary>
  Public Sub BindData(strJson As String)
    If Not IsNothing(strJson) Then
      JViewer.Load(strJson)
    End If
    TextBlock.Text = "Loading finished"
  End Sub

  Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
    Try
      BindData(JsonInput)
    Catch ex As Exception
      ' Errors only go to debug output; the window stays open.
      Debug.Print(ex.Message)
    End Try
  End Sub
End Class
