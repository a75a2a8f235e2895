Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Xunit

Public Class TubiOmbreggiamentoTests

    ' Three selected pipes in a row, the far one listed before the middle one: joining them leaves one
    ' pipe from the first start to the far end (before, the far pipe stayed apart).
    <Fact>
    Public Sub UnisciTubiTreInFila()
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            For Each x In {0.0F, 2.0F, 1.0F}
                Dim tubo As New clTubo With {.Selezionato = True}
                tubo.istanzaDisegno.Livello = ig.pEdificio.Livelli(0).Nome
                tubo.istanzaDisegno.Punti.AddRange({New PointF(x, 0), New PointF(x + 1, 0)})
                ig.pImpianto.collOggetti.Add(tubo)
            Next
            ig.Impianti_Tubi_Unisci()
            Assert.Single(ig.pImpianto.collOggetti)
            Assert.Equal(3.0F, ig.pImpianto.collOggetti(0).istanzaDisegno.Punti.Last().X)
        End Using
    End Sub

    ' A window's marked side shading with its angle (60°) in c_2: epsilon is sin(90° - 60°) / 2 = 0.25.
    <Fact>
    Public Sub OmbreggiamentoMarcatoLeggeAngolo()
        Using ig As New TERMOLOG.IG.IG
            Dim finestra As New Struttura
            finestra.Proprietà.GliAggetti.Add(New Aggetto With {.tipo_Apporto = Aggetto.e_TIPOAPPORTO.MARCATO, .c_2 = 60})
            Dim args As Object() = {finestra, Nothing, 0.0, 0.0, 0.0, 0.0}
            GetType(TERMOLOG.IG.IG).GetMethod("Dispersioni_SalvaSuTabella_CalcolaPsiEpsilon", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ig, args)
            Assert.Equal(0.25, CDbl(args(3)), 3)
        End Using
    End Sub

    ' A replacement limited to group G1: the wall of G1 is replaced, the wall of G2 keeps its construction.
    <Fact>
    Public Sub SostituzionePerGruppoSoloGruppoScelto()
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            ig.progettoCorrente = New clProgetto
            ig.pInputIDStruttura = 1
            ig.Aggiungi_Involucro_Parete(0, 0, 4, 0, 1, 0.3)
            ig.Aggiungi_Involucro_Parete(0, 5, 4, 5, 1, 0.3)
            Dim muri = ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Where(Function(s) s.IsParete()).ToList()
            For k = 0 To 1
                muri(k).idDb = 1
                muri(k).TabellaDB = "KS"
                muri(k).Grafica.Gruppo = "G" & (k + 1)
            Next
            Dim intervento As New Certificazione.Sostituzione With {
                .EstensioneIntervento = Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Gruppo,
                .Estensione = New List(Of String) From {"G1"}}
            ig.Interventi_SostituisciStrutture(1, 2, 0, 0.4, 0, 0, False, 0, False, False, False, False, Nothing, intervento)
            Assert.Equal(2L, muri(0).idDb)
            Assert.Equal(1L, muri(1).idDb)
        End Using
    End Sub
End Class
