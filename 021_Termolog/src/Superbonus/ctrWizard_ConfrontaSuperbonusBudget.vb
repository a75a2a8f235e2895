' Wizard page that records budget limits on the shared WizardSuperbonus object in one of three
' modes chosen by CheckBoxX1 to CheckBoxX3: no limit, a min–max range from RangeSlider1, or a
' maximum only from LogicalTextBox1. Single.MinValue and Single.MaxValue act as "no bound"
' markers, which New_Load reads to pick the mode and Registra writes back.
Imports TERMOLOG.Archivi

Namespace Superbonus
Public Class ctrWizard_ConfrontaSuperbonusBudget
  Public Sub New()
    InitializeComponent()
    Init()
  End Sub
  Private Sub Init()
    On Error Resume Next
    ' The slider covers 0 to 1,000,000 with ticks every 100,000 and starts fully open.
    RangeSlider1.Minimum = 0
    RangeSlider1.Maximum = 1000000

    RangeSlider1.SliderMin = RangeSlider1.Minimum
    RangeSlider1.SliderMax = RangeSlider1.Maximum

    RangeSlider1.TickFrequency = 100000
    RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.LogicalTextBox1, Single.MaxValue, 2, 0)
  End Sub

#Region " Public "

  Public Sub New_Load()
    On Error Resume Next
    ' Example: Min = Single.MinValue and Max = 50000 checks CheckBoxX3 and shows 50000 in the
    ' textbox; both markers together check CheckBoxX1.
    If ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.BudgetMinimo = Single.MinValue Then
      If ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.BudgetMassimo = Single.MaxValue Then
        Me.CheckBoxX1.Checked = True
      Else
        Me.CheckBoxX3.Checked = True
        Me.LogicalTextBox1.Value = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.BudgetMassimo
      End If
    Else
      Me.CheckBoxX2.Checked = True
      Me.RangeSlider1.SliderMin = CInt(ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.BudgetMinimo)
      Me.RangeSlider1.SliderMax = CInt(ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.BudgetMassimo)
    End If
  End Sub

  Public Function Controlla() As Boolean
    Return True
  End Function

  Public Sub Registra()
    On Error Resume Next
    ' Select Case True takes the first checked box; with none checked, the stored budget is left
    ' unchanged.
    Select Case True
      Case CheckBoxX1.Checked
        ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.BudgetMinimo = Single.MinValue
        ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.BudgetMassimo = Single.MaxValue
      Case CheckBoxX2.Checked
        ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.BudgetMinimo = Me.RangeSlider1.SliderMin
        ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.BudgetMassimo = Me.RangeSlider1.SliderMax
      Case CheckBoxX3.Checked
        ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.BudgetMinimo = Single.MinValue
        ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.BudgetMassimo = CSng(Me.LogicalTextBox1.Value)
    End Select
  End Sub

#End Region

#Region " Private "

#End Region

  ''' <summary>
  ''' Shared by all three boxes, so only the control for the active mode accepts input.
  ''' </summary>
  Private Sub CheckBoxX1_CheckedChangedEx(sender As Object, e As DevComponents.DotNetBar.Controls.CheckBoxXChangeEventArgs) Handles CheckBoxX2.CheckedChangedEx, CheckBoxX1.CheckedChangedEx, CheckBoxX3.CheckedChangedEx
    Me.RangeSlider1.Enabled = Me.CheckBoxX2.Checked
    Me.LogicalTextBox1.Enabled = Me.CheckBoxX3.Checked
  End Sub
End Class
End Namespace
