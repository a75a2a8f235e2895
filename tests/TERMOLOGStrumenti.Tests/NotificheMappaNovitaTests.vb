Imports System.IO
Imports TERMOLOG.Strumenti
Imports Xunit

Public Class NotificheMappaNovitaTests

    <Fact> Sub Notifiche_segnate_lette_non_cancellano_un_archivio_illeggibile()
        Dim f = Path.Combine(Path.GetTempPath(), "notifiche98_" & Guid.NewGuid().ToString("N") & ".xml")
        File.WriteAllText(f, "<Notifiche><not k=""a"" l=""false""")
        Archivi.ArchivioNotifiche.SettaLette(f)
        Archivi.ArchivioNotifiche.SettaEliminate(f)
        Assert.Equal("<Notifiche><not k=""a"" l=""false""", File.ReadAllText(f))
    End Sub

    <Fact> Sub Preferenze_notifiche_da_file_illeggibile_tengono_gli_avvisi_accesi()
        Dim f = Programma.Nome_FilePreferenzeNotifiche()
        File.WriteAllText(f, "<pref w=""false""")
        Try
            Assert.True(PreferenzeNotifiche.MostraAlertWebinar)
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact> Sub Coordinate_lette_dall_url_della_mappa_satellitare()
        Dim lat, lon As Double
        google.EstraiCoordinateURLMappa(google.URLMappa(45.5, 9.2), lat, lon)
        Assert.Equal(45.5, lat)
        Assert.Equal(9.2, lon)
    End Sub

    <Fact> Sub Novita_con_righe_CRLF_una_voce_per_riga()
        Dim n As New NovitàAggiornamento.Novità With {.Text = "Nuovo calcolo" & vbCrLf & "Nuova stampa"}
        Assert.Equal(Chr(149) & " Nuovo calcolo" & vbCrLf & Chr(149) & " Nuova stampa", n.CreateControl().Text)
    End Sub

End Class
