Partial Class ctrCloud
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents PanelCloud As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents AdvTreeElementi As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Friend WithEvents PanelTreeviewCloud As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AggiornaElencoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ScaricaElementoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaElementoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaElementoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MiPiaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NonMiPiaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MessaggiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GruppiDiDistribuzioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdvTreeGruppi As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector2 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents PanelFiltri As System.Windows.Forms.Panel
    Friend WithEvents ButtonOrdinamento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelElemento As System.Windows.Forms.Panel
    Friend WithEvents lblnDownload As System.Windows.Forms.Label
    Friend WithEvents lblModello As System.Windows.Forms.Label
    Friend WithEvents lblMarca As System.Windows.Forms.Label
    Friend WithEvents lblNomeElemento As System.Windows.Forms.Label
    Friend WithEvents pctImmagineElemento As System.Windows.Forms.PictureBox
    Friend WithEvents PanelScarica As System.Windows.Forms.Panel
    Friend WithEvents PanelElemento_Bottom As System.Windows.Forms.Panel
    Friend WithEvents PanelGrechina As System.Windows.Forms.Panel
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents lblAutore As System.Windows.Forms.Label
    Friend WithEvents PanelElemento_Top As System.Windows.Forms.Panel
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents PanelModifica As System.Windows.Forms.Panel
    Friend WithEvents PanelElimina As System.Windows.Forms.Panel
    Friend WithEvents PanelIndietro As System.Windows.Forms.Panel
    Friend WithEvents btnIndietro As System.Windows.Forms.Button

End Class
