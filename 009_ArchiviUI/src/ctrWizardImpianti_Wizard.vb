' Declares the designer side of a wizard user control: how it releases its components, the child
' controls it holds, and the events and state fields it exposes. Every child control is declared
' WithEvents, so methods can bind to their events with Handles clauses. The tab control, its tab
' pages and the two kinds of forward and back controls are plain references here; their layout and
' wiring are set up elsewhere.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clImpianto
Imports RensaTra.UtilsLogical
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrWizardImpianti_Wizard
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base Dispose run even if disposing the component container
        ' throws, so the control's own handle is still released.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), not from
            ' the finalizer path. The Nothing check covers the case where no component was ever
            ' added to the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PanelBottom As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelPallini As Panel
    Friend WithEvents CtrWizardImpianti_TipoCircuito1 As ArchiviUI.ctrWizardImpianti_TipoCircuito
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    ''' <summary>
    ''' Every TabPageAdv field below is declared on the same footing; nothing in this declaration
    ''' says which page is shown first or in what order.
    ''' </summary>
    Friend WithEvents TabControl1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPDC As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabSplit As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents PanelMain As Panel
    Friend WithEvents btnAvanti2 As ctrWizardPulsanteSimbolo
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnAvanti1 As Label
    Friend WithEvents btnIndietro1 As ctrWizardPulsanteSimbolo
    Friend WithEvents Panel3 As Panel
    Friend WithEvents btnIndietro2 As Label
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents TabTutaria As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabCamino As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabTermoConv As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabRadEl As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabAriaCalda As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabBiomassa As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabTelerisc As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabVuota As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents PanelScelta As Panel
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAggiungi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TabPDCGeo As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabBoiler As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabAcquaGas As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabAcquaPDC As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabVRFVRV As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabCogen As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabAriaP As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabSolT As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabSolV As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabIbridi As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabFrigo As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents PanelgAIa As Panel
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelImggAIa As Panel
    Friend WithEvents PanelTabcontrol As Panel
    Friend WithEvents PanelTabSopra As Panel

    ''' <summary>
    ''' RaiseEvent on any of these events does nothing when the host has attached no handler, so
    ''' callers need no null check.
    ''' </summary>
    Public Event Finito As FinitoEventHandler
    Public Event Cambiato As CambiatoEventHandler

    ''' <summary>
    ''' A class-level Dim is Private and not WithEvents, so Handles clauses cannot bind to this
    ''' tooltip's events.
    ''' </summary>
    Dim SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip


    ''' <summary>
    ''' This flag and pSoloPDC start as False until some code assigns them.
    ''' </summary>
    Dim pPerAPE As Boolean


    ''' <summary>
    ''' Being a Public field, the host can read or replace this object directly; it is Nothing until
    ''' something assigns it.
    ''' </summary>
    Public impianto As clWizardImpianti
    Public Event mostraSpot As mostraSpotEventHandler
    Public Event nascondiSpot As nascondiSpotEventHandler
    Dim pSoloPDC As Boolean
End Class
