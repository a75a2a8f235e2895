' Before the report is printed: the sections to put in it (the project's chkStampa flags, saved with the project),
' one box each for the photovoltaic or the thermal project; OK writes the boxes back and the caller prints.
Namespace TERMOLOG.Solare
Public Class frmStampa
    Inherits RensaTra.LogicalForm

    Private ReadOnly scelte As New List(Of KeyValuePair(Of CheckBox, Action(Of Boolean)))
    Private ReadOnly elenco As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .Padding = New Padding(12)}

    Public Sub New(phv As Archivi.Solare.clSolarePhv)
        Me.New()
        Voce("Copertina e dati generali", phv.chkStampa_CopDatiGen, Sub(v) phv.chkStampa_CopDatiGen = v)
        Voce("Dati climatici", phv.chkStampa_Clima, Sub(v) phv.chkStampa_Clima = v)
        Voce("Ombreggiamenti", phv.chkStampa_Ombre, Sub(v) phv.chkStampa_Ombre = v)
        Voce("Impianto", phv.chkStampa_Impianto, Sub(v) phv.chkStampa_Impianto = v)
        Voce("Carichi elettrici", phv.chkStampa_CarichiElettrici, Sub(v) phv.chkStampa_CarichiElettrici = v)
        Voce("Calcoli", phv.chkStampa_Calcoli, Sub(v) phv.chkStampa_Calcoli = v)
        Voce("Riassunto", phv.chkStampa_Riassunto, Sub(v) phv.chkStampa_Riassunto = v)
    End Sub

    Public Sub New(solare As Archivi.Solare.clSolare)
        Me.New()
        Voce("Copertina e dati generali", solare.p_chkStampa_CopDatiGen, Sub(v) solare.p_chkStampa_CopDatiGen = v)
        Voce("Dati climatici", solare.p_chkStampa_Clima, Sub(v) solare.p_chkStampa_Clima = v)
        Voce("Ombreggiamenti", solare.p_chkStampa_Ombre, Sub(v) solare.p_chkStampa_Ombre = v)
        Voce("Impianto", solare.p_chkStampa_Impianto, Sub(v) solare.p_chkStampa_Impianto = v)
        Voce("Fabbisogno", solare.p_chkStampa_Fabbisogno, Sub(v) solare.p_chkStampa_Fabbisogno = v)
        Voce("Calcoli", solare.p_chkStampa_Calcoli, Sub(v) solare.p_chkStampa_Calcoli = v)
        Voce("Riassunto", solare.p_chkStampa_Riassunto, Sub(v) solare.p_chkStampa_Riassunto = v)
    End Sub

    Private Sub New()
        Text = "Stampa relazione"
        Size = New Size(340, 340)
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Size = New Size(90, 28)}
        Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel, .Size = New Size(90, 28)}
        Dim pulsanti As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
        pulsanti.Controls.AddRange({annulla, ok})
        Controls.Add(elenco)
        Controls.Add(pulsanti)
        AcceptButton = ok
        CancelButton = annulla
    End Sub

    Private Sub Voce(testo As String, valore As Boolean, scrivi As Action(Of Boolean))
        Dim chk As New CheckBox With {.Text = testo, .Checked = valore, .AutoSize = True}
        elenco.Controls.Add(chk)
        scelte.Add(New KeyValuePair(Of CheckBox, Action(Of Boolean))(chk, scrivi))
    End Sub

    Private Sub frmStampa_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If DialogResult <> DialogResult.OK Then Return
        For Each s In scelte
            s.Value.Invoke(s.Key.Checked)
        Next
    End Sub
End Class
End Namespace
