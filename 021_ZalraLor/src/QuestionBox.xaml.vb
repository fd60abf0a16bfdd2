' A modal dialog that either asks a question or asks for a line of text. Ask and Input fill the
' Header, Question, InputHeader and InputAnswer properties, choose whether the question text or
' the input group is visible, and then block in ShowDialog. The OK button sets DialogResult to
' True, which closes the dialog and ends the call. The constructor sets the layout direction once,
' from the current language code.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports IXRERIA
Imports IXRERIA.Logs.Msg
''' <summary>
''' Interaction logic for QuestionBox.xaml
''' </summary>
Public Class QuestionBox
    Inherits Window

    ''' <summary>
    ''' These are dependency properties, so XAML can bind to them. Each one defaults to an empty
    ''' string.
    ''' </summary>
    Public Shared ReadOnly HeaderProperty As DependencyProperty = DependencyProperty.Register("Header", GetType(String), GetType(QuestionBox), New PropertyMetadata(""))
    Public Shared ReadOnly QuestionProperty As DependencyProperty = DependencyProperty.Register("Question", GetType(String), GetType(QuestionBox), New PropertyMetadata(""))
    Public Shared ReadOnly InputHeaderProperty As DependencyProperty = DependencyProperty.Register("InputHeader", GetType(String), GetType(QuestionBox), New PropertyMetadata(""))
    Public Shared ReadOnly InputAnswerProperty As DependencyProperty = DependencyProperty.Register("InputAnswer", GetType(String), GetType(QuestionBox), New PropertyMetadata(""))

    Public Sub New()
        InitializeComponent()
        ' The language code "he" lays the window out right to left. Any other code lays it out
        ' left to right.
        If LANG.Language.ModLang.LanguageCode = "he" Then
            Me.FlowDirection = FlowDirection.RightToLeft
        Else
            Me.FlowDirection = FlowDirection.LeftToRight
        End If
        ' The answer box is given the window's direction explicitly, so typed text flows the same
        ' way as the window.
        txtInputAnswer.FlowDirection = Me.FlowDirection
    End Sub

    Public Property Header As String
        Get
            Return GetValue(HeaderProperty)
        End Get
        Set(ByVal value As String)
            SetValue(HeaderProperty, value)
        End Set
    End Property

    Public Property Question As String
        Get
            Return GetValue(QuestionProperty)
        End Get
        Set(ByVal value As String)
            SetValue(QuestionProperty, value)
        End Set
    End Property

    Public Property InputHeader As String
        Get
            Return GetValue(InputHeaderProperty)
        End Get
        Set(ByVal value As String)
            SetValue(InputHeaderProperty, value)
        End Set
    End Property

    Public Property InputAnswer As String
        Get
            Return GetValue(InputAnswerProperty)
        End Get
        Set(ByVal value As String)
            SetValue(InputAnswerProperty, value)
        End Set
    End Property

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click

    End Sub

    ''' <summary>
    ''' Setting DialogResult closes the modal window, and ShowDialog in Ask or Input then returns
    ''' True.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As RoutedEventArgs) Handles btnOK.Click
        Me.DialogResult = True
    End Sub

    ''' <summary>
    ''' Returns True only after OK. A question mark is appended to the question, so "Save changes"
    ''' is shown as "Save changes?".
    ''' </summary>
    Public Overloads Function Ask(Optional _header As String = "",
                                  Optional _question As String = "") As Boolean?
        txtQuestion.Visibility = Visibility.Visible
        grpInput.Visibility = Visibility.Collapsed

        Me.Header = _header
        Me.Question = _question & "?"
        Ask = Me.ShowDialog()
    End Function

    Public Overloads Function Input(Optional _header As String = "",
                                    Optional _inputHeader As String = "",
                                    Optional _inputAnswer As String = "") As String
        ' res stays Nothing unless ShowDialog returns True. A cancelled dialog, or an exception
        ' that is logged here and not rethrown, makes Input return Nothing.
        Dim res

        Try
            Me.Header = _header
            Me.InputHeader = _inputHeader
            Me.InputAnswer = _inputAnswer
            txtQuestion.Visibility = Visibility.Collapsed
            grpInput.Visibility = Visibility.Visible

            If Me.ShowDialog() Then
                res = Me.InputAnswer
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try

        Return res
    End Function

    ''' <summary>
    ''' Each time an input dialog is activated, the whole answer is selected and focused, so typing
    ''' replaces the default passed to Input. Errors here are ignored.
    ''' </summary>
    Private Sub Window_Activated(sender As Object, e As EventArgs)
        Try
            If grpInput.Visibility = Windows.Visibility.Visible Then
                txtInputAnswer.SelectAll()
                txtInputAnswer.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lets the user drag the borderless window by pressing the left mouse button anywhere on it.
    ''' </summary>
    Private Sub Window_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        Me.DragMove()
    End Sub

End Class
