' Edits twelve building cost values, each with a lock checkbox, and mirrors them to the project
' object in frmMain.ilProgetto. New_Load copies the project's values into the textboxes and
' checkboxes, and Registra writes them back. Registra runs whenever any cost textbox loses focus.
' Checking a box disables its matching textbox. The button hides the control and then raises
' Chiudi so the host can react.
Imports DevComponents.DotNetBar
Imports SOSTENIBILITA.ProgettoSostenibilita

Public Class ctrDatiEdificio_Costi


#Region "Nuovo"

    Public Sub New()
        Call InitializeComponent()
        Call initForm()

    End Sub

    ''' <summary>
    ''' Only direct children of the control are scanned, so a CheckBoxX nested inside a panel keeps
    ''' its text and default images. Clearing Text leaves only the lock or unlock image to show the
    ''' checked state.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        For nCnt As Integer = 0 To Me.Controls.Count - 1

            If TypeOf Me.Controls(nCnt) Is DevComponents.DotNetBar.Controls.CheckBoxX Then
                With CType(Me.Controls(nCnt), DevComponents.DotNetBar.Controls.CheckBoxX)
                    .Text = ""
                    .CheckBoxImageChecked = My.Resources.Resources.lock_16
                    .CheckBoxImageUnChecked = My.Resources.Resources.unlock_16
                End With
            End If
        Next


    End Sub

#End Region

#Region "New_Load"

    ''' <summary>
    ''' Call this only after frmMain.ilProgetto holds the project. Setting Checked raises
    ''' CheckedChanged, which updates every textbox's Enabled state, so the loaded lock flags
    ''' immediately disable the matching inputs. With On Error Resume Next, a failing assignment
    ''' skips only that field.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        With frmMain.ilProgetto
            txtCostoCappotto.Text = .Costo_Cappotto
            txtCostoColonnine.Text = .Costo_Colonnine
            txtCostoFotovoltaico.Text = .Costo_Fotovoltaico
            txtCostoreLamping.Text = .Costo_Relamping
            txtCostoSchermatura.Text = .Costo_Schermatura
            txtCostoSolareTermico.Text = .Costo_SolareTermico
            txtCostoVentilata.Text = .Costo_Ventilata
            txtTettoVerde.Text = .Costo_TettoVerde
            txtCostoGeneratore.Text = .Costo_Generatore
            txtCostoPavimento.Text = .Costo_CappottoPav
            txtCostoSoffitto.Text = .Costo_CappottoSof
            txtCostoCopertura.Text = .Costo_CappottoCop


            chkCappotto.Checked = .Costo_CappottoAuto
            chkColonnine.Checked = .Costo_ColonnineAuto
            chkFotovoltaico.Checked = .Costo_FotovoltaicoAuto
            chkRelamping.Checked = .Costo_RelampingAuto
            chkSchermatura.Checked = .Costo_SchermaturaAuto
            chkSolareTermico.Checked = .Costo_SolareTermicoAuto
            chkPareteVentilata.Checked = .Costo_VentilataAuto
            chkTettoVerde.Checked = .Costo_TettoVerdeAuto
            chkGeneratore.Checked = .Costo_GeneratoreAuto
            chkPavimento.Checked = .Costo_CappottoAutoPav
            chkSoffitto.Checked = .Costo_CappottoAutoSof
            chkCopertura.Checked = .Costo_CappottoAutoCop

        End With

    End Sub

    ''' <summary>
    ''' Returns True only when one of the twelve cost textboxes has focus. The checkboxes and the
    ''' button are not considered.
    ''' </summary>
    Public Function hafocus() As Boolean

        If txtCostoCappotto.Focused Then
            Return True
        ElseIf txtCostoColonnine.Focused Then
            Return True
        ElseIf txtCostoFotovoltaico.Focused Then
            Return True
        ElseIf txtCostoreLamping.Focused Then
            Return True
        ElseIf txtCostoSchermatura.Focused Then
            Return True
        ElseIf txtCostoSolareTermico.Focused Then
            Return True
        ElseIf txtCostoVentilata.Focused Then
            Return True

        ElseIf txtTettoVerde.Focused Then
            Return True

        ElseIf txtCostoGeneratore.Focused Then
            Return True

        ElseIf txtCostoPavimento.Focused Then
            Return True

        ElseIf txtCostoSoffitto.Focused Then
            Return True

        ElseIf txtCostoCopertura.Focused Then
            Return True


        Else
            Return False
        End If


    End Function


    ''' <summary>
    ''' CSng parses with the current culture and raises an error on empty or non-numeric text. On
    ''' Error Resume Next then skips just that assignment. For example, if txtCostoColonnine is
    ''' empty, Costo_Colonnine keeps its previous value while the other fields and all checkbox
    ''' flags are still written.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next

        With frmMain.ilProgetto
            .Costo_Cappotto = CSng(txtCostoCappotto.Text)
            .Costo_Colonnine = CSng(txtCostoColonnine.Text)
            .Costo_Fotovoltaico = CSng(txtCostoFotovoltaico.Text)
            .Costo_Relamping = CSng(txtCostoreLamping.Text)
            .Costo_Schermatura = CSng(txtCostoSchermatura.Text)
            .Costo_SolareTermico = CSng(txtCostoSolareTermico.Text)
            .Costo_Ventilata = CSng(txtCostoVentilata.Text)

            .Costo_TettoVerde = CSng(txtTettoVerde.Text)

            .Costo_Generatore = CSng(txtCostoGeneratore.Text)
            .Costo_CappottoPav = CSng(txtCostoPavimento.Text)
            .Costo_CappottoSof = CSng(txtCostoSoffitto.Text)
            .Costo_CappottoCop = CSng(txtCostoCopertura.Text)

            .Costo_CappottoAuto = chkCappotto.Checked
            .Costo_ColonnineAuto = chkColonnine.Checked
            .Costo_FotovoltaicoAuto = chkFotovoltaico.Checked
            .Costo_RelampingAuto = chkRelamping.Checked
            .Costo_SchermaturaAuto = chkSchermatura.Checked
            .Costo_SolareTermicoAuto = chkSolareTermico.Checked
            .Costo_VentilataAuto = chkPareteVentilata.Checked
            .Costo_TettoVerdeAuto = chkTettoVerde.Checked
            .Costo_GeneratoreAuto = chkGeneratore.Checked
            .Costo_CappottoAutoPav = chkPavimento.Checked
            .Costo_CappottoAutoSof = chkSoffitto.Checked
            .Costo_CappottoAutoCop = chkCopertura.Checked
        End With
    End Sub

