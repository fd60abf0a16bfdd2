' Declares the state of a WPF window that works with measures taken from workbook sheets and from
' target model tables. Dependency properties hold the refresh state, the source and target file
' names, the selected sheet and the selected table, and each change of value goes to its
' registered callback. Plain properties hold the measure, sheet, table and file collections, the
' commands the view can bind to, the Excel application and worksheet objects, and two formatting
' flags. The Friend WithEvents fields hold the named controls.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Net.Http
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Controls.Ribbon
Imports System.Windows.Input
Imports IXRERIA.IXRERIA.ConCommon.ConCommon
Imports IXRERIA.IXRERIA.Lang.LangCon
Imports IXRERIA.IXRERIA.Logs.LogCon
Imports IXRERIA.COMtoolsExtension.SharedFunctions
Imports Excel = Microsoft.Office.Interop.Excel

Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
    Inherits Window

#Region " *** Dependency Property *** "

    ''' <summary>
    ''' Registered as Nullable(Of Boolean) with a default of Nothing, so the property has three
    ''' states: Nothing until first set, then True or False. WPF calls OnRefreshStatusChanged only
    ''' when the effective value changes, so setting True twice in a row fires it once.
    ''' </summary>
    Public Shared ReadOnly RefreshStatusProperty As DependencyProperty = _
        DependencyProperty.Register("RefreshStatus", GetType(Nullable(Of Boolean)), GetType(SelectMeasuresWindow), New PropertyMetadata(Nothing, AddressOf OnRefreshStatusChanged))

    Public Property RefreshStatus As Nullable(Of Boolean)
        Get
            ' GetValue returns Object, and the boxed value converts back to the nullable on
            ' return.
            Return GetValue(RefreshStatusProperty)
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            SetValue(RefreshStatusProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' The metadata gives only a callback, so the default is Nothing, and the first assignment of
    ''' any non-Nothing name fires OnSourceFileChanged.
    ''' </summary>
    Public Shared ReadOnly SourceFileNameProperty As DependencyProperty = _
       DependencyProperty.Register("SourceFileName", GetType(String), GetType(SelectMeasuresWindow), New PropertyMetadata(AddressOf OnSourceFileChanged))

    Public Property SourceFileName As String
        Get
            Return GetValue(SourceFileNameProperty)
        End Get
        Set(ByVal value As String)
            SetValue(SourceFileNameProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Like the source name, this starts as Nothing and fires OnTargetFileChanged on each change of
    ''' value.
    ''' </summary>
    Public Shared ReadOnly TargetFileNameProperty As DependencyProperty = _
       DependencyProperty.Register("TargetFileName", GetType(String), GetType(SelectMeasuresWindow), New PropertyMetadata(AddressOf OnTargetFileChanged))

    Public Property TargetFileName As String
        Get
            Return GetValue(TargetFileNameProperty)
        End Get
        Set(ByVal value As String)
            SetValue(TargetFileNameProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Defaults to Nothing, and OnSelectedSheetChanged runs only when a different value is set.
    ''' </summary>
    Public Shared ReadOnly SelectedSheetProperty As DependencyProperty = _
       DependencyProperty.Register("SelectedSheet", GetType(String), GetType(SelectMeasuresWindow), New PropertyMetadata(AddressOf OnSelectedSheetChanged))

    Public Property SelectedSheet As String
        Get
            Return GetValue(SelectedSheetProperty)
        End Get
        Set(ByVal value As String)
            SetValue(SelectedSheetProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Uses implicit line continuation instead of an underscore, with the same Nothing default and
    ''' change-only callback.
    ''' </summary>
    Public Shared ReadOnly SelectedTargetTableProperty As DependencyProperty =
        DependencyProperty.Register("SelectedTargetTable", GetType(String), GetType(SelectMeasuresWindow), New PropertyMetadata(AddressOf OnSelectedTargetTableChanged))

    Public Property SelectedTargetTable As String
        Get
            Return GetValue(SelectedTargetTableProperty)
        End Get
        Set(ByVal value As String)
            SetValue(SelectedTargetTableProperty, value)
        End Set
    End Property
#End Region

#Region " *** Properties *** "
    Public Property CodeLang As String
    ''' <summary>
    ''' ObservableCollection tells bound lists about added, removed or moved items, but replacing
    ''' the whole collection through this auto-property raises no change notice.
    ''' </summary>
    Public Property SourceMeasures As ObservableCollection(Of Measure)
    Public Property TargetMeasures As ObservableCollection(Of Measure)
    Public Property AllMeasuresVirtualTable As String
    Public Property AdditionalModelFiles As ObservableCollection(Of String)
    ''' <summary>
    ''' Commands are plain auto-properties, so existing bindings do not see a later assignment, and
    ''' each command must be set before the view binds to it.
    ''' </summary>
    Public Property DeleteSelectedAdditionalModelFilesCommand As ICommand
    Public Property SourceSheets As ObservableCollection(Of String)
    Public Property TargetTables As ObservableCollection(Of String)
    Public Property AddMeasure2Model As ICommand
    Public Property AddMeasure2List As ICommand
    Public Property RemoveTargetMeasure As ICommand
    Public Property RemoveSourceMeasure As ICommand
    Public Property OpenFile As ICommand
    Public Property BrowseAdditionalModelFilesCommand As ICommand
    Public Property ApplyAdditionalModelFilesCommand As ICommand
    Public Property DeleteFileCommand As ICommand
    Public Property DeleteSheetCommand As ICommand
    Public Property Save As ICommand
    Public Property SaveSource As ICommand
    Public Property SaveTarget As ICommand
    Public Property RefreshAll As ICommand
    Public Property ApplySelectAllSourceCommand As ICommand
    Public Property ApplySelectAllTargetCommand As ICommand
    Public Property RefreshSourceMeasures As ICommand
    Public Property RefreshTargetMeasures As ICommand
    Public Property ChooseMeasure As ICommand
    Public Property MoveUp As ICommand
    Public Property MoveDown As ICommand
    Public Property OpenList As ICommand
    Public Property OpenModel As ICommand
    Public Property ChangeAutoRefresh As ICommand
    Public Property FormatAllSheets As ICommand
    Public Property XLApp As Excel.Application
    Public Property WSUsedSourceSheet As Excel.Worksheet
    ''' <summary>
    ''' Plain Boolean auto-properties that default to False until assigned.
    ''' </summary>
    Public Property IsFormatDAX As Boolean
    Public Property IsClearFormatsBeforeSave As Boolean
#End Region

    ''' <summary>
    ''' Declared without a type, so it is Object and holds whatever is assigned to it.
    ''' </summary>
    Private startPoint

#Region " *** Controls *** "
    ''' <summary>
    ''' WithEvents lets handlers in this class attach to the control's events with Handles clauses.
    ''' </summary>
    Friend WithEvents root As Grid
    Friend WithEvents rowMain As RowDefinition
    Friend WithEvents rowAdditional As RowDefinition
    Friend WithEvents txtSourceFile As TextBox
    Friend WithEvents btnSearchSourceFile As Button
    Friend WithEvents btnDeleteSourceFile As Button
    Friend WithEvents cmbSheets As ComboBox
    Friend WithEvents btnDeleteSheet As Button
    Friend WithEvents pbList As ProgressBar
    Friend WithEvents btnCancelList As Button
    Friend WithEvents lstSource As ListView
    Friend WithEvents txtTargetFile As TextBox
    Friend WithEvents btnSearchTargetFile As Button
    Friend WithEvents cmbTargetTables As ComboBox
    Friend WithEvents pbModel As ProgressBar
    Friend WithEvents btnCancelModel As Button
    Friend WithEvents lstTarget As ListView
    ''' <summary>
    ''' Fully qualified because the imported Ribbon namespace has the same name as the Ribbon type.
    ''' </summary>
    Friend WithEvents rbMain As System.Windows.Controls.Ribbon.Ribbon
    Friend WithEvents btnCloseSource As RibbonButton
    Friend WithEvents btnCloseTarget As RibbonButton
    ''' <summary>
    ''' The field has the same name as its type, so the type is written out in full to keep the
    ''' declaration unambiguous.
    ''' </summary>
    Friend WithEvents Expander As System.Windows.Controls.Expander
    Friend WithEvents lstAdditionalModelFiles As ListBox
#End Region

End Class
End Namespace
