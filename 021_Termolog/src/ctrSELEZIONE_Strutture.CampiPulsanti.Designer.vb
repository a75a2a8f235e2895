Partial Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents PanelCuscino As System.Windows.Forms.Panel
    Private WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ColumnHeaderColore As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents CustomColorBlender1 As DevComponents.DotNetBar.ColorPickers.CustomColorBlender
    Friend WithEvents RinominaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaStruttureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ElencoCodiciENomiDelleStruttureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RaggruppaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnRel_Nuovo As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Rinomina As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Elimina As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Modifica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnRel_Raggruppa As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnArc_Trasferisci As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnArc_Elimina As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnArc_Edit As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnArc_New As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents PanelNuovoRel As System.Windows.Forms.Panel
    Friend WithEvents txtCercaRel2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem17 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem18 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem9 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem10 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem11 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem13 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem14 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem15 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem16 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SymbolBox2 As DevComponents.DotNetBar.Controls.SymbolBox
End Class
