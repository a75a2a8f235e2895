' Declares the fields of a partial ribbon form: ribbon tabs and buttons for printing, exporting to
' DOC, PDF, IFC and XLS, importing and comparing results, plus a bills tree, two background
' workers, eleven bill-entry controls, a signature and inventory control, and a set of private
' state flags and values. It also declares three public events that the form raises toward its
' subscribers.
Imports Termolog.Archivi
Imports Termolog.Archivi.DIAGNOSI
Imports Termolog.Strumenti
Imports Termolog.ArchiviUI
Imports System.ComponentModel
Imports Termolog.ArchiviUI.UI
Imports Termolog.XCAD2D
Imports Termolog.LogicalTool
Imports Termolog.ArchiviUI.Akros
Imports Termolog.Solare
Imports Termolog.Archivi.Edificio

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDiagnosi
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Designer container for non-visual components. Like every field here, it starts as Nothing
    ''' until it is assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach through Handles clauses. Assigning a new object to the field
    ''' moves those handlers to the new object automatically.
    ''' </summary>
    Friend WithEvents btnStampa_Elimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnStampa_Stampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnStampa_Opzioni As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents TAB_Stampa As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents CtrHOME_Stampa1 As ctrHOME_Stampa
    Friend WithEvents btnStampa_Relazione As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonPanelFinta As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents TAB_Finta As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents btnBollette_Importa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnZone_Importa As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Each worker runs DoWork on a thread-pool thread, so controls must not be touched there. When
    ''' a worker is started from the UI thread, ProgressChanged and RunWorkerCompleted are raised on
    ''' that thread.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents SplitContainerBollette As System.Windows.Forms.SplitContainer
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents btnBollette_BiOraria As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents btnDiagnosi_Combu As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' The two tooltip providers come from different control libraries. Each one only affects the
    ''' controls registered with it.
    ''' </summary>
    Friend WithEvents SuperToolTip2 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents btnFirma_importa As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnDiagnosi_Dettagli As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnStampa_3D As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnStampa_Esporta_DOC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnStampa_Esporta_PDF As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDiagnosi_EsportaIFC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDiagnosi_EsportaXLS As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnConfronta_Risultati As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnConfronta_EsportaRelx As DevComponents.DotNetBar.ButtonItem

#Region "Variables"

    ''' <summary>
    ''' Until assigned, these object fields are Nothing and the Boolean flags are False.
    ''' </summary>
    Private pStileDestra As DevComponents.DotNetBar.ElementStyle
    Private combuUsati As clCollezioneCombustibili
    Private pDiagnosi As clDiagnosi


    Private pConIni As Boolean
    Private pOLDTAB As DevComponents.DotNetBar.RibbonTabItem
    Private pDemo As Boolean

    ''' <summary>
    ''' Interior and exterior each get a Boolean switch plus before and after efficiency values.
    ''' Until set, the Doubles are 0.0 and the Integers are 0.
    ''' </summary>
    Private relamping_interno As Boolean
    Private relamping_eff_interno_prima As Double
    Private relamping_eff_interno_dopo As Double
    Private relamping_esterno As Boolean
    Private relamping_eff_esterno_prima As Double
    Private relamping_eff_esterno_dopo As Double
    Private relamping_controllo As Integer
    Private relamping_luceArtificiale As Integer
    Private HoRelamping As Boolean

    ' Parametri calcolo 2013

    ' Parametri semplificazione

    ' Parametri temporanei

    Friend WithEvents CtrBolletteGas As ctrBollette
    Friend WithEvents CtrBolletteBiomassaSol As ctrBollette
    Friend WithEvents CtrBolletteEl As ctrBollette
    Friend WithEvents CtrBolletteGasolio As ctrBollette
    Friend WithEvents CtrBolletteGPL As ctrBollette
    Friend WithEvents CtrBolletteOlio As ctrBollette
    Friend WithEvents CtrBolletteTelerisc As ctrBollette
    Friend WithEvents CtrBolletteCarbone As ctrBollette
    Friend WithEvents CtrBolletteBiomassaLiq As ctrBollette
    Friend WithEvents CtrBolletteRifiuti As ctrBollette
    Friend WithEvents CtrBolletteTeleraff As ctrBollette
    Friend WithEvents CtrInventario1 As ctrInventarioEnergetico
    Friend WithEvents ctrFirma1 As ctrFirma
    ''' <summary>
    ''' Without WithEvents, Handles clauses cannot target this field. Its events need AddHandler,
    ''' and reassigning the field does not move any handlers.
    ''' </summary>
    Friend ctrStatus1 As ctrStepProgress
#End Region
#Region "Eventi"

    ''' <summary>
    ''' The delegate types are declared outside this class. RaiseEvent does nothing when no handler
    ''' is attached, so raising these events never fails for lack of a subscriber.
    ''' </summary>
    Public Event richiediStampa As richiediStampaEventHandler
    Public Event esportaIFC As esportaIFCEventHandler
    Public Event avviaCompensi As avviaCompensiEventHandler

#End Region

#Region "Object properties"

    ''' <summary>
    ''' Holds the current project reference. It is Nothing until assigned, so code reading it must
    ''' handle that case.
    ''' </summary>
    Private pProgettoCorrente As clProgetto

#End Region

#Region "Form events"

    ''' <summary>
    ''' Starts as False when the form is created.
    ''' </summary>
    Private finito As Boolean

#End Region

End Class
