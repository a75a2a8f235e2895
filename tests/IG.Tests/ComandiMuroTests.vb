Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

Public Class ComandiMuroTests

    ' The rotate command with one click opens the angle dialog; the rotation has already cut the selected
    ' wall from the level, so Cancel brings it back where it was (before, the wall was gone).
    <Fact>
    Public Sub RotazioneAnnullataLasciaIlMuro()
        Using ig As New TERMOLOG.IG.IG
            ig.Size = New Size(800, 600)
            ig.IO_Nuovo()
            ig.initD2D()
            ig.pInputIDStruttura = 1
            ig.Aggiungi_Involucro_Parete(0, 0, 4, 0, 1, 0.3, False)
            ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Single(Function(s) s.IsParete()).Grafica.Selezionata = True
            ig.p_Modo = TERMOLOG.IG.IG.E_MODO.E_RUOTA
            ig.pListaCLIC.Add(New PointF(0, 0))
            Using t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       For Each f In Application.OpenForms.OfType(Of TERMOLOG.IG.frmRuota)().ToList()
                                           f.DialogResult = DialogResult.Cancel
                                       Next
                                   End Sub
                t.Start()
                ig.Selezione_TagliaCopiaSpostaRuota(0, 0, 0, 0)
            End Using
            Dim muro = ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Single(Function(s) s.IsParete())
            Assert.Equal(4.0, muro.Grafica.Punti(1).X, 3)
            Assert.Empty(ig.pListaCLIC)
        End Using
    End Sub

    ' The wall command with both points typed as absolute coordinates (X;Y and Enter in the designer's
    ' input box): the first point starts the wall, the second ends it.
    <Fact>
    Public Sub MuroDaCoordinateAssoluteDigitate()
        Using ig As New TERMOLOG.IG.IG
            ig.Size = New Size(800, 600)
            ig.IO_Nuovo()
            ig.initD2D()
            ig.pInputIDStruttura = 1
            ig.p_Modo = TERMOLOG.IG.IG.E_MODO.E_INSERT_MURO
            Dim casella = ig.D2DImpianto.Controls.Find("txtTextInput", True).Single()
            Dim suTasto = GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            For Each testo In {"0;0", "4;0"}
                casella.Text = testo
                suTasto.Invoke(casella, {New KeyEventArgs(Keys.Enter)})
            Next
            Dim muro = ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Single(Function(s) s.IsParete())
            Assert.Equal(0.0, muro.Grafica.Punti(0).X, 3)
            Assert.Equal(4.0, muro.Grafica.Punti(1).X, 3)
        End Using
    End Sub

    ' A room's terminals panel: the share typed for the plant's first object (a radiator of the room) is
    ' written back to it, as for every other terminal.
    <Fact>
    Public Sub QuotaDelPrimoTerminaleRegistrata()
        Dim locale As New clLocaleImpianti With {.NomeLocale = "Soggiorno"}
        Dim radiatore As New clRadiatore With {.GUID_Locale = locale.GUID, .Percentuale = 100}
        ClGlobal.impi = New clImpianto2
        ClGlobal.impi.collOggetti.Add(radiatore)
        Using f As New Form, pannello As New TERMOLOG.IG.ctrLocale With {.locale = locale}
            f.Controls.Add(pannello)
            f.Show()
            pannello.New_Load()
            Dim griglia = pannello.Controls.Find("gridTerminali", True).OfType(Of Syncfusion.Windows.Forms.Grid.GridControl).Single()
            griglia(1, 2).Text = "60"
            pannello.RegistraRadiatori()
        End Using
        Assert.Equal(60.0F, radiatore.Percentuale)
    End Sub

    ' Mirroring the selected plant objects turns each by half a turn: a radiator at 90° ends at 270°.
    <Fact>
    Public Sub SpecchiaRuotaDiMezzoGiro()
        Using ig As New TERMOLOG.IG.IG
            ig.Size = New Size(800, 600)
            ig.IO_Nuovo()
            ig.initD2D()
            Dim radiatore As New clRadiatore With {.Selezionato = True}
            radiatore.istanzaDisegno.Livello = ig.pEdificio.Livelli(0).Nome
            radiatore.istanzaDisegno.Rotazione = 90
            ig.pImpianto.collOggetti.Add(radiatore)
            ig.Selezione_Specchia()
            Assert.Equal(270.0F, ig.pImpianto.collOggetti(0).istanzaDisegno.Rotazione)
        End Using
    End Sub

    ' Clearing the selection clears the section planes too, so a later delete of other objects leaves them.
    <Fact>
    Public Sub DeselezionaAncheIPianiDiSezione()
        Using ig As New TERMOLOG.IG.IG
            ig.Size = New Size(800, 600)
            ig.IO_Nuovo()
            ig.initD2D()
            ig.pEdificio.PianiDiTAglio.Add(New Edificio.PianoDiSezione With {.Nome = "A", .Selezionato = True})
            ig.Selezione_SelezionaTutto(False)
            Assert.False(ig.pEdificio.PianiDiTAglio(0).Selezionato)
        End Using
    End Sub
End Class
