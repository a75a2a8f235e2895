' Declares the fields of a Windows Forms form that hosts a TX Text Control editing surface:
' private state about the open document and the editing session, one public event, a few public
' fields, and references to the menus, toolbar buttons, context menus, rulers, status bar and
' button bar of its window. Fields declared WithEvents can be bound to handler methods through
' Handles clauses in other parts of this partial class. The bars, the container and the color
' dialog are declared without WithEvents, so code can only reach them directly. Nothing is
' assigned here, so every reference starts as Nothing and every Boolean or Integer starts as False
' or zero until other code of the class sets it.
Imports TXTextControl

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Variables"

#Region "Inherited forms variables"
    ''' <summary>
    ''' Table comes from the imported TXTextControl namespace; being a public field, any caller can
    ''' read or replace it, and it stays Nothing until assigned, so readers must check for Nothing
    ''' before using it.
    ''' </summary>
    Public computo As Table

    ''' <summary>
    ''' Only code inside this class can raise the event with RaiseEvent, and the arguments it
    ''' carries are fixed by the CampoCliccatoEventHandler delegate; raising it with no subscribers
    ''' does nothing.
    ''' </summary>
    Public Event CampoCliccato As CampoCliccatoEventHandler
    ''' <summary>
    ''' Dim at class level makes this field private. A SortedDictionary keeps its keys ordered by
    ''' the default string comparer, throws on a Nothing key, and throws ArgumentException when Add
    ''' meets an existing key, while assigning through the indexer overwrites. The field stays
    ''' Nothing until an instance is created.
    ''' </summary>
    Dim campi As SortedDictionary(Of String, String)

    ''' <summary>
    ''' Declared without WithEvents, so no method can handle events of this object through a Handles
    ''' clause; any handler must be attached with AddHandler.
    ''' </summary>
    Private FileHandler1 As FileHandler

    ''' <summary>
    ''' Starts as False, so any behaviour keyed on it stays off unless other code sets it before it
    ''' is read.
    ''' </summary>
    Private m_LoadFileOnCreate As Boolean

    ''' <summary>
    ''' Holds a TX Text Control HeaderFooter reference that is Nothing until assigned, so code
    ''' reading it must allow for Nothing.
    ''' </summary>
    Private m_ActiveHeaderFooter As HeaderFooter

#End Region
#Region "Document variables"
    ''' <summary>
    ''' These document fields start as Nothing for the strings and zero for the Integer until other
    ''' code of the class fills them.
    ''' </summary>
    Private _Doc_Pathname As String
    Private _Doc_Descr As String
    Private _Doc_Codice As String
    Private _Doc_Flags As Integer

