' Declares the child controls, four public events and a component container of a Windows Forms
' user control built with the designer. The control's inputs are held here as fields: standard
' labels and NumericUpDown boxes, Syncfusion DoubleTextBox fields, DotNetBar check boxes, combo
' boxes and text boxes, four table layout panels, a panel and a nested ctrPontiAssociati control.
' No logic runs in this code. The fields only give the class named access to its controls and a
' way to handle their events.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrParete
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls as Friend WithEvents lets code in the same assembly reach them. It
    ''' also lets methods of this class bind to their events with Handles clauses, and assigning a
    ''' new instance to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents lblL As System.Windows.Forms.Label
    Friend WithEvents lblLm As System.Windows.Forms.Label
    Friend WithEvents lblHm As System.Windows.Forms.Label
    Friend WithEvents lblSm As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown exposes its Value as Decimal, so arithmetic that mixes these fields with the
    ''' Double-based DoubleTextBox fields below needs an explicit conversion.
    ''' </summary>
    Friend WithEvents txtHfin As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtLfin As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHPavm As System.Windows.Forms.Label
    Friend WithEvents txtHPav As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHPav As System.Windows.Forms.Label
    Friend WithEvents lblRiflettiX As System.Windows.Forms.Label
    Friend WithEvents lblRiflettiY As System.Windows.Forms.Label
    Friend WithEvents chkRilfettiX As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRilfettiY As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblAlli As System.Windows.Forms.Label
    Friend WithEvents cmbAllineamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents TableLayoutPanelGrafica As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanelParete As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanelFinestra As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanelParetePavimento As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents chkLocaleOccupato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    ''' <summary>
    ''' Syncfusion DoubleTextBox keeps its content as a Double, unlike the NumericUpDown inputs
    ''' declared above.
    ''' </summary>
    Friend WithEvents txtLocaleAsopp As Syncfusion.Windows.Forms.Tools.DoubleTextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtLocaleHc As Syncfusion.Windows.Forms.Tools.DoubleTextBox
    Friend WithEvents txtLocaleHp As Syncfusion.Windows.Forms.Tools.DoubleTextBox
    Friend WithEvents txtLocaleNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbZonaLocale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtGruppo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblP1 As System.Windows.Forms.Label
    Friend WithEvents txtDistanzaP1 As Syncfusion.Windows.Forms.Tools.DoubleTextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtHP2 As Syncfusion.Windows.Forms.Tools.DoubleTextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmbAllineaCodice As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelLocale As System.Windows.Forms.Panel

    ''' <summary>
    ''' Each event uses a delegate type declared outside this class. RaiseEvent does nothing when no
    ''' handler is attached, so code raising these events needs no check for subscribers first.
    ''' </summary>
    Public Event Aggiorna As AggiornaEventHandler
    Public Event RipetiSuCollezione As RipetiSuCollezioneEventHandler
    Public Event SalvaUndo As SalvaUndoEventHandler
    Public Event SelezionaElemento As SelezionaElementoEventHandler
    ''' <summary>
    ''' The nested user control is declared WithEvents like the other fields, so its own public
    ''' events can be handled through Handles clauses on this field.
    ''' </summary>
    Friend WithEvents ctrPontiAssociati1 As ctrPontiAssociati

End Class
End Namespace
