Imports PDC.ProgettoPDC
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

Public Class WizardStruttureTests

    ' A new project (frmMAIN's IO_Nuovo) whose structures wizard makes a wall (CV.28), a floor (COI.14) and a window
    ' (SER.07, 120x140): the wall and the floor are saved in the report database with their layers, which point at the
    ' report's own copies of the archive's materials. Two rooms, each with the wall (a window deducted) and the window,
    ' heated at 20 °C all day, get from the hourly calculation (behind the demo check, as the calculation tab runs it) at
    ' 0 °C outside, no sun and no people the heat load of a hand check: (U·A of the net wall + Uw·A of the window +
    ' 0,34·n·V)·ΔT, with the code's n = 0,5 1/h.
    <Fact>
    Public Sub StruttureDelWizardNelCalcoloDiDueLocali()
        For Each db In {TERMOLOG.Strumenti.Programma.Nome_db(), TERMOLOG.Strumenti.Programma.Nome_dbRelazioneVuota()}
            db = db.Replace("\"c, IO.Path.DirectorySeparatorChar)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", If(db.EndsWith("relazione.sdf"), "relazione.sdf", "ArchivioGenerale.sdf")), db, True)
        Next
        Dim mi As New Comune With {.Nome = "Milano", .Nazione = "Italia", .Provincia = "MI", .ZonaClimatica_INDICE = 5, .GradiGiorno = 2404, .Altezza = 122,
            .LatitudineG = 45, .LatitudineM = 28, .LongitudineG = 9, .LongitudineM = 11, .DataInizio = New Date(2010, 10, 15), .DataFine = New Date(2010, 4, 15), .N_GG_Riscaldamento = 183}
        For m = 0 To 11
            mi.Temperatura_MediaMensile_2013(m) = {1.7, 4.2, 9.2, 14, 17.9, 22.5, 25.1, 24.1, 20.4, 14, 7.9, 3.1}(m)
            mi.Irradiazione_Diretta_H_2013(m) = {2, 4, 7, 10, 13, 15, 16, 13, 9, 5, 2, 2}(m)
            mi.Irradiazione_Diffusa_H_2013(m) = {2, 3, 5, 7, 8, 9, 8, 7, 5, 4, 2, 2}(m)
            mi.Pe_2013(m) = 800 + 50 * m
            mi.DeltaTheta_2013(m) = 8
        Next
        Assert.True(mi.WriteOnDBSqlCE(TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)))
        ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "pdc_" & Guid.NewGuid().ToString("N"))).FullName
        Using m As New frmMAIN
            GetType(frmMAIN).GetMethod("IO_Nuovo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {True})
        End Using
        frmMAIN.ilProgetto.Comune = "Milano"
        frmMAIN.PreparaVariabiliGlobali()

        ' the wizard's choices, as its pages hand them on, and its Genera (the finish button's)
        Dim wizard As New ctrStrutture_Wizard
        Using f As New Form With {.Width = 1100, .Height = 700}
            f.Controls.Add(wizard)
            f.Show()
            wizard.Finestre()
            wizard.New_Load()
            Dim campo = Function(nome As String) GetType(ctrStrutture_Wizard).GetField(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim scelte = DirectCast(campo("IstanzaWizard").GetValue(wizard), clWizardStrutture)
            scelte.CreaPareti = True
            scelte.CreaPavimenti = True
            campo("ParetiSelezionate").SetValue(wizard, New List(Of clWizardStrutture_Opaca) From {clWizardStrutture_Opaca.CreaOpaca(clWizardStrutture_Opaca.CODICE_STRUTTURA.CV_28)})
            campo("PavimentiSelezionati").SetValue(wizard, New List(Of clWizardStrutture_Opaca) From {clWizardStrutture_Opaca.CreaOpaca(clWizardStrutture_Opaca.CODICE_STRUTTURA.COI_14)})
            Dim serramento = clWizardStrutture_Serramento.CreaSerramento(clWizardStrutture_Opaca.CODICE_STRUTTURA.SER_07)
            serramento.Larghezza = 120
            serramento.Altezza = 140
            serramento.Nome = "SER.07 [120x140]"
            campo("SerramentiSelezionati").SetValue(wizard, New List(Of clWizardStrutture_Serramento) From {serramento})
            wizard.Genera()
        End Using
        Assert.Equal(2, wizard.listaOpache.Count)
        For Each creata In wizard.listaOpache
            Dim letta As New Opaca
            letta.RetrieveFromId(ClGlobal.File_DB, creata.Id, False, Nothing)
            Assert.Equal(creata.Materiali.Select(Function(m) m.Nome), letta.Materiali.Select(Function(m) m.Nome))
            Assert.True(letta.Materiali.All(Function(m) m.Lambda > 0), creata.Nome)
            Assert.Equal(creata.U, Opaca.CalcolaU(letta.Materiali), 3)
        Next
        Dim parete = wizard.listaOpache(0)
        Dim finestra = Assert.Single(wizard.listaFinestre)

        ' two rooms typed into the envelope grid: a 4,6 x 2,7 m and a 3,5 x 2,7 m wall to the south, each with the window
        Dim p = frmMAIN.ilProgetto
        For Each l In {Tuple.Create("Soggiorno", 4.6F, 20.0F), Tuple.Create("Camera", 3.5F, 14.0F)}
            p.locali.Add(New ProgettoPDC.clLocale With {.nome = l.Item1, .S = l.Item3, .V = l.Item3 * 2.7F, .persone = 0})
            ' the heating schedule at its set point (2) in every hour
            For Each giorno In p.locali.Last.schedH
                For o = 0 To 23
                    giorno(o) = 2
                Next
            Next
            p.dispersioni.Add(New clDispersione With {.locale = l.Item1, .tipo = "Parete", .iddb = parete.Id, .sup = l.Item2 * 2.7F, .detrai = 1.68, .orienta = "S", .beta = 90, .verso = "Esterno", .U = parete.U})
            p.dispersioni.Add(New clDispersione With {.locale = l.Item1, .tipo = "Finestra", .iddb = finestra.Id, .sup = 1.68, .orienta = "S", .beta = 90, .verso = "Esterno", .U = finestra.Uw})
        Next
        ' the municipality's hourly climate, as the climate import saves it: 31 January and two February days at 0 °C, dark
        Dim clima As New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016(True)
        clima.climate = Enumerable.Range(0, 72).Select(Function(i) New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate With {
            .year = 2010, .month = If(i < 24, 1, 2), .monthday = If(i < 24, 31, i \ 24), .day = If(i < 24, 31, 31 + i \ 24), .hour = 1 + i Mod 24, .week = 5, .tetae_air = 0, .H = 0, .vw = 2}).ToArray()
        clima.SalvaClima(EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.GetXML_DatiClimatici(ClGlobal.prog.istanzaComune.GUID), True, False)
        Using f As New Form With {.Width = 900, .Height = 700}
            Dim pannello As New ctrCalcolo With {.Dock = DockStyle.Fill, .folderTemp = ClGlobal.folderTemp}
            f.Controls.Add(pannello)
            f.Show()
            Application.DoEvents()
            pannello.Calcolo(True)
        End Using
        For i = 0 To 1
            Dim locale = p.locali(i)
            Dim mano = (parete.U * (p.dispersioni(2 * i).sup - 1.68) + finestra.Uw * 1.68 + 0.34 * 0.5 * locale.V) * 20
            ' the last hour, near the steady state: the engine keeps the operative temperature at 20 °C and gives 60 % of the
            ' heat as radiation onto the room's surfaces, here only its wall and window, which then lose some 10 % more
            Assert.InRange(locale.fihnd(71), mano, mano * 1.12)
        Next
    End Sub
End Class
