' Hosts the report wizard control and turns its events into the form's dialog result and closing
' behaviour. On Crea, the result is set to OK before Genera runs, so the closing handler lets the
' form go without asking. Any other close asks for confirmation. If the user confirms, the
' simplified input control is saved, the result becomes Cancel and SettaCheckWizard is called. Key
' handling treats WizardPage8 specially, so Escape and Enter act on its insertion instead of the
' form.
Imports RensaTra

Public Class frmWizard_Relazione
    Inherits LogicalForm


    Private Sub CtrRelazione_Wizard1_Annulla() Handles CtrRelazione_Wizard1.Annulla
        Me.Close()
    End Sub

    Private Sub CtrRelazione_Wizard1_Crea() Handles CtrRelazione_Wizard1.Crea
        On Error GoTo ErroreGenera

        ' OK is set first so that Close passes FormClosing without a prompt. If Genera raises, the
        ' handler resets the result to None so the form does not end with OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        CtrRelazione_Wizard1.Genera()
        Me.Close()
        Exit Sub
ErroreGenera:
        Me.DialogResult = Windows.Forms.DialogResult.None
        MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione)
    End Sub

    Private Sub frmWizard_Relazione_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        On Error GoTo ErroreCaricamento
        ' If loading fails, the handler closes the form, and FormClosing then asks for
        ' confirmation because the result is not OK.
        CtrRelazione_Wizard1.New_Load()
        Me.CtrRelazione_Wizard1.Wizard1.HeaderImage = My.Resources.wizard_ape_24
        Me.CtrRelazione_Wizard1.Wizard1.HeaderImageVisible = True
        Me.CtrRelazione_Wizard1.Wizard1.HeaderImageAlignment = DevComponents.DotNetBar.eWizardTitleImageAlignment.Right
        Exit Sub
ErroreCaricamento:
        MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione)
        Me.Close()
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

    End Sub

    Private Sub frmWizard_Relazione_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' OK is only set by Crea, so a successful generation closes silently.
        If DialogResult = Windows.Forms.DialogResult.OK Then Exit Sub
        If MsgBox(My.Resources.Vuoi_chiudere_APE_Smart_, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
            ''salvataggio automatico al crosse della maschera
            CtrRelazione_Wizard1.ctrIGSemplificato1.registra()

            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            CtrRelazione_Wizard1.SettaCheckWizard()
        Else
            ' Answering No keeps the wizard open.
            e.Cancel = True
        End If
    End Sub

    Private Sub frmWizard_Relazione_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' On this page, Escape abandons the current insertion instead of closing the form.
                If CtrRelazione_Wizard1.Wizard1.SelectedPage Is CtrRelazione_Wizard1.WizardPage8 Then
                    CtrRelazione_Wizard1.ctrIGSemplificato1.annullaInserimento()

                Else
                    Me.Close()
                End If
            Case Keys.Enter
                If CtrRelazione_Wizard1.Wizard1.SelectedPage Is CtrRelazione_Wizard1.WizardPage8 Then
                    ' Marking Enter handled here stops it from being processed further on this
                    ' page.
                    e.Handled = True
                End If
        End Select
    End Sub

    Private Sub disabilitaAcceptButton() Handles CtrRelazione_Wizard1.disabilitaAcceptButton
        ' Clearing the accept button stops Enter from pressing a default button.
        Me.AcceptButton = Nothing
    End Sub
End Class
