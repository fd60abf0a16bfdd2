Namespace Msg
    ''' <summary>
    ''' MsgLogBox's members on the namespace itself, as 007, 009, 013 and 014 call them
    ''' (Msg.MsgBox, Msg.LogWrite, Msg.LogTo, Msg.LogSilent).
    ''' </summary>
    <HideModuleName()>
    Public Module MsgModule
        ''' <summary>
        ''' Each member hands on to MsgLogBox's member of the same name. LogTo and LogSilent
        ''' therefore hold no state here: a value set through this module is the one MsgLogBox sees,
        ''' and the reverse.
        ''' </summary>
        Public Property LogTo() As LogFile.LogDestiny
            Get
                Return MsgLogBox.LogTo
            End Get
            Set(ByVal value As LogFile.LogDestiny)
                MsgLogBox.LogTo = value
            End Set
        End Property
        Public Property LogSilent() As Boolean
            Get
                Return MsgLogBox.LogSilent
            End Get
            Set(ByVal value As Boolean)
                MsgLogBox.LogSilent = value
            End Set
        End Property
        Public Function MsgBox(ByVal Text As String) As DialogResult
            Return MsgLogBox.MsgBox(Text)
        End Function
        Public Function MsgBox(ByVal Text As String, ByVal MsgBoxStyle As MsgBoxStyle) As DialogResult
            Return MsgLogBox.MsgBox(Text, MsgBoxStyle)
        End Function
        ''' <summary>
        ''' Unlike the other MsgBox overloads, this one returns MsgBoxResult, the type of the
        ''' MsgLogBox overload it calls.
        ''' </summary>
        Public Function MsgBox(ByVal Text As String, ByVal MsgBoxStyle As MsgBoxStyle, ByVal Title As String) As MsgBoxResult
            Return MsgLogBox.MsgBox(Text, MsgBoxStyle, Title)
        End Function
        ''' <summary>
        ''' isStopWhenSilent is passed through unchanged and defaults to False, as in the MsgLogBox
        ''' overload.
        ''' </summary>
        Public Function MsgBox(ByVal Ex As Exception, Optional isStopWhenSilent As Boolean = False) As DialogResult
            Return MsgLogBox.MsgBox(Ex, isStopWhenSilent)
        End Function
        Public Sub LogWrite(ByVal Text As String)
            MsgLogBox.LogWrite(Text)
        End Sub
        ''' <summary>
        ''' Overload for an exception; the exception object is passed on as it is, and any
        ''' formatting of it is left to MsgLogBox.LogWrite.
        ''' </summary>
        Public Sub LogWrite(ByVal Ex As Exception)
            MsgLogBox.LogWrite(Ex)
        End Sub
    End Module
End Namespace
