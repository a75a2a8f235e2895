Imports Syncfusion.Grid
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Partial Class ctrDispersioni
	Inherits System.Windows.Forms.UserControl

    Friend WithEvents TabPageAdv2 As TabPageAdv
    Friend WithEvents TabPageAdv3 As TabPageAdv
    Friend WithEvents TabPageAdv1 As TabPageAdv
    Friend WithEvents GridDispersioni As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTipInfo14 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Public WithEvents trvStruR As System.Windows.Forms.TreeView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainerStrutture As System.Windows.Forms.SplitContainer
    Public WithEvents pctAnteprima As System.Windows.Forms.PictureBox
    Friend WithEvents btnRefresh As ToolStripButton
    Friend WithEvents btnAggiungi As ToolStripButton
    Friend WithEvents btnModifica As ToolStripButton
    Friend WithEvents btnInserisciInTabella As ToolStripButton
End Class
