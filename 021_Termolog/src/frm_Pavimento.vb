' Declares the designer-generated part of a form derived from RensaTra.LogicalForm: labels, a tip
' box, an expandable panel holding a combo box and three cost text boxes, plus private references
' to a Pavimento element, a clProgetto project and a ctrDispersioni object.
Imports RensaTra.Controlli
Imports Syncfusion.PdfViewer.Base
Imports Syncfusion.XlsIO.ExcelExpressionParser
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frm_Pavimento
    Inherits RensaTra.LogicalForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods of this class handle each control's events through Handles clauses,
    ''' and assigning a new instance to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Label27 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents Label62 As Label
    Friend WithEvents Label63 As Label
    Friend WithEvents Label64 As Label
    Friend WithEvents Label65 As Label
    Friend WithEvents Label66 As Label
    Friend WithEvents Label67 As Label
    Friend WithEvents Label68 As Label
    Friend WithEvents Label69 As Label
    Friend WithEvents Label70 As Label
    Friend WithEvents Label71 As Label
    Friend WithEvents Label72 As Label
    Friend WithEvents Label73 As Label
    Friend WithEvents Label74 As Label
    Friend WithEvents Label75 As Label
    Friend WithEvents Label76 As Label
    Friend WithEvents Label77 As Label
    Friend WithEvents Label78 As Label
    Friend WithEvents Label79 As Label
    Friend WithEvents Label80 As Label
    Friend WithEvents tipPerimetro As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents ExpandablePanelComputo As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelMite As Panel
    Friend WithEvents cmbMite As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtCostoIVA As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtCostoNonMite As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtCostoMite As RensaTra.Controlli.LogicalTextBox

    ''' <summary>
    ''' Without WithEvents, events of this tooltip can only be attached with AddHandler, not with
    ''' Handles.
    ''' </summary>
    Private SuperTooltip As DevComponents.DotNetBar.SuperTooltip

    Private pIstanzaStruVSTerr As TERMOLOG.Archivi.Elementi.Pavimento
    ''' <summary>
    ''' Starts at 0 until assigned; with ToolTip1 it is one of only two Public fields.
    ''' </summary>
    Public IDPavimento As Integer
    ''' <summary>
    ''' A class-level Dim is Private, and the string stays Nothing until assigned.
    ''' </summary>
    Dim pQry As String

    Dim pProgettoCorrente As TERMOLOG.Archivi.clProgetto

    Dim pOggettoDispersioni As ctrDispersioni

End Class
