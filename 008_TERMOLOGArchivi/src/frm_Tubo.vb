' Declares the controls of a designer-generated Windows form that inherits RensaTra.LogicalForm,
' together with a few private fields for its working state. Every control is a Friend WithEvents
' field, so other code in this partial class can handle its events through Handles clauses, and
' code elsewhere in the assembly can reach it directly. Standard Windows Forms labels, text boxes,
' panels and picture boxes sit beside Syncfusion SuperToolTip components and DevComponents
' DotNetBar combo boxes and check boxes. Nothing here assigns any field, so each stays Nothing, or
' False for the Booleans, until other code sets it.
Imports TERMOLOG.Archivi.Edificio
Imports RensaTra.LibUtility
Imports TERMOLOG.Computi

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Tubo
    Inherits RensaTra.LogicalForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one of them moves its
    ''' Handles-bound event handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtL As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents SuperToolTipLambdaG As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents PanelPrecalcolate As System.Windows.Forms.Panel
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents SuperToolTipZ As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents SuperToolTipAlfaair As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents SuperToolTipLambda As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents chkUAutomatica As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBoxD1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxD2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbDisposizione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPrecalcolate As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbNStratiIsolanti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelOpaca As System.Windows.Forms.Panel
    Friend WithEvents cmbOpaca As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblOpaca As System.Windows.Forms.Label
    Friend WithEvents PictureBox_d_piccola As System.Windows.Forms.PictureBox
    Friend WithEvents lblAlfa As System.Windows.Forms.Label
    Friend WithEvents PanelChk As System.Windows.Forms.Panel
    Friend WithEvents PanelPSI As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents chkEscludiRecupero_2013 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblUeImposto As System.Windows.Forms.Label
    Friend WithEvents lblUiImposto As System.Windows.Forms.Label
    Friend WithEvents chkUiUeImposte As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtUiImposta As System.Windows.Forms.TextBox
    Friend WithEvents lblUMUeImposta As System.Windows.Forms.Label
    Friend WithEvents txtUeImposta As System.Windows.Forms.TextBox
    Friend WithEvents lblUMUiImposta As System.Windows.Forms.Label
    Friend WithEvents PanelZonaCompetenza As System.Windows.Forms.Panel
    Friend WithEvents cmbZonaCompetenza As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblZonaCompetenza As System.Windows.Forms.Label

    ''' <summary>
    ''' With no initializer, this Boolean reads False until other code sets it.
    ''' </summary>
    Private pModificato As Boolean
    ''' <summary>
    ''' These reference fields hold Nothing until assigned, so reading a member through any of them
    ''' before then raises a NullReferenceException.
    ''' </summary>
    Private Edificio As TERMOLOG.Archivi.Edificio.Edificio
    Private tubo As clTubazione
    Private progettoCorrente As clProgetto
    Private folderTemp As String

    ''' <summary>
    ''' With no initializer, this Boolean also reads False until other code sets it.
    ''' </summary>
    Private StoCaricando As Boolean

End Class
