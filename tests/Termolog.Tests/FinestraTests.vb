Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

Public Class FinestraTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' Numbers typed into the editor's boxes (RensaTra's highlighted text boxes).
    Private Shared Sub Digita(editor As Object, ParamArray valori As (String, Double)())
        For Each v In valori
            Campo(editor, v.Item1).TextBox.Value = v.Item2
        Next
    End Sub

    ' The zone panel's Registra as ctrHOME_Zone runs it for the visible zone/room editor (the form is not shown, so the
    ' editor does not count as visible): the editor saves, the panel locks, and the window hears Aggiorna.
    Private Shared Sub Registra(f As Termolog.frmTermolog)
        Dim pannello = Campo(f, "CtrHOME_Zone1")
        Assert.True(CBool(Campo(pannello, "CtrLeZone1").ctrZona_Locale_Registra(False)))
        Campo(pannello, "CtrLeZone1").VaiInLock()
        CType(pannello.GetType().GetField("AggiornaEvent", Tutti).GetValue(pannello), [Delegate]).DynamicInvoke()
    End Sub

    ' The main window as the program starts it (My.Forms' default instance, the application's MainForm), the one its
    ' panels reach by the form's name.
    Private Shared Function FinestraPrincipale() As Termolog.frmTermolog
        Dim forms = GetType(Termolog.frmTermolog).Assembly.GetType("Termolog.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Return CType(Campo(forms, "frmTermolog"), Termolog.frmTermolog)
    End Function

    ' Started as "Termolog.exe *.relx": the temp folder the start picks, a new report from the shipped empty one (brought
    ' up to date as the start's AggiornaArchivi does); then
    ' through the window a heated zone (Zone tab's "new zone"), a room in it ("new room"), a precalculated wall of the
    ' report (the Structures tab's wall, saved by its window behind the demo check) and the wall put in the room from
    ' the envelope table (the insert-structure dialog's OK, then the row the table adds and its save).
    Friend Shared Function NuovoProgettoConParete(ByRef idParete As Integer, Optional u As Double = 0.5, Optional lorda As Double = 100, Optional area As Double = 20) As Termolog.frmTermolog
        Dim vuota = Programma.Nome_dbRelazioneVuota
        Directory.CreateDirectory(Path.GetDirectoryName(vuota))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), vuota, True)
        AggiornaDB.AggiornaRelazioneSDF(vuota)
        Dim f = FinestraPrincipale()
        Dim t = Programma.GetTempFolder
        GetType(Termolog.frmTermolog).GetField("FolderTemp", Tutti).SetValue(f, t)
        Dim tabella = Campo(f, "CtrDispersioni1")
        Campo(tabella, "Ig1").pFolderTemp = t
        Assert.True(CBool(Esegui(f, "IO_Nuova_Relazione", True, True)))

        Esegui(f, "btnZone_Nuova_Click", Nothing, EventArgs.Empty)
        Dim editor = Campo(Campo(Campo(f, "CtrHOME_Zone1"), "CtrLeZone1"), "CtrZONA1")
        Campo(editor, "txtDescrizione_Zona").Text = "Alloggio"
        Campo(editor, "cmbClassificazione").SelectedIndex = 0
        Digita(editor, ("txtSupLorda_Zona", lorda), ("txtHMediaLorda_Zona", 3), ("txtVLordo_Zona", 3 * lorda), ("txtSupUtile_Zona", 0.8 * lorda), ("txtHMediaNetta_Zona", 2.7), ("txtVNetto_Zona", 2.16 * lorda))
        Registra(f)

        Esegui(f, "btnLocale_Nuovo_Click", Nothing, EventArgs.Empty)
        Campo(editor, "txtDescrizione_Locale").Text = "Soggiorno"
        Digita(editor, ("txtSupUtile_Locale", 0.8 * lorda), ("txtHMediaNetta_Locale", 2.7), ("txtVNetto_Locale", 2.16 * lorda))
        Registra(f)

        Dim finestra = GetType(Termolog.frmTermolog).Assembly.GetType("Termolog.frm_Precalcolate")
        Using p = CType(Activator.CreateInstance(finestra, New Object() {0L, False, f, False, tabella, Termolog.frmTermolog.E_QUALE_STRUTTURA.E_PARETE, -1, ""}), Form)
            p.Show()
            Campo(p, "txtNome").Text = "Muratura"
            Digita(p, ("txtSpessore", 300), ("txtValore", u))
            Assert.True(CBool(Esegui(p, "Struttura_Registra")))
            idParete = CInt(Campo(p, "IDStruttura"))
        End Using
        clDati.AggiornaStrutture(t, ClGlobal.prog, Nothing)

        Dim zona = ClGlobal.prog.IstanzaProprieta.gb_Zone(1)
        Dim parete = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, idParete, False)
        Using d As New Termolog.frmInserisciStruttura(ClGlobal.prog, parete, "", 0, zona.id, zona.idLocale(1), t, "")
            d.FormMain = f
            d.LoIG = Campo(tabella, "Ig1")
            d.Show()
            Digita(d, ("txtAreaSingola", area))
            d.ValidateChildren()
            Campo(d, "OK_Button").PerformClick()
            Assert.Equal(DialogResult.OK, d.DialogResult)
            Esegui(tabella, "TabellaDispersioni_AggiungiModificaRiga", d, 0, True)
        End Using
        tabella.TabellaDispersioni_Salva(False)
        Return f
    End Function

    <Fact> Sub Nuovo_progetto_con_zona_locale_e_parete_disperdente()
        Dim idParete As Integer
        NuovoProgettoConParete(idParete)

        Dim zone = ClGlobal.prog.IstanzaProprieta
        Assert.Equal(1, zone.gb_numZone)
        Assert.Equal({"Alloggio", "Soggiorno"}, {zone.gb_Zone(1).Nome, zone.gb_Zone(1).Locali_Nomi(1)})
        Dim letta As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
        letta.readFromDB(Nothing, zone.gb_Zone(1).id, True, True)
        Assert.Equal(80.0, CDbl(letta.SupUtile))
        Dim disp = letta.collLocali.Single().collDispersioni.Single()
        Assert.Equal(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, disp.tipoStrutt)
        Assert.Equal(idParete, disp.IDStruttura)
        Assert.Equal(20.0, CDbl(disp.AreaNetta), 3)
        Assert.Equal(0.5, CDbl(disp.U), 3)
    End Sub

    Private Shared ReadOnly TeMensili As Double() = {-3.0, -1, 4, 9, 14, 18, 21, 20, 16, 10, 4, -1}

    ' The project above (its wall's U given) calculated as the test below describes, in the user's it-IT culture.
    Private Shared Function Calcolato(u As Double) As Termolog.frmTermolog
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim f = NuovoProgettoConParete(0, u)
        ' S/V from the envelope: the general-data panel's automatic box, ticked (cleared first: the window may have shown a project before).
        Dim sv = Campo(Campo(f, "ctrHOME_datiGenerali1"), "chkS_Automatico")
        sv.Checked = False : sv.Checked = True
        Dim roma As New TERMOLOG.Archivi.Elementi.Comune With {.Nome = ClGlobal.prog.Comune, .Nazione = "Italia", .ZonaClimatica_INDICE = 3, .GradiGiorno = 2400,
            .LatitudineG = 41, .LatitudineM = 54, .LongitudineG = 12, .LongitudineM = 29, .DataInizio = New Date(2010, 11, 1), .DataFine = New Date(2010, 4, 15), .N_GG_Riscaldamento = 166}
        For m = 0 To 11
            roma.Temperatura_MediaMensile_2013(m) = TeMensili(m)
            roma.Irradiazione_Diretta_H_2013(m) = {4, 5, 8, 11, 14, 16, 17, 15, 11, 7, 4, 3}(m)
            roma.Irradiazione_Diffusa_H_2013(m) = {3, 4, 5, 6, 7, 7, 7, 6, 5, 4, 3, 2}(m)
            roma.Pe_2013(m) = 500 + 80 * m
            roma.DeltaTheta_2013(m) = 8
        Next
        Assert.True(roma.WriteOnDBSqlCE(Programma.Nome_db))
        TERMOLOG.Archivi.Elementi.Comune.CopiaComune_DaArchivioaRelazione(ClGlobal.folderTemp, ClGlobal.prog.Comune)
        ' The boiler's fuel entered in the fuel archive by its editor's save (behind the editor's demo check).
        Using comb As New frm_Combustibili(0, ClGlobal.prog)
            Campo(comb, "txtNome").Text = "Metano"
            Campo(comb, "cmbCategoria").SelectedIndex = 0
            Campo(comb, "cmbUMPotereCalorificoInf").SelectedIndex = 0
            Campo(comb, "txtPotereCalorificoInf").Text = "9,5"
            Campo(comb, "chkGeneratoreGas_CombustibileFossile").Checked = True
            Assert.True(CBool(Esegui(comb, "Registra")))
        End Using
        Using impianto As New Termolog.frmSI_NuovoConGeneratore
            impianto.Show()
            Campo(impianto, "chkRisc").Checked = True
            Campo(impianto, "chkIdro").Checked = True
            Campo(impianto, "chkACS").Checked = True
            Esegui(impianto, "btnAvanti_Click", Nothing, EventArgs.Empty)
            Campo(Campo(impianto, "ctrH"), "chkRAD_H").Checked = True
            Esegui(impianto, "btnAvanti_Click", Nothing, EventArgs.Empty)
            Campo(Campo(impianto, "ctrW"), "cmbTipoGenerazione").SelectedIndex = 1
            Esegui(impianto, "btnAvanti_Click", Nothing, EventArgs.Empty)
            Assert.Equal(DialogResult.OK, impianto.DialogResult)
        End Using
        ' The new building's default heating system deleted on the heating tab, confirmed with its generation system.
        Dim predefinito = ClGlobal.edificio.SistemiImpiantistici_H(0), ct = ""
        predefinito.Utilizzato_Da_Qualche_CT(ClGlobal.edificio, ct)
        Esegui(f, "SI_EliminaCentrali", ct)
        Esegui(f, "SI_Elimina", predefinito.GUID, clDati.E_SINGOLO_SERVIZIO.H)
        Esegui(f, "Controlli_Istanzia_RISULTATI", True)
        Dim risultati = Campo(f, "CtrHOME_Risultati1")
        Esegui(f, "CtrHOME_Risultati_Calcolo_2014_Legge90", risultati.getlblTitolo, risultati.getProgressBar1, risultati.getlblStato, False, False)
        Return f
    End Function
    ' A second piece of the wall put in the room through the insert dialog as a user fills it: 12,5 m2 facing S. The
    ' orientation combo lies in the dialog at a usable size (it was a 22x22 box the user could not open), and its
    ' choice reaches the table's row and the saved dispersion.
    <Fact> Sub Parete_inserita_con_orientamento_scelto_nel_dialogo()
        Dim idParete As Integer
        Dim f = NuovoProgettoConParete(idParete)
        Dim tabella = Campo(f, "CtrDispersioni1")
        Dim zona = ClGlobal.prog.IstanzaProprieta.gb_Zone(1)
        Dim parete = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, idParete, False)
        Using d As New Termolog.frmInserisciStruttura(ClGlobal.prog, parete, "", 0, zona.id, zona.idLocale(1), ClGlobal.folderTemp, "")
            d.FormMain = f
            d.LoIG = Campo(tabella, "Ig1")
            d.Show()
            Dim dir = CType(Campo(d, "cmbDir"), Control)
            Dim r = d.RectangleToClient(dir.RectangleToScreen(dir.ClientRectangle))
            Assert.True(d.ClientRectangle.Contains(r) AndAlso r.Width > 50, r.ToString())
            Campo(d, "cmbDir").ComboBox.SelectedItem = "S"
            Digita(d, ("txtAreaSingola", 12.5))
            d.ValidateChildren()
            Campo(d, "OK_Button").PerformClick()
            Esegui(tabella, "TabellaDispersioni_AggiungiModificaRiga", d, 0, True)
        End Using
        ' Right after the insert the wall's row is no covered cell and the title row's range is on the title row.
        Dim griglia = CType(Campo(tabella, "GridDispersioni"), Syncfusion.Windows.Forms.Grid.GridControl)
        Dim titolo = Enumerable.Range(1, griglia.RowCount).Single(Function(i) griglia(i, 16).Text = "-1500")
        Dim rigaParete = Enumerable.Range(1, griglia.RowCount).Single(Function(i) griglia(i, 5).Text = "S")
        Assert.DoesNotContain(griglia.CoveredRanges.Ranges, Function(g) g.Top <= rigaParete AndAlso g.Bottom >= rigaParete)
        Assert.Contains(griglia.CoveredRanges.Ranges, Function(g) g.Top = titolo AndAlso g.Bottom = titolo AndAlso g.Right = 12)
        tabella.TabellaDispersioni_Salva(False)
        Dim letta As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
        letta.readFromDB(Nothing, zona.id, True, True)
        Assert.Equal("S", letta.collLocali.Single().collDispersioni.Single(Function(x) Math.Abs(x.AreaNetta - 12.5) < 0.001).Direzione)
    End Sub

    ' The UNI/TS 11300 calculation the calculation tab's button runs behind its demo check (Calcolo_2014_Legge90: reference
    ' and actual building passes) on the project above, as an Italian user (regional settings it-IT) gets there: the
    ' new project's municipality (from the user's options) entered in the archive with the monthly climate data the user
    ' chooses (the municipality editor's save, Comune.WriteOnDBSqlCE), copied into the report as the general-data tab's
    ' save does, and the zone heated by a hydronic plant with radiators and the archive's boiler (the heating tab's
    ' "new plant" wizard). The envelope pass of the calculation then gives the zone's monthly needs: the wall's loss is
    ' U 0.5 x 20 m2 x (20 - Te) x the month's hours, in the heating season only. With S/V automatic (the general-data
    ' panel's box) and the boiler's fuel in the archive (the fuel editor's save), the unit's certificate takes its area
    ' and volume from its zone and no S/V or fuel problem is left. With the wizard's hot water combined with the boiler, the
    ' default heating system deleted with its generator-less generation system, and the radiators' power the zone's
    ' design power (its only branch), the plant pass finds no problem at all, and the unit's primary energy comes out, into
    ' its APE.
    <Fact> Sub Calcolo_11300_del_progetto_da_i_fabbisogni()
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            Dim te = TeMensili
            Dim f = Calcolato(0.5)

            Assert.Equal(te, ClGlobal.prog.Comune_Temperatura_MediaMensile_CALCOLO)
            Dim problemi As New clGestioneProblematicheCalcolo
            problemi.CaricaDaXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False)
            Dim testi = problemi.Cast(Of clErrore).Select(Function(e) e.Descrizione).ToList()
            Assert.DoesNotContain(testi, Function(e) e.StartsWith("Mancano i dati climatici") OrElse e.StartsWith("Manca l´impianto di riscaldamento"))

            Dim involucro = GetType(Termolog.frmTermolog).Assembly.GetType("Termolog.mdRisultati11300").GetMethod("CalcolaInvolucro_Legge90").Invoke(Nothing, New Object() {ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, Nothing, Nothing})
            Dim zona = CType(Campo(involucro, "ZoneRiscaldate_INV"), Edificio.clCollezione_ZoneRiscaldate).Single()
            Dim h = zona.outINV.risultatiH
            Assert.Equal(0.5 * 20 * (20 - te(0)) * 31 * 24 * 3600 / 1000000.0, h.Qd(0), 2)
            Assert.Equal(h.Qd(1), h.QH_tr(1), 2)
            Assert.True(h.QH_nd(0) > h.QH_nd(2) AndAlso h.QH_nd(2) > 0)
            Assert.Equal(0.0F, h.QH_nd(6))

            ' The unit's certificate: its area and volume from its zone (S/V automatic); no problem left (S/V, fuel, plant).
            Dim oCosa As ClGlobal.E_COSA_CALCOLO
            ClGlobal.OutputXML_IMPIANTO_ParametriDefault(oCosa)
            Dim cert As New clCertificazione_OUTPUT("", ClGlobal.folderTemp, ClGlobal.edificio.UnitàImmobiliari(0).GUID, False, False, False, False, "", oCosa, False)
            cert.CaricaDaXML()
            Assert.Equal({80.0, 300.0, 20.0}, {cert.SNetta_H, cert.VLordo_H, cert.SLordaDisperdente})
            Assert.True(cert.Qhnd > 0)
            ' Its primary energy: the boiler's gas input with natural gas's factors (the project's defaults: 1.05 non-renewable,
            ' none renewable), above the need; the design pass's reference building has its own, from its generator's share.
            Assert.True(cert.Qp_H_nren > cert.Qhnd)
            Assert.Equal(0.0, CDbl(cert.Qp_H_ren))
            Dim riferimento As New clCertificazione_OUTPUT("", ClGlobal.folderTemp, ClGlobal.edificio.UnitàImmobiliari(0).GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, False)
            riferimento.CaricaDaXML()
            Assert.True(riferimento.Qp_H_nren > riferimento.Qhnd AndAlso riferimento.Qhnd > 0)
            ' The APE the print's XML export writes from these results carries the unit's EPgl,nren.
            Dim ua = ClGlobal.edificio.UnitàImmobiliari(0)
            Dim xml = Path.Combine(ClGlobal.folderTemp, "APE.xml")
            Call New Termolog.Elementi.Attestato(ua.GUID, Nothing, ClGlobal.folderTemp, frmTermolog.E_QUALE_STAMPA.SINTESI, False, "").EsportaCertificatoXML(xml, ClGlobal.prog, ua)
            Dim classificazione = XDocument.Load(xml).Root.Element("prestazioneGlobale").Element("prestazioneEnergeticaGlobale").Element("classificazione")
            Assert.Equal(Math.Round(cert.Ep_gl_nren, 2), Val(classificazione.Element("epglnren").Value), 2)
            Assert.Empty(testi)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    ' The APE's class as the print's XML export writes it after that calculation: the unit's EPgl,nren against the limit of
    ' the certificate's reference building (the calculation's first pass), in the plate's steps (A4 up to 0.4 x the limit ...
    ' F up to 3.5 x, G above). A well-insulated wall and a poorly insulated one give two classes. With the hot water on (the
    ' zone's delivery temperature 40 °C) its EP is in the limit, and the reference pass reads back its saved envelope (EPH,nd lim).
    <Fact> Sub APE_classe_dal_limite_dell_edificio_di_riferimento()
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            Dim classi As New List(Of String)
            For Each u In {0.2, 3.0}
                Calcolato(u)
                Dim oCosa As ClGlobal.E_COSA_CALCOLO
                ClGlobal.OutputXML_IMPIANTO_ParametriDefault(oCosa)
                Dim ua = ClGlobal.edificio.UnitàImmobiliari(0)
                Dim cert As New clCertificazione_OUTPUT("", ClGlobal.folderTemp, ua.GUID, False, False, False, False, "", oCosa, False)
                cert.CaricaDaXML()
                ' the limit taken over, the unit's envelope index and its limit (EPH,nd, from the envelopes saved by the passes) kept
                Assert.True(cert.Ep_gl_Limite_nren_CER > 0 AndAlso cert.Ep_W_nren > 0 AndAlso cert.Ep_invol_H > 0 AndAlso cert.Ep_invol_H_limite_CER > 0)
                Dim xml = Path.Combine(ClGlobal.folderTemp, "APE.xml")
                Call New Termolog.Elementi.Attestato(ua.GUID, Nothing, ClGlobal.folderTemp, frmTermolog.E_QUALE_STAMPA.SINTESI, False, "").EsportaCertificatoXML(xml, ClGlobal.prog, ua)
                Dim classe = XDocument.Load(xml).Root.Element("prestazioneGlobale").Element("prestazioneEnergeticaGlobale").Element("classificazione").Element("classeEnergetica").Value
                Dim i = Array.FindIndex({0.4, 0.6, 0.8, 1, 1.2, 1.5, 2, 2.6, 3.5}, Function(k) cert.Ep_gl_nren <= k * cert.Ep_gl_Limite_nren_CER)
                Assert.Equal(If(i < 0, "G", {"A4", "A3", "A2", "A1", "B", "C", "D", "E", "F"}(i)), classe)
                classi.Add(classe)
            Next
            Assert.NotEqual(classi(0), classi(1))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    ' The application menu's save of the project made through the window (its file named as the save dialog names it),
    ' then the file opened again in a new window as the start opens a project given to it: the zone, its room and the
    ' wall in the room come back.
    <Fact> Sub Salva_e_riapri_il_progetto_dalla_finestra()
        Dim f = NuovoProgettoConParete(0)
        Dim file = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "salva_" & Guid.NewGuid.ToString("N"))).FullName, "Casa.RelX")
        Programma.PathRelXCorrente = file
        ' no report held, as at the program's start (a report opened and closed by an earlier test leaves the read-only state)
        Programma.GestioneFileReadOnly.SetFile("")
        ' The save takes the general data as the panel holds them: the project's municipality (entered in the archive)
        ' and the kind of work chosen.
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Assert.True(New TERMOLOG.Archivi.Elementi.Comune With {.Nome = ClGlobal.prog.Comune, .Nazione = "Italia"}.WriteOnDBSqlCE(Programma.Nome_db))
        Campo(Campo(f, "ctrHOME_datiGenerali1"), "cmbIntervento").ComboBox.SelectedIndex = 0
        Assert.True(f.IO_Salva())

        Dim g As New Termolog.frmTermolog
        GetType(Termolog.frmTermolog).GetField("FolderTemp", Tutti).SetValue(g, Programma.GetTempFolder)
        Dim prima = ClGlobal.prog
        g.IO_ApriRelazione(file)
        Assert.NotSame(prima, ClGlobal.prog)
        Dim zone = ClGlobal.prog.IstanzaProprieta
        Assert.Equal({"Alloggio", "Soggiorno"}, {zone.gb_Zone(1).Nome, zone.gb_Zone(1).Locali_Nomi(1)})
        Dim letta As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
        letta.readFromDB(Nothing, zone.gb_Zone(1).id, True, True)
        Assert.Equal(20.0, CDbl(letta.collLocali.Single().collDispersioni.Single().AreaNetta), 3)
    End Sub

End Class
