Partial Class teldenoWizzard5
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    Private WithEvents NdMonth As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdYear As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdMoney As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdValue As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdSumGroup As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdBalanceName As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdSumCode1 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdSumName1 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdSumCode2 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdSumName2 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdSumCode3 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdSumName3 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdCCNameDef As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdPL As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdObs As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdCCRank As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdCCName As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdObsL1 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdObsL2 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdObsL3 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdObsL4 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdObsL5 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdObsL6 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdObsL7 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents NdObsL8 As Xceed.SmartUI.Controls.TreeView.Node
    Private WithEvents TeldenoEditBar1 As teldenoEditBar
    Public WithEvents txtItem As System.Windows.Forms.TextBox
    Private WithEvents TxtMerge As System.Windows.Forms.TextBox
    Private WithEvents NdUnitName3 As Xceed.SmartUI.Controls.TreeView.Node
    Friend WithEvents DsSettings As DataSet1
End Class
