Partial Class ctrConfronta_Scenario
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents SplitContainerMain As SplitContainer
    Friend WithEvents PanelSostituzioni As Panel
    Friend WithEvents ListView1 As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnNuovo As ToolStripDropDownButton
    Friend WithEvents SostituzioneDiStrutturaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SostituzioneDiFinestraToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PellicoleSolariToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SchermatureMobiliToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ChiusureOscurantiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SostituzioneDiGeneratoreCToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SostituzioneDiGeneratoreHToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RegolatoreDiZonaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SostituzionePompeCircolazioneCToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SostituzionePompeCircolazioneHToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SostituzioneUTACToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SostituzioneUTAHToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContabilizzazioneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PannelloSolareToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SerraSolareToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RelampingDelSistemaDiIlluminazioneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BACSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProfiloDusoOrarioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ColonninaDiRicaricaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnAggiungiDa As ToolStripDropDownButton
    Friend WithEvents btnDuplica As ToolStripButton
    Friend WithEvents btnElimina As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btnDetails As ToolStripButton
    Friend WithEvents btnOpzioni As ToolStripButton
    Friend WithEvents CtrConfrontaIntervento1 As ctrConfrontaIntervento
    Friend WithEvents btnChiudiPannello As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents txtNome As TextBox
    Friend WithEvents cmbREN As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents txtDescrizioneSostituzione As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents chkRistrImportante90 As CheckBox
End Class
