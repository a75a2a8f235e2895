' Declares the designer-held fields of a Windows Forms user control: panels, DotNetBar button and
' label items, a chart, text boxes with a lock, a Syncfusion grid, a parameterless change event
' and a few private state fields. The rest of the partial class supplies the logic that uses them.
Imports LOGICAL.Archivio
Imports LOGICAL.Strumenti
Imports LOGICAL.ArchivioBase
Imports LOGICAL.ControlliBase
Imports LOGICAL.Computi
Imports LOGICAL.Core


Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Servizi
Imports TERMOLOG.Servizi.Facilities.Moduli.Utility


Imports RensaTra.Controlli

Imports Syncfusion.GridHelperClasses.Windows
Imports System.ComponentModel

Imports System.Runtime.InteropServices


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Fields declared WithEvents let Handles clauses elsewhere in the partial class bind to their
    ''' events, and assigning a new control to one rewires those handlers automatically.
    ''' </summary>
    Friend WithEvents PaneltxtCc As Panel
    Friend WithEvents LabelItemFredda As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnPU_NuovaFredda As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPU_EliminaFredda As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItemCalda As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainerFredda As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainerCalda As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btnPU_NuovaCalda As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPU_EliminaCalda As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents butPU_CreazioneRapida As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents CtrChartPU As TERMOLOG.Strumenti.Chart.ctrChartJS
    Friend WithEvents PanelRISC_PotenzeCalcolo As Panel
    Friend WithEvents PanelPotenzaSemplificato As Panel
    Friend WithEvents Label36 As Label
    Friend WithEvents txtPsempl As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtCOPRiscsempl As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label37 As Label
    Friend WithEvents chkSemplificatoLock As RensaTra.Controlli.LogicalLock
    Friend WithEvents grid14825 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents lblTipCalcolo14825 As Label
    ''' <summary>
    ''' The event passes no arguments, so each subscriber must read whatever changed back from the
    ''' control itself.
    ''' </summary>
    Public Event Energia_Cambiata As Energia_CambiataEventHandler
    Public Delegate Sub Energia_CambiataEventHandler()

    ''' <summary>
    ''' Not declared WithEvents, so none of its events can be bound through Handles clauses.
    ''' </summary>
    Private SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Private pModificato As Boolean 'per accorgersi se sono in modifica e rendere piu rapida la validazione


    'per notificare le modifiche su ENERGIA

#Region "variabili e property"

    ''' <summary>
    ''' A public field with no property wrapper: any caller can replace it, and nothing here is
    ''' notified when that happens.
    ''' </summary>
    Public istanzaGeneratore As clPompaDiCalore

    ''' <summary>
    ''' Until it is assigned, this holds the enum member whose value is zero.
    ''' </summary>
    Private graficoMostrato As E_TIPO_GRAFICO

    ''' <summary>
    ''' Stays Nothing until it is first assigned, so code that reads it must check for Nothing.
    ''' </summary>
    Private lastActiveGrid As Syncfusion.Windows.Forms.Grid.GridControl

#End Region
End Class