#End Region

#Region "Textbox"

    ''' <summary>
    ''' All cost textboxes share this handler. Leaving any one of them saves all twelve values and
    ''' all twelve checkbox states, not only the edited field.
    ''' </summary>
    Private Sub txtUFinestre_LostFocus(sender As Object, e As EventArgs) Handles txtCostoCappotto.LostFocus, txtCostoColonnine.LostFocus, txtCostoFotovoltaico.LostFocus, txtCostoreLamping.LostFocus, txtCostoSchermatura.LostFocus, txtCostoSolareTermico.LostFocus, txtCostoVentilata.LostFocus, txtTettoVerde.LostFocus, txtCostoGeneratore.LostFocus, txtCostoPavimento.LostFocus, txtCostoSoffitto.LostFocus, txtCostoCopertura.LostFocus
        Call Registra()
    End Sub


#End Region

#Region "Checkbox"

    ''' <summary>
    ''' Every Enabled state is recomputed regardless of which checkbox fired, so the result does not
    ''' depend on the sender or on the order of events. This handler does not call Registra. A lock
    ''' change reaches the project only on the next Registra call, such as the next LostFocus.
    ''' </summary>
    Private Sub chkCappotto_CheckedChanged(sender As Object, e As EventArgs) Handles chkCappotto.CheckedChanged, chkColonnine.CheckedChanged, chkFotovoltaico.CheckedChanged, chkRelamping.CheckedChanged, chkSchermatura.CheckedChanged, chkSolareTermico.CheckedChanged, chkPareteVentilata.CheckedChanged, chkTettoVerde.CheckedChanged, chkGeneratore.CheckedChanged, chkPavimento.CheckedChanged, chkSoffitto.CheckedChanged, chkCopertura.CheckedChanged
        On Error Resume Next

        txtCostoCappotto.Enabled = Not chkCappotto.Checked
        txtCostoColonnine.Enabled = Not chkColonnine.Checked
        txtCostoFotovoltaico.Enabled = Not chkFotovoltaico.Checked
        txtCostoreLamping.Enabled = Not chkRelamping.Checked
        txtCostoSchermatura.Enabled = Not chkSchermatura.Checked
        txtCostoSolareTermico.Enabled = Not chkSolareTermico.Checked
        txtCostoVentilata.Enabled = Not chkPareteVentilata.Checked

        txtTettoVerde.Enabled = Not chkTettoVerde.Checked

        txtCostoGeneratore.Enabled = Not chkGeneratore.Checked

        txtCostoPavimento.Enabled = Not chkPavimento.Checked

        txtCostoSoffitto.Enabled = Not chkSoffitto.Checked

        txtCostoCopertura.Enabled = Not chkCopertura.Checked


    End Sub

#End Region

#Region "Chiudi"

    ''' <summary>
    ''' Raised after the control hides itself, with the button's click EventArgs passed through.
    ''' </summary>
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub btnAltriDati_Click(sender As Object, e As System.EventArgs) Handles btnAltriDati.Click
        ' Hiding happens before the event is raised, so handlers of Chiudi already see Visible as
        ' False.
        Me.Visible = False
        RaiseEvent Chiudi(Me, e)
    End Sub

#End Region

End Class
