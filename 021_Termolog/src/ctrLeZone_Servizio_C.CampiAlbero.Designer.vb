Imports DevComponents.DotNetBar.Controls
Imports RensaTra
Imports DevComponents.AdvTree
Imports System.Windows.Forms
Imports RensaTra.Controlli

Partial Class ctrLeZone_Servizio_C

    Inherits System.Windows.Forms.UserControl

    Friend WithEvents SplitContainerPrincipale As System.Windows.Forms.SplitContainer

    Friend WithEvents ElementStyle5 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle3 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle4 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents Panel_Registra_Annulla As System.Windows.Forms.Panel
    Friend WithEvents butANNULLA As System.Windows.Forms.Button
    Friend WithEvents butREGISTRA As System.Windows.Forms.Button
    Friend WithEvents PanelRamificazioni As System.Windows.Forms.Panel
    Friend WithEvents PanelRiassuntoZone As System.Windows.Forms.Panel
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Private WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEspandiTutto As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnComprimiTutto As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEspandiSoloSelezione As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelSI As System.Windows.Forms.Panel
    Friend WithEvents chkSIAttivo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelZona As System.Windows.Forms.Panel
    Friend WithEvents pctHelpSI As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PanelPrimaRamificazione As System.Windows.Forms.Panel
    Friend WithEvents tipTerminale1 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelSecondaRamificazione As System.Windows.Forms.Panel
    Friend WithEvents tipTerminale2 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPrioritaRamificazioni As System.Windows.Forms.Label
    Friend WithEvents cmbPrioritaRamificazioni As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkAttivaRamificazione2 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents tipPrioritaRamificazioni As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv1 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv2 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NuovoSistemaImpiantisticoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AccendiSpegniImpiantoSullaZonaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpzioniDiCalcoloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Public Event Registra As RegistraEventHandler
    Public Event Annulla As AnnullaEventHandler
    Public Event Selezionata_Cambiata As Selezionata_CambiataEventHandler

    Friend WithEvents CtrIMPIANTO_SI1 As ctrIMPIANTO_SI
End Class
