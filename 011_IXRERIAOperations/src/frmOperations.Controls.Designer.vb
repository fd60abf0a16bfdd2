Imports IXRERIA.XlsPivot
Imports Xceed
Imports IXRERIA.CreateCube
Imports IXRERIA.Datafiles
Imports IXRERIA.UI.Forms
Imports IXRERIA.RunBatch
Imports IXRERIA.DataLib

Partial Class frmOperations
    Inherits frmGradient

    Friend WithEvents ButtonRunCurrentTask As UI.Buttons.GradientButton
    Friend WithEvents PanelActionButtons As System.Windows.Forms.Panel
    Friend WithEvents ButtonRunSelection As UI.Buttons.GradientButton
    Friend WithEvents ButtonUp As System.Windows.Forms.Button
    Friend WithEvents ButtonDown As System.Windows.Forms.Button
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelListHolder As System.Windows.Forms.Panel
    Friend WithEvents PanelImports As System.Windows.Forms.Panel
    Friend WithEvents ListViewImportSubSet As System.Windows.Forms.ListView
    Friend WithEvents PanelInnerImport As System.Windows.Forms.Panel
    Friend WithEvents Splitter5 As System.Windows.Forms.Splitter
    Friend WithEvents ListViewImportGlobal As System.Windows.Forms.ListView
    Friend WithEvents ListViewDelete As System.Windows.Forms.ListView
    Friend WithEvents ListViewExportIDX As System.Windows.Forms.ListView
    Friend WithEvents ListViewCubes As System.Windows.Forms.ListView
    Friend WithEvents ListViewImportIDX As System.Windows.Forms.ListView
    Friend WithEvents ButtonClose As UI.Buttons.GradientButton
    Friend WithEvents ButtonSaveTask As UI.Buttons.GradientButton
    Friend WithEvents ComboBoxTaskName As System.Windows.Forms.ComboBox
    Friend WithEvents LabelTaskName As System.Windows.Forms.Label
    Friend WithEvents TreeViewCheckAccAct As System.Windows.Forms.TreeView
    Friend WithEvents RadioButtonCheckUnassigned As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxHour As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxMinutes As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents LabelTimeSeperator As System.Windows.Forms.Label
    Friend WithEvents ListViewUtilities As System.Windows.Forms.ListView
    Friend WithEvents RadioButtonUtilities As System.Windows.Forms.RadioButton
    Friend WithEvents ImageMenu As System.Windows.Forms.ImageList
    Friend WithEvents ImageListListView As System.Windows.Forms.ImageList
    Friend WithEvents ImageListState As System.Windows.Forms.ImageList
    Friend WithEvents ImageListTrees As System.Windows.Forms.ImageList
    Friend WithEvents ImageListTaskTree As System.Windows.Forms.ImageList
    Friend WithEvents ImageList4lvUtilities As System.Windows.Forms.ImageList
    Friend WithEvents ImageList4lvImpIDX As System.Windows.Forms.ImageList
    Friend WithEvents ImageList4lvExpIDX As System.Windows.Forms.ImageList
    Friend WithEvents ImageList4lvCubes As System.Windows.Forms.ImageList
    Friend WithEvents ImageList4lvDeletes As System.Windows.Forms.ImageList
    Friend WithEvents ImageList4lvImports As System.Windows.Forms.ImageList
    Friend WithEvents RadioButtonRefreshXls As System.Windows.Forms.RadioButton
    Friend WithEvents ListViewRefreshXls As System.Windows.Forms.ListView
    Friend WithEvents ImageListRefreshXls As System.Windows.Forms.ImageList
End Class
