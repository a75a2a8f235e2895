' Declares the controls and state of the main ribbon form as fields of a partial class that
' inherits RibbonForm: ribbon tab, bar, button, label and check-box items, embedded user controls,
' background workers, a timer, and private flags, counters and constants. Fields marked WithEvents
' can bind handlers through Handles clauses, while the plain Friend or Private control fields need
' AddHandler if their events are used. Apart from the three BackgroundWorker fields created with
' New and the constants, every field starts at its type default (False, zero or Nothing) until
' other code sets it.
Imports System.Drawing.Drawing2D
Imports System.Web
Imports DevComponents.DotNetBar
Imports System.Security.Permissions
Imports TERMOLOG.Archivi
Imports WW.Cad
Imports WW.Cad.Base
Imports WW.Cad.Drawing
Imports System.IO.Compression
Imports System.Math
Imports TXTextControl
Imports TERMOLOG.IG
Imports LibraryEvidenzia
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables
Imports WW.Math
Imports WW.Math.Geometry
Imports TERMOLOG.XCAD2D
Imports TERMOLOG.ocr
Imports Vista.Dialogs
Imports TERMOLOG.importatoreXMLV5
Imports System.Security.Cryptography
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Serialization
Imports Microsoft.Web.WebView2.Core
Imports Syncfusion.GridConverter.Windows
Imports System.Data.SqlClient
Imports Syncfusion.XlsIO
Imports System.Data.SqlServerCe
Imports Syncfusion.XlsIO.Implementation
Imports devDept.Eyeshot.Control
Imports DevComponents.Instrumentation
Imports System.Web.UI.WebControls
Imports Syncfusion.Office
Imports Microsoft.Web.WebView2.WinForms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.Common

Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Eyeshot.Translators
Imports TERMOLOG.PontiTermiciFEM
Imports Termolog.BonusFiscali

Imports System.Web.Script.Serialization

Imports devDept.Geometry.Utility

Imports Syncfusion.Data
Imports TERMOLOG.IFC_Export2
Imports TERMOLOG.LogicalTool
Imports System.Drawing.Drawing2D.GraphicsPath
Imports devDept.Graphics.Rendering
Imports TERMOLOG.CAM

Imports Servizi.ServizioCalcola
Imports Servizi.ServizioPdf

