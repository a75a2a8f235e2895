Imports PDC.ProgettoPDC
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

Public Class GrigliaDispersioniTests

    ' A new project's envelope grid in a window, with the structures list's choice as it hands it on (the grid's current
    ' row where it goes) and a click on one of the row buttons.
    Private Shared Function Griglia(f As Form) As ctrDispersioniGriglia
        For Each db In {TERMOLOG.Strumenti.Programma.Nome_db(), TERMOLOG.Strumenti.Programma.Nome_dbRelazioneVuota()}
            db = db.Replace("\"c, IO.Path.DirectorySeparatorChar)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", If(db.EndsWith("relazione.sdf"), "relazione.sdf", "ArchivioGenerale.sdf")), db, True)
        Next
        ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "pdc_" & Guid.NewGuid().ToString("N"))).FullName
        Using m As New frmMAIN
            GetType(frmMAIN).GetMethod("IO_Nuovo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {True})
        End Using
        Dim g As New ctrDispersioniGriglia With {.Dock = DockStyle.Fill}
        f.Controls.Add(g)
        f.Show()
        g.New_Load()
        Return g
    End Function

    Private Shared Sub Scegli(griglia As ctrDispersioniGriglia, riga As Integer, tipo As String, nome As String, l As Double, h As Double)
        Dim foglio = DirectCast(griglia.Controls.Find("foglio", True).Single(), Syncfusion.Windows.Forms.Grid.GridControl)
        Dim selettore = DirectCast(griglia.Controls.Find("CtrSelettoreStrutture1", True).Single(), TERMOLOG.Archivi.ctrSelettoreStrutture)
        foglio.CurrentCell.MoveTo(riga, 2)
        selettore.selezione = New List(Of Tuple(Of String, String, String, Double, Double, Double, Double)) From {Tuple.Create(tipo, nome, Guid.NewGuid().ToString() & "|X01|Esterno|1|1", 0.0, l, h, 1.0)}
        GetType(ctrDispersioniGriglia).GetMethod("CtrSelettoreStrutture1_Selezionato", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(griglia, {selettore, EventArgs.Empty})
    End Sub

    Private Shared Sub Clicca(griglia As ctrDispersioniGriglia, pulsante As String)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(griglia.Controls.Find(pulsante, True).Single(), {EventArgs.Empty})
    End Sub

    ' A wall of 5,2 x 2,8 m with a 120 x 140 window under it: the window's width (a Static cell) takes no typing, and
    ' the window duplicated and the copy's indent taken away leave the original indented, so the wall deducts 1,68 m²
    ' and the copy none.
    <Fact>
    Public Sub FinestraNonDigitabileEDuplicatoConIlSuoMargine()
        Using f As New Form With {.Width = 1400, .Height = 700}
            Dim griglia = GrigliaDispersioniTests.Griglia(f)
            Dim foglio = DirectCast(griglia.Controls.Find("foglio", True).Single(), Syncfusion.Windows.Forms.Grid.GridControl)
            Dim vista As DataGridView = foglio
            Scegli(griglia, 1, "Parete", "Muratura", 0, 0)
            For Each t In {Tuple.Create(10, "5,2"), Tuple.Create(11, "2,8")}
                vista.CurrentCell = vista(t.Item1 - 1, 1)
                vista.BeginEdit(True)
                vista.EditingControl.Text = t.Item2
                vista.EndEdit()
            Next
            Scegli(griglia, 2, "Finestra", "SER.07", 120, 140)
            vista.CurrentCell = vista(9, 2)
            Assert.False(vista.BeginEdit(True))
            vista.CurrentCell = vista(1, 2)
            Clicca(griglia, "btnHoverDuplica")
            vista.CurrentCell = vista(1, 3)
            Clicca(griglia, "btnhoverIndent")
            griglia.Registra()
        End Using
        Dim d = frmMAIN.ilProgetto.dispersioni
        Assert.Equal(3, d.Count)
        Assert.Equal(1.68, CDbl(d(0).detrai), 3)
        Assert.True(d(1).indetrazione)
        Assert.False(d(2).indetrazione)
    End Sub

    ' Five walls under the room: a click on the fifth row coming from the ninth puts the row buttons beside the fifth.
    <Fact>
    Public Sub PulsantiAccantoAllaRigaCliccata()
        Using f As New Form With {.Width = 1400, .Height = 700}
            Dim griglia = GrigliaDispersioniTests.Griglia(f)
            Dim foglio = DirectCast(griglia.Controls.Find("foglio", True).Single(), Syncfusion.Windows.Forms.Grid.GridControl)
            Dim vista As DataGridView = foglio
            For i = 1 To 8
                Scegli(griglia, i, "Parete", "Muratura " & i, 0, 0)
            Next
            vista.CurrentCell = vista(1, 8)
            vista.CurrentCell = vista(1, 4)
            Dim elimina = griglia.Controls.Find("btnhoverElimina", True).Single()
            Assert.Equal(vista.GetRowDisplayRectangle(4, False).Top + foglio.Top + 1, elimina.Top)
        End Using
    End Sub

    ' The structures wizard's wall (CV.28), window (SER.07, 120x140) and floor (COI.14) made towards an inner room of
    ' the zone; two rooms, each with the wall (the window deducted), the window and the floor towards "Locale interno"
    ' as the envelope grid names it, heated at 20 °C all day, get from the hourly calculation (behind the demo check, as
    ' the calculation tab runs it) at 0 °C outside, no sun and no people the heat load of the hand check without the
    ' floor: (U·A of the net wall + Uw·A of the window + 0,34·n·V)·ΔT, n = 0,5 1/h (the floor counted as facing the
    ' outdoor air added its U·A·ΔT).
    <Fact>
    Public Sub PavimentoVersoLocaleInternoNonDisperde()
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
            Dim pavimento = clWizardStrutture_Opaca.CreaOpaca(clWizardStrutture_Opaca.CODICE_STRUTTURA.COI_14)
            pavimento.Verso = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
            campo("ParetiSelezionate").SetValue(wizard, New List(Of clWizardStrutture_Opaca) From {clWizardStrutture_Opaca.CreaOpaca(clWizardStrutture_Opaca.CODICE_STRUTTURA.CV_28)})
            campo("PavimentiSelezionati").SetValue(wizard, New List(Of clWizardStrutture_Opaca) From {pavimento})
            Dim serramento = clWizardStrutture_Serramento.CreaSerramento(clWizardStrutture_Opaca.CODICE_STRUTTURA.SER_07)
            serramento.Larghezza = 120
            serramento.Altezza = 140
            serramento.Nome = "SER.07 [120x140]"
            campo("SerramentiSelezionati").SetValue(wizard, New List(Of clWizardStrutture_Serramento) From {serramento})
            wizard.Genera()
        End Using
        Dim parete = wizard.listaOpache(0), solaio = wizard.listaOpache(1)
        Dim finestra = Assert.Single(wizard.listaFinestre)

        Dim p = frmMAIN.ilProgetto
        For Each l In {Tuple.Create("Soggiorno", 4.6F, 20.0F), Tuple.Create("Camera", 3.5F, 14.0F)}
            p.locali.Add(New ProgettoPDC.clLocale With {.nome = l.Item1, .S = l.Item3, .V = l.Item3 * 2.7F, .persone = 0})
            For Each giorno In p.locali.Last.schedH
                For o = 0 To 23
                    giorno(o) = 2
                Next
            Next
            p.dispersioni.Add(New clDispersione With {.locale = l.Item1, .tipo = "Parete", .iddb = parete.Id, .sup = l.Item2 * 2.7F, .detrai = 1.68, .orienta = "S", .beta = 90, .verso = "Esterno", .U = parete.U})
            p.dispersioni.Add(New clDispersione With {.locale = l.Item1, .tipo = "Finestra", .iddb = finestra.Id, .sup = 1.68, .orienta = "S", .beta = 90, .verso = "Esterno", .U = finestra.Uw})
            p.dispersioni.Add(New clDispersione With {.locale = l.Item1, .tipo = "Pavimento", .iddb = solaio.Id, .sup = l.Item3, .beta = 0, .verso = "Locale interno", .U = solaio.U})
        Next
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
            Dim mano = (parete.U * (p.dispersioni(3 * i).sup - 1.68) + finestra.Uw * 1.68 + 0.34 * 0.5 * locale.V) * 20
            Assert.InRange(locale.fihnd(71), mano, mano * 1.12)
        Next
    End Sub
End Class
