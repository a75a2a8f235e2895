' Declares a Windows Forms user control built from a DevComponents AdvTree, Syncfusion tab pages,
' two split containers, search text boxes, a circular progress indicator and a context menu, along
' with the private state its behaviour shares. That state includes four element collections with
' four Boolean flags, two drag points, a string list and a string-to-string dictionary, and a
' double-buffered drawing context. It also holds string and integer constants. Two public events
' report selection changes to subscribers. Two ANSI shlwapi imports shorten a path to a character
' count or a pixel width.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.Editors.DateTimeAdv
Imports DevComponents.Tree
Imports Syncfusion.DocIO
Imports Syncfusion.Windows.Tools.Controls
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Solare.Destinazione
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.FuncArchivi
Imports LibraryEvidenzia
Imports TERMOLOG.LogicalTool
Imports Syncfusion.GridHelperClasses.Windows
Imports TERMOLOG.Archivi.Duplicazioni
Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.PontiTermici
Imports LOGICAL.Abilitazione
Imports System.ComponentModel

Imports DevComponents.AdvTree.Layout


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Standard designer container: disposing an IContainer disposes every component added to it,
    ''' so any component registered here ends its life with the control.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets methods bind to their events through Handles clauses;
    ''' assigning a new instance to one of these fields moves those bindings to the new instance and
    ''' detaches the old one.
    ''' </summary>
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SplitContainerRELAZIONE As System.Windows.Forms.SplitContainer
    Friend WithEvents TabPageAdv3 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv4 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv5 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv6 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv7 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents SplitContainerARCHIVIO As System.Windows.Forms.SplitContainer
    Friend WithEvents TabControlAdv2 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv8 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv9 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents txtCercaGenerale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCercaRel As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CircularProgress2 As DevComponents.DotNetBar.Controls.CircularProgress
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents ImageList2 As System.Windows.Forms.ImageList
    Private WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TrasferisciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tblRel As TableLayoutPanel
    Private WithEvents PanelFloat As Panel
    Private WithEvents PanelFloatArchivio As Panel
    Friend WithEvents SymbolBox3 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents SymbolBox4 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents SymbolBox5 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents SymbolBox6 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents SymbolBox7 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents SymbolBox8 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents SymbolBox9 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents SymbolBox10 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents SymbolBox11 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents ButtonItem12 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem19 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem20 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelRelazioneAggiungi As Panel
    Friend WithEvents SymbolBox12 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents CreaPOnteTermicoFEMToolStripMenuItem As ToolStripMenuItem

#Region "VARIABILI"

    Private frmStatus As frmStatus
#End Region

#Region "VARIABILI per il DRAG AND DROP"
    ''' <summary>
    ''' Point is a value type, so both fields read as (0,0) until assigned; an unset point cannot be
    ''' told apart from a real press at the top-left corner.
    ''' </summary>
    Private pDragA As Drawing.Point
    Private pDragR As Drawing.Point
#End Region
#Region "BACKGROUNDWORKER"

#End Region

#Region "COLLEZIONI"
    ''' <summary>
    ''' Each collection field stays Nothing until an instance is assigned, so any read before that
    ''' point must test for Nothing.
    ''' </summary>
    Private elencoOpache As Archivi.Elementi.clCollezioneOpache
    Private elencoSerr As Archivi.Elementi.clCollezioneFinestre

    Private elencoPonti As Archivi.Elementi.clCollezionePontiTermici
    Private elencoPrecal As Archivi.Elementi.clCollezionePrecalcolate
#End Region

#Region "FLAG PER CARICAMENTO UI ASINCRONA"
    ''' <summary>
    ''' All four flags start False. A condition that needs every load to be finished has to test all
    ''' four.
    ''' </summary>
    Private finitoOpache As Boolean
    Private finitoSerr As Boolean
    Private finitoPonti As Boolean
    Private finitoPrecal As Boolean
