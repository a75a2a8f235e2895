' Hosts the photovoltaic wizard control: on load it prepares and focuses the control, and closes
' with OK when the control reports it has finished. A pChiedere flag, set by the control's change
' event and by any key release, decides whether Escape asks before closing.
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare
Public Class frmWizard_Fotovoltaico
#Region "var."
    Private pChiedere As Boolean
#End Region

#Region "Form Roullettes"
    Private Sub frmWizard_Fotovoltaico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CtrWizardFotovoltaico1.New_Load()
        CtrWizardFotovoltaico1.Focus()
    End Sub

    Private Sub CtrWizardFotovoltaico1_Finito(sender As Object, e As EventArgs) Handles CtrWizardFotovoltaico1.Finito
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Public Sub Calcola()
        CtrWizardFotovoltaico1.Calcola()
    End Sub
#End Region

#Region "Funzioni"
    Private Sub ctrWizardFotovoltaico_Passo3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' Both '.' (46) and ',' (44) become Programma.Sep_Dec, so either key types the
            ' configured decimal separator.
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then e.KeyChar = CChar(Programma.Sep_Dec)
        End If
    End Sub

    Private Sub frmWizard_Fotovoltaico_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            If pChiedere Then
                ' Answering No keeps the form open.
                If MsgBox("Abbandonare l'inserimento dei dati?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then Exit Sub
            End If
            Me.Close()
        End If
        ' Set only after the Escape check, so an Escape before any earlier key release or change
        ' closes without asking.
        pChiedere = True
    End Sub

    Private Sub CtrWizardFotovoltaico1_Cambiato(sender As Object, e As EventArgs) Handles CtrWizardFotovoltaico1.Cambiato
        pChiedere = True
    End Sub
#End Region

End Class
End Namespace
