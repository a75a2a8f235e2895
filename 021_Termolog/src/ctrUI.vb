' Declares the designer-side fields of a Windows Forms user control. These are the panels, date
' picker, labels, buttons, check boxes, numeric and text inputs and tip boxes that make up its
' surface. The control also declares four events and two private strings. Each control field is
' WithEvents, so any method in the class whose Handles clause names that field is bound to
' whatever control the field holds when it is assigned.
Imports DevComponents
Imports DevComponents.DotNetBar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrUI
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these controls directly. Renaming a
    ''' field breaks those references and every Handles clause that names it.
    ''' </summary>
    Friend WithEvents panelAmministratore As System.Windows.Forms.Panel
    Friend WithEvents panelResponsabile As System.Windows.Forms.Panel
    Friend WithEvents panelMillesimi As System.Windows.Forms.Panel
    Friend WithEvents DateBlower As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtTecnicoBlower As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents btnGraffati As System.Windows.Forms.Button
    Friend WithEvents PanelMainData As System.Windows.Forms.Panel
    ''' <summary>
    ''' ButtonX1 is a DotNetBar button. The ButtonItem fields are DotNetBar items, which that
    ''' library lets a button host as sub-items rather than placing them on the form as standalone
    ''' controls.
    ''' </summary>
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ExpandablePanelCatastali As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelContab As System.Windows.Forms.Panel
    Friend WithEvents PanelDatiAggiuntiviCompilazioneDocumenti As System.Windows.Forms.Panel
    Friend WithEvents LinkLabelMiglioramentoEnergetico As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents pctHelpCatCatastale As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents pctHelpSezUrb As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PanelMainSuperbonus As System.Windows.Forms.Panel
    Friend WithEvents pctHelpSuperbonus As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents chkIRPEF As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents pctHelpIRPEF As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents chkSuperbonus As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents pctHelpPertinenze As RensaTra.Controlli.LogicalTipBox
    ''' <summary>
    ''' A NumericUpDown keeps its Decimal Value within Minimum..Maximum. Assigning an out-of-range
    ''' value in code throws ArgumentOutOfRangeException instead of clamping it.
    ''' </summary>
    Friend WithEvents txtPertinenze As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPertinenze As System.Windows.Forms.Label
    Friend WithEvents chkStrumentale As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents pctHelpStrumentale As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtInfoMiglioramentoPrestazioneEnergetica_APE_Legge90 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ExpandablePanelSuperBonus As DevComponents.DotNetBar.ExpandablePanel
    ''' <summary>
    ''' CtrBeneficiari1 and CtrProprietari1 are two separate instances of the same ctrBeneficiari
    ''' type, so each keeps its own state and raises its own events.
    ''' </summary>
    Friend WithEvents CtrBeneficiari1 As Termolog.ctrBeneficiari
    Friend WithEvents pctHelpMillesimiCont As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtMillCont As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtMillImp As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtMillInv As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CtrProprietari1 As Termolog.ctrBeneficiari
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' Each event uses a named delegate type, so a subscriber's handler must match that delegate's
    ''' signature. RaiseEvent with no subscribers does nothing.
    ''' </summary>
    Public Event HoRegistrato As HoRegistratoEventHandler
    Public Event Aggiorna As AggiornaEventHandler
    Public Event VisualizzaInIG As VisualizzaInIGEventHandler

    ''' <summary>
    ''' Both strings are Nothing until something assigns them.
    ''' </summary>
    Private pGUID_EI As String
    Private pGUIDUI As String

    ''' <summary>
    ''' Works like the three events above, through its own delegate type.
    ''' </summary>
    Public Event inModifica As inModificaEventHandler
End Class
