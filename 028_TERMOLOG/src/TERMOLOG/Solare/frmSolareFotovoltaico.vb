' Declares the child controls and a few state fields of a DotNetBar ribbon form, with no logic of
' its own; the other parts of this partial class create, lay out and drive these members. Each
' control field is declared WithEvents, so event handlers written elsewhere with Handles clauses
' are attached to whatever instance the field holds and move with it when the field is reassigned.
' The DesignerGenerated attribute marks the control declarations as owned by the Windows Forms
' designer, so edits made here by hand can be overwritten when the form is regenerated. The
' private fields near the end hold view flags, a cached image and timer settings for that other
' code to read and update.
Imports DevComponents.DotNetBar
Imports Termolog.Archivi.Solare
Imports System.Drawing.Drawing2D
Imports TERMOLOG.IG
Imports System.Threading
Imports TERMOLOG.Archivi
Imports TERMOLOG.WordProcessor
Imports TERMOLOG.Archivi.Elementi
Imports Termolog.Forms
Imports TERMOLOG.Strumenti.Chart
Imports TERMOLOG.Archivi.Core
Imports WW.Calc.Extensions
Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports DevComponents.Editors
Imports DevComponents.DotNetBar.TabStrip
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports WW.Cad.Math
Imports TERMOLOG.Strumenti
Imports Bralerex.XCAD2D.D2D
Imports TERMOLOG.Archivi.Elementi.Emissione

Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSolareFotovoltaico
    Inherits DevComponents.DotNetBar.RibbonForm

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every WithEvents field below behaves the same way: assigning a new control detaches
    ''' Handles-clause handlers from the old instance and attaches them to the new one, and while
    ''' the field is Nothing no handler runs.
    ''' </summary>
    Friend WithEvents PanelPannello As System.Windows.Forms.Panel
    ''' <summary>
    ''' Two tooltip providers are declared, this Syncfusion one and the standard ToolTip1 further
    ''' down, so a control can show a tip from either one, depending on which provider it is
    ''' registered with.
    ''' </summary>
    Friend WithEvents SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    ''' <summary>
    ''' A Syncfusion chart control; its series and appearance are set by code that is not part of
    ''' these declarations.
    ''' </summary>
    Friend WithEvents ChartControl2 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Like the other Panel fields here, it only groups controls; showing or hiding it shows or
    ''' hides all of its children together.
    ''' </summary>
    Friend WithEvents PanelOKAnnulla_ChiamatoDaFuori As System.Windows.Forms.Panel
    Friend WithEvents RibbonControl1 As DevComponents.DotNetBar.RibbonControl
    Friend WithEvents ApplicationButton1 As DevComponents.DotNetBar.ApplicationButton
    Friend WithEvents btnRecenti_Apri As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRecenti_Cartella As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRecenti_Aggiorna As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRecenti_Elimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonPanel3 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents TABDatiGenerali As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents TabCalcolo As DevComponents.DotNetBar.RibbonTabItem
    ''' <summary>
    ''' Ribbon bars group ButtonItems inside a RibbonPanel, and RibbonTabItems such as TabCalcolo
    ''' pick which RibbonPanel is visible.
    ''' </summary>
    Friend WithEvents RibbonBarCalcolo_Calcolo As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnCalcolo_Calcola As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Relazione As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonPanel2 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents PanelRisultati As System.Windows.Forms.Panel
    Friend WithEvents PanelDatiGenerali As System.Windows.Forms.Panel
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents PanelPannelloFabbisogni As System.Windows.Forms.Panel
    Friend WithEvents RibbonPanel4 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents TabPannello As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents RibbonBarPannello_Archivio As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnPannello_ArchivioPannelli As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnTop_Nuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTop_Apri As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTop_Salva As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTop_calcola As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' A DotNetBar circular progress indicator sitting on the ribbon; its value and running state
    ''' are set from code elsewhere.
    ''' </summary>
    Friend WithEvents btnCalcolo_CircularProgressItemCalcolo As DevComponents.DotNetBar.CircularProgressItem
    Friend WithEvents RibbonBarDati_CartaSolare As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnPannello_ArchivioPannelliNuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarDati_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarPannello_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarCalcolo_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnDati_Comune As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' The numbered ItemContainer, ButtonItem, GalleryContainer and LabelItem fields have no
    ''' descriptive names, so the property values assigned to them are the only way to tell what
    ''' each one does.
    ''' </summary>
    Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer8 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer9 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem14 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem15 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem16 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem17 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem18 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem19 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents GalleryContainer2 As DevComponents.DotNetBar.GalleryContainer
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ButtonItem20 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem21 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem22 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem23 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem24 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer10 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem25 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem26 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSuperTab_Salva As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSuperTab_SalvaConNome As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Status strip items: the labels, the progress bar and the link labels sit together on one
    ''' strip.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' A ToolStripProgressBar only shows a value between its Minimum and Maximum, 0 and 100 by
    ''' default, and setting a value outside that range throws, so any progress figure has to be
    ''' scaled to that range first.
    ''' </summary>
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' A ToolStripStatusLabel reacts to clicks only through its Click event, even when IsLink makes
    ''' it look like a hyperlink.
    ''' </summary>
    Friend WithEvents linkFAQ As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderTutorials As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderProgramma As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderProgetti As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents GalleryContainer1 As DevComponents.DotNetBar.GalleryContainer
    Friend WithEvents labelItem8 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ButtonItem8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem9 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem10 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem11 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer4 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem12 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem13 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnHelp_Schermata As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnHelp_FAQ As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnHelp_YouTube As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnHelp_Forum As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnHelp_VideoCORSO As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnHelp_DatiStudio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnHelp_Abbonamento As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnHelp_Cloud As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnHelp_Proxy As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' LogicalTextBox is a control from a separate library; what its value and validation rules are
    ''' is not set by these declarations.
    ''' </summary>
    Friend WithEvents txtVarEffTemp As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A Syncfusion GridControl; its row and column counts and cell contents are filled in by code,
    ''' not by these declarations.
    ''' </summary>
    Friend WithEvents gridPannelli As Syncfusion.Windows.Forms.Grid.GridControl
    ''' <summary>
    ''' The ComboBoxEx fields expose SelectedIndex, which is -1 while nothing is selected, so code
    ''' that reads it has to handle that case.
    ''' </summary>
    Friend WithEvents cmbNumFile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PanelSlorda As System.Windows.Forms.Panel
    Friend WithEvents PictureBoxS As System.Windows.Forms.PictureBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtSlordaPiantaTerreno As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtEffPannello As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbCollettore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmdRiflettanza As System.Windows.Forms.Button
    Friend WithEvents txtRifle As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RibbonBarCartaSolare_Ostacoli As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btncartaSolare_OstacoloPoligonale As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btncartaSolare_OstacoloRettangolare As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Circolare As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_ZoomTutto As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer12 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btnCartaSolare_ZoomFinestra As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Pan As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Although the name suggests a link label, the declared type is Button, so it raises Click and
    ''' not LinkClicked.
    ''' </summary>
    Friend WithEvents LinkLabel1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPotenzaAux As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents PanelSunChart As System.Windows.Forms.Panel
    Friend WithEvents btnPannello_Modifica As System.Windows.Forms.Button
    Friend WithEvents cmbAreaPannello As DevComponents.DotNetBar.Controls.ComboBoxEx
    ''' <summary>
    ''' ComboItem fields are entries placed inside a ComboBoxEx, such as cmbAreaPannello above,
    ''' rather than controls of their own.
    ''' </summary>
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbEfficienza As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PanelHeatMap As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    ''' <summary>
    ''' ButtonX is the DotNetBar standalone button; it raises Click like a Windows Forms Button.
    ''' </summary>
    Friend WithEvents btnHeatMapAggiorna As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents CtrDatiProgetto1 As ctrDatiProgettoFotovoltaico
    ''' <summary>
    ''' A two-dimensional drawing surface from the Bralerex library, declared WithEvents like the
    ''' other controls.
    ''' </summary>
    Friend WithEvents D2DF As Bralerex.XCAD2D.D2D.Designer.Designer2D
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so its handler must not touch these controls directly.
    ''' ProgressChanged and RunWorkerCompleted are raised back on the UI thread when RunWorkerAsync
    ''' is called from it, and a second RunWorkerAsync while IsBusy is True throws.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PanelCaricoElettrico As System.Windows.Forms.Panel
    Friend WithEvents RibbonPanel6 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents RibbonBarCaricoElettrico_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarCaricoElettrico_Calcolo As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnFAbbisogniElettrici_Wizard As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents TabCarico As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents RibbonPanel7 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents TabBonus As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents PanelBonusFiscali As System.Windows.Forms.Panel
    Friend WithEvents RibbonBarBonus_15459 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarBonus_Strumenti As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents PanelAccumulo As System.Windows.Forms.Panel
    Friend WithEvents btnArchivioBatterie As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' TextBoxX holds plain text, so any number typed here has to be parsed before it can be used
    ''' in a calculation, and parsing can fail on empty or non-numeric input.
    ''' </summary>
    Friend WithEvents txtCap As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between Minimum and Maximum (0 and 100 unless
    ''' changed), so it needs converting before it can be used as an Integer count.
    ''' </summary>
    Friend WithEvents txtNumAcc As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' An embedded user control; its behaviour and events are defined in its own class.
    ''' </summary>
    Friend WithEvents CtrFabbisognoElettrico1 As ctrFabbisognoElettrico
    Friend WithEvents btnFAbbisogniElettrici_NuovoDiretto As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFAbbisogniElettrici_Apparecchio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFAbbisogniElettrici_Elimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFAbbisogniElettrici_Duplica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFAbbisogniElettrici_Converti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btncartaSolare_OstacoloEdificio As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' SliderItem.Value is an Integer held within the item's Minimum and Maximum, so any scale
    ''' factor taken from it has to be derived from that range.
    ''' </summary>
    Friend WithEvents btnCartaSolare_Raggio As DevComponents.DotNetBar.SliderItem
    Friend WithEvents btnCartaSolare_SpostaSfondo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents pctSchema As System.Windows.Forms.PictureBox
    Friend WithEvents btnFAbbisogniElettrici_Bollette As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFAbbisogniElettrici_New As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarCartaSolare_Sfondo As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnCartaSolare_EliminaSfondo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_SfondoGrigio As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' A second slider, declared separately from the one above, so it holds its own Value and
    ''' range.
    ''' </summary>
    Friend WithEvents btnCartaSolare_IntensitàGrigio As DevComponents.DotNetBar.SliderItem
    Friend WithEvents RibbonBarCartaSolare_Opzioni As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnCartaSolare_Ruota As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnBonus_Parametri As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnBonus_Stampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Rettangolare As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_3D As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' A FlowLayoutPanel lays out its children one after another in its flow direction, so the
    ''' position of a child comes from its order in the Controls collection, not from its Location.
    ''' </summary>
    Friend WithEvents FlowLayoutPanelCartaSolare As System.Windows.Forms.FlowLayoutPanel
    ''' <summary>
    ''' Windows Forms makes radio buttons that share the same parent container mutually exclusive,
    ''' so checking one of these three clears the others only while all three sit in that same
    ''' container.
    ''' </summary>
    Friend WithEvents RadioButtonSunChart_Cilindrica As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSunChart_Circolare As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSunChart_3D As System.Windows.Forms.RadioButton
    Friend WithEvents RibbonBarBonus_Last2 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnDati_Wizard As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnBonus_15459 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBonus_Stampa15459 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPannello_ArchivioBatterie As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPannello_ArchivioBatterieNuova As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnBatteria_Modifica As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents btnDati_Condominio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarBonus_CER As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnBonus_StudioFattibilità As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Panel and label declared together, so whatever shows or hides this panel also shows or hides
    ''' the label that sits inside it.
    ''' </summary>
    Friend WithEvents PanelAttendere As System.Windows.Forms.Panel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    ''' <summary>
    ''' An ItemPanel holds DotNetBar items such as ButtonItems in a panel, outside of any ribbon
    ''' bar.
    ''' </summary>
    Friend WithEvents ItemPanelHelp As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents RibbonBarCartaSolare_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents LabelItem3 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents txtEffAcc As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents btnBonus_DettagliAutoconsumo As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' Declared apart from the designer block but still WithEvents, so its Handles-clause handlers
    ''' run only after an instance has been assigned to this field.
    ''' </summary>
    Friend WithEvents ctrCartaSolare1 As ctrCartaSolare
    ''' <summary>
    ''' Three Booleans declared in one statement, all False until set; nothing in the declaration
    ''' itself stops more than one of them from being True at once.
    ''' </summary>
    Private cartaRettangolare, cartaCircolare, carta3D As Boolean

    ''' <summary>
    ''' A WithEvents field for an embedded control; it stays Nothing, with no handlers running,
    ''' until an instance is assigned.
    ''' </summary>
    Friend WithEvents ctr3D As ctr_3D

    ''' <summary>
    ''' A private flag that starts as False and is read and set only within this partial class.
    ''' </summary>
    Private pCreaSelfService As Boolean

    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler may touch controls
    ''' directly; its Interval is in milliseconds, and it does nothing until Enabled is True or
    ''' Start is called.
    ''' </summary>
    Friend WithEvents TimerTicketRapidi As System.Windows.Forms.Timer

    ''' <summary>
    ''' Holds an Image, which keeps GDI+ resources alive; it is Nothing until assigned, so code that
    ''' reads it has to check for that case first.
    ''' </summary>
    Private pImagePannelli As Image

    ''' <summary>
    ''' Starts at 0 like any Integer field until it is assigned.
    ''' </summary>
    Private pMinutiPerTicketRapidi As Integer
    ''' <summary>
    ''' A Const value is compiled into every place that uses it. If it is used as a timer period, it
    ''' has to be scaled to the Timer's milliseconds: 15 × 60 × 1000 = 900000.
    ''' </summary>
    Private Const cMinutiUpdateTicketRapidi As Integer = 15
End Class
End Namespace
