' Declares the controls and private state fields of a Windows Forms form that derives from
' RensaTra.LogicalForm. The DesignerGenerated attribute marks the class as one the Windows Forms
' designer manages. The Partial modifier lets these declarations merge with any other declarations
' of frm_Materiale into one class. Controls declared WithEvents can have their events wired to
' handlers through Handles clauses. The imports bring in SQL Server Compact, WebView2, DotNetBar,
' TX Text Control, Syncfusion and statistics namespaces for this class to use by short name.
Imports System.Drawing.Image
Imports System.Drawing.Bitmap
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Data.SqlServerCe
Imports TERMOLOG.Documents
Imports LOGICAL.CustomControl
Imports TXTextControl
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Servizi
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports Meta.Numerics.Statistics

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Materiale
    Inherits RensaTra.LogicalForm

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' ToolTip1 and CommonDialog1Color are the only two controls in this region declared without
	''' WithEvents, so no Handles clause can bind to their events; a handler would have to be
	''' attached with AddHandler instead.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
	Public WithEvents txtS As System.Windows.Forms.TextBox
	Public WithEvents txtCodice As System.Windows.Forms.TextBox
	Public WithEvents txtAdduttanza As System.Windows.Forms.TextBox
	Public CommonDialog1Color As System.Windows.Forms.ColorDialog
	Public WithEvents PicColore As System.Windows.Forms.PictureBox
	Public WithEvents txtCosto As System.Windows.Forms.TextBox
	Public WithEvents txtCapacita As System.Windows.Forms.TextBox
	Public WithEvents txtLambda As System.Windows.Forms.TextBox
	Public WithEvents txtM As System.Windows.Forms.TextBox
	Public WithEvents txtLambdaM As System.Windows.Forms.TextBox
	Public WithEvents txtDeltaU As System.Windows.Forms.TextBox
	Public WithEvents txtDeltaA As System.Windows.Forms.TextBox
	Public WithEvents txtRo As System.Windows.Forms.TextBox
	Public WithEvents txtUnitaCosto As System.Windows.Forms.TextBox
	Public WithEvents txtProduttore As System.Windows.Forms.TextBox
	Public WithEvents txtNome As System.Windows.Forms.TextBox
	''' <summary>
	''' Every label whose name starts with an underscore is Private, unlike most controls here, so
	''' only code inside frm_Materiale can reach it. Suffixes such as _0 or _7 are part of the
	''' identifier, not array indexes, so each one is a separate field.
	''' </summary>
	Private WithEvents _Label34_0 As System.Windows.Forms.Label
	Public WithEvents Label33 As System.Windows.Forms.Label
	Public WithEvents Label32 As System.Windows.Forms.Label
	Public WithEvents Label30 As System.Windows.Forms.Label
	Public WithEvents Label29 As System.Windows.Forms.Label
	Private WithEvents _Label21_7 As System.Windows.Forms.Label
	Public WithEvents Label26 As System.Windows.Forms.Label
	Public WithEvents Label22 As System.Windows.Forms.Label
	Private WithEvents _Label21_4 As System.Windows.Forms.Label
	Private WithEvents _Label21_3 As System.Windows.Forms.Label
	Private WithEvents _Label21_2 As System.Windows.Forms.Label
	Public WithEvents Label19 As System.Windows.Forms.Label
	Public WithEvents Label20 As System.Windows.Forms.Label
	Private WithEvents _Label16_1 As System.Windows.Forms.Label
	Public WithEvents Label18 As System.Windows.Forms.Label
	Private WithEvents _Label16_0 As System.Windows.Forms.Label
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
	Private WithEvents _Label9_0 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label28 As System.Windows.Forms.Label
	Public WithEvents Label27 As System.Windows.Forms.Label
	Public WithEvents Label25 As System.Windows.Forms.Label
	Public WithEvents Label24 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Nome As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents PanelMain As System.Windows.Forms.Panel
	Public WithEvents PanelAltriDati As System.Windows.Forms.GroupBox
	''' <summary>
	''' SuperToolTip1 comes from the Syncfusion tools library, while RibbonBar1, the ButtonItem
	''' fields and the CheckBoxX fields come from DotNetBar, so the form depends on both libraries
	''' at run time.
	''' </summary>
	Public WithEvents SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip
	Public WithEvents PanelParametriMateriale As System.Windows.Forms.Panel
	Public WithEvents txtNote As System.Windows.Forms.TextBox
	Public WithEvents PanelDocumenti As System.Windows.Forms.GroupBox
	Public WithEvents lstDocs As System.Windows.Forms.ListView
	Public WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
	Public WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
	Public WithEvents ToolStripDocumenti As System.Windows.Forms.ToolStrip
	Public WithEvents btnDocNuovo As System.Windows.Forms.ToolStripButton
	Public WithEvents btnDocModifica As System.Windows.Forms.ToolStripButton
	Public WithEvents btnDocElimina As System.Windows.Forms.ToolStripButton
	Public WithEvents pctImmagine As System.Windows.Forms.PictureBox
	Public WithEvents txtImmagineAlternativa As System.Windows.Forms.TextBox
	''' <summary>
	''' txtControl is a TX Text Control editor rather than a standard TextBox, so its text and
	''' events follow that library's API, not the TextBox members used by the other txt fields.
	''' </summary>
	Public WithEvents txtControl As TXTextControl.TextControl
	Public WithEvents ImageList1 As System.Windows.Forms.ImageList
	Public WithEvents butStampa As DevComponents.DotNetBar.ButtonItem
	Public WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
	Public WithEvents cmdRegistra As DevComponents.DotNetBar.ButtonItem
	Public WithEvents btnNuovo As DevComponents.DotNetBar.ButtonItem
	Public WithEvents butElimina As DevComponents.DotNetBar.ButtonItem
	Public WithEvents butDuplica As DevComponents.DotNetBar.ButtonItem
	Public WithEvents butAggiornaRelazione As DevComponents.DotNetBar.ButtonItem
	Public WithEvents btnImporta As DevComponents.DotNetBar.ButtonItem
	Public WithEvents PanelImmagine As System.Windows.Forms.Panel
	Public WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Public WithEvents btnScegliImg As System.Windows.Forms.ToolStripButton
	Public WithEvents btnModificaImg As System.Windows.Forms.ToolStripButton
	Public WithEvents btnCancellaImg As System.Windows.Forms.ToolStripButton
	Public WithEvents chkRinnovabile As DevComponents.DotNetBar.Controls.CheckBoxX
	Public WithEvents chkRivestimento As DevComponents.DotNetBar.Controls.CheckBoxX
	Public WithEvents PanelWait As System.Windows.Forms.Panel
	Public WithEvents PanelDentroWait As System.Windows.Forms.Panel
	Public WithEvents lblStatus As System.Windows.Forms.Label
	Public WithEvents CircularProgress1 As DevComponents.DotNetBar.Controls.CircularProgress
	Public WithEvents cmbCategoria As DevComponents.DotNetBar.Controls.ComboBoxEx
	Public WithEvents ComboBox1 As DevComponents.DotNetBar.Controls.ComboBoxEx
	Public WithEvents cmbDistanzaProduzione As DevComponents.DotNetBar.Controls.ComboBoxEx
	Public WithEvents cmbSimbolo As DevComponents.DotNetBar.Controls.ComboBoxEx
	Public WithEvents cmbRiempimento As DevComponents.DotNetBar.Controls.ComboBoxEx
	Public WithEvents btnCondividi As DevComponents.DotNetBar.ButtonItem
	Public WithEvents ChkPreferito As System.Windows.Forms.CheckBox
	Public WithEvents chkStrutturale As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents TabRiciclo As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Public WithEvents TabGenerale As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Public WithEvents TabControlMateriale As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Public WithEvents PanelNome As Panel
    Public WithEvents chkRiciclabile As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents chkRiciclato As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' Friend fields such as PanelRiciclabile and the TableLayoutPanel fields are visible to any
    ''' code in the same assembly, while Public fields are also reachable from other assemblies that
    ''' hold a reference to the form.
    ''' </summary>
    Friend WithEvents PanelRiciclabile As Panel
    Friend WithEvents PanelRiciclato As Panel
    Public WithEvents cmbCategoriaCAM As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Public WithEvents llSelezionaEPD As LinkLabel
    Public WithEvents labelFileEPD As Label
    Public WithEvents labelEPD As Label
    Public WithEvents LinkLabel1 As LinkLabel
    Public WithEvents txtRig As TextBox
    Public WithEvents Label16 As Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Public WithEvents LinkLabel2 As LinkLabel
    Public WithEvents LinkLabel3 As LinkLabel
    Public WithEvents chkSync As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents Label17 As Label
#End Region

    ''' <summary>
    ''' A Dim at class level in Visual Basic declares a Private field, so this state is reachable
    ''' only inside frm_Materiale. Numeric fields start at 0 and Boolean fields start at False until
    ''' they are assigned.
    ''' </summary>
    Dim pIdPerNuovo As Integer
    ''' <summary>
    ''' String fields such as folderTemp, pathDBSuCuiLavorare and p_categoria start as Nothing, so
    ''' any code that reads them before they are assigned must allow for Nothing.
    ''' </summary>
    Dim folderTemp As String
    Dim pModificato As Boolean
    Dim pEsci As Boolean
    Dim pMaterialeProtetto As Boolean
    ''' <summary>
    ''' IDMateriale is a Long but pIdPerNuovo is an Integer, so copying the first into the second is
    ''' a narrowing conversion. A value above Integer.MaxValue, for example 3000000000, would raise
    ''' an OverflowException under checked conversion.
    ''' </summary>
    Dim IDMateriale As Long

    Dim LavoroSuArchivio As Boolean
    Dim pathDBSuCuiLavorare As String
    ''' <summary>
    ''' progettoCorrente is a reference to clProgetto and stays Nothing until it is assigned, so any
    ''' member access made before that raises a NullReferenceException.
    ''' </summary>
    Dim progettoCorrente As clProgetto

    ''' <summary>
    ''' The list reference starts as Nothing and no New appears in its declaration, so it must be
    ''' created before Add or Contains is called on it.
    ''' </summary>
    Dim listaNormeProtette As List(Of String)
    Dim pAdduttanza As Boolean
    Dim p_categoria As String


    ''' <summary>
    ''' p_idUltimoMaterialeInserito is a Long like IDMateriale, so the two can be compared or copied
    ''' into each other without any conversion.
    ''' </summary>
    Dim p_idUltimoMaterialeInserito As Long

End Class