#End Region
    Private pAlbero As DevComponents.AdvTree.AdvTree
    Private pPreservaAperture As Boolean
    Private mostraCreazione As Boolean

    Private pEsci As Boolean

    Private pStyleRoot As DevComponents.DotNetBar.ElementStyle

    ''' <summary>
    ''' A Dictionary with the default comparer matches keys case-sensitively. Add throws on a
    ''' duplicate key, while indexer assignment overwrites the old value. Reading a missing key
    ''' through the indexer throws KeyNotFoundException.
    ''' </summary>
    Private pAperte As List(Of String)
    Private pDizioPercorsi As Dictionary(Of String, String)

    Private pCollapsed As Boolean

    ''' <summary>
    ''' A single non-ASCII character; the source file's encoding must keep it intact for comparisons
    ''' against this constant to match.
    ''' </summary>
    Private Const cStrat As String = "≡"
    Private pTipoStruDrag As String
    Private pPercorsoDrop As String

    Private pListaNodi As List(Of DevComponents.AdvTree.Node)

    Private pArchivio As Boolean

    Private pOwner As Form
    Private pOggettoDispersioni As ctrDispersioni
    ''' <summary>
    ''' An enum field holds the underlying value 0 until assigned.
    ''' </summary>
    Private pCosaPreseleziono As frmTermolog.E_QUALE_STRUTTURA

#Region "DISEGNO STRUTTURA"

    ''' <summary>
    ''' A BufferedGraphics buffer is allocated from a BufferedGraphicsContext, drawn on through its
    ''' Graphics property and copied to its target by Render. Its size is fixed at allocation, so a
    ''' resized target needs a new allocation. Both objects hold GDI resources that Dispose
    ''' releases.
    ''' </summary>
    Private pContextSTRU As BufferedGraphicsContext
    Private pContestoSTRU As BufferedGraphics

    Private pCondizioniContornoPerGlaser As Archivi.Glaser.CondizioniAlContorno


#End Region

