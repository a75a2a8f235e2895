Imports Xunit

Public Class AntincendioTests

    ' A PIN form filled in is stored in the project's temporary folder and read back as it was.
    <Fact>
    Public Sub ModuloPIN7_RegistratoERiletto()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_test")).FullName
        Dim pin As New Antincendio.clPIN7 With {.Attivita = "74", .Attivita_Comune = "Bologna", .Sottoscritto_Cognome = "Rossi"}
        pin.Registra()
        Dim letto As Antincendio.clPIN7 = Antincendio.clPIN7.Carica()
        Assert.Equal("Bologna", letto.Attivita_Comune)
        Assert.Equal("Rossi", letto.Sottoscritto_Cognome)
        Assert.Equal("PIN 7", letto.CodicePIN)
    End Sub

    ' The PIN 1 form panel opens in a window.
    <Fact>
    Public Sub PannelloPIN1_SiApre()
        Using f As New Form, c As New Antincendio.ctrPIN1_A
            f.Controls.Add(c)
            f.Show()
            Assert.True(c.Visible)
            f.Close()
        End Using
    End Sub

End Class

Public Class PraticaAntincendioTests

    ' A new fire-safety case for a heating plant (activity 74) gets its default sections, the plant's
    ' heat input is filled in and the case read again from its report database keeps it.
    <Fact>
    Public Sub NuovaPratica_CompilataERiletta()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_pratica_" & Guid.NewGuid().ToString("N"))).FullName
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.CreaPrototipo()

        Antincendio.clPratica.Nuovo()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        With Antincendio.clPratica.Archivio.Pratica
            .SettaAttività(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, 2)
            .WriteOnDB()
        End With
        Dim sezioni = TERMOLOG.Archivi.Antincendio.HelperAntincendio.SezioneDefault(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74)
        sezioni.SettaConnessione(TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.ConnectionRelazione)
        TERMOLOG.Archivi.Antincendio.HelperAntincendio.AbilitaSezioni(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, Antincendio.clPratica.Archivio.Pratica.CompilazioneSezione, sezioni)
        sezioni.WriteOnDB(Nothing)

        CType(Antincendio.clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataImpianto = 350
        Antincendio.clPratica.Archivio.Pratica.WriteOnDB()

        Dim riletta As New TERMOLOG.Archivi.Antincendio.Pratica With {.ID = Antincendio.clPratica.Archivio.Pratica.ID}
        riletta.SettaConnessione(TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.ConnectionRelazione)
        riletta.ReadFromDB(True)
        Assert.Equal(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, riletta.Attivita)
        Assert.Equal(350.0F, CType(riletta.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataImpianto.Value)
        Antincendio.clPratica.Archivio.Sezioni.ReadFromDB()
        Assert.NotEmpty(Antincendio.clPratica.Archivio.Sezioni)
    End Sub

End Class
