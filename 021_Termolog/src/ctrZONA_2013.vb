' Declares the state of a designer-generated Windows Forms user control: its child controls, the
' clZonaRiscaldata_11300 and clLocale_11300 objects it works on, the values and flags it keeps
' between calls, and the events it offers to its host. Because the class is Partial, these fields
' and events join every other declaration of ctrZONA_2013 into one type, and any of them can use
' them. Imports of a type or enum, such as E_ORIENTAMENTO, clsVertice and System.Math, let their
' shared members be written without qualification.
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.Progetto
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.clProgetto.E_ORIENTAMENTO
Imports system.Math
Imports termolog.Strumenti.clsVertice
Imports Newtonsoft.Json

Imports WW.Cad.Drawing
Imports WW.Cad.Drawing.netDxf
Imports WW.Cad.Drawing.netDxf.Entities
Imports WW.Math
Imports WW.Cad.Drawing.netDxf.Blocks
Imports WW.Cad.Drawing.netDxf.Tables
Imports WW.Cad.Drawing.netDxf.Objects
Imports WW.Cad.IO
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each field declared WithEvents can be named in a Handles clause of this class. Assigning a
    ''' new control to such a field detaches those handlers from the old instance and attaches them
    ''' to the new one, so replacing a control keeps its event wiring.
    ''' </summary>
    Friend WithEvents cmbZonaRiscaldata As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelGeometria_Locale As System.Windows.Forms.Panel
    Friend WithEvents GridUmDeum As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Grid_TipoAttivita_ACS As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolStripListaTipoAttivita_ACS As System.Windows.Forms.ToolStrip
    Friend WithEvents btnTipoAttivita_ACS_Elimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTipoAttivita_ACS_Nuova As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExpandablePanel_LOCALE_Illuminazione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents tipRicavaDimensioniGrafica As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PanelDatiGenerali_ZONA As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelServizi_ZONA As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelCapacitàTermica_ZONA As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelVentilazione_ZONA As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelProgettoInvernale_ZONA As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbTipoCostruzione_ProgettoInvernale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbClasseSchermatura_ProgettoInvernale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelACS_ZONA_nonRes As System.Windows.Forms.Panel
    Friend WithEvents txtUmDeum As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents PanelUmDeum_ZONA As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel_TestataGridUmDeum As System.Windows.Forms.Panel
    Friend WithEvents WarningBoxACS As DevComponents.DotNetBar.Controls.WarningBox
    Friend WithEvents tipWarningBoxACS As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PanelDatiGenerali_LOCALE As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pctDatiGeoLocale As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents Panel_LOCALE As System.Windows.Forms.Panel
    Friend WithEvents Panel_ZONA As System.Windows.Forms.Panel
    Friend WithEvents tipRipresa As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents ExpandablePanelZona_Schedule As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents chkboolTailored As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelACS_ZONA As System.Windows.Forms.Panel
    Friend WithEvents PanelACS_ZONA_Tutti As System.Windows.Forms.Panel
    Friend WithEvents PanelACS_ZONA_Docce As System.Windows.Forms.Panel
    Friend WithEvents txtVasche As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtDocceNoRecupero As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtDocceRecupero As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtEffScambiatore As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents chkDocce As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelACS_ZONA_Dinamico As System.Windows.Forms.Panel
    Friend WithEvents chkQwnd As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelACS_ZONA_Mensile As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblQw0 As System.Windows.Forms.Label
    Friend WithEvents lblQw1 As System.Windows.Forms.Label
    Friend WithEvents txtQw0 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtQw1 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblQw2 As System.Windows.Forms.Label
    Friend WithEvents txtQw2 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblQw3 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_Infiltrazioni As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_ACS As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelZonaCopiaVentilazioneDiZona As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_ZonaVentilazione As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tipN50 As RensaTra.Controlli.LogicalTipBox

    ''' <summary>
    ''' Private, so only this class can reach it, unlike the Public LaZonaR and IlLocale fields. It
    ''' starts as Nothing until assigned.
    ''' </summary>
    Private pLocalePerVentilazioneDiZona As clLocale_11300

    ''' <summary>
    ''' These events can be raised only from inside this class with RaiseEvent. The delegate types
    ''' fix the arguments a subscriber receives, and raising one with no subscribers has no effect.
    ''' </summary>
    Public Event AggiornaAlbero As AggiornaAlberoEventHandler
    Public Event HoRegistrato As HoRegistratoEventHandler
    Public Event VisualizzaInIG As VisualizzaInIGEventHandler
    Public Event VisualizzaInIGLocale As VisualizzaInIGLocaleEventHandler

    ''' <summary>
    ''' String fields start as Nothing rather than an empty string, so any code reading them before
    ''' assignment must allow for Nothing.
    ''' </summary>
    Private stringaZonaIll As String
    Private stringaZonaVent As String

    ''' <summary>
    ''' Boolean flags start as False each time the control is created.
    ''' </summary>
    Private pEsci As Boolean

    Private pMostraTailored As Boolean

    Private pModificato As Boolean

    ''' <summary>
    ''' Starts as Nothing, so any member that dereferences it needs it assigned first.
    ''' </summary>
    Private pEdificio As TERMOLOG.Archivi.Edificio.Edificio

    ''' <summary>
    ''' Id della zona caricata nel controllo (necessario per le chiamate via reflection): aggiornato
    ''' con le proprietà cambiate
    ''' </summary>
    ''' <remarks></remarks>
    Public idZona As Integer

    ''' <summary>
    ''' Id del locale
    ''' </summary>
    ''' <remarks></remarks>
    Public idLocale As Integer

    ''' <summary>
    ''' These are Public fields, not properties: the host can read or replace them directly, no code
    ''' runs when they change, and both start as Nothing.
    ''' </summary>
    Public LaZonaR As clZonaRiscaldata_11300
    Public IlLocale As clLocale_11300

    ''' <summary>
    ''' Contiene un flag che mi dice se la zona è residenziale o meno: serve a cambiare aspetto 
    ''' al controllo ed a utilizzare DB residenziali o meno
    ''' </summary>
    ''' <remarks></remarks>
    Private residenziale As Boolean

    ''' <summary>
    ''' Public, so the host form can store itself here after creating the control. It stays Nothing
    ''' until then.
    ''' </summary>
    Public Owner_frmTermolog As frmTermolog

    ''' <summary>
    ''' Double fields start at 0, so a calculation that reads them before they are set uses zero.
    ''' </summary>
    Private TIntRisc As Double
    Private TIntRaff As Double
    Private UmiditaInvernale As Double
    Private UmiditaEstiva As Double
    ''' <summary>
    ''' These StringCollection fields start as Nothing, so each must be created with New before
    ''' items are added.
    ''' </summary>
    Private itemsTipologiaApparecchio As System.Collections.Specialized.StringCollection
    Private itemsTipologiaAttivitaACS As System.Collections.Specialized.StringCollection

    ''' <summary>
    ''' Each field has the same name as its enum type. Inside the class the bare name resolves to
    ''' the field, which is why the type is written fully qualified. Both start at the enum's zero
    ''' value.
    ''' </summary>
    Private E_CLASSIFICAZIONE As TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE
    Private E_SUBCLASSIFICAZIONE As TERMOLOG.Archivi.clProgetto.E_SUBCLASSIFICAZIONE

    ''' <summary>
    ''' Same pattern as the fields above: the unqualified name means this field, and it starts at
    ''' the enum's zero value.
    ''' </summary>
    Private E_UMDEUM_TIPO_ATTIVITA As clZonaRiscaldata_11300.E_UMDEUM_TIPO_ATTIVITA

    ''' <summary>
    ''' Declared WithEvents like the designer controls, so its change notifications can be handled
    ''' with a Handles clause in this class.
    ''' </summary>
    Friend WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    Friend WithEvents ventilazioneLocale_H As ctrVentilazione
    Friend WithEvents ventilazioneLocale_C As ctrVentilazione
    Friend WithEvents ventilazioneLocale_V As ctrVentilazione
    Friend WithEvents chkLocale_VentilazioneAvanzata As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lbl_VentilazionePercentuale As System.Windows.Forms.Label
    Friend WithEvents txtVentilazionePercentuale As RensaTra.Controlli.LogicalTextBox
    ''' <summary>
    ''' Declared without WithEvents, so these panels cannot appear in a Handles clause. Any event
    ''' wiring for them needs AddHandler.
    ''' </summary>
    Friend ventilazioneLocale_Pannello As System.Windows.Forms.Panel
    Friend ventilazioneLocale_PannelloQuota As System.Windows.Forms.Panel
    Friend ventilazioneZona_PannelloQuota As System.Windows.Forms.Panel
    Friend ExpandablePanelZonaIlluminazione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents chkZona_VentilazionePercentuale As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CtrIlluminazioneZona1 As ctrIlluminazioneLocale
    Friend WithEvents ExpandablePanelZona_Ventilazione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents CtrVentilazioneZona1 As ctrVentilazione
    Friend WithEvents ctrSchedule1 As TERMOLOG.Archivi.ctrScheduling
    Friend WithEvents CtrIlluminazioneLocale1 As ctrIlluminazioneLocale
    Friend WithEvents CtrLOCALE_CARICOINVERNALE1 As ctrLOCALE_CARICOINVERNALE
    Friend WithEvents CtrLOCALE_CARICOESTIVO1 As ctrLOCALE_CARICOESTIVO
    Friend WithEvents tipWarningVent As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents ctrScheduleLocale As TERMOLOG.Archivi.ctrScheduling
    ''' <summary>
    ''' Private and starting as Nothing until assigned.
    ''' </summary>
    Private pScheduling As clSchedulings

    ''' <summary>
    ''' Public, so any holder of the control can subscribe with AddHandler or a Handles clause on
    ''' its own WithEvents field.
    ''' </summary>
    Public Event inModifica As inModificaEventHandler

End Class
