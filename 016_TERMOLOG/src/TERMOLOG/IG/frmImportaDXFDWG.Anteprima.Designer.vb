Namespace TERMOLOG.IG
Partial Class frmImportaDXFDWG
    Inherits RensaTra.LogicalForm

    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents chkImporta As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelAnteprima As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents WarningBox1 As DevComponents.DotNetBar.Controls.WarningBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbUnita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents txtScala As System.Windows.Forms.TextBox
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents txtLayers As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnColore As System.Windows.Forms.Button
    Friend WithEvents chkUnicoColore As System.Windows.Forms.CheckBox
    Friend WithEvents pctAnteprima3 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkAddSfondo As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    Friend WithEvents WizardPage4 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents ItemPanel1 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents PanelLayers As System.Windows.Forms.Panel
    Friend WithEvents PanelUnSoloLayer As System.Windows.Forms.Panel
    Friend WithEvents cmbLayers As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chklayer As System.Windows.Forms.CheckBox
    Friend WithEvents pctAnteprima2 As System.Windows.Forms.PictureBox
    Friend WithEvents PanelImporta As System.Windows.Forms.Panel
    Friend WithEvents LogicalTipBox1 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelStrutture As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkLayers_Locali As System.Windows.Forms.CheckBox
    Friend WithEvents chkLayers_Muri As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_Locali As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbLayers_Muri As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbZona As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_Fili As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_Fili As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_Finestre As System.Windows.Forms.CheckBox

End Class
End Namespace
