''' <summary>
''' Constants of the TIK add-in: the help file and the language names of
''' the options dialog.
''' </summary>
Module XLTIKConstants
    Public Const TiKHelpFile As String = "MelvoTixHeb.chm"
    Public Const Hb01 As String = "עברית"
    Public Const Ja01 As String = "English"
    Public Const Sp01 As String = "Español"
End Module
