Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
#Region "Module Variables"
''' <summary>
''' Holds a shared array Tx of 1230 strings and fills it by calling LanHeb, LanEng or LanEsp
''' according to the configured UI language, with LanEng used for any other value.
''' </summary>
Module StringTablesTiK
    Public Tx(1229) As String
    Sub IniStrings(Optional ByRef Force As Boolean = False)
        ' An empty Tx(0) is taken to mean the table is unfilled; Force reloads it anyway.
        If Tx(0) = "" Or Force Then
            Select Case Globals_Renamed.Settings.UILanguage
                Case MelvoTixSettings.LangId.Hebrew
                    LanHeb()
                Case MelvoTixSettings.LangId.English
                    LanEng()
                Case MelvoTixSettings.LangId.Spanish
                    LanEsp()
                Case Else
                    LanEng()
            End Select
        End If
    End Sub
End Module
#End Region
