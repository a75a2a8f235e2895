' Declares controls for a form that inherits RensaTra.LogicalForm: text boxes, a combo box, layout
' and drawing panels, buttons, a background worker and embedded user controls, plus private grid
' and label references. The WithEvents fields let handlers in other parts of the partial class
' bind to their events through Handles clauses.
Imports Termolog.Archivi
Imports Termolog.Archivi.Elementi
Imports Termolog.Archivi.GestioneDatabase
Imports Termolog.Archivi.Elementi.CalcoliFinestra

Imports Termolog.Archivi.DIAGNOSI
Imports System.Drawing.Drawing2D
Imports DevComponents.Editors
Imports System.Web
Imports System.Web.Services
Imports Termolog.Archivi.Serializer
Imports Termolog.Archivi.Coeff_Trasm_Solare
Imports Termolog.Archivi.Elementi.Disegni_Finestre
Imports Termolog.Archivi.XMLmodulistica
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm

    'Required by the Windows Form Designer

    Public ToolTip1 As System.Windows.Forms.ToolTip

    Friend WithEvents txtCostoMite As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbMite As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents PanelDrawVetroTelaio As System.Windows.Forms.Panel
    Friend WithEvents PanelDrawApporti As System.Windows.Forms.Panel
    Friend WithEvents PanelDrawDispersioni As System.Windows.Forms.Panel
    Friend WithEvents PanelDrawGeometria As System.Windows.Forms.Panel
    Friend WithEvents btnCopiaSupVetrata As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtNote As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCodice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX

    ''' <summary>
    ''' Handlers for this worker's DoWork event run off the UI thread, so they must not touch form
    ''' controls directly; results belong in RunWorkerCompleted or ProgressChanged.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnImportaDa As System.Windows.Forms.ToolStripButton
    Friend WithEvents CtrDocs1 As Archivi.ctrDocs
    Friend WithEvents ctrFinestreEstivo1 As ctrFinestreEstivo
    Friend WithEvents ctrFinestreAssociazioni1 As ctrFinestreAssociazioni
    ''' <summary>
    ''' Declared Private without WithEvents, so its events cannot be bound with Handles and need
    ''' AddHandler instead.
    ''' </summary>
    Private SuperTooltip As DevComponents.DotNetBar.SuperTooltip

#Region "--- DICHIARAZIONI VARIABILI ---"


    ''' <summary>
    ''' These grids and labels lack WithEvents, so any event wiring for them must use AddHandler.
    ''' </summary>
    Private pGrigliaPanesLarghezze As Syncfusion.Windows.Forms.Grid.GridControl
    Private pGrigliaPanesAltezze As Syncfusion.Windows.Forms.Grid.GridControl
    Private pLabelPanesLarghezze As Label
    Private pLabelPanesAltezze As Label

#End Region

End Class
