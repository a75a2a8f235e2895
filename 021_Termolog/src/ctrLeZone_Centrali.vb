' Declares the state of a Windows Forms user control built with DotNetBar: child editor controls
' and filter buttons, text styles, flags, the current project and building, and the events the
' control exposes. Most child controls are declared WithEvents so handler methods can attach to
' their events through Handles clauses. The public events use named delegate types, so each
' subscriber must match that delegate's signature.
Imports DevComponents.DotNetBar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrLeZone_Centrali
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes Visual Basic detach the handlers from the old instance and attach them to
    ''' the new one whenever a field is assigned.
    ''' </summary>
    Friend WithEvents btnFiltro_H As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFiltro_HW As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFiltro_W As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFiltro_C As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFiltro_HC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFiltro_HCW As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SplitContainer1 As SplitContainer

    ''' <summary>
    ''' An auto-implemented property with no initializer, so it reads False until a caller sets it.
    ''' </summary>
    Public Property Fast As Boolean

    ''' <summary>
    ''' The seven codes are one character each and all differ from one another, so a comparison
    ''' against any one of them picks out a single kind.
    ''' </summary>
    Private Const NODO_CENTRALE As String = "C"
    Private Const NODO_ACCUMULO As String = "A"
    Private Const NODO_UTA As String = "U"
    Private Const NODO_PANNELLI As String = "P"
    Private Const NODO_TERMICO As String = "T"
    Private Const NODO_FOTOVOLTAICO As String = "F"
    Private Const NODO_MINIEOLICO As String = "E"

    ''' <summary>
    ''' Because it is typed Object, it can hold any control, but its members can only be reached
    ''' through a cast or late binding.
    ''' </summary>
    Private controlloDelgeneratore As Object

    Private pStileBoldConBordo As DevComponents.DotNetBar.ElementStyle

    Private pStileBoldSenzaBordo As DevComponents.DotNetBar.ElementStyle

    Private pStileSenzabold As DevComponents.DotNetBar.ElementStyle

    Private pSoloRaffrescamento As Boolean

    Private pGeneratori As Archivi.Elementi.clCollezioneGeneratori

    Private AntiLoop As Boolean

    Private pIdSelezionato As Integer

    Private pEsci As Boolean

    Private owner As Windows.Forms.Form

    Private pEdificio As Archivi.Edificio.Edificio

    ''' <summary>
    ''' It has no access modifier, so it is Public, like any property declared in a class.
    ''' </summary>
    Property ProgettoCorrente As Archivi.clProgetto

    ''' <summary>
    ''' Only the declaring class can raise these events with RaiseEvent; subscribers can only add or
    ''' remove handlers.
    ''' </summary>
    Public Event Registra As RegistraEventHandler
    Public Event Annulla As AnnullaEventHandler

    Public Event Selezionata_Cambiata As Selezionata_CambiataEventHandler

    Public Event ProgettaFotovoltaico As ProgettaFotovoltaicoEventHandler
    Public Event ProgettaSolare As ProgettaSolareEventHandler
    Public Event EliminaGeneratore As EliminaGeneratoreEventHandler
    Public Event DuplicaGeneratore As DuplicaGeneratoreEventHandler
    Public Event CopiaGeneratore As CopiaGeneratoreEventHandler
    Public Event SuGeneratore As SuGeneratoreEventHandler
    Public Event GiuGeneratore As GiuGeneratoreEventHandler

    Public Event Selezionato_ACCUMULO As Selezionato_ACCUMULOEventHandler
    Public Event Selezionato_PannelloFoto As Selezionato_PannelloFotoEventHandler
    Public Event Selezionato_MiniEolico As Selezionato_MiniEolicoEventHandler
    Public Event Selezionato_PannelloTermico As Selezionato_PannelloTermicoEventHandler
    Public Event Selezionata_Centrale As Selezionata_CentraleEventHandler
    Public Event Selezionata_UTA As Selezionata_UTAEventHandler
    Public Event Selezionato_Generatore As Selezionato_GeneratoreEventHandler
    Public Event Selezionata_Bolletta As Selezionata_BollettaEventHandler

    ''' <summary>
    ''' This public field starts at 0, and writing to it raises no event.
    ''' </summary>
    Public IdGeneratoreSelezionato As Integer

    Public Event NuovaCentrale As NuovaCentraleEventHandler

    ''' <summary>
    ''' These editor controls are WithEvents too, so their events can also be handled here through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents ctrInventario1 As ctrInventarioEnergetico

    Friend WithEvents ctrSolareFoto1 As ctrIntervento_SolareFotovoltaico

    Friend WithEvents ctrSolareTermico1 As ctrIntervento_SolareTermico

    Friend WithEvents CtrIMPIANTO_UTA1 As ctrIMPIANTO_UTA

    Friend WithEvents CtrIMPIANTO_AccumuloRisc1 As ctrIMPIANTO_AccumuloRisc

    Friend WithEvents CtrGEN_MiniEolico1 As ctrGEN_MiniEolico

    Friend WithEvents CtrGEN_Elettrico1 As ctrGEN_Elettrico
    Friend WithEvents CtrGEN_Cogeneratori1 As ctrGEN_Cogeneratori
    Friend WithEvents CtrGEN_Teleriscaldamento1 As ctrGEN_Teleriscaldamento
    Friend WithEvents CtrGEN_Biomassa1 As ctrGEN_Biomassa
    Friend WithEvents CtrGEN_PompaCalore_ImpiantoCorrente1 As ctrGEN_PompaCalore_ImpiantoCorrente
    Friend WithEvents CtrGEN_PompaCalore_Raffrescamento As ctrGEN_PompaRaffrescamento
    Friend WithEvents CtrGEN_Combustione1 As ctrGEN_Combustione

    Friend WithEvents ctrBolletta As ctrBollette

    Public Event istanziaIG As istanziaIGEventHandler

End Class
