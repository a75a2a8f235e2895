Namespace TERMOLOG.Solare
Partial Class frmSolareFotovoltaico
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents txtVarEffTemp As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Panel9 As Panel
    Friend WithEvents gridPannelli As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents cmbNumFile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents PanelSlorda As Panel
    Friend WithEvents PictureBoxS As PictureBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents txtSlordaPiantaTerreno As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents txtEffPannello As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbCollettore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmdRiflettanza As Button
    Friend WithEvents txtRifle As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents RibbonBarCartaSolare_Ostacoli As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btncartaSolare_OstacoloPoligonale As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btncartaSolare_OstacoloRettangolare As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Circolare As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_ZoomTutto As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer12 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btnCartaSolare_ZoomFinestra As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Pan As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LinkLabel1 As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtPotenzaAux As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents PanelSunChart As Panel
    Friend WithEvents btnPannello_Modifica As Button
    Friend WithEvents cmbAreaPannello As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents Label7 As Label
    Friend WithEvents cmbEfficienza As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents Label8 As Label
    Friend WithEvents PanelHeatMap As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents btnHeatMapAggiorna As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label16 As Label
    Friend WithEvents CtrDatiProgetto1 As ctrDatiProgettoFotovoltaico
    Friend WithEvents D2DF As Bralerex.XCAD2D.D2D.Designer.Designer2D
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PanelCaricoElettrico As Panel
    Friend WithEvents RibbonPanel6 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents RibbonBarCaricoElettrico_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarCaricoElettrico_Calcolo As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnFAbbisogniElettrici_Wizard As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents TabCarico As DevComponents.DotNetBar.RibbonTabItem
End Class
End Namespace
