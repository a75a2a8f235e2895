' Declares the state and controls of a ribbon-style main form. The private fields hold the current
' project, the building, the calculation results, a mode value and flags for demo, modified and
' autosave state. The Friend WithEvents fields reference ribbon bars, buttons, panels, custom
' input controls, a timer and background workers. The class is Partial and marked
' DesignerGenerated, so its other parts compile into this same type. Nothing here executes, and
' every field starts at its type's default (Nothing, False or 0) until assigned. The imports of
' classes such as clGlobal bring their shared members into scope unqualified.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar
Imports RensaTra

Imports DevComponents.DotNetBar.Metro
Imports System.Threading
Imports System.ComponentModel
Imports DevComponents.DotNetBar.Controls

Imports TERMOLOG.CanneFumarie.cl_protocollo
Imports TERMOLOG.CanneFumarie.clGlobalMethod
Imports TERMOLOG.CanneFumarie.clGlobal
Imports TERMOLOG.CanneFumarie.cl_selfservice
Imports TERMOLOG.Archivi.Circuiti
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Generatore
Imports TERMOLOG.Archivi.TipoDispositivo
Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.Archivi.clCliente
Imports TERMOLOG.Archivi.clStudio
Imports TERMOLOG.Archivi.clErrCalcolo
Imports TERMOLOG.Archivi.Ambiente
Imports TERMOLOG.wData
Imports TERMOLOG.Componenti.clJson
Imports TERMOLOG.CanneFumarie.clUtlity
Imports TERMOLOG.Archivi.NormaUNI


Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Class-level Dim fields are Private. This tab reference is Nothing until assigned, so reads
    ''' must allow for Nothing.
    ''' </summary>
    Dim lasttab As RibbonTabItem

    ''' <summary>
    ''' Declaring the type creates no list, so calling Add or For Each before a list is assigned
    ''' throws NullReferenceException.
    ''' </summary>
    Dim risultati As List(Of cl_calcola_risultati)

    'UI Component (Main Classes)
    Dim pEdificio As TERMOLOG.Archivi.Edificio.Edificio

    ''' <summary>
    ''' Holds the current project. It is Nothing by default, like the building reference above.
    ''' </summary>
    Dim pProgettoCorrente As clProgetto

    ''' <summary>
    ''' Boolean fields start False and Integer fields start at 0, so until they are set, the demo
    ''' flag is off and the demo trial count is zero.
    ''' </summary>
    Dim pVersioneDEMO As Boolean

    'Numero di prove della versione DEMO
    Dim pnumProve As Integer

    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Dim pProvaSb As Boolean

    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Dim pCreaSelfService As Boolean


    ''' <summary>
    ''' Assigning a new Timer to a WithEvents field moves any Handles-clause handlers from the old
    ''' instance to the new one. A Windows Forms Timer raises Tick on the UI thread, so Tick
    ''' handlers can touch controls directly.
    ''' </summary>
    Friend WithEvents TimerTicketRapidi As System.Windows.Forms.Timer

    ''' <summary>
    ''' The folder path is Nothing until assigned, so path or string calls on it before then fail.
    ''' </summary>
    Dim pFolderTemp As String

    ''' <summary>
    ''' An enum field starts at the member whose value is zero, or at zero itself if E_MODO defines
    ''' no such member.
    ''' </summary>
    Dim pModo As E_MODO

    'page selezionata
    Dim pTabSelezionata As DevComponents.DotNetBar.RibbonTabItem

    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Dim pModificato As Boolean

    ''' <summary>
    ''' A BackgroundWorker raises DoWork on a thread-pool thread, so controls must not be touched
    ''' there. ProgressChanged and RunWorkerCompleted come back on the UI thread when RunWorkerAsync
    ''' is called from it.
    ''' </summary>
    Friend WithEvents BackgroundWorkerAbi As BackgroundWorker

    ''' <summary>
    ''' The three autosave-related fields start as False, False and 0.
    ''' </summary>
    Dim pInterrompiAutosaveTemporaneamente As Boolean
    Dim pAutosave As Boolean
    Dim pMinutiPerTicketRapidi As Integer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the assembly. WithEvents lets
    ''' handlers bind to them with Handles clauses.
    ''' </summary>
    Friend WithEvents RibbonBarStampa_Strumenti As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnStampa_Salva As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnStampa_Elimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnStampa_Stampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnStampa_Opzioni As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelAria As System.Windows.Forms.Panel
    ''' <summary>
    ''' These custom control types are used as declared. Their behaviour lives in their own classes.
    ''' </summary>
    Friend WithEvents CtrDatiAmbiente1 As ctrDatiAmbiente
    Friend WithEvents CtrGeneratoreSingolo1 As ctrGeneratoreSingolo
    Friend WithEvents CtrCanaleFumo1 As ctrCanale
    Friend WithEvents CtrCamino1 As ctrCamino
    Friend WithEvents PanelComignolo As System.Windows.Forms.Panel
    Friend WithEvents CtrComignolo1 As ctrComignolo
    Friend WithEvents RibbonBarDatiGenerali_Generatori As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnGeneratori_Nuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnGeneratori_Duplica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnGeneratori_Elimina As DevComponents.DotNetBar.ButtonItem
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
    Friend WithEvents CtrGeneratoreCamino1 As ctrGeneratoreCamino
    Friend WithEvents ItemContainer5 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents GalleryContainer2 As DevComponents.DotNetBar.GalleryContainer
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Calling RunWorkerAsync again while a worker is still busy throws InvalidOperationException.
    ''' Each of the workers declared here follows the same threading rule as BackgroundWorkerAbi.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnQuick2Autosave As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnQuickDatiStudio As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' A SwitchButtonItem is an on/off switch, unlike the plain ButtonItem declared just above it.
    ''' </summary>
    Friend WithEvents btnQuickAutosave As DevComponents.DotNetBar.SwitchButtonItem
    Friend WithEvents ItemPanelHelp As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents RibbonPanel2 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents TABCalcolo As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents PanelCalcolo As System.Windows.Forms.Panel
    Friend WithEvents BackgroundWorker3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents RibbonBar_Pratica_Archivio As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents butAnagrafica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivio_Generatori As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarCalcolo_Strumenti As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnCalcolo_Calcola As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Esporta As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarStampa_Relazioni As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnStampa_RelazioneTecnica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivio_Canali As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSuperTab_VideoCORSO As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSuperTab_Note As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem3 As DevComponents.DotNetBar.LabelItem
    ''' <summary>
    ''' This is the last control reference in the declaration list.
    ''' </summary>
    Friend WithEvents btnSuperTab_Licenza As DevComponents.DotNetBar.ButtonItem
End Class
End Namespace
