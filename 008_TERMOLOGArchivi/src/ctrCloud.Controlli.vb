' Declares the fields of a partial Windows Forms user control: the designer-created child controls
' it is built from, and the private state its other members share between calls. The controls
' include two AdvTree views with column headers, a context menu, many panels, buttons and labels,
' picture boxes, a circular progress indicator and three background workers. The private fields
' hold the elements of the current page, two arrays of groups, a string-to-integer dictionary,
' several text values and lists, one current element and a web service instance. No field is
' initialised here, so every reference field starts as Nothing.
Imports TERMOLOG.Archivi
Imports System.Drawing.Drawing2D
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrCloud
    Inherits System.Windows.Forms.UserControl

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets any code in the same assembly reach these controls, and WithEvents lets methods
    ''' with Handles clauses bind to their events; assigning a new object to one of these fields
    ''' moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents PanelCloud As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As ToolTip
    ''' <summary>
    ''' By the BackgroundWorker contract, DoWork runs off the UI thread, so controls may only be
    ''' touched from ProgressChanged or RunWorkerCompleted, which are raised back on the UI thread.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents AdvTreeElementi As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Friend WithEvents PanelTreeviewCloud As Panel
    ''' <summary>
    ''' The items declared next are this menu's likely entries; ToolStripMenuItem1 to
    ''' ToolStripMenuItem4 are typed ToolStripSeparator despite their names, so they carry no click
    ''' action.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents AggiornaElencoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents ScaricaElementoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ModificaElementoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EliminaElementoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents MiPiaceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NonMiPiaceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents MessaggiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripSeparator
    Friend WithEvents GruppiDiDistribuzioneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AdvTreeGruppi As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector2 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents PanelFiltri As Panel
    Friend WithEvents ButtonOrdinamento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents PanelElemento As Panel
    ''' <summary>
    ''' Not the same control as lblDownload declared further down; the two names differ by one
    ''' letter.
    ''' </summary>
    Friend WithEvents lblnDownload As Label
    Friend WithEvents lblModello As Label
    Friend WithEvents lblMarca As Label
    Friend WithEvents lblNomeElemento As Label
    Friend WithEvents pctImmagineElemento As PictureBox
    Friend WithEvents PanelScarica As Panel
    Friend WithEvents PanelElemento_Bottom As Panel
    Friend WithEvents PanelGrechina As Panel
    Friend WithEvents lblDescrizione As Label
    Friend WithEvents lblAutore As Label
    Friend WithEvents PanelElemento_Top As Panel
    Friend WithEvents btnRefresh As Button
    Friend WithEvents PanelModifica As Panel
    Friend WithEvents PanelElimina As Panel
    Friend WithEvents PanelIndietro As Panel
    Friend WithEvents btnIndietro As Button
    Friend WithEvents PanelFindOrdina As Panel
    Friend WithEvents lblDate As Label
    Friend WithEvents WarningBox1 As DevComponents.DotNetBar.Controls.WarningBox
    Friend WithEvents lblChiavi As Label
    Friend WithEvents lblTipologia As Label
    Friend WithEvents PanelUtente2 As Panel
    ''' <summary>
    ''' A third worker, with the same threading rule as the other two.
    ''' </summary>
    Friend WithEvents BackgroundWorker3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents CircularProgress1 As DevComponents.DotNetBar.Controls.CircularProgress
    Friend WithEvents pctUtente As PictureBox
    Friend WithEvents txtCerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnFiltro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelTop As Panel
    Friend WithEvents ButtonX3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblNumElementi As Label
    Friend WithEvents ButtonX4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader5 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents PanelGruppi As Panel
    Friend WithEvents ButtonX5 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX8 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX7 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX6 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents ButtonX9 As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' Only ColumnHeader6 and ColumnHeader8 follow the first five headers; code that refers to
    ''' headers by number must use these exact names.
    ''' </summary>
    Friend WithEvents ColumnHeader6 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader8 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents btnAutori As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblDownload As Label

    ''' <summary>
    ''' Elenco degli elementi analizzati della pagina corrente
    ''' </summary>
    Private pListaElementiPagina() As Strumenti.it.logical.www4.ElementoCommunity
    ''' <summary>
    ''' With a Dictionary, Add throws on a key already present, while the indexer overwrites it and
    ''' throws when reading a key that is absent.
    ''' </summary>
    Private pDizionario As Dictionary(Of String, Integer)
    ''' <summary>
    ''' Declared without a size, so this array and the next are Nothing until assigned; reading
    ''' Length or looping over them first would throw.
    ''' </summary>
    Private pGruppiCreatiDaMe() As Strumenti.it.logical.www4.Gruppo
    Private pGruppiCreatiPerMe() As Strumenti.it.logical.www4.Gruppo

#Region " PROPRIETA' "

    ''' <summary>
    ''' Being Const, this message text is embedded at each place it is used and cannot be changed at
    ''' run time.
    ''' </summary>
    Private Const pStringaCloud As String = "L'accesso e l'uso della cloud non sono abilitati durante la prova del programma"

    Private pFont As Drawing.Font


    ''' <summary>
    ''' Plain String fields rather than controls, whatever their names suggest; chkProxy_Checked is
    ''' also a String, so any test on it compares text, not a Boolean.
    ''' </summary>
    Private txtEmail_Text As String
    Private txtPwd_Text As String
    Private chkProxy_Checked As String
    Private txtPorta_Text As String
    Private txtIndProxy_Text As String
    Private txtUsrProxy_Text As String
    Private txtPwdProxy_Text As String

    ''' <summary>
    ''' Nothing until some member assigns it, so string operations on it need a check first.
    ''' </summary>
    Private pFiltro As String

    Private pcartellaProgettiWeb As String
    ''' <summary>
    ''' These five lists are declared without New, so each stays Nothing until a member creates it.
    ''' </summary>
    Private pListaGUID As List(Of String)
    Private pListaTitoli As List(Of String)
    Private pListaAutori As List(Of String)
    Private pListanLike As List(Of Integer)
    Private pListanUnLike As List(Of Integer)
    Private pElemento As Strumenti.it.logical.www4.ElementoCommunity
#End Region

#Region "Proprietà"

    ''' <summary>
    ''' Declared without New; every call through this field needs an instance assigned first.
    ''' </summary>
    Private _ws As Strumenti.it.logical.www4.Service1
    ''' <summary>
    ''' Date is a value type, so until assigned this holds DateTime.MinValue rather than Nothing.
    ''' </summary>
    Private pDataElemento As Date
    Private pNickName As String

#End Region

End Class
End Namespace
