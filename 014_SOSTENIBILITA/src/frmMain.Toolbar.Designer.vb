Partial Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm

    Friend WithEvents Ig1 As TERMOLOG.IG.IG
    Friend WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelToolbar1 As System.Windows.Forms.Panel
    Friend WithEvents PanelDisegno_Comandi2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnDisegna_Zoom As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_3D As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Elemento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_ArchvioStrutture As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelRightControlli As System.Windows.Forms.Panel
    Friend WithEvents btnToolbarNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnToolbarSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnToolbarApri As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelToolbar As System.Windows.Forms.Panel
    Friend WithEvents btnDisegna_Snap As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelRightControlli_Top As System.Windows.Forms.Panel
    Friend WithEvents cmbPannello As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TableLayoutPanelLeft As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPannello_Progetto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelDisegno_Involucro As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnDisegna_CampoGeotermico As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Pavimento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Soffitto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Copertura As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Parete As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Finestra As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelDisegno_SelezionaStruttura As DevComponents.DotNetBar.PanelEx
    Friend WithEvents btnDisegna_Locale As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Undo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Redo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDisegna_Grafica As DevComponents.DotNetBar.ButtonX
End Class
