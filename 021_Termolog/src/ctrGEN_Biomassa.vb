' Declares the child controls and private working state of a Windows Forms user control, as one
' part of a partial class marked designer-generated; no methods appear here, so these fields are
' only declared and none is given a value.
Imports System.IO.Compression
Imports Vista.Dialogs
Imports DevComponents.DotNetBar
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi.ExpandablePanel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrGEN_Biomassa
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets code elsewhere in the assembly reach these controls, and lets methods
    ''' bind to their events with Handles clauses; assigning a new instance to a field moves those
    ''' handlers to it.
    ''' </summary>
    Friend WithEvents txtFi_gn_Pn_Semp As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents lockPn_Semp As RensaTra.Controlli.LogicalLock
    Friend WithEvents txtFi_gn_Pn_SempMIN As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents txtFi_gn_Pint_Semp As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtFi_gn_Pint_SempW As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtFi_gn_Pn_SempMINW As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents txtFi_gn_Pn_SempW As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents txtValoreBase As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtWaux_P0_Semp As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtWaux_Pint_Semp As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtWaux_Pn_Semp As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtCENED2_AnnoCostruzione As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanelPolivalente As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents cmbTipologiaPolivalente As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblTipologiaPolivalente As System.Windows.Forms.Label
    Friend WithEvents PanelPolivalente As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FrameTACS_B2_B3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Another user control, of type ctrGEN_DatiIntervento, hosted inside this one.
    ''' </summary>
    Friend WithEvents CtrGEN_DatiIntervento1 As ctrGEN_DatiIntervento
    Friend WithEvents TipPolivalente As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents chkPolivalente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbAccumuloPolivalente As DevComponents.DotNetBar.Controls.ComboBoxEx

#Region "Members"

    'variabili ad uso locale
    Private FolderTemp As String
    Private progettoCorrente As TERMOLOG.Archivi.clProgetto
    Private Edificio As TERMOLOG.Archivi.Edificio.Edificio
    ''' <summary>
    ''' Public, so code outside the class can read or replace the generator instance this control
    ''' works on.
    ''' </summary>
    Public istanzaGeneratore As TERMOLOG.Archivi.clGeneratore_Biomassa
    Private tipoCentrale As TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico
    Private diretto As Boolean
    Private pModificato As Boolean
    ''' <summary>
    ''' WithEvents lets Handles clauses subscribe to the listener's events; while the field holds
    ''' Nothing, no events arrive.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    ''' <summary>
    ''' Plain Boolean fields start as False until something assigns them.
    ''' </summary>
    Private FrameTMandata_Ritorno_Visible As Boolean
    Private FrameTACS_B2_B3_Visible As Boolean
#End Region

End Class
