' Holds the form's state: a Boolean flag, a value of the nested ActiveFrm type, a Short and String
' pair, eleven DataView fields, the active Xceed grid, and a kernel32 import for writing INI-file
' settings.
Imports IXRERIA.UI.frmGrid
Imports Xceed.Grid
Imports IXRERIA.MelvoTix
Imports IXRERIA.MelvoTix.BL
Imports System.ComponentModel
Imports IXRERIA.UI
Imports Xceed.SmartUI
Imports Xceed.SmartUI.Controls
Imports Xceed.SmartUI.Controls.ActionBar
Imports Xceed.SmartUI.Licensing
Imports Xceed.SmartUI.Controls.MenuBar
Imports Xceed.SmartUI.Controls.MenuTool
Imports Xceed.SmartUI.Controls.ButtonTool
Imports Xceed.SmartUI.Controls.CheckBoxTool
Imports Xceed.SmartUI.Controls.ComboBoxTool
Imports Xceed.SmartUI.Controls.ContainerTool
Imports Xceed.SmartUI.Controls.SplitButtonTool
Imports Xceed.SmartUI.Controls.TextBoxTool
Imports Xceed.SmartUI.Controls.ToggleButtonTool
Imports Xceed.SmartUI.Controls.ExplorerTaskPane
Imports Xceed.SmartUI.Controls.TabStrip
Imports Xceed.SmartUI.Controls.ToolBar
Imports Xceed.SmartUI.Icons.Office
Imports Xceed.SmartUI.Themes
Imports Xceed.Grid.InView
Imports Xceed.Grid.Collections
Imports Xceed.Utils.Collections
Imports Xceed.Grid.Editors
Imports IXRERIA.TIK17.Addin
Imports Xceed.SmartUI.Shapes3D
Imports Xceed.Grid.Reporting


Partial Public Class frmIndexes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as False until assigned.
    ''' </summary>
    Dim ColorGridInterupted As Boolean

    Dim FormActive As frmIndexes.ActiveFrm

    ''' <summary>
    ''' Starts at 0, and AddedObsName starts as Nothing, until set.
    ''' </summary>
    Dim AddedActX As Short
    Dim AddedObsName As String

    Dim dvAccXs As DataView
    Dim dvSG1s As DataView
    Dim dvSG2s As DataView
    Dim dvSG3s As DataView
    Dim dvAccounts As DataView
    Dim dvActXs As DataView
    Dim dvObsNames As DataView
    Dim dvObs As DataView
    Dim dvActivities As DataView
    Dim dvDefCC As DataView
    Dim dvFirmas As DataView
    ''' <summary>
    ''' Holds one grid at a time, so code using it acts on whichever grid was last assigned.
    ''' </summary>
    Dim ActiveGrid As Xceed.Grid.GridControl

#Region " Windows Form Designer generated code "


    'Required by the Windows Form Designer

#End Region

    ''' <summary>
    ''' Writes sSetting under sKey in section sSection of INI file sFileName; Ansi and the A alias
    ''' marshal all strings as ANSI, and a zero return means failure.
    ''' </summary>
    Public Declare Ansi Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal sSection As String, ByVal sKey As String, ByVal sSetting As String, ByVal sFileName As String) As Integer

End Class
