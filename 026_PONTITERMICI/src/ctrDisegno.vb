' Declares the state of a Windows Forms user control: WithEvents menu and toolbar items, six
' events for the host to handle, and private drawing state built on Eyeshot entities. That state
' includes construction, reference and snap lines, point lists, pens, colours, public selection
' properties and two string stacks. Reference-type fields start as Nothing and numeric fields as
' zero until they are assigned.
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Archivi.Elementi

Imports devDept.Eyeshot.Translators
Imports System.ComponentModel
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot.Labels
Imports Syncfusion.Windows.Forms.Tools
Imports BRALEREX.DXF_Viewer
Imports TERMOLOG.Archivi
Imports Meta.Numerics.Analysis

Imports TERMOLOG.Strumenti
Imports BRALEREX.ArchiviUI
Imports TXTextControl


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these items, and assigning a new instance moves
    ''' those handlers over to it.
    ''' </summary>
    Friend WithEvents TagliaSratiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambiaMaterialeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TagliaStratiLungoUnSegmentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RipetiUltimoComandoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MoveToCentroidToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItemContainer8 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblLineeRif As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnVisibile_Rif As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLock_rif As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSel_Rif As DevComponents.DotNetBar.ButtonItem


#Region "Eventi"
    ''' <summary>
    ''' Subscribers attach with Handles or AddHandler, and a RaiseEvent with no subscribers does
    ''' nothing.
    ''' </summary>
    Public Event Calcola As CalcolaEventHandler
    Public Event CambiatoModo As CambiatoModoEventHandler
    Public Event InputTastiera As InputTastieraEventHandler
    Public Event ChiediOpzioni As ChiediOpzioniEventHandler


    Public Event Analizza As AnalizzaEventHandler
    Public Event InvalidaCalcolo As InvalidaCalcoloEventHandler

#End Region


    ''' <summary>
    ''' Both values are Single and start at 0.
    ''' </summary>
    Private p_xmm, p_ymm As Single
#Region "PRIVATE"




#Disable Warning BC42105
#Disable Warning BC42106
#Disable Warning BC42358
#Disable Warning BC42629
#Disable Warning BC42105
#Disable Warning BC42106
#Disable Warning BC42358
#Disable Warning BC42629


    ''' <summary>
    ''' The seven tab constants cover 0 to 6 with no repeats, so each one picks out a different tab
    ''' position.
    ''' </summary>
    Const TABSTRUTTURE As Integer = 6
    Const TABMateriali As Integer = 1
    Const TABDXFDWG As Integer = 2
    Const TABProprietà As Integer = 3
    Const TABLayers As Integer = 4
    Const TABColori As Integer = 5
    Const TABPonteTermico As Integer = 0

    Private pIdOpaca As Integer
    Private pAngoloOpaca As Single

    ''' <summary>
    ''' Like the other entity fields below, this stays Nothing until it is assigned, so any read
    ''' must allow for that.
    ''' </summary>
    Private pOpaca As Opaca
    Private pEntitàSelezionata As devDept.Eyeshot.Entities.Entity
    Private pLineaCostruzione As devDept.Eyeshot.Entities.Line
    Private pR1 As devDept.Eyeshot.Entities.Line
    Private pR2 As devDept.Eyeshot.Entities.Line
    Private pR3 As devDept.Eyeshot.Entities.Line
    Private pR4 As devDept.Eyeshot.Entities.Line

    Private pSnapHor As devDept.Eyeshot.Entities.Line
    Private pSnapVer As devDept.Eyeshot.Entities.Line

    Private pListaLettere As List(Of LeaderAndText) 'Lista delle lettere da ingrandire in un Block

    ''' <summary>
    ''' The 3D Eyeshot point list and the 2D point list have different element types, so points
    ''' cannot be moved from one to the other without conversion.
    ''' </summary>
    Private pListaPunti3D As List(Of devDept.Eyeshot.Entities.Point)
    Private pListaPunti2 As List(Of WW.Math.Point2D)

#End Region

#Disable Warning BC41006
#Disable Warning BC41006

#Enable Warning BC41006
#Enable Warning BC41006

#Enable Warning BC42105
#Enable Warning BC42106
#Enable Warning BC42358
#Enable Warning BC42629
#Enable Warning BC42105
#Enable Warning BC42106
#Enable Warning BC42358
#Enable Warning BC42629

    ''' <summary>
    ''' Dim at class level makes these fields Private, the same as the Private declarations around
    ''' them.
    ''' </summary>
    Dim pEsci As Boolean
    Dim pLastTooltip As String

    Private hdlView1 As MyHiddenLinesViewPrint
    Private hdlView2 As MyHiddenLinesViewPrint

    ''' <summary>
    ''' All three pens are declared on one line and start as Nothing.
    ''' </summary>
    Private PenEdge, PenSilho, PenWire As System.Drawing.Pen

    Dim pStampaVettore As Boolean
    Dim cColLambdaH As System.Drawing.Color
    Dim cColLambdaL As System.Drawing.Color
    Dim cColMuH As System.Drawing.Color
    Dim cColMuL As System.Drawing.Color
#Region "Eventi"

#End Region


    Private _pnomeDB As String


    Public Property MaterialeSelezionato As TERMOLOG.Archivi.Elementi.Materiale
    ''' <summary>
    ''' This auto-property starts as Nothing, so a caller must assign a list before it adds items to
    ''' it.
    ''' </summary>
    Public Property PoligoniSelezionati As List(Of PonteTermicoFEM_Poligono)
    Public Property Semitrasparenza As Single

    Public Property idSegmentoMisura As Integer

#Enable Warning BC42105
#Enable Warning BC42106
#Enable Warning BC42358
#Enable Warning BC42629
#Enable Warning BC42105
#Enable Warning BC42106
#Enable Warning BC42358
#Enable Warning BC42629

#Enable Warning BC41006
#Enable Warning BC41006


    Public Property Visualizza As E_COSA_VISUALIZZO
    ''' <summary>
    ''' Unlike Visualizza and Snap, which are auto-implemented properties, this state is a plain
    ''' private field.
    ''' </summary>
    Private _Stato As E_STATO
    Public Property Snap As E_SNAP

    Private pEditing, pLastEditing As E_EDITING
    Private p_xmid As System.Drawing.Point
    ''' <summary>
    ''' The array starts as Nothing and has no fixed size until it is assigned.
    ''' </summary>
    Private ppp() As Single
    Private fText As System.Drawing.Font
    ''' <summary>
    ''' Each of the two stacks returns the most recently pushed string first.
    ''' </summary>
    Private pUndoRedo As Stack(Of String)
    Private pUndoRedoShadow As Stack(Of String)

    ''' <summary>
    ''' Both lists hold PonteTermicoFEM_Punto items but are kept as separate lists.
    ''' </summary>
    Private pListaPunti As List(Of PonteTermicoFEM_Punto)
    Private pListaPuntiVic As List(Of PonteTermicoFEM_Punto)

#Disable Warning BC42105
#Disable Warning BC42105


#Disable Warning BC42105
#Disable Warning BC42105

End Class
