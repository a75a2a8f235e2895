''' <summary>
''' User control that lays out numbered sets of controls (Deroga, Categoria, Ricorso and an amount
''' box) and keeps Totale_Versamento equal to the sum of the amount boxes. Init_Controllo sets up
''' the numeric boxes and the date bounds. The estendi, riduci and rendiConVariante methods show or
''' hide sets seven and eight. The spegniRicorso and accendiRicorso methods hide or show every
''' Ricorso box and resize the Categoria boxes to match. The total counts Euro7 and Euro8 only while
''' they are visible, but switching layout does not itself recompute it; the sum refreshes on the
''' next amount change.
''' </summary>
Public Class ctrVersamento : Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        ' Totale_Versamento gets the same numeric settings as the eight boxes it sums, so any sum
        ' of them stays within what it accepts.
        LOGICAL_ControlliBase.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.Totale_Versamento, 99999999, 2, 0)
        LOGICAL_ControlliBase.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.Euro_attivita, 99999999, 2, 0)
        LOGICAL_ControlliBase.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.Euro2_attivita, 99999999, 2, 0)
        LOGICAL_ControlliBase.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.Euro3_attivita, 99999999, 2, 0)
        LOGICAL_ControlliBase.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.Euro4_attivita, 99999999, 2, 0)
        LOGICAL_ControlliBase.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.Euro5_attivita, 99999999, 2, 0)
        LOGICAL_ControlliBase.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.Euro6_attivita, 99999999, 2, 0)
        LOGICAL_ControlliBase.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.Euro7_attivita, 99999999, 2, 0)
        LOGICAL_ControlliBase.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.Euro8_attivita, 99999999, 2, 0)

        ' Sets the fixed range of dates that Data_Versamento accepts, using the bounds on these
        ' two lines.
        Me.Data_Versamento.MinValue = #1/1/1990#
        Me.Data_Versamento.MaxValue = #1/1/2099#
    End Sub

    ''' <summary>
    ''' Shows sets seven and eight again, but leaves Panel6 and the Categoria and Deroga6 controls
    ''' alone. After rendiConVariante, those stay hidden and the replaced label texts stay in place.
    ''' </summary>
    Public Sub estendi()
        Me.Panel7.Visible = True
        Me.Panel8.Visible = True
        Me.LogicalLabel13.Visible = True
        Me.LogicalLabel14.Visible = True
        Me.Deroga7_Nattivita.Visible = True
        Me.Ricorso7.Visible = True
        Me.Euro7_attivita.Visible = True
        Me.Deroga8_Nattivita.Visible = True
        Me.Ricorso8.Visible = True
        Me.Euro8_attivita.Visible = True
        Me.labelNota4.Visible = True
        Me.labelNota5.Visible = True
        Me.labelNota6.Visible = True
    End Sub

    ''' <summary>
    ''' Hides sets seven and eight. Their amounts keep their values but drop out of the total at the
    ''' next recompute.
    ''' </summary>
    Public Sub riduci()
        Me.Panel6.Visible = True
        Me.Panel7.Visible = False
        Me.Panel8.Visible = False
        Me.LogicalLabel13.Visible = False
        Me.LogicalLabel14.Visible = False
        Me.Deroga7_Nattivita.Visible = False
        Me.Ricorso7.Visible = False
        Me.Euro7_attivita.Visible = False
        Me.Deroga8_Nattivita.Visible = False
        Me.Ricorso8.Visible = False
        Me.Euro8_attivita.Visible = False
        Me.labelNota4.Visible = True
        Me.labelNota5.Visible = True
        Me.labelNota6.Visible = True
    End Sub

    ''' <summary>
    ''' Keeps only LogicalLabel14 and Euro7 in set seven, so Euro7 counts toward the total and Euro8
    ''' does not. The label texts it writes are never restored by the other layout methods.
    ''' </summary>
    Public Sub rendiConVariante()
        Me.Panel6.Visible = True
        Me.Panel7.Visible = True
        Me.Panel8.Visible = False
        Me.Deroga6_Nattivita.Visible = False
        Me.Categoria6.Visible = False
        Me.Ricorso6.Visible = False
        Me.Deroga7_Nattivita.Visible = False
        Me.Categoria7.Visible = False
        Me.Ricorso7.Visible = False
        Me.LogicalLabel13.Visible = False
        Me.Deroga8_Nattivita.Visible = False
        Me.Ricorso8.Visible = False
        Me.Euro8_attivita.Visible = False
        Me.LogicalLabel8.Text = "attività non rientrante nell’all. I al DPR 01/08/2011 n.151"
        Me.LogicalLabel14.Text = "attività non rientrante nell’all. I al DPR 01/08/2011 n.151"
        Me.LogicalLabel14.Visible = True
        Me.Euro7_attivita.Visible = True
        Me.labelNota6.Visible = True
    End Sub

    ''' <summary>
    ''' Widens every Categoria box into the space freed by the hidden Ricorso boxes. accendiRicorso
    ''' reverses this, so both widths must change together.
    ''' </summary>
    Public Sub spegniRicorso()
        Me.Ricorso.Visible = False
        Me.Ricorso2.Visible = False
        Me.Ricorso3.Visible = False
        Me.Ricorso4.Visible = False
        Me.Ricorso5.Visible = False
        Me.Ricorso6.Visible = False
        Me.Ricorso7.Visible = False
        Me.Ricorso8.Visible = False

        Me.Categoria.Width = 324
        Me.Categoria2.Width = 324
        Me.Categoria3.Width = 324
        Me.Categoria4.Width = 324
        Me.Categoria5.Width = 324
        Me.Categoria6.Width = 324
        Me.Categoria7.Width = 324
        Me.Categoria8.Width = 324
        Me.labelNota6.Visible = False
    End Sub
    ''' <summary>
    ''' Restores the narrow Categoria width so each box fits beside its Ricorso box again.
    ''' </summary>
    Public Sub accendiRicorso()
        Me.Ricorso.Visible = True
        Me.Ricorso2.Visible = True
        Me.Ricorso3.Visible = True
        Me.Ricorso4.Visible = True
        Me.Ricorso5.Visible = True
        Me.Ricorso6.Visible = True
        Me.Ricorso7.Visible = True
        Me.Ricorso8.Visible = True

        Me.Categoria.Width = 164
        Me.Categoria2.Width = 164
        Me.Categoria3.Width = 164
        Me.Categoria4.Width = 164
        Me.Categoria5.Width = 164
        Me.Categoria6.Width = 164
        Me.Categoria7.Width = 164
        Me.Categoria8.Width = 164
        Me.labelNota6.Visible = True
    End Sub

    ''' <summary>
    ''' One handler serves all eight amount boxes, and each change recomputes the whole sum. If the
    ''' sum or assignment fails, On Error Resume Next leaves the previous total unchanged without
    ''' notice. For example, amounts 10 and 20 in the first two boxes, a hidden Euro7 holding 5 and
    ''' a visible Euro8 holding 3 give a total of 33.
    ''' </summary>
    Private Sub Euro_attivita_ValueChanged(sender As Object, e As EventArgs) Handles Euro_attivita.ValueChanged, Euro2_attivita.ValueChanged, Euro3_attivita.ValueChanged, Euro4_attivita.ValueChanged, Euro5_attivita.ValueChanged, Euro6_attivita.ValueChanged, Euro7_attivita.ValueChanged, Euro8_attivita.ValueChanged
        On Error Resume Next
        Me.Totale_Versamento.Value = Euro_attivita.Value + Euro2_attivita.Value + Euro3_attivita.Value + Euro4_attivita.Value + Euro5_attivita.Value + Euro6_attivita.Value + IIf(Euro7_attivita.Visible = True, Euro7_attivita.Value, 0) + IIf(Euro8_attivita.Visible = True, Euro8_attivita.Value, 0)
    End Sub
End Class
