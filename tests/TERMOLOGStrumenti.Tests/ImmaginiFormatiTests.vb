Imports System.IO
Imports TERMOLOG.Strumenti
Imports Xunit

Public Class ImmaginiFormatiTests

    ' The background wizard lets the user pick an icon file as picture and rotate it.
    <Fact> Sub Immagine_ICO_ruotata_non_va_persa()
        Dim f = Path.Combine(Path.GetTempPath(), "sfondo98_" & Guid.NewGuid().ToString("N") & ".ico")
        Using b As New Bitmap(32, 32), icona = Icon.FromHandle(b.GetHicon()), s = File.Create(f)
            icona.Save(s)
        End Using
        Immagini.RuotaImmagine(f, 30)
        Assert.True(File.Exists(f))
    End Sub

    ' A user coming from the older settings file keeps the formats found there.
    <Fact> Sub Formati_importati_dalle_vecchie_impostazioni_restano()
        Dim nuovo = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 15", "Formattazione.txt")
        Dim vecchio = Programma.PathVecchioFileMySettings()
        File.Delete(nuovo)
        Directory.CreateDirectory(Path.GetDirectoryName(vecchio))
        File.WriteAllText(vecchio, "<Settings><gb_FormatSpessori>#,##0.0</gb_FormatSpessori><gb_FormatR>#,##0.00</gb_FormatR>" &
                          "<gb_FormatU>#,##0.000</gb_FormatU><gb_FormatArea>#,##0.00</gb_FormatArea><gb_FormatVolume>#,##0.000</gb_FormatVolume>" &
                          "<gb_FormatL>#,##0.00</gb_FormatL><gb_FormatFen>#,##0.00</gb_FormatFen><gb_FormatW>#,##0.0</gb_FormatW><gb_FormatRo>#,##0.000</gb_FormatRo>" &
                          "<gb_FormatC>#,##0.000</gb_FormatC><gb_FormatMu>#,##0.000</gb_FormatMu><gb_FormatMUUA>#,##0</gb_FormatMUUA></Settings>")
        Try
            Formattazione.FormatR = ""
            Assert.Equal("#,##0.00", Formattazione.FormatR)
        Finally
            File.Delete(vecchio)
            File.Delete(nuovo)
            Formattazione.FormatR = ""
        End Try
    End Sub

End Class
