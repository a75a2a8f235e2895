' Holds part of the state of the main ribbon form of the accounting module. It declares mode
' flags, a refresh interval, and panels for buildings, generators, vectors and empty seasons. It
' also declares a timer for quick tickets, a background worker, and status-strip controls for
' messages and progress. Every member here is only declared; this part of the class shows no logic
' that links them.
Imports System
Imports System.Data.SqlClient
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.CLS_LISTINO
Imports TERMOLOG.Archivi.CLS_PREVENTIVO
Imports TERMOLOG.Archivi.CLS_Centrale
Imports TERMOLOG.Archivi.CLS_UTENTE
Imports TERMOLOG.Archivi.CLS_SCHEDA_DETTAGLIO
Imports TERMOLOG.Archivi.CLS_TERMOREGOLAZIONE
Imports TERMOLOG.Archivi.CLS_ACS
Imports TERMOLOG.Archivi.CLS_IMPIANTO
Imports TERMOLOG.Archivi.CLS_CONDOMINIO
Imports TERMOLOG.Archivi.CLS_CONDOMINIO.CLS_LOCALE
Imports TERMOLOG.Archivi.CLS_IMPIANTO.CLS_APPARECCHIO
Imports TERMOLOG.Archivi.CLS_Impianto.CLS_CIRCUITO
Imports TERMOLOG.Archivi.CLS_SCADENZARIO
Imports TERMOLOG.Archivi.CLS_TABELLE_DECODIFICA
Imports TERMOLOG.Archivi.CLS_CONTABILIZZAZIONE.CLS_Vettore
Imports TERMOLOG.Archivi.CLS_CONTABILIZZAZIONE.CLS_Stagione
Imports TERMOLOG.Archivi.CLS_CONTABILIZZAZIONE.CLS_TERMOREGOLAZIONE_DistribuzioneH
Imports TERMOLOG.Archivi.CLS_CONTABILIZZAZIONE

Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports DevComponents.DotNetBar.BaseBarSecurity

Imports TERMOLOG.Impianti.CLS_BASE
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Charting
Imports DevComponents.DotNetBar.Super

Imports TERMOLOG.Strumenti.NET
Imports Syncfusion.GridHelperClasses
Imports System.Web.Services 'x ws SITO 23-02-2011
Imports TERMOLOG.Archivi.CLS_Contabilizzazione.CLS_Stagione_TESTO
Imports TERMOLOG.Archivi.CLS_CONTABILIZZAZIONE.CLS_Termoregolazione
Imports TERMOLOG.Impianti
Imports TERMOLOG.Moduli

Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Variabili"
    ''' <summary>
    ''' Until assigned, VB gives these Boolean flags the value False and pnumProve the value 0, so
    ''' any check made before setup sees the non-demo, no-trial state.
    ''' </summary>
    Private pVersioneDEMO As Boolean
    Private pnumProve As Integer
    Private pProvaSb As Boolean
    Private pWizardone As Boolean
    Private pImportaTRM As Boolean

    Private pCreaSelfService As Boolean 'x creare files ZIP dei wizardzzzz (26-11-2021)

#Region "Varie"
#End Region

#End Region

#Region "Form"

#Region "Timer ticket rapidi"
    '-------------------------------------------
    '--- Controlli x Timer dei Ticket Rapidi
    '-------------------------------------------
    Friend WithEvents TimerTicketRapidi As System.Windows.Forms.Timer

    '-----------------------
    ' Worker Background per Help
    '----------------------------

#End Region

#End Region




#Region "Worker per recupero app"
    ''' <summary>
    ''' WithEvents lets handlers bind to the worker's DoWork and RunWorkerCompleted events through
    ''' Handles clauses. DoWork runs off the UI thread, so form controls should be updated only from
    ''' ProgressChanged or RunWorkerCompleted.
    ''' </summary>
    Friend WithEvents BackgroundWorkerAbi As System.ComponentModel.BackgroundWorker
#End Region

    ''' <summary>
    ''' These panels are plain Private fields with no WithEvents, so Handles clauses cannot bind to
    ''' them. They stay Nothing until created and added to the form.
    ''' </summary>
    Private PanelStagioniVuote As Panel

    Private PanelContabilizzazione_Edificio As Panel
    Private PanelContabilizzazione_Generatori As Panel
    Private PanelContabilizzazione_Vettori As Panel

    '---------------------------------------------
    '--- Minuti per aggiornare i Ticket Rapidi
    '---------------------------------------------
    Private pMinutiPerTicketRapidi As Integer
#Const cVERSIONE_CON_ATTIVAZIONE_CONTABILIZZAZIONE = True ':cVB_Express di default è sempre con licenza
    ''' <summary>
    ''' A Windows Forms Timer measures Interval in milliseconds. If this value feeds such a timer,
    ''' 15 minutes becomes 15 * 60 * 1000 = 900000.
    ''' </summary>
    Private Const cMinutiUpdateTicketRapidi As Integer = 15

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents GalleryContainer2 As DevComponents.DotNetBar.GalleryContainer
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents GalleryContainer3 As DevComponents.DotNetBar.GalleryContainer
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    ''' <summary>
    ''' lblStatus and ProgressBar sit inside this strip. A ToolStripProgressBar defaults to a range
    ''' of 0 to 100 unless Minimum and Maximum are changed.
    ''' </summary>
    Friend WithEvents StatusStrip1 As Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblStatus As Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar As Windows.Forms.ToolStripProgressBar
End Class
End Namespace
