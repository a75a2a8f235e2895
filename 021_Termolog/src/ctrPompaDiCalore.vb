' Declares the fields of a Windows Forms user control whose class is split across partial files:
' labels, text and tip boxes, a lock control, panels, toolbar button items, a Syncfusion grid, a
' tooltip and three chart controls. It also holds private state: a modified flag, the current
' project, a building, the chart being shown and the last active grid, plus two public generator
' instances. Only declarations appear here, so each field keeps its default value until other code
' of the class assigns it.
Imports TERMOLOG.Archivi

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' Because this field is declared WithEvents, handlers elsewhere in the class can bind to it
    ''' with Handles clauses, as with every WithEvents field here.
    ''' </summary>
    Friend WithEvents tipCaricoMinimoMod As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtCaricoMinimoMod As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PaneltxtCc As System.Windows.Forms.Panel
    Friend WithEvents ItemContainerFredda As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItemFredda As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnPU_NuovaFredda As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPU_EliminaFredda As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainerCalda As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItemCalda As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnPU_NuovaCalda As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPU_EliminaCalda As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents butPU_CreazioneRapida As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelRISC_PotenzeCalcolo As System.Windows.Forms.Panel
    Friend WithEvents PanelPotenzaSemplificato As System.Windows.Forms.Panel
    Friend WithEvents txtCOPRiscsempl As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtPsempl As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents chkSemplificatoLock As RensaTra.Controlli.LogicalLock
    Friend WithEvents PanelUTA As System.Windows.Forms.Panel
    Friend WithEvents grid14825 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents lblTipCalcolo14825 As System.Windows.Forms.Label

#Region "Events"
#End Region

    Private SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    ''' <summary>
    ''' Unlike CtrChartEER, this field and CtrChartPU lack WithEvents, so no Handles clause can bind
    ''' to their events, and any handler must be attached with AddHandler.
    ''' </summary>
    Friend CtrChartCOPGUE As TERMOLOG.Strumenti.Chart.ctrChartJS
    Friend CtrChartPU As TERMOLOG.Strumenti.Chart.ctrChartJS
    Friend WithEvents CtrChartEER As TERMOLOG.Strumenti.Chart.ctrChartJS

#Region "Properties"
    Private pModificato As Boolean

    ''' <summary>
    ''' A class-level Dim is Private, like the fields around it.
    ''' </summary>
    Dim pProgettoCorrente As clProgetto

    Private pEdificio As Archivi.Edificio.Edificio

    Public istanzaGeneratore As Archivi.clPompaDiCalore
    ''' <summary>
    ''' This has the same type as istanzaGeneratore, and both are Public, so code outside the
    ''' control can read or replace either one.
    ''' </summary>
    Public istanzaGeneratoreRev As Archivi.clPompaDiCalore
    Private graficoMostrato As E_TIPO_GRAFICO
    Private lastActiveGrid As Syncfusion.Windows.Forms.Grid.GridControl

#End Region

End Class
