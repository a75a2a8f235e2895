Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSfondo_Wiz
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbLayers_Soffitti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_Soffitti As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_Pavimenti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_Pavimenti As System.Windows.Forms.CheckBox
    Friend WithEvents chkAssociaAuto As System.Windows.Forms.CheckBox
    Friend WithEvents cmbZona As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbLayers_Locali As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_Locali As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_Finestre As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_Finestre As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_Muri As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_Muri As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chklayer As System.Windows.Forms.CheckBox
    Friend WithEvents btnColore As System.Windows.Forms.Button
    Friend WithEvents chkUnicoColore As System.Windows.Forms.CheckBox
    Friend WithEvents txtScala As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbUnita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents pctAnteprima As System.Windows.Forms.PictureBox
    Friend WithEvents txtLayers As System.Windows.Forms.TextBox
    Friend WithEvents cmbLayers_Fili As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_Fili As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_Porte As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_Porte As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSfoglia As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnModifica As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDuplica As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelFile As System.Windows.Forms.Panel
    Friend WithEvents chkCentraDisegno As System.Windows.Forms.CheckBox
    Friend WithEvents chkLayers_aggettiH As System.Windows.Forms.CheckBox
    Friend WithEvents chklayers_Ostacoli As System.Windows.Forms.CheckBox
    Friend WithEvents chkLayers_pilastri As System.Windows.Forms.CheckBox
    Friend WithEvents chkLayers_FiloCopertura As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LogicalTipBox1 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PanelStrutture As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtHMin As System.Windows.Forms.TextBox
    Friend WithEvents LabelHMin As System.Windows.Forms.Label
    Friend WithEvents chkLeggiStruttureDaFile As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_AggettiH As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbLayers_Ostacoli As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbLayers_Pilastri As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbLayers_FiloCopertura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkAddSfondo As System.Windows.Forms.CheckBox
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage4 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents PanelAnteprima As System.Windows.Forms.Panel
    Friend WithEvents PanelUnSoloLayer As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents PanelImporta As System.Windows.Forms.Panel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelLayers As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents ItemPanel1 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents pctAnteprima2 As System.Windows.Forms.PictureBox
    Friend WithEvents pctAnteprima3 As System.Windows.Forms.PictureBox
    Friend WithEvents chkImporta As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents WarningBox1 As DevComponents.DotNetBar.Controls.WarningBox
    Friend WithEvents ColorCombControl1 As DevComponents.DotNetBar.ColorPickers.ColorCombControl
End Class
End Namespace
