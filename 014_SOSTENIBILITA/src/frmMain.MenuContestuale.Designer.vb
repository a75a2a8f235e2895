Partial Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm

    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents SnapToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LivelliToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LayersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpzioniToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GrigliaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RighelliToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GrigliaToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents OggettiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MagneticoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LineeDegliOggettiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DisegnoDiSfondoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OrtogonaleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GuideToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OrizzontaleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VeritcaleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents btnDisegna_Albero As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_AggettoV As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Ostacolo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_AggettoH As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_PHV As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_SolareTermico As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Centrale As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Commento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Immagine As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Isolamento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Isolamento_Cappotto As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegna_Isolamento_Riflettente As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegna_Schermature As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Schermature_Veneziane As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegna_Schermature_Persiane As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegna_Schermature_Tapparelle As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegna_Schermature_Frangisole As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegna_Schermature_Avvolgibile As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegna_Schermature_Interna As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelRight As Panel
    Friend WithEvents btnPannello_Dettagli As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPannello_Edificio As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPannello_Disegno As DevComponents.DotNetBar.ButtonX
End Class