Imports System.Web.Services.Description
Imports Servizi
Imports System.Threading
Imports Syncfusion.Windows.Forms.Tools
Imports Newtonsoft.Json
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmTermolog
    Inherits RibbonForm

    Friend WithEvents butStampa_RelazioneDiagnosiDin As ButtonItem
    Friend WithEvents butStampe_AnalisiDinamica As ButtonItem
    Friend WithEvents butStampe_SchemiIdraulici As ButtonItem
    Friend WithEvents ItemContainer10 As ItemContainer
    Friend WithEvents newTabVerifiche As RibbonTabItem
    Friend WithEvents butStampe_Asseverazione As ButtonItem
    Friend WithEvents btnInvolucro_Disegno_FromPuntiToLocale As ButtonItem
    ''' <summary>
    ''' Each report option group pairs a LabelItem caption with an ItemContainer of check boxes; the
    ''' RISC, ACS and RAFF groups have three options each, while VENT, ILL, TRA and BACS have two.
    ''' </summary>
    Friend WithEvents btnRelazione_RISC As LabelItem
    Friend WithEvents ItemContainerH2 As ItemContainer
    Friend WithEvents btnRelazione_RISC_Centralizzato As CheckBoxItem
    Friend WithEvents btnRelazione_RISC_Termoautonomo As CheckBoxItem
    Friend WithEvents btnRelazione_RISC_NOimpianto As CheckBoxItem
    Friend WithEvents btnRelazione_ACS As LabelItem
    Friend WithEvents ItemContainerW2 As ItemContainer
    Friend WithEvents btnRelazione_ACS_Centralizzato As CheckBoxItem
    Friend WithEvents btnRelazione_ACS_Termoautonomo As CheckBoxItem
    Friend WithEvents btnRelazione_ACS_NOimpianto As CheckBoxItem
    Friend WithEvents btnRelazione_RAFF As LabelItem
    Friend WithEvents ItemContainerC2 As ItemContainer
    Friend WithEvents btnRelazione_RAFF_Centralizzato As CheckBoxItem
    Friend WithEvents btnRelazione_RAFF_Termoautonomo As CheckBoxItem
    Friend WithEvents btnRelazione_RAFF_NOimpianto As CheckBoxItem
    Friend WithEvents btnRelazione_VENT As LabelItem
    Friend WithEvents ItemContainerV2 As ItemContainer
    Friend WithEvents btnRelazione_VENT_NOimpianto As CheckBoxItem
    Friend WithEvents btnRelazione_VENT_SIimpianto As CheckBoxItem
    Friend WithEvents btnRelazione_ILL As LabelItem
    Friend WithEvents ItemContainerL2 As ItemContainer
    Friend WithEvents btnRelazione_ILL_NOimpianto As CheckBoxItem
    Friend WithEvents btnRelazione_ILL_SIimpianto As CheckBoxItem
    Friend WithEvents btnRelazione_TRA As LabelItem
    Friend WithEvents ItemContainerT2 As ItemContainer
    Friend WithEvents btnRelazione_TRA_NOimpianto As CheckBoxItem
    Friend WithEvents btnRelazione_TRA_SIimpianto As CheckBoxItem
    Friend WithEvents ItemContainerH As ItemContainer
    Friend WithEvents ItemContainerW As ItemContainer
    Friend WithEvents ItemContainerC As ItemContainer
    Friend WithEvents ItemContainerV As ItemContainer
    Friend WithEvents ItemContainerL As ItemContainer
    Friend WithEvents ItemContainerT As ItemContainer
    Friend WithEvents btnSuperTAB_ImportaDagbXML As ButtonItem
    Friend WithEvents butStampe_Adempimenti As ButtonItem
    Friend WithEvents RibbonBarStampa_Schedulog As RibbonBar
    Friend WithEvents butStampe_Schedulog As ButtonItem
    Friend WithEvents btnStampa_3D As ButtonItem
    ''' <summary>
    ''' The BACS group follows the same label-plus-container pattern, using the B and B2 containers
    ''' and SI/NO options.
    ''' </summary>
    Friend WithEvents ItemContainerB As ItemContainer
    Friend WithEvents btnRelazione_BACS As LabelItem
    Friend WithEvents ItemContainerB2 As ItemContainer
    Friend WithEvents btnRelazione_BACS_SI As CheckBoxItem
    Friend WithEvents btnRelazione_BACS_NO As CheckBoxItem
    Friend WithEvents btnCAM_263 As ButtonItem
    Friend WithEvents btnStampa_Esportare_CEER As ButtonItem
    Friend WithEvents btnStampa_Esportare_CENED20 As ButtonItem
    Friend WithEvents btnConfronta_NuovoVariante As ButtonItem
    Friend WithEvents btnInvolucro_tabellareGrafico As ButtonItem
    Friend WithEvents butStampe_PraticheENEA As ButtonItem
    Friend WithEvents butStampe_RelazioneScenario As ButtonItem
    Friend WithEvents btnZonaConf_Nuova_Sottotetto As ButtonItem
    ''' <summary>
    ''' Panel is fully qualified because System.Web.UI.WebControls is also imported and defines a
    ''' Panel type, so an unqualified name would be ambiguous; keep the qualification when editing.
    ''' </summary>
    Friend WithEvents PanelAPE As System.Windows.Forms.Panel
    Friend WithEvents ItemPanel2 As ItemPanel
    Friend WithEvents ItemPanel1 As ItemPanel
    Friend WithEvents txtStampaAPECerca As TextBoxItem
    Friend WithEvents ItemPanel4 As ItemPanel
    Friend WithEvents btnBACS_MinimoN As ButtonItem
    Friend WithEvents btnInvolucro_AggettoI As ButtonItem
    Friend WithEvents btnInvolucro_EsportaDisegno_SezioneDWG As ButtonItem
    Friend WithEvents btnStrutture_Wizard As ButtonItem
    Friend WithEvents btnInvolucro_Disegna_Altro_Colonnina As ButtonItem
    Private pOldTab As String
    ''' <summary>
    ''' System.Threading is imported and has its own Timer, so the full name pins the Windows Forms
    ''' timer, whose Tick is raised on the UI thread.
    ''' </summary>
    Friend WithEvents TimerAutoSave As System.Windows.Forms.Timer
    ''' <summary>
    ''' VB namespaces are case-insensitive, so Termolog.BonusFiscali here names the same namespace
    ''' as the TERMOLOG imports.
    ''' </summary>
    Friend WithEvents ctrDetrazioni As Termolog.BonusFiscali.ctrDetrazioni
    Friend WithEvents ctrCAM As CAM.ctrCAM
    Friend WithEvents ctrConfronta1 As ctrTabConfronta
    Friend WithEvents ctrSISchema As ctrSI_Schema
    Friend WithEvents CtrHOME_ImpiantoH As ctrHOME_Servizio_H
    Friend WithEvents CtrHOME_ImpiantoC1 As ctrHOME_ImpiantoC
    Friend WithEvents CtrHOME_ACS1 As ctrHOME_ACS
    Friend WithEvents CtrHOME_Centrali1 As ctrHOME_Centrali
    Friend WithEvents CtrHOME_DatiGenerali_Strutture1 As ctrHOME_DatiGenerali_Strutture
    Friend WithEvents CtrHOME_Zone1 As ctrHOME_Zone
    Friend WithEvents CtrHOME_Servizio_T1 As ctrHOME_Servizio_T
    Friend WithEvents CtrHOME_Risultati1 As ctrHOME_Risultati
    Friend WithEvents CtrDispersioni1 As ctrDispersioni
    ''' <summary>
    ''' These three workers are created at declaration, so any Handles clauses on them are attached
    ''' as soon as the form instance is constructed.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As New System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker2 As New System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker3 As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Unlike the three workers above, this one has no New, so it is Nothing until assigned, and
    ''' its Handles-bound handlers attach only at that assignment.
    ''' </summary>
    Friend WithEvents BackgroundWorkerAggiornamentoTemplates As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnImpiantoSchema_Stampa As ButtonItem
    Friend WithEvents btnImpiantoSchema_Aggiorna As ButtonItem
    Friend WithEvents btnImpiantoSchema_AggiungiImpianto As ButtonItem
    Friend WithEvents btnImpiantoSchema_H As ButtonItem
    Friend WithEvents btnImpiantoSchema_W As ButtonItem
    Friend WithEvents btnImpiantoSchema_C As ButtonItem
    Friend WithEvents btnImpiantoSchema_Phv As ButtonItem
    Friend WithEvents btnStampa_CreaAPE As ButtonItem
    Friend WithEvents btnStampa_CILAS As ButtonItem
    Friend WithEvents btnStampa_TSECOBONUS As ButtonItem
    Friend WithEvents btnStampa_COMPENSI As ButtonItem
    Friend WithEvents btnStampa_COMPENSI2 As ButtonItem
    Friend WithEvents btnInvolucro_CalcoloAggettiAutomatico As ButtonItem
    Friend WithEvents btnInvolucro_ImportaExcel As ButtonItem
    Friend WithEvents btnInvolucro_Disegna_BonusFiscali As ButtonItem
    Friend WithEvents btnCalcolo_SuperBonus_SF As ButtonItem
    Friend WithEvents btnCalcolo_SuperBonus_Regionale As ButtonItem
    Friend WithEvents btnCalcolo_SuperBonus_IN As ButtonItem
    Friend WithEvents btnConfronta_RisultatiSuperBonus As ButtonItem
    Friend WithEvents btnSuperBonus_ContributoRicostruzione As ButtonItem
    Friend WithEvents btnSuperBonus_SupOsservatorioAdE As ButtonItem
    Friend WithEvents btnStrutture_Rel_Rename As ButtonItem
    Friend WithEvents btnClimaH_Comprimi As ButtonItem
    Friend WithEvents btnClimaW_Comprimi As ButtonItem
    Friend WithEvents btnClimaC_Comprimi As ButtonItem
    Friend WithEvents btnInvolucro_EsportaDisegno_gbXML As ButtonItem
    Friend WithEvents btnStampa_AnnuncioImmobiliare As ButtonItem
    Friend WithEvents ctrHOME_Stampa2 As ctrHOME_Stampa
    ''' <summary>
    ''' Without WithEvents, no Handles clause can reference this control; events on it must be wired
    ''' with AddHandler.
    ''' </summary>
    Friend ctrHOME_datiGenerali1 As ctrHOME_DatiGenerali
    ''' <summary>
    ''' Plain Private field, so its click and other events can only be hooked with AddHandler.
    ''' </summary>
    Private btnConfronta_Normalizza As DevComponents.DotNetBar.ButtonItem
    Private saltaPreformCENED As Boolean
    Private usaAnagraficheFakeCENED As Boolean
    ''' <summary>
    ''' Being a False constant, any If SCRIVI_TIMING block is dead code, and turning it on needs a
    ''' rebuild.
    ''' </summary>
    Private Const SCRIVI_TIMING As Boolean = False
    ''' <summary>
    ''' Holds the Greek eta character, so the source file must stay saved in an encoding that
    ''' preserves it.
    ''' </summary>
    Private Const pCarEta As String = "η"
    ''' <summary>
    ''' Constants are inlined where they are used, so changing this value needs a rebuild of every
    ''' user.
    ''' </summary>
    Private Const cWidthWizard As Integer = 450
    Private Const nrUIRisultati As Integer = 10
    Private btnInvolucro_Disegno_checked As Boolean
    Private pStoria As String
    Private pSospendiStat As Boolean
    Private pInShutDown As Boolean
    Private cambioTABchiamato As Boolean
    Private TABAttuale As RibbonTabItem
    ''' <summary>
    ''' A nullable Boolean with three states, where Nothing means no choice has been recorded yet,
    ''' as distinct from True or False.
    ''' </summary>
    Private pInvolucroGraficoScelto As Boolean?
    Private pAutosave As Boolean
    Private pInterrompiAutosaveTemporaneamente As Boolean
    Private pScattaWizard As Boolean
    ''' <summary>
    ''' Starts as Nothing, so it must be created before Add or a loop over it, or those calls throw
    ''' a NullReferenceException.
    ''' </summary>
    Private lista_CertificazioniCalcolate_2016 As List(Of String)
    ''' <summary>
    ''' The row and column counters for both grids start at zero.
    ''' </summary>
    Private NRiga_GridCalcolo As Integer
    Private NColonne_GridCalcolo As Integer
    Private NRiga_Grid90 As Integer
    Private NColonne_Grid90 As Integer
    ''' <summary>
    ''' Qualified for the same reason as PanelAPE, because WebControls also defines Label.
    ''' </summary>
    Private LabelWizardGrande As System.Windows.Forms.Label
    Private pMiniCorsoVisto As Boolean
    Private pDatiGeneraliSalvati As Boolean
    Private pCalcolato As Boolean
    Private pVerificato As Boolean
    Private pStampato As Boolean
    Private pStampatoACE As Boolean
    Private pterminato As Boolean
    ''' <summary>
    ''' Starts at the E_STATO value 0 until assigned.
    ''' </summary>
    Private p_Stato As E_STATO
    Private pFileConEstensione_CerX As Boolean
    Private pBonusFiscali As Boolean
    Private pSoloPDC As Boolean
    Private pAvviatoSuperbonus As Boolean
    Private pDiagnosi As Boolean
    Private pDiagnosiDinamica As Boolean
    Private pWizardone As Boolean
    Private pAzioneDifferita As e_azione_differita
    Private pAzioneDifferita_file As String
    Private forzaDiagnosiCompensi As Boolean
    Private pImportato As Boolean
    Private datiRipristino As clCollezioneRipristino
    Private pAvvioProblema As String
    ''' <summary>
    ''' Fully qualified like the Panel, Label and Timer fields, which pins the Windows Forms type.
    ''' </summary>
    Private pTooltip1 As System.Windows.Forms.ToolTip
    Private pTabOrdered As RibbonTabItem()
    ''' <summary>
    ''' Both stopwatches start as Nothing, so calling Start or reading Elapsed before one is created
    ''' throws a NullReferenceException.
    ''' </summary>
    Private pTempoTrascorso As Stopwatch
    Private pTempoTrascorsoTab As Stopwatch
    ''' <summary>
    ''' Unlike the BiOraria button below it, this control can use Handles clauses.
    ''' </summary>
    Friend WithEvents ctrBollette1 As ctrCentraliBollette
    Private btnBollette_BiOraria As ButtonItem
    Private pCreaSelfService As Boolean
    Private frmHelpSelfService As TERMOLOG.Strumenti.frmFAQnew
    Private pMinutiPerTicketRapidi As Integer
    ''' <summary>
    ''' The field pMinutiPerTicketRapidi starts at 0, while this constant is fixed at 15.
    ''' </summary>
    Private Const cMinutiUpdateTicketRapidi As Integer = 15
End Class
