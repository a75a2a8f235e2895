' Declares the state of a Windows Forms user control: its toolbar, panels, combo boxes, tree and
' list controls, the private and public fields that hold its working state, and the events it can
' raise to its host. The attribute marks the class as managed by the Windows Forms designer. The
' conditional-compilation block defines Com_All only in DEBUG builds, so the Computi namespace is
' imported only there, and release builds compile without it. Control fields are declared
' WithEvents so that handler methods can attach to them through Handles clauses.
#If DEBUG Then
#Const Com_All = 1
#End If

Imports TERMOLOG.Archivi
#If Com_All Then
Imports TERMOLOG.Computi
#End If

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrGestioneGeneratori
    Inherits System.Windows.Forms.UserControl

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one detaches Handles-based
    ''' handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ToolStrip_Confronta As System.Windows.Forms.ToolStrip
    Friend WithEvents butNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents butModifica As System.Windows.Forms.ToolStripButton
    Friend WithEvents butElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnDuplica As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents lblPriorità As System.Windows.Forms.Label
    ''' <summary>
    ''' ComboBoxEx, ExpandablePanel, CheckBoxX, AdvTree and ElementStyle come from the DevComponents
    ''' DotNetBar library, so their members follow that library rather than standard WinForms
    ''' controls.
    ''' </summary>
    Friend WithEvents cmbPriorità As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ExpandablePanelServizioSI As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents cmb2014_SIW As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LabelW1 As System.Windows.Forms.Label
    Friend WithEvents cmb2014_SIH As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LabelH As System.Windows.Forms.Label
    Friend WithEvents cmb2014_Servizio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanelGeneratori As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents txtNomeCentrale As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmb2014_PrioritaAcs As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblPrioritaAcs As System.Windows.Forms.Label
    Friend WithEvents cmb2014_SIC As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LabelC As System.Windows.Forms.Label
    Friend WithEvents cmbUTA As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkUTA As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelFunzionamentoGen As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparatorSF As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnComeSF As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelDescrizione As System.Windows.Forms.Panel
    Friend WithEvents PanelFunzionamento As System.Windows.Forms.Panel
    Friend WithEvents LabelFunz As System.Windows.Forms.Label
    Friend WithEvents cmbPrioritàCT As DevComponents.DotNetBar.Controls.ComboBoxEx
    ''' <summary>
    ''' The tree draws its node links through NodeConnector1 and its node appearance through
    ''' ElementStyle1, which are declared next to it.
    ''' </summary>
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents lblTipoC As Label
    Friend WithEvents lblTipoH As Label
    Friend WithEvents PanelElencoGeneratori As Panel
    Friend WithEvents PanelServizioSI As TableLayoutPanel
    Friend WithEvents PanelGeneratori As Panel
    ''' <summary>
    ''' Three tip boxes of the same type are kept as separate fields, so each can be shown and
    ''' handled on its own.
    ''' </summary>
    Friend WithEvents tipGeneratori As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipCollegamentoCentrale As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipGeneratori2 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents cmbRipartizionePotenze As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkRipartisciImpianto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblValoreRipartizionePotenze As Label
    Friend WithEvents PanelRipartizione As Panel
    Friend WithEvents lblUM As Label
    Friend WithEvents txtValoreRipartizionePotenze As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents ToolStripSeparatorAccumulo As ToolStripSeparator
    Friend WithEvents butAccumuloNuovo As ToolStripButton
    Friend WithEvents butAccumuloModifica As ToolStripButton
    Friend WithEvents butAccumuloElimina As ToolStripButton
    Friend WithEvents ExpandablePanelComputo As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelMite As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblMite As Label
    Friend WithEvents Label116 As Label
    Friend WithEvents Label113 As Label
    Friend WithEvents txtCostoTotale As Label
    Friend WithEvents Label115 As Label
    Friend WithEvents Label112 As Label
    Friend WithEvents lblCostoMite As Label
    Friend WithEvents txtCostoIVA As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblCostoNonMite As Label
    Friend WithEvents txtCostoNonMite As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblUMCostoNonMite As Label
    Friend WithEvents cmbMite As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtMite As Label
    Friend WithEvents lblUMCostoMite As Label
    Friend WithEvents txtCostoMite As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ExpandablePanelUI As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents lstUI As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents PanelUI As Panel
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents NuovoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NuovoGeneratoreToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EliminaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DuplicaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents PrimaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DopoToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Declared WithEvents like the controls, so its events can also be handled through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    ''' <summary>
    ''' Boolean fields start as False, and object fields start as Nothing, until code assigns them.
    ''' </summary>
    Private pBoolInterventoMigliorativo As Boolean
    Private pEdificio As TERMOLOG.Archivi.Edificio.Edificio


    ''' <summary>
    ''' At class level, Dim declares a private field, the same as the Private declarations around
    ''' it.
    ''' </summary>
    Dim pProgettoCorrente As Archivi.clProgetto

    Private pModificato As Boolean
    Private pStoCaricando As Boolean
    Private pCentrale As Archivi.cl_CentraleTermica
    Private pNuovoInserimentoCentrale As Boolean
    ''' <summary>
    ''' An enum field starts at the member whose value is 0 until it is assigned.
    ''' </summary>
    Private pTipologiaGenerazione As Archivi.clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE


    ''' <summary>
    ''' Kept apart from the designer's ElementStyle1, so a second style object can be applied
    ''' without changing the designer-built one.
    ''' </summary>
    Private pStileSenzabold As DevComponents.DotNetBar.ElementStyle

    ''' <summary>
    ''' These are public fields rather than properties, so a caller can set them directly and no
    ''' code runs when they change.
    ''' </summary>
    Public NuovoGeneratore As Boolean
    Public InfoListaGeneratori_DB As Archivi.clCollezioneGeneratore_DB
    Public SkipForm As Boolean
    Public KillOnCancel As Boolean

    ''' <summary>
    ''' Strings start as Nothing, so any code that reads them before they are assigned must allow
    ''' for Nothing.
    ''' </summary>
    Public NuovoGen_guid_xml As String
    Public NuovoGen_guid_Centrale As String
    ''' <summary>
    ''' Typed with the category enum nested in clGeneratoreBase_XML, so it starts at that enum's 0
    ''' member.
    ''' </summary>
    Public NuovoGen_categoria As Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE


    ''' <summary>
    ''' There is one collection field for each of the H, W and C system kinds. Each stays Nothing
    ''' until it is assigned.
    ''' </summary>
    Private SistemiImpiantistici_H As cl_Collezione_SistemaImpiantistico_H
    Private SistemiImpiantistici_W As cl_Collezione_SistemaImpiantistico_W
    Private SistemiImpiantistici_C As cl_Collezione_SistemaImpiantistico_C

    ''' <summary>
    ''' The lists stay Nothing until they are created, so calling Add or For Each on them before
    ''' then throws a NullReferenceException.
    ''' </summary>
    Private pComboFunzionamento As List(Of DevComponents.DotNetBar.Controls.ComboBoxEx)
    Private pComboServizio As List(Of DevComponents.DotNetBar.Controls.ComboBoxEx)

    ''' <summary>
    ''' Holds a calculation-method value of the project's METODO_DI_CALCOLO enum, and starts at that
    ''' enum's 0 member.
    ''' </summary>
    Private pMetodoPerNuovo2013 As Archivi.clProgetto.METODO_DI_CALCOLO

    Private pRipartizioneVisibile As Boolean
    ''' <summary>
    ''' A String field that stays Nothing until it is assigned.
    ''' </summary>
    Private pGUIDCentraleDaSostituire As String

    ''' <summary>
    ''' Each event is declared with its own delegate type. Raising an event with RaiseEvent when no
    ''' handler is subscribed does nothing, so the host has to subscribe with AddHandler or Handles
    ''' to react.
    ''' </summary>
    Public Event ev_nuovoGeneratore As ev_nuovoGeneratoreEventHandler
    Public Event ev_nuovaCentrale As ev_nuovaCentraleEventHandler
    Public Event ev_eliminaGeneratore As ev_eliminaGeneratoreEventHandler
    Public Event ev_eliminaCentrale As ev_eliminaCentraleEventHandler
    Public Event ev_duplicaCentrale As ev_duplicaCentraleEventHandler
    Public Event ev_su As ev_suEventHandler
    Public Event ev_giu As ev_giuEventHandler

End Class
