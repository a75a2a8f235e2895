Imports Termolog.VerificheDiLegge
Imports TERMOLOG.Archivi
Imports Xunit

' A failed check keeps the CAM checklist failed, and an unreadable saved check file is released.
Public Class ChecklistCamTests

    Private Shared Function NuovoProgetto() As String
        ClGlobal.prog = New clProgetto
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "i86b_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        ClGlobal.folderTemp = cartella
        Return cartella
    End Function

    <Fact>
    Public Sub CAM_CondensaNonSuperataConMuffaSuperataBocciaLaCheckList()
        Dim cartella = NuovoProgetto()
        Try
            Dim v90 As New clVerificheLegge90
            v90.CondensaSuperficiale.VerificaRichiesta = True
            v90.CondensaSuperficiale.ElementiVerificati.Add(New clElementoVerificato With {.Descrizione = "Parete nord", .Valore = 0.8, .Limite = 0.7, .Verificato = False, .VerificaOK = True})
            v90.Muffa.VerificaRichiesta = True
            v90.Muffa.ElementiVerificati.Add(New clElementoVerificato With {.Descrizione = "Parete nord", .Valore = 0.5, .Limite = 0.7, .Verificato = True, .VerificaOK = True})
            Dim cam As New clVerificheLeggeCAM With {.IstanzaVerifiche90 = v90}

            Using g As New Syncfusion.Windows.Forms.Grid.GridControl
                Dim compila As New clCompilaVerificheDiLegge_CAM(New clGriglia_Verifiche(g))
                compila.ScriviVerificheDiLegge(TERMOLOG.CAM.clCAM.CRITERI_CAM.Termoigrometrico_2_3_5_7, cam)
                Dim testo = Enumerable.Range(0, g.RowCount + 1).Select(Function(r) g(r, clGriglia_Verifiche.E_COLONNA.Descrizione).Text).ToList
                Assert.Contains(testo, Function(t) t IsNot Nothing AndAlso t.StartsWith("VERIFICA NON SUPERATA"))
                Assert.DoesNotContain(testo, Function(t) t IsNot Nothing AndAlso t.StartsWith("Verifica superata"))
            End Using
        Finally
            IO.Directory.Delete(cartella, True)
        End Try
    End Sub

    <Fact>
    Public Sub Legge90_FileIlleggibileNonRestaApertoEVieneRiscritto()
        Dim cartella = NuovoProgetto()
        Try
            Dim file = clVerificheLegge90.RecuperaNomeXML(cartella, "CERT", "S1")
            IO.File.WriteAllText(file, "<altro/>")
            Assert.ThrowsAny(Of Exception)(Function() clVerificheLegge90.DeSerialize("CERT", "S1"))

            Dim v As New clVerificheLegge90
            v.Ep.VerificaRichiesta = True
            v.Serialize("CERT", "S1")
            Assert.True(clVerificheLegge90.DeSerialize("CERT", "S1").Ep.VerificaRichiesta)
        Finally
            IO.Directory.Delete(cartella, True)
        End Try
    End Sub

End Class
