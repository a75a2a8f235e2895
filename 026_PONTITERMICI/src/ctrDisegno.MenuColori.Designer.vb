Partial Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents btnClicDestro_Calcola As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblSegmentiDiCalcolo As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnVisibile_SegCalc As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLock_SegCalc As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSel_SegCalc As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblQuote As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnVisibile_quote As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLock_quote As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSel_quote As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PanelColori As System.Windows.Forms.Panel
    Friend WithEvents ColorCombControl1 As DevComponents.DotNetBar.ColorPickers.ColorCombControl
    Friend WithEvents GroupBarItem5 As Syncfusion.Windows.Forms.Tools.GroupBarItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBarItem6 As Syncfusion.Windows.Forms.Tools.GroupBarItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAggiorna As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnModifica As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AggiungiCalloutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AggiungiCommentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MisuraLaDistanzaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MisuraLaTrasmittanzaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AggiungiCondizioneAlContornoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AggiungiInfittimentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtTextInput As System.Windows.Forms.TextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblPosMouse As System.Windows.Forms.Label
    Friend WithEvents AggiungiPoligonoDiMaterialeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBarItem7 As Syncfusion.Windows.Forms.Tools.GroupBarItem
    Friend WithEvents CtrElencoStrutture1 As TERMOLOG.Archivi.ctrElencoStrutture
    Friend WithEvents UnisciStratiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
