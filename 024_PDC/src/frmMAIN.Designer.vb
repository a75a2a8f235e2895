<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMAIN
	Inherits RensaTra.LogicalForm

    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelInputInterno As System.Windows.Forms.Panel
	Friend WithEvents PanelInput As System.Windows.Forms.Panel
    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX

	Friend WithEvents btnToolbarSave_Esci As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents btnToolbarSave_Licenza As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents btnToolbarSave_Note As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_VideoCORSO As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnToolbarSave_Condividi As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents btnToolbarSave_ImportaIFC As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents btnToolbarSave_Importagbxml As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents btnToolbarSave_ImportaDXF As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_SalvaConNomeEConverti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_SalvaConNomeEAvvia As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_SalvaConNome As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_Salva As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_ApriRecenti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_Apri As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarSave_Nuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToolbarStampa As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnToolbarDocFoto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnToolbarSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnToolbarApri As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnToolbarNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnToolbar_File As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelToolbar1 As System.Windows.Forms.Panel
	Friend WithEvents PanelToolbar As System.Windows.Forms.Panel
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents CtrStepper1 As PDC.ctrStepper
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelInputInterno2 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnTabCalcolo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabTerminali As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabProfili As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabPDC As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabStrutture As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabDati As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabInvolucro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pnlTabTerminali As System.Windows.Forms.Panel
    Friend WithEvents pnlTabProfili As System.Windows.Forms.Panel
    Friend WithEvents pnlTabPDC As System.Windows.Forms.Panel
    Friend WithEvents pnlTabInvolucro As System.Windows.Forms.Panel
    Friend WithEvents pnlTabCalcolo As System.Windows.Forms.Panel
    Friend WithEvents pnlTabStrutture As System.Windows.Forms.Panel
    Friend WithEvents pnlTabDati As System.Windows.Forms.Panel
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents btnTabFile As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabStampa As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pnlTabFile As System.Windows.Forms.Panel
    Friend WithEvents pnlTabStampa As System.Windows.Forms.Panel
    Friend WithEvents btnFileNuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFileApri As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFileRecenti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFileSalva As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFileSalvaConNome As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTabAiuto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelAiuto As System.Windows.Forms.Panel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
