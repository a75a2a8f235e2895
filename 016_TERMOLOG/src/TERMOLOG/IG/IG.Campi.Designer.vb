Namespace TERMOLOG.IG
Partial Class IG
    Inherits System.Windows.Forms.UserControl

    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Public WithEvents btnRight As System.Windows.Forms.Button
    Public WithEvents PanelEdificio As System.Windows.Forms.Panel
    Public WithEvents PanelLayers As System.Windows.Forms.Panel
    Public WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Public WithEvents btnEdificio_Refresh As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btnEdificio_Nuovo As System.Windows.Forms.ToolStripButton
    Public WithEvents btnEdificio_Modifica As System.Windows.Forms.ToolStripButton
    Public WithEvents btnEdificio_Duplica As System.Windows.Forms.ToolStripButton
    Public WithEvents btnEdificio_Elimina As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents txtEdificio_Trova As System.Windows.Forms.ToolStripTextBox
    Public WithEvents trvEdificio As System.Windows.Forms.TreeView
    Public WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Public WithEvents TabPageAdv1 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Public WithEvents D2DImpianto As Bralerex.XCAD2D.D2D.Designer.Designer2D
    Public WithEvents TabPageAdv2 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Public WithEvents ImageList2 As System.Windows.Forms.ImageList
    Public WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Public WithEvents PanelElementi As System.Windows.Forms.Panel
    Public WithEvents cmbStrutturaInInserimento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents LinkLabelSelezionaAltreStrutture As System.Windows.Forms.LinkLabel
    Public WithEvents chkformins As System.Windows.Forms.CheckBox
    Public WithEvents EliminaToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ModificaToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents RipetiUltimoInserimentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btnEdificio_Blocca As System.Windows.Forms.ToolStripButton
    Public WithEvents PanelVisualizzazione As System.Windows.Forms.Panel
    Public WithEvents RicalcolaILocaliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents PanelProprietàImpianto As System.Windows.Forms.Panel
    Public WithEvents AttivaDisattivaCommentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents SpezzaTuboToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents QatCustomizeItem1 As DevComponents.DotNetBar.QatCustomizeItem
    Public WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
End Class
End Namespace
