' Declares, in one part of a partial form class, the controls and state of a form in the Impianti
' namespace. This state includes OK and Cancel buttons in a table layout, a Syncfusion tab control
' with its pages, panels, plain and DevComponents text boxes and combo boxes, numeric up-downs,
' check boxes, link labels, colour and font dialogs, and a progress bar. Public properties and a
' field carry the edited object, the plant and calculation records, and flags between the caller
' and the form. Every reference field starts as Nothing, so code that touches a control or
' property before it is assigned raises a NullReferenceException.
Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDefaultGrafico
    Inherits RensaTra.LogicalForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in this class attach to these controls through Handles clauses.
    ''' Assigning a new instance to one of these fields moves those handlers to that instance.
    ''' Friend access also exposes each control to other code in the same assembly, so renaming a
    ''' field breaks those uses as well as any Handles clause that names it.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents PanelGrafica As System.Windows.Forms.Panel
    Friend WithEvents PanelGraficaBottom As System.Windows.Forms.Panel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbSpessoreLinea As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSpostaCommentoY As System.Windows.Forms.TextBox
    Friend WithEvents txtSpostaCommentoX As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PanelGrafica_Top As System.Windows.Forms.Panel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents cmbSpessore As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkBloccato As System.Windows.Forms.CheckBox
    Friend WithEvents cmbRotazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' ColorDialog and FontDialog are components, not visible controls. They appear only when
    ''' ShowDialog is called, and the choice is read from their Color and Font properties when the
    ''' result is OK.
    ''' </summary>
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' The order of these tab page declarations has no effect on the order in which the pages show.
    ''' TabPageAdv3 is declared further down but is the same Syncfusion page type.
    ''' </summary>
    Friend WithEvents TabControlAdv1 As Global.Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv1 As Global.Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv2 As Global.Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' A NumericUpDown gives a Decimal Value that is always held between its Minimum and Maximum.
    ''' These default to 0 and 100, so a value of 150 would be clamped to 100 unless the bounds are
    ''' changed.
    ''' </summary>
    Friend WithEvents txtFabbmc As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' These DevComponents TextBoxX fields expose a free String through Text. Any numeric use needs
    ''' a conversion that copes with empty or non-numeric input.
    ''' </summary>
    Friend WithEvents txtGen As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtT1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtT2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtColl As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtRad As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtVent As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtPann As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Items here are expected to line up one for one with pLista. An index selected in this box
    ''' therefore points at the matching object only while both keep the same count and order.
    ''' </summary>
    Friend WithEvents cmbOggetto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelGraficaMiddle As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabPageAdv3 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' Plain TextBoxes hold unchecked strings. A minimum and maximum read from them must be parsed
    ''' before they can be compared, and nothing here prevents the minimum text from exceeding the
    ''' maximum.
    ''' </summary>
    Friend WithEvents txtMin As System.Windows.Forms.TextBox
    Friend WithEvents txtMax As System.Windows.Forms.TextBox
    Friend WithEvents chkVelocita As System.Windows.Forms.CheckBox
    Friend WithEvents chkVaso As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents chk442 As System.Windows.Forms.CheckBox
    Friend WithEvents txtCircuitoPrinc As System.Windows.Forms.TextBox
    Friend WithEvents txtPressioneSicurezza As System.Windows.Forms.TextBox
    Friend WithEvents txtAnelli As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtHIdrostatica As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtSaltoTermico As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtTempMandata As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtDistanzaVasoValvola As System.Windows.Forms.TextBox
    Friend WithEvents txtCapacitaAggiuntive As System.Windows.Forms.TextBox
    Friend WithEvents txtMaggiorazioneBattente As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtTEsterna As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' ComboItem1 and ComboItem2 are kept as fields, which gives code a direct reference to each
    ''' item instead of finding it by its text.
    ''' </summary>
    Friend WithEvents cmbVelocita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel8 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel9 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' A ProgressBar throws ArgumentOutOfRangeException when Value is set outside Minimum to
    ''' Maximum, which default to 0 and 100. Progress figures must stay within that range.
    ''' </summary>
    Friend WithEvents PanelProgress As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents LinkLabel10 As System.Windows.Forms.LinkLabel
    Friend WithEvents cmbInfo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtRaggiocattura As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label43 As System.Windows.Forms.Label
    ''' <summary>
    ''' The short type names from here on resolve through an import of System.Windows.Forms. They
    ''' are the same types as the fully qualified declarations above.
    ''' </summary>
    Friend WithEvents txtTensione As NumericUpDown
    Friend WithEvents Label44 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents txtVal As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtDet As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Button12 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents LinkLabel11 As LinkLabel
    Friend WithEvents LinkLabel12 As LinkLabel

    ''' <summary>
    ''' With no As clause this auto-property is typed Object. Members called on it are bound late,
    ''' so a wrong member name fails only at run time, with a MissingMemberException.
    ''' </summary>
    Public Property oggetto
    ''' <summary>
    ''' These auto-properties are Nothing until the caller sets them. Code reading members of
    ''' Impianto or CalcoloImpianto must run after assignment.
    ''' </summary>
    Public Property Impianto As Archivi.clImpianto2
    Public Property CalcoloImpianto As Archivi.clCalcoliImpianto
    ''' <summary>
    ''' A Boolean auto-property starts False, so any behaviour tied to pSec stays off unless the
    ''' caller sets it to True.
    ''' </summary>
    Public Property pSec As Boolean
    ''' <summary>
    ''' Made with the form (its constructor adds the objects, in cmbOggetto's order). Its
    ''' elements are typed Object, so each needs a cast before use.
    ''' </summary>
    Public Property pLista As New List(Of Object)

    ''' <summary>
    ''' MostraDefault is a public field rather than a property. It starts False, can be passed
    ''' ByRef, and raises no notification when changed.
    ''' </summary>
    Public MostraDefault As Boolean
    ''' <summary>
    ''' Being Private, this status form reference is reachable only inside this class. It stays
    ''' Nothing until code here assigns an instance.
    ''' </summary>
    Private frmS As TERMOLOG.Strumenti.frmStatus
End Class
End Namespace