#Region "COSTANTI IMAGELIST"
    ''' <summary>
    ''' Six distinct two-letter strings, each starting with K, so none is a prefix of another.
    ''' </summary>
    Private Const tbFINESTRA As String = "KF"

    Private Const tbSTRUVSTERRENO As String = "KP"

    Private Const tbPONTE As String = "KT"

    Private Const tbPRECALCOLATA As String = "KZ"

    Private Const tbOPACA As String = "KS"

    Private Const tbOPACA_APERTURA As String = "KA"


    ''' <summary>
    ''' PAVIMENTO and SOFFITTO both equal 6, so they resolve to the same image wherever they are
    ''' used. Values 0, 1 and 9 to 13 are named by no constant here. An index resolves only while it
    ''' stays below the image count of the list it is applied to.
    ''' </summary>
    Private Const ImageIndexELEMENTOTRASPARENTE As Integer = 2
    Private Const ImageIndexCOPERTURA As Integer = 3
    Private Const ImageIndexSERRAMENTO As Integer = 4
    Private Const ImageIndexPARETE As Integer = 5
    Private Const ImageIndexPAVIMENTO As Integer = 6
    Private Const ImageIndexSOFFITTO As Integer = 6

    Private Const ImageIndexPONTI As Integer = 7

    Private Const ImageIndexPORTA As Integer = 8

    Private Const ImageIndexCASSONETTO As Integer = 14
    Private Const ImageIndexPallinoVerde As Integer = 15
    Private Const ImageIndexPallinoGrigio As Integer = 16

    ''' <summary>
    ''' Every key begins with "&amp;&amp;&amp;", and some nest inside others: "&amp;&amp;&amp;SE"
    ''' starts "&amp;&amp;&amp;SE1", "&amp;&amp;&amp;P" starts "&amp;&amp;&amp;PF",
    ''' "&amp;&amp;&amp;SC" starts "&amp;&amp;&amp;SC4", "&amp;&amp;&amp;SI" starts
    ''' "&amp;&amp;&amp;SI3", "&amp;&amp;&amp;ST" starts "&amp;&amp;&amp;ST2", and
    ''' "&amp;&amp;&amp;_1" starts "&amp;&amp;&amp;_10" through "&amp;&amp;&amp;_12". Only exact
    ''' comparison tells these pairs apart; a StartsWith test on the shorter key also matches the
    ''' longer one.
    ''' </summary>
    Private Const chiaveSTRUVSTERRENO As String = "&&&V"
    Private Const chiaveFINESTRA As String = "&&&F"
    Private Const chiavePONTE As String = "&&&P"
    Private Const chiavePONTEFEM As String = "&&&PF"
    Private Const chiavePARETE As String = "&&&SE"
    Private Const chiaveCOPERTURA As String = "&&&SC"
    Private Const chiavePAVIMENTO As String = "&&&SI"
    Private Const chiavePORTA As String = "&&&ST"
    Private Const chiaveVETRO As String = "&&&SV"
    Private Const chiaveCASSONETTO As String = "&&&SK"
    Private Const chiaveSOFFITTO As String = "&&&SM"
    Private Const chiaveRELAZIONI As String = "&&&O"
    Private Const chiaveEpiX As String = "&&&_1"
    Private Const chiaveEpiX2 As String = "&&&_2"
    Private Const chiaveEpiX3 As String = "&&&_3"
    Private Const chiaveEpiX4 As String = "&&&_44"
    Private Const chiaveEpiX5 As String = "&&&_5"
    Private Const chiaveEpiX6 As String = "&&&_6"
    Private Const chiaveEpiX7 As String = "&&&_7"
    Private Const chiaveEpix8 As String = "&&&_8"
    Private Const chiaveEpix9 As String = "&&&_9"
    Private Const chiaveEpix10 As String = "&&&_10"
    Private Const chiaveEpix11 As String = "&&&_11"
    Private Const chiaveEpix12 As String = "&&&_12"

    ''' <summary>
    ''' Each of these six values adds one digit to an existing two-letter key, and all six differ
    ''' from every other constant in this region.
    ''' </summary>
    Private Const chiaveVS_ESTERNO As String = "&&&SE1"
    Private Const chiaveVS_TERRENO As String = "&&&ST2"
    Private Const chiaveVS_ZNR As String = "&&&SI3"
    Private Const chiaveVS_EDCONFRISC As String = "&&&SC4"

    Private Const chiaveVS_DAZNRVERSOESTERNO As String = "&&&SS5"
    Private Const chiaveVS_LOCALEINTERNOALLAZONA As String = "&&&SS6"

#End Region


#Region "PROPERTIES"


    Private pIndiceCella As Integer
    Private nodeSorter As Archivi.NodeSorter_Cell

    ''' <summary>
    ''' RaiseEvent does nothing when no handler is attached, so raising these events needs no
    ''' Nothing check. Attached handlers run synchronously, in subscription order, on the raising
    ''' thread.
    ''' </summary>
    Public Event CambiataSelezione_Archivio As CambiataSelezione_ArchivioEventHandler
    Public Event CambiataSelezione_Relazione As CambiataSelezione_RelazioneEventHandler


#End Region

#Region "TOOLTIP"

    Private watch As Stopwatch

    Private locpos As Drawing.Point

#End Region

    ''' <summary>
    ''' ANSI import of PathCompactPathExA. It writes at most cchMax characters, including the
    ''' terminating null, into pszOut and replaces middle path segments with an ellipsis. pszOut
    ''' must therefore already hold at least cchMax characters, and dwFlags must be 0.
    ''' </summary>
    Private Declare Ansi Function PathCompactPathEx Lib "shlwapi.dll" Alias "PathCompactPathExA" (ByVal pszOut As String, ByVal pszSrc As String, ByVal cchMax As UInteger, ByVal dwFlags As Integer) As Boolean
    ''' <summary>
    ''' ANSI import of PathCompactPathA, which shortens pszPath in place to fit dx pixels measured
    ''' with the font selected into hDC and returns False on failure. For either import, a missing
    ''' shlwapi.dll or entry point raises an exception only when the function is first called.
    ''' </summary>
    Private Declare Ansi Function PathCompactPath Lib "shlwapi.dll" Alias "PathCompactPathA" (ByVal hDC As Long, ByVal pszPath As String, ByVal dx As UInteger) As Boolean

End Class
