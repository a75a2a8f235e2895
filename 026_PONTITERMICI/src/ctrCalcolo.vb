' Declares the designer-managed part of the ctrCalcolo user control: its child controls, the
' public events it raises toward a host, and private fields of Meta.Numerics column vectors,
' hidden-lines print views, pens and a snap point. Dispose releases the designer component
' container before handing off to the base control.
Imports System.ComponentModel
Imports Meta.Numerics
Imports Meta.Numerics.Matrices
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Eyeshot.Labels
Imports System.Windows.Forms.DataVisualization.Charting
Imports AS2Geometria
Imports TERMOLOG.DataManagement
Imports TriangleNet4
Imports Syncfusion.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrCalcolo
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), not during
            ' finalization, when managed objects may already have been finalized.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PanelProgress As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ViewportLayout1 As devDept.Eyeshot.Model
    Friend WithEvents gridRis As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelRisultati As System.Windows.Forms.Panel

    ''' <summary>
    ''' Browsable(False) keeps this event out of the designer's property grid; Analizza lacks the
    ''' attribute, so it stays visible there.
    ''' </summary>
    <Browsable(False)>
    Public Event MostraErrori As MostraErroriEventHandler

    <Browsable(False)>
    Public Event CalcoloTerminato As CalcoloTerminatoEventHandler

    ''' <summary>
    ''' notifica il cambio di visualizzazione delle isoterme ad un oggetto esterno (form)
    ''' </summary>
    <Browsable(False)>
    Public Event CambiataVisualizzazione As CambiataVisualizzazioneEventHandler

    Public Event Analizza As AnalizzaEventHandler

    Private pTemp As ColumnVector
    Private pTempMuffa As ColumnVector
    Private pTemp1 As ColumnVector
    Private pTemp2 As ColumnVector
    Private pTemp3 As ColumnVector
    Private pTempDoppio As ColumnVector
    Private pEsci As Boolean
    Private pPercDiffSoluzioni As Double
    Private hdlView1 As MyHiddenLinesViewPrint
    Private hdlView2 As MyHiddenLinesViewPrint
    Private PenEdge As Pen
    Private PenSilho As Pen
    Private PenWire As Pen
    Private pStampaVettore As Boolean
    Private pPuntoSnap As devDept.Eyeshot.Entities.Point

End Class
