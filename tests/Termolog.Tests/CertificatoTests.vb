Imports TERMOLOG.Archivi
Imports Xunit

Public Class CertificatoTests

    ' The certificate print writes the results into the document's fields by their saved names, case aside, and
    ' the global index as the sum of the services; fields it does not know keep their text.
    <Fact> Sub Stampa_certificato_scrive_i_risultati_nei_campi()
        Dim cert As New clCertificazione_OUTPUT With {.Ep_H_nren = 40.5, .Ep_W_nren = 10}
        Using tx As New TXTextControl.TextControl
            Dim h As New TXTextControl.ApplicationField("MERGEFIELD", "ep_h_nren", {"ep_h_nren"})
            Dim gl As New TXTextControl.ApplicationField("MERGEFIELD", "Ep_gl_nren", {"Ep_gl_nren"})
            Dim altro As New TXTextControl.ApplicationField("MERGEFIELD", "Altro", {"Altro"}) With {.Text = "x"}
            tx.ApplicationFields.Add(h)
            tx.ApplicationFields.Add(gl)
            tx.ApplicationFields.Add(altro)
            cert.SostituisciCampiCertificazione(tx, Nothing)
            Assert.Equal(Format(40.5, "#,##0.00"), h.Text)
            Assert.Equal(Format(50.5, "#,##0.00"), gl.Text)
            Assert.Equal("x", altro.Text)
        End Using
    End Sub
End Class
