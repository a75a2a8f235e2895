Imports System.IO
Imports TERMOLOG.INAIL
Imports Xunit

Public Class VasiRelazioneTests

    ' The pressure vessels page reads the values as the pages store them, with a point (P04.Registra and P05 Registra):
    ' 1.5 bar × 100 l = 150 is category I and 2.5 bar × 100 l = 250 is II (the Italian CDbl read 15 and 25: III).
    <Fact>
    Public Sub RecipientiConDecimaliColPunto()
        Dim f As New frmMAIN
        f.Show()
        Dim inail = cl_inail.IstanzaINAIL
        For Each pagina In {
            ({"P04", "[{""P04_selVaso"":""002"",""P04_VC_PresPT"":""1.5"",""P04_VC_CapTot"":""100"",""P04_VC_Fabbricante"":""Alfa""}]"}),
            ({"P05", "[{""P05_PresTarga"":""2.5"",""P05_Cap_Vasi"":""100"",""P05_VC_Fabbricante"":""Beta""}]"}),
            ({"P06", "{""P06_Matricola"":""M-1""}"})}
            inail.tipo = pagina(0)
            inail.dati = pagina(1)
            inail.AddProgetto()
        Next
        Dim pdf = Path.Combine(Path.GetTempPath(), "recipienti-" & Guid.NewGuid.ToString("N") & ".pdf")
        Call New cl_stampa().Stampa("", "", "P06", pdf)
        inail.modificato = False
        f.Dispose()
        Using doc = UglyToad.PdfPig.PdfDocument.Open(pdf)
            Dim parole = doc.GetPage(1).GetWords().Select(Function(w) w.Text).ToList()
            Assert.Equal({"Alfa", "I", "Beta", "II"}, parole.Where(Function(w) {"Alfa", "Beta", "I", "II", "III", "IV"}.Contains(w)))
        End Using
        File.Delete(pdf)
    End Sub

    ' The open vessel window: the temperature changed after it opened (100 °C to 80 °C) counts on OK,
    ' 1000 l × (0.31 + 0.00039 × 80²) / 100 = 28.06 l, not the 42.1 l computed when it opened.
    <Fact>
    Public Sub VasoApertoRicalcolatoAllOk()
        Dim dati As New Dictionary(Of String, String) From {{"P04_Cont_Acqua", "1000"}, {"P04_buf_dVA_tm", "100"}}
        Using f As New frmDimVasoAperto(dati)
            f.Show()
            Application.DoEvents()
            CType(f.Controls.Find("P04_dVA_tm", True)(0), RensaTra.Controlli.LogicalTextBox).Value = "80"
            CType(f.Controls.Find("Button1", True)(0), Button).PerformClick()
        End Using
        Assert.Equal(28.06, Val(dati("P04_buf_dVA_VolVA").Replace(",", ".")), 2)
    End Sub

    ' A designer's project (.RelX) brought in after a saved dossier was opened: the dossier has no file yet, so
    ' the next save asks for a name instead of overwriting the dossier opened before.
    <Fact>
    Public Sub ImportaRelazioneNonSovrascriveLaPratica()
        Dim f As New frmMAIN
        f.Show()
        Dim inail = cl_inail.IstanzaINAIL
        Dim pratica = Path.Combine(Path.GetTempPath(), "pratica-" & Guid.NewGuid.ToString("N") & ".InaX")
        inail.percorsoFileAperto = pratica
        Assert.True(f.Salva())
        Dim cartella = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).FullName
        File.WriteAllText(Path.Combine(cartella, "note.txt"), "progetto")
        Dim relx = Path.Combine(Path.GetTempPath(), "progetto-" & Guid.NewGuid.ToString("N") & ".RelX")
        Assert.True(TERMOLOG.Strumenti.Zip.Comprimi(cartella, "*", relx, True))
        inail.modificato = False
        f.Apri(relx)
        Assert.Equal("", inail.percorsoFileAperto)
        inail.modificato = False
        f.Dispose()
        File.Delete(pratica)
        File.Delete(relx)
    End Sub

End Class
