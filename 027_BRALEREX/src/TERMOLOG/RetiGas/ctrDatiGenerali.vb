Namespace TERMOLOG.RetiGas
''' <summary> Dati generali del progetto rete gas: nome, descrizione, note </summary>
Public Class ctrDatiGenerali
    Inherits UserControl
    Friend WithEvents txtNome, txtDescrizione, txtNote As TextBox
    Private caricamento As Boolean

    Public Sub New()
        Dim f As New Form
        txtNome = AggiungiCampo(Of TextBox)(f, "Nome progetto", "")
        txtDescrizione = AggiungiCampo(Of TextBox)(f, "Descrizione", "")
        txtNote = AggiungiCampo(Of TextBox)(f, "Note", "")
        Controls.AddRange(f.Controls.Cast(Of Control).ToArray)
        f.Dispose()
        Size = New Size(340, 100)
    End Sub

    ''' <summary> Mostra i dati del progetto corrente </summary>
    Public Sub Carica()
        caricamento = True
        txtNome.Text = laReteGas.DatiGenerali.Nome
        txtDescrizione.Text = laReteGas.DatiGenerali.Descrizione
        txtNote.Text = laReteGas.DatiGenerali.Note
        caricamento = False
    End Sub

    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged, txtDescrizione.TextChanged, txtNote.TextChanged
        If laReteGas Is Nothing OrElse caricamento Then Exit Sub
        laReteGas.DatiGenerali.Nome = txtNome.Text
        laReteGas.DatiGenerali.Descrizione = txtDescrizione.Text
        laReteGas.DatiGenerali.Note = txtNote.Text
    End Sub
End Class
End Namespace
