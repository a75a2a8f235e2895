Partial Class frmMain
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents RibbonBarCalcolo_Visualizza As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnCalcolo_Visualizza_T As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_Visualizza_Mesh_T As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_Visualizza_Mesh As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_Visualizza_Function_Plot As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_Visualizza_Frecce As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_SalvaImg As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_Img As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Visualizza_NonAssegnati As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnRelazione_DatiStudio As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnRelazione_Filmato As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Callout As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Testo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarDisegna_Disegna As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnDisegno_Misura As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_MisuraU As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Snap As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Snap_Griglia As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Snap_Disegno As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Snap_Ortho As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Disegna_CC As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Disegna_Infittimento As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Snap_XY As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Strumenti_Unisci As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Strumenti_Taglia As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_disegna_Poligono As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Seleziona_Finestra As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Ribbonbar_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ToolStripSnaps As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents AltroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MagneticoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrtoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OggettiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GrigliaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnDisegno_Snap_Vicino As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Strumenti_Taglia_due As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Strumenti_Taglia_uno As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Multi As DevComponents.DotNetBar.ButtonItem
End Class
