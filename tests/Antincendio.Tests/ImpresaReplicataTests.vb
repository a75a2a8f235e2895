Imports Xunit

Public Class ImpresaReplicataTests

    ' The company typed once in the applicant's block and copied to the other forms with its "replica" button is
    ' stored in those forms too (the copy stayed in memory only, and the saved forms kept no company).
    <Fact>
    Public Sub ImpresaReplicata_RegistrataNegliAltriModuli()
        NuovaPratica("antincendio_impresa_")
        Using f As New Form With {.Size = New Size(1200, 800)}, persone As New Antincendio.ctrPersoneA
            f.Controls.Add(persone)
            f.Show()
            persone.New_Load()
            persone.Controls.Find("Impresa_RagioneSociale", True)(0).Text = "Rossi Impianti srl"
            persone.propagaImpresa()
            f.Close()
        End Using
        Assert.Equal("Rossi Impianti srl", Antincendio.clPIN3.Carica().Impresa_RagioneSociale)
        Assert.Equal("Rossi Impianti srl", Antincendio.clPIN7.Carica().Impresa_RagioneSociale)
    End Sub

    Private Shared Sub NuovaPratica(nome As String)
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), nome & Guid.NewGuid().ToString("N"))).FullName
        Dim prototipo = TERMOLOG.Strumenti.Programma.Nome_dbAntincendio().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(prototipo))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "RelazioneAntx.sdf"), prototipo, True)
        Antincendio.clPratica.Nuovo()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Antincendio.clPratica.Archivio.Pratica.SettaAttività(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, 2)
        Antincendio.clPratica.Archivio.Pratica.WriteOnDB()
    End Sub

End Class