#End Region
    ''' <summary>
    ''' Starts at zero; since it is a plain Integer, any value can be stored and nothing here limits
    ''' its range.
    ''' </summary>
    Private _tipo As Integer
    ''' <summary>
    ''' Starts as False, so unless other code sets it the form has no stored request tied to this
    ''' flag.
    ''' </summary>
    Private pChiediSalvataggioInChiusura As Boolean
    ''' <summary>
    ''' Public fields rather than properties: assignments from outside run no validation and raise
    ''' no change notification, and Windows Forms data binding, which works through properties,
    ''' cannot bind to them.
    ''' </summary>
    Public Nome As String
    Public NonStampare As Boolean

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Held privately without WithEvents, so the form reaches it only through direct code and not
    ''' through Handles clauses.
    ''' </summary>
    Private toolStripContainer1 As System.Windows.Forms.ToolStripContainer
    ''' <summary>
    ''' For every WithEvents field, assigning a new instance detaches the Handles-bound handlers
    ''' from the old object and attaches them to the new one, so replacing a control at run time
    ''' keeps its handlers.
    ''' </summary>
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Redo As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separator fields draw only a dividing line in their menu; they are declared WithEvents like
    ''' the items but have no command of their own.
    ''' </summary>
    Friend WithEvents menuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEdit_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEdit_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_SelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEdit_Find As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Replace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEdit_Hyperlink As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Target As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_Normal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_PageLayout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuView_HeadersAndFooters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuView_Toolbar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_ButtonBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_StatusBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_HorizontalRuler As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_VerticalRuler As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem19 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The zoom submenu and each of its fixed zoom entries are separate items, so every entry needs
    ''' its own handler or a shared handler that tells them apart by sender.
    ''' </summary>
    Friend WithEvents mnuView_Zoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_Zoom_25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_Zoom_50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_Zoom_75 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_Zoom_100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_Zoom_150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_Zoom_200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_Zoom_300 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsert_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuInsert_Image As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsert_TextFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuInsert_Hyperlink As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsert_Target As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_Character As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_Paragraph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_Tabs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_Attributes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_IncreaseLevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_DecreaseLevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_ArabicNumbers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_CapitalLetters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_Letters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_RomanNumbers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_SmallRomanNumbers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_BulletsAndNumbering_Bullets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_Styles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_Image As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_TextFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_TextFrameMarkerLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFormat_TextColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_TextbackgroundColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_DocumentBackgroundColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Insert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Insert_Table As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Insert_ColumnToTheLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Insert_ColumnToTheRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Insert_RowAbove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Insert_RowBelow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Delete_Table As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Delete_Column As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Delete_Rows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Split As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Split_Above As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Split_Below As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Select As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Select_Table As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Select_Row As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Select_Cell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_GridLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable_Properties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptions_HTML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptions_PDF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp_AboutTXTextControlWords As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The file commands sit with the other menu items; toolStripMenuItem1 below is a separator
    ''' between them and the exit item.
    ''' </summary>
    Friend WithEvents mnuFile_New As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile_Open As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFile_Exit As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The toolbar and its numbered buttons are distinguished only by field name, so a handler must
    ''' rely on the field or the sender to know which button was pressed.
    ''' </summary>
    Friend WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents toolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' These TX Text Control bars are private and declared without WithEvents, so their events can
    ''' only be handled through AddHandler, and other classes cannot reach them.
    ''' </summary>
    Private statusBar1 As TXTextControl.StatusBar
    Private rulerBar2 As TXTextControl.RulerBar
    Private rulerBar1 As TXTextControl.RulerBar
    Private buttonBar1 As TXTextControl.ButtonBar
    Friend WithEvents toolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuItem28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuItem21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuItem24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButton16 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Each context menu strip owns its own items: a ToolStripItem belongs to one owner at a time,
    ''' which is why Cut, Copy and Paste are declared once per menu instead of being shared.
    ''' </summary>
    Friend WithEvents ContextMenu_TextFrames As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenu_TextFrames_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_TextFrames_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_TextFrames_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_TextFrames_FormatTextFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Images As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenu_Images_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Images_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Images_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenu_Images_FormatImage As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The text context menu carries formatting entries beyond the clipboard commands, each a
    ''' separate item from its counterpart in the Format menu.
    ''' </summary>
    Friend WithEvents ContextMenu_Text As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenu_Text_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Text_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Text_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Text_Character As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Text_Paragraph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Text_BulletsAndNumbering As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A single ColorDialog instance can be reused; its Color property keeps the last choice
    ''' between calls, so a caller that wants a fresh start must set it before ShowDialog.
    ''' </summary>
    Private ColorDialog1 As System.Windows.Forms.ColorDialog
    ''' <summary>
    ''' This item is declared WithEvents like the others; any list of entries under it is not built
    ''' by these declarations.
    ''' </summary>
    Friend WithEvents RecentFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsert_Section As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_HeadersAndFooters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat_DocumentTargetMarkers As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The fields ending in 1 are distinct items from their unsuffixed namesakes; the suffix only
    ''' keeps field names unique, so each pair can live in a different menu with its own handler.
    ''' </summary>
    Friend WithEvents CampoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CampoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A further context menu strip, separate from the text, image and text frame menus, with its
    ''' own item instances.
    ''' </summary>
    Friend WithEvents ContextMenu_Computo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InserisciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RigaCalcoloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TitoloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VoceImmediataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TotaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancellaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IntestazioneColonneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' As with the earlier pair, this item and the one ending in 1 are two distinct objects, so
    ''' changing one changes nothing on the other.
    ''' </summary>
    Friend WithEvents TabellaComputoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabellaComputoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InserisciToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IntestazioneColonneToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RigaDiCalcoloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RigavuotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancellaToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabellaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RigaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Visual Basic accepts the accented letter in this identifier, so the field name can be used
    ''' as written.
    ''' </summary>
    Friend WithEvents ProprietàToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RigacommentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Declared WithEvents like the other items, so its handler can be bound through a Handles
    ''' clause.
    ''' </summary>
    Friend WithEvents FormattaAutomaticamenteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
