' Declares the controls and fields of a ribbon-style main form: quick-navigation buttons, a
' navigation panel with its filter buttons and nested panels, a help item panel, a tooltip, a
' background worker and a timer. A few private fields hold form state alongside them. Each control
' is declared WithEvents, so a Handles clause on the class binds to its events, and assigning a
' new instance moves those handlers to it.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Metro
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi
Imports RensaTra.Utility_WS
Imports DevComponents.Instrumentation
Imports TERMOLOG.Archivi.DatiWeb
Imports Meta.Numerics.Matrices
Imports System.ComponentModel
Imports TERMOLOG.Archivi.UI
Imports BRALEREX.Viewer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.RibbonForm

    'Requisito del Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnDisegno_Estendi_videoTutorial As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnQuick_Precedente As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnQuick_Next As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnQuick_Elenco As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not touch these controls; ProgressChanged
    ''' and RunWorkerCompleted come back on the UI thread when the worker is started from it.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ItemPanelHelp As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents LabelItem3 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemPanelNav As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents PanelNavMain As Panel
    Friend WithEvents PanelNavTop As Panel
    Friend WithEvents btnNavClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ItemPanel1 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents ButtonX3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNavAZ As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX9 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX8 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX7 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX6 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX5 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNavFiltro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnFiltro_Tutti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFiltro_Nessuno As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFiltro_Inverti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonX10 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelNavFilters As Panel
    Friend WithEvents PanelNavTopTop As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer4 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer8 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer9 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer10 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer11 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer12 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer13 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer14 As DevComponents.DotNetBar.ItemContainer
    ''' <summary>
    ''' A single ToolTip component can hold the tip text for any number of controls, keyed by
    ''' control.
    ''' </summary>
    Friend WithEvents ToolTip1 As ToolTip

    ''' <summary>
    ''' Starts as False until assigned.
    ''' </summary>
    Private pCreaSelfService As Boolean
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler may update controls
    ''' directly; Interval is in milliseconds.
    ''' </summary>
    Friend WithEvents TimerTicketRapidi As System.Windows.Forms.Timer
    ''' <summary>
    ''' Starts at 0 until assigned, separate from the constant below.
    ''' </summary>
    Private pMinutiPerTicketRapidi As Integer
    ''' <summary>
    ''' Being Const, the 15 is compiled into every use, so changing it needs a rebuild.
    ''' </summary>
    Private Const cMinutiUpdateTicketRapidi As Integer = 15
    ''' <summary>
    ''' Starts at 0.0 until assigned.
    ''' </summary>
    Private pLastModifica As Double
End Class
