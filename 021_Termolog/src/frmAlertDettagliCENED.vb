' Shows a notice about CENED details and reports the user's choice through DialogResult. OK comes
' from the button, Yes from the structures link, and No from the enabling link, which first
' switches TXT saving on. The shared NecessitaDettagliCENED lets a caller decide beforehand
' whether the notice is needed.
Option Explicit On
Option Strict On
Option Infer On

Public Class frmAlertDettagliCENED

    Public Shared Function NecessitaDettagliCENED(cened2 As Boolean) As Boolean
        On Error Resume Next
        If cened2 Then
            ' The result is True only when cened2 is set and TXT saving is off. If the call raises
            ' an error, the assignment is skipped and the function returns False.
            NecessitaDettagliCENED = Not TERMOLOG.Strumenti.Programma.AbilitaSalvataggioTXT()
        Else
            NecessitaDettagliCENED = False
        End If
    End Function

    Public Sub New(msgConfronta As Boolean)

        ' Richiamata da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent().
        If msgConfronta Then
            ' When msgConfronta is set, the designer's label text is replaced by the comparison
            ' wording.
            Me.lblAvviso.Text = My.Resources.Per_visualizzare_i_dettagli_di
        End If

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub LinkStrutture_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkStrutture.LinkClicked
        On Error Resume Next

        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub LinkAbilita_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkAbilita.LinkClicked
        On Error Resume Next

        ' After this, NecessitaDettagliCENED(True) returns False, so the notice should not come
        ' back.
        TERMOLOG.Strumenti.Programma.Set_AbilitaSalvataggioTXT(True)

        Me.DialogResult = DialogResult.No
        Me.Close()
    End Sub

End Class
