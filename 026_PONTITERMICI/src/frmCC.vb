' Declares the controls of a form built on RensaTra.LogicalForm: numeric fields for U3 and for the
' internal and external L3 values, a text field for numMaxTri, combo boxes for the external
' environment and cmbPeso, and check boxes for chkTZNRLock and chkMuffa. Three panels
' (PanelTrasmittanzaPSI, PanelMuffa, PanelFlusso) are declared next to three link labels with
' matching suffixes, plus PanelMain and a title flow panel. Every control field is declared
' WithEvents, so handlers in the class can attach to them with Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCC
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Designer container for the form's non-visual components.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' NumericUpDownExt exposes its content as a number, so code reading txtU3, txtLinterna3 and
    ''' txtLEsterna3 needs no text parsing.
    ''' </summary>
    Friend WithEvents txtU3 As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtLinterna3 As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents txtLEsterna3 As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike the other numeric inputs, this is a plain TextBox, so its content arrives as a
    ''' string. Code that uses it as a number must convert it and handle empty or non-numeric text.
    ''' </summary>
    Friend WithEvents txtnumMaxTri As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents chkTZNRLock As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents cmbAmbienteEsterno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelTrasmittanzaPSI As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanelTitolo As System.Windows.Forms.FlowLayoutPanel
    ''' <summary>
    ''' Each link label shares its suffix with one of the three panels: Flusso, Muffa and PSI.
    ''' </summary>
    Friend WithEvents LinkLabelFlusso As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelMuffa As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelPSI As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelMuffa As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PanelFlusso As System.Windows.Forms.Panel
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new instance to one detaches the
    ''' Handles-bound handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbPeso As DevComponents.DotNetBar.Controls.ComboBoxEx
    ''' <summary>
    ''' Only ComboItem1 and ComboItem3 are declared as fields. They are the combo items that code
    ''' can refer to by name, for example to compare with a selected item.
    ''' </summary>
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkMuffa As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
