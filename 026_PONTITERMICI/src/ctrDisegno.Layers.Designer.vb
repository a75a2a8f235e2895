Partial Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ViewportLayout1 As ctrModellatore
    Friend WithEvents GroupBarRight As Syncfusion.Windows.Forms.Tools.GroupBar
    Friend WithEvents GroupBarItem1 As Syncfusion.Windows.Forms.Tools.GroupBarItem
    Friend WithEvents GroupBarItem2 As Syncfusion.Windows.Forms.Tools.GroupBarItem
    Friend WithEvents GroupBarItem3 As Syncfusion.Windows.Forms.Tools.GroupBarItem
    Friend WithEvents DxfViewer1 As TERMOLOG.DXF_Viewer.DXFViewer
    Friend WithEvents CtrElencoMateriali1 As TERMOLOG.Archivi.ctrElencoMateriali
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBarItem4 As Syncfusion.Windows.Forms.Tools.GroupBarItem
    Friend WithEvents PanelLayers As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents ItemContainer5 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblPonteTermico As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnVisibile_Disegno As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLock_Disegno As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSel_Disegno As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblMateriali As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnVisibile_Mat As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLock_Mat As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSel_Mat As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblInfittimenti As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnVisibile_Inf As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLock_Inf As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSel_Inf As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer4 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblCondizioniAlContorno As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnVisibile_CC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLock_CC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSel_CC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Vis As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lock As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnClicDestro_Copia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClicDestro_Incolla As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnClicDestro_Elimina As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnClicDestro_Stampa As System.Windows.Forms.ToolStripMenuItem
End Class
