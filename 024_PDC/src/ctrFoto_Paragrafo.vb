''' <summary>
''' Edits one paragraph's Descrizione through a text box and writes every change straight back.
''' </summary>
Public Class ctrFoto_Paragrafo

    Public paragrafo As PDC.Archivio.clDocumentazioneFotograficaParagrafo

    ''' <summary>
    ''' paragrafo must be set before this is called.
    ''' </summary>
    Public Sub New_Load()

        txtDescrizione.Text = paragrafo.Descrizione

    End Sub

    Public Sub Registra()

        paragrafo.Descrizione = txtDescrizione.Text

    End Sub

    Private Sub txtDescrizione_TextChanged(sender As Object, e As EventArgs) Handles txtDescrizione.TextChanged
        Registra()
    End Sub


End Class
