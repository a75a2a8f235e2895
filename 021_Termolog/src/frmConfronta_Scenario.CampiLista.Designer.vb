Partial Class frmConfronta_Scenario
    Inherits RensaTra.LogicalForm

    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ListView1 As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkScenarioScelto192_IncludiAPE90 As System.Windows.Forms.CheckBox
    Friend WithEvents PanelSostituzioni As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnAggiungiDa As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btnDuplica As System.Windows.Forms.ToolStripButton
    Friend WithEvents CtrConfrontaIntervento1 As TERMOLOG.ctrConfrontaIntervento
    Friend WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnNuovo As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SostituzioneDiStrutturaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SostituzioneDiGeneratoreHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegolatoreDiZonaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PannelloSolareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SerraSolareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDetails As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpzioni As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbREN As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkRistrImportante90 As System.Windows.Forms.CheckBox
    Friend WithEvents RelampingDelSistemaDiIlluminazioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProfiloDusoOrarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnChiudiPannello As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanelTitolo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanelMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanelDescrizione As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SostituzionePompeCircolazioneHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SostituzionePompeCircolazioneCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PellicoleSolariToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SchermatureMobiliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChiusureOscurantiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SostituzioneUTACToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SostituzioneUTAHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContabilizzazioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
