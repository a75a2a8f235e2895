' Declares the designer-held part of a user control that inherits
' RensaTra.SearchAndEdit.EditControlBase, giving it its child controls and a few private working
' fields. The controls sit in plain panels, expandable panels and a table layout. Their names
' point to coordinates, an Italy check box, climate station and heating period, wind and
' temperature values, and an hourly data tab. Every field is declared WithEvents except components
' and the fields holding the Comune element, the hourly engine and the hourly data, so handlers on
' the class can bind to those objects through Handles clauses.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.EN_ISO_10916_2017.Elementi_per_AppSolareTermico_10916_2017
Imports TERMOLOG.Archivi.EN_ISO_52016_1_2018.Elementi_per_DatiClimatici_52016_1_2018
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016.Elementi_per_DatiClimatici_52016_dis

Namespace Comune
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class UcEditComune
    Inherits RensaTra.SearchAndEdit.EditControlBase

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets other code in the same assembly reach these controls. Assigning a new control to
    ''' a WithEvents field moves any Handles-bound handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents pnlCoordDec As Panel
    Friend WithEvents cmbCoord As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtLat As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtLon As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblLonDec As Label
    Friend WithEvents lblLatDec As Label
    Friend WithEvents pnlItalia As Panel
    Friend WithEvents chkItalia As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' ExpandablePanel is a DevComponents DotNetBar container that can collapse to its title bar,
    ''' and the class declares four of them for separate sections of the editor.
    ''' </summary>
    Friend WithEvents ExpandablePanelDatiClimatici_Origine As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelStazione As System.Windows.Forms.Panel
    Friend WithEvents cmbStazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblStazione As System.Windows.Forms.Label
    Friend WithEvents PanelPeriodoH As System.Windows.Forms.Panel
    Friend WithEvents lblPeriodoDiRiscaldamento As System.Windows.Forms.Label
    Friend WithEvents lblAl As System.Windows.Forms.Label
    Friend WithEvents cmbZonaClimatica As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblZonaClimatica As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDal As System.Windows.Forms.Label
    Friend WithEvents txtGradiGiorno As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblPeriodo As System.Windows.Forms.Label
    Friend WithEvents lblGradiGiorno As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanelMensili As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelDatiClimatici_Origine As System.Windows.Forms.Panel
    Friend WithEvents lblCoord As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanelDatiProgetto As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents btnZonaVento As System.Windows.Forms.Button
    Friend WithEvents cmbDirezioneVento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtVelocitaVento As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblVelocitaVento As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbZonaVento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtTMax As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblZonaVento As System.Windows.Forms.Label
    Friend WithEvents lblDirezioneVento As System.Windows.Forms.Label
    Friend WithEvents lblDeltaTMax As System.Windows.Forms.Label
    Friend WithEvents lblTMax As System.Windows.Forms.Label
    Friend WithEvents txtDeltaTMax As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblTrif As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTrif As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents tblProgetto As TableLayoutPanel
    Friend WithEvents PanelVento As System.Windows.Forms.Panel
    Friend WithEvents PanelT As System.Windows.Forms.Panel
    Friend WithEvents TabPageDatiClimaticiOrariStandard As System.Windows.Forms.TabPage
    Friend WithEvents ExpandablePanelOrari As DevComponents.DotNetBar.ExpandablePanel

    Private comune As TERMOLOG.Archivi.Elementi.Comune
    ''' <summary>
    ''' WithEvents on this private listener lets Handles clauses react to its events, and setting
    ''' the field to Nothing detaches those handlers.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
    Private MotoreOrario As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
    Private p_DatiCalcoloOrario As TERMOLOG.Archivi.Elementi.ComuneCalcoloDatiOrari
    ''' <summary>
    ''' A BackgroundWorker runs its DoWork handler on a thread pool thread, so that handler must not
    ''' touch the controls above. ProgressChanged and RunWorkerCompleted are raised back on the UI
    ''' thread when RunWorkerAsync is called from it.
    ''' </summary>
    Private WithEvents WorkerOrario As System.ComponentModel.BackgroundWorker
End Class

End Namespace
