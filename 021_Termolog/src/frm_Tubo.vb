' Declares one part of a partial form class derived from RensaTra.LogicalForm. It holds the
' controls placed by the Windows Forms designer and the private fields that keep the form's state.
' The DesignerGenerated attribute marks this part as designer-maintained, so hand edits to the
' control declarations can be overwritten when the designer regenerates the file. The control
' fields are declared Friend WithEvents, so handlers in other parts of the class can attach to
' them with Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_Tubo
    Inherits RensaTra.LogicalForm

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because each field is WithEvents, assigning a different control to it detaches any
    ''' Handles-bound handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtL As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' These SuperToolTip fields come from the Syncfusion tools library and are separate from the
    ''' standard WinForms ToolTip1 declared below.
    ''' </summary>
    Friend WithEvents SuperToolTipLambdaG As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents PanelPrecalcolate As System.Windows.Forms.Panel
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents SuperToolTipZ As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents SuperToolTipAlfaair As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents SuperToolTipLambda As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents chkUAutomatica As System.Windows.Forms.CheckBox
    Friend WithEvents PanelZonaCompetenza As System.Windows.Forms.Panel
    Friend WithEvents lblZonaCompetenza As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBoxD1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxD2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' These combo boxes are DotNetBar ComboBoxEx controls rather than the standard WinForms
    ''' ComboBox, so their API follows that library.
    ''' </summary>
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbZonaCompetenza As DevComponents.DotNetBar.Controls.ComboBoxEx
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
    Friend WithEvents lblSecondarioTerziario_2013 As System.Windows.Forms.Label
    Friend WithEvents cmbSecondarioTerziario_2013 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkEscludiRecupero_2013 As System.Windows.Forms.CheckBox
    Friend WithEvents lblUeImposto As System.Windows.Forms.Label
    Friend WithEvents lblUiImposto As System.Windows.Forms.Label
    Friend WithEvents chkUiUeImposte As System.Windows.Forms.CheckBox
    Friend WithEvents txtUiImposta As System.Windows.Forms.TextBox
    Friend WithEvents lblUMUeImposta As System.Windows.Forms.Label
    Friend WithEvents txtUeImposta As System.Windows.Forms.TextBox
    Friend WithEvents lblUMUiImposta As System.Windows.Forms.Label
    Friend WithEvents TabPageZoneClimatizzate As System.Windows.Forms.TabPage
    Friend WithEvents ListViewZoneClimatizzate As System.Windows.Forms.ListView
    Friend WithEvents chkRipetiSuZone As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    ''' <summary>
    ''' These private fields are not designer controls. Until assigned, the Boolean fields hold
    ''' False and the object and string fields hold Nothing.
    ''' </summary>
    Private pModificato As Boolean
    ''' <summary>
    ''' The Global prefix makes the TERMOLOG.Archivi types resolve from the root namespace, so a
    ''' same-named member or namespace in the form's scope cannot shadow them.
    ''' </summary>
    Private Edificio As Global.TERMOLOG.Archivi.Edificio.Edificio
    Private tubo As Global.TERMOLOG.Archivi.clTubazione
    Private progettoCorrente As Global.TERMOLOG.Archivi.clProgetto
    ''' <summary>
    ''' This field holds Nothing rather than an empty string until it is assigned.
    ''' </summary>
    Private folderTemp As String
    Private StoCaricando As Boolean
    Private nascondiCampiInattivi As Boolean
    Private _nome As Boolean
    Private _lunghezza As Boolean
    Private _diametro As Boolean
End Class
