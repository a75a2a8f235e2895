Imports System.Drawing
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' The energy certificate's page of yearly consumption per energy carrier.
Public Class CertificazioneConsumiTests

    ' Drawn on a blank page in place of the template picture, which is not in the repository.
    Private Shared Function Pagina(cartella As String, solare As Double) As Bitmap
        Dim r As New clCertificazione_OUTPUT With {.GUID_Certificazione = "ape" & solare, .Q_sol_eo = solare, .Qdel_i_RIFIUTI_SOLIDI_URBANI_H = 36000,
            .CentraliTermiche_H = New cl_CollezioneCentraleTermica, .CentraliTermiche_W = New cl_CollezioneCentraleTermica, .CentraliTermiche_C = New cl_CollezioneCentraleTermica}
        Dim ct As New cl_CentraleTermica With {.generatori_XML = New clCollezioneGeneratoreBase_XML}
        ct.generatori_XML.Add(New clGeneratoreBase_XML With {.Combustibile = "Rifiuti solidi urbani"})
        r.CentraliTermiche_H.Add(ct)
        Dim c As New clCertificazione_Immagini_Legge90_NormativaNaevlarix(r) With {.imgConsumi = New Bitmap(1000, 450)}
        c.Certificazione(True, False)
        Using s = File.OpenRead(clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioniEnergeticheImpianti_StimaConsumiEnergia(cartella, r.GUID_Certificazione, False))
            Return New Bitmap(s)
        End Using
    End Function

    ' A boiler burning municipal solid waste, no district heating: the waste row (text at y 369) prints the same
    ' quantity whether or not the other-solar row just above it has one.
    <Fact> Sub Rifiuti_senza_teleriscaldamento_non_sommano_il_solare()
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Using cnn = clHelperDBSqlCE.getConnectionWrite(db), cmd = cnn.CreateCommand()
            cmd.CommandText = "INSERT INTO Combustibili (nome, Categoria, UM, PotereCalorifico) VALUES ('Rifiuti solidi urbani', 9, 'kg', 10)"
            cmd.ExecuteNonQuery()
        End Using
        Dim d = Path.Combine(Path.GetTempPath(), "ape_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim vecchia = ClGlobal.folderTemp, progetto = ClGlobal.prog
        Try
            ClGlobal.folderTemp = d
            ClGlobal.prog = New clProgetto(d, True)
            Using senza = Pagina(d, 0), con = Pagina(d, 5000)
                For y = 373 To 404
                    For x = 430 To 700
                        Assert.Equal(senza.GetPixel(x, y), con.GetPixel(x, y))
                    Next
                Next
            End Using
        Finally
            ClGlobal.folderTemp = vecchia
            ClGlobal.prog = progetto
        End Try
    End Sub

End Class
