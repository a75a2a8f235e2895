' Declares the form's designer-held controls, exposed with events, and the private fields that
' hold its state, as one part of a partial class built on RensaTra.LogicalForm; no logic runs
' here.
Imports Termolog.frm_SchedulesDati
Imports RensaTra
Imports System.Xml.Serialization
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Windows.Forms.Tools
Imports System.Math
Imports Termolog.Archivi
Imports System.ComponentModel
Imports DevComponents
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend WithEvents fields let Handles clauses in the class bind to these controls, and
    ''' assigning a new instance to one moves those handlers onto it.
    ''' </summary>
    Friend WithEvents txtRo_e_b As TextBox
    Friend WithEvents txtTau_e_b As TextBox
    Friend WithEvents pnlLinkOpzioni As Panel
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents pnlLinkApertura As Panel
    Friend WithEvents pnlLinkCoefficenti As Panel
    Friend WithEvents llApertura As LinkLabel
    Friend WithEvents llCoefficienti As LinkLabel
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents pnlCalcoloDinamico As Panel
    Friend WithEvents btnScheduleModifica As ToolStripButton
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents pnlRiempimento As Panel
    Friend WithEvents CtrDocs1 As Archivi.ctrDocs
    Friend WithEvents ctrFinestreEstivo1 As ctrFinestreEstivo
    Friend WithEvents ctrFinestreAssociazioni1 As ctrFinestreAssociazioni

    Private shadow As TERMOLOG.Strumenti.DropShadow
    Private SuperTooltip As DevComponents.DotNetBar.SuperTooltip
    ''' <summary>
    ''' These flags start as False and the selection index as 0 until they are assigned.
    ''' </summary>
    Private pEsci As Boolean
    Private primoSecondo As Boolean
    Private panelComputoVisible As Boolean
    Private panelCAMVisible As Boolean
    Private pLastSelection As Integer
    ''' <summary>
    ''' These grids and labels are declared without WithEvents, so they can only get event handlers
    ''' through AddHandler, not Handles clauses.
    ''' </summary>
    Private pGrigliaPanesLarghezze As Syncfusion.Windows.Forms.Grid.GridControl
    Private pGrigliaPanesAltezze As Syncfusion.Windows.Forms.Grid.GridControl
    Private pLabelPanesLarghezze As System.Windows.Forms.Label
    Private pLabelPanesAltezze As System.Windows.Forms.Label
End Class
