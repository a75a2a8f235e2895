' Declares the fields of a Windows Forms user control whose inputs are spread over a tab control
' with pages named for persons, lighting, machinery and air infiltration. Every control field is
' declared WithEvents, so handlers in other parts of the partial class can attach to it through
' Handles clauses. Lighting and machinery each have a lump-sum panel, an analytic panel, a list
' grid, a toolstrip with new and delete buttons, and check boxes for analytic and absent modes.
' Besides the controls, the class keeps a modified flag, a data change listener and references
' typed clZonaRiscaldata_11300 and clLocale_11300.
Imports RensaTra
Imports System.Collections.Specialized
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi.Edificio

Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrLOCALE_CARICOESTIVO
    Inherits System.Windows.Forms.UserControl

    'Cartella componenti necessaria per Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The tab control and the four tab pages below are the top-level grouping of the other
    ''' controls, and their Friend access lets code elsewhere in the same assembly reach them
    ''' directly.
    ''' </summary>
    Friend WithEvents TabControlESTIVO As System.Windows.Forms.TabControl
    Friend WithEvents TabPagePersone As System.Windows.Forms.TabPage
    Friend WithEvents chkSpecificaNPersone As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtNPersone As RensaTra.Controlli.LogicalTextBox
    ''' <summary>
    ''' GridControl fields come from the Syncfusion grid library imported above, so their cells and
    ''' events follow that library's model rather than the standard DataGridView.
    ''' </summary>
    Friend WithEvents GridPersonePresenti As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents chkOccupazioneBreve As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkConsideraFattoreContemporaneita As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbTipoAttivita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TabPageIlluminazione As System.Windows.Forms.TabPage
    Friend WithEvents Panel_Illuminazione As System.Windows.Forms.Panel
    Friend WithEvents Panel_IlluminazioneForfettaria As System.Windows.Forms.Panel
    Friend WithEvents cmbIll_Densita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipologiaPrevalente_Ill As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents GridIlluminazioneAccesa As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents chkIll_Analitica As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Panel_IlluminazioneAnalitica As System.Windows.Forms.Panel
    Friend WithEvents GridListaIlluminazione As Syncfusion.Windows.Forms.Grid.GridControl
    ''' <summary>
    ''' Lighting has its own toolstrip with separate new and delete buttons, so changes to lighting
    ''' list editing do not affect the machinery toolstrip.
    ''' </summary>
    Friend WithEvents ToolStripListaIlluminazione As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnIlluminazione_Elimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnIlluminazione_Nuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkIll_Assente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TabPageMacchinari As System.Windows.Forms.TabPage
    Friend WithEvents Panel_Macchinari As System.Windows.Forms.Panel
    Friend WithEvents Panel_MacchinariForfettaria As System.Windows.Forms.Panel
    Friend WithEvents cmbMacch_Densita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Panel_MacchinariAnalitica As System.Windows.Forms.Panel
    Friend WithEvents GridListaMacchinari As Syncfusion.Windows.Forms.Grid.GridControl
    ''' <summary>
    ''' Machinery mirrors the lighting layout field for field, so a change to one section's controls
    ''' usually needs the matching change in the other.
    ''' </summary>
    Friend WithEvents ToolStripListaMacchinari As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnMacchinari_Elimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMacchinari_Nuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkMacch_Analitica As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents GridMacchinariAccesi As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents chkMacch_Assenti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TabPageAriaInfiltrazioni As System.Windows.Forms.TabPage
    Friend WithEvents LinkLabelCalcolaqv As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelUmidita_C_PreUm As System.Windows.Forms.Panel
    Friend WithEvents chkPreUm_ProgettoC As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelTProgetto_C_PreRaff As System.Windows.Forms.Panel
    Friend WithEvents chkPreRaff_ProgettoC As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LinkLabelSuggerisci_qinf As System.Windows.Forms.LinkLabel
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Panel_IlluminazioneTop As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelLocali As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' The tip-box names repeat the names of the check boxes, text box and combo boxes above, which
    ''' makes it easy to find the tip that goes with each input.
    ''' </summary>
    Friend WithEvents tipOccupazioneBreve As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipContemporaneita As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipIllAnalitico As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipMaccAnalitico As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipBF As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tipNPersone As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipIll_Densita As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipIll_Assente As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipMacch_Densita As RensaTra.Controlli.LogicalTipBox

#Region "Proprietà"

    ''' <summary>
    ''' As a Boolean field it starts as False and changes only when other code assigns it.
    ''' </summary>
    Private pModificato As Boolean


    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can bind to events raised by DataChangeListener;
    ''' it is Nothing until assigned, and assigning a new instance detaches those handlers from the
    ''' old one and attaches them to the new one.
    ''' </summary>
    Private WithEvents dataListener As DataChangeListener

#End Region


#Region "Propriet‡ interne"

    ''' <summary>
    ''' Controllo Owner che istanzia questa form
    ''' </summary>
    Private Owner As Control

    ''' <summary>
    ''' Riferimento Zona Riscaldata attiva
    ''' </summary>
    Private ZR As clZonaRiscaldata_11300

    ''' <summary>
    ''' Riferimento Locale attivo
    ''' </summary>
    Private IlLocale As clLocale_11300


#End Region


#Region "Variabili interne"

    ''' <summary>
    ''' A StringCollection allows duplicate and Nothing entries and stays Nothing until an instance
    ''' is created, so code that reads it before that would fail.
    ''' </summary>
    Private itemsTipologia As StringCollection

#End Region

End Class
