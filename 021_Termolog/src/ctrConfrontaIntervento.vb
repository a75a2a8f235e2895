' Declarations for a Windows Forms user control: designer-created child controls declared
' WithEvents, matching Prima and Dopo size values, references to the building, project, zone and
' scenario data it works on, and events it can raise to its host. Nothing here runs logic; the
' class's methods read and set these members.
Imports DevComponents.Editors
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Utility
Imports TERMOLOG.WordProcessor
Imports DevComponents.AdvTree
Imports TERMOLOG.Moduli
Imports TXTextControl
Imports TERMOLOG.Archivi.Certificazione.Scenario

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ctrConfrontaIntervento
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents LinkDeselezionaSchermature As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkSelezionaSchermature As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkDeselezionaChiusure As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkSelezionaChiusure As System.Windows.Forms.LinkLabel
    Friend WithEvents btnFinestraNormativaSel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFinestraNormativaTutte As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFinestraEcobonusSel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFinestraEcobonusTutte As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFinestraContoTermicoSel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFinestraContoTermicoTutte As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFinestraUtenteSel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFinestraUtenteTutte As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnFiltraUtilizzate As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelSchedulingTop As System.Windows.Forms.Panel
    Friend WithEvents cmbPrima As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbDopo As DevComponents.DotNetBar.Controls.ComboBoxEx
    ''' <summary>
    ''' Not declared WithEvents, so no Handles clause can bind to this control's events.
    ''' </summary>
    Public ctrScheduling1 As Termolog.Archivi.ctrScheduling

    ''' <summary>
    ''' Auto-property that stays Nothing until a caller assigns it.
    ''' </summary>
    Property GUIDScenario As String

    Public Event CambiatoTipoREN As CambiatoTipoRENEventHandler

    Private pEsci As Boolean

    Private pEdificio As Edificio

    Private pProgettoCorrente As clProgetto

    ''' <summary>
    ''' Three Prima values here and three matching Dopo values below; as public fields they start at
    ''' 0 and any caller can change them without notice.
    ''' </summary>
    Public SpessorePrima As Single
    Public LPrima As Single
    Public HPrima As Single
    Public SpessoreDopo As Single
    Public LDopo As Single
    Public HDopo As Single

    Private pZonaPerVentilazione As clZonaRiscaldata_11300
    Private pLocalePerVentilazioneDiZona As clLocale_11300
    Private pLambdaCappotto As Single

    Private pSostituzione As Sostituzione

    Private pModificato As Boolean
    Private pTipoREN As Scenario.E_TIPO_REN
    ''' <summary>
    ''' Dim at class level makes these Private; without WithEvents, their events need AddHandler.
    ''' </summary>
    Dim chkLimitatore As CheckBox
    Dim txtLimite As TextBox
    Public nascondiColoreSerramento As Boolean

    Private haDispTabellari As Integer
    Private pDiagnosi As Boolean
    Property Scenari As Scenari
    Property GruppiPresenti As List(Of String)
    ''' <summary>
    ''' RaiseEvent on an event with no attached handler does nothing.
    ''' </summary>
    Public Event PerformOK As PerformOKEventHandler
    Property daMappaInterattiva As Boolean
    Public Event CreanImpiantiFotovoltaici As CreanImpiantiFotovoltaiciEventHandler
    Private pSkipRen As Boolean
End Class
