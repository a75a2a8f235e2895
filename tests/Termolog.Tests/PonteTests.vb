Imports System.Reflection
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Xunit

Public Class PonteTests

    Private Shared Function Controllo(Of T)(f As Object, nome As String) As T
        Return CType(f.GetType().GetProperty(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(f), T)
    End Function

    <Fact> Sub Opzioni_generali_aperte_sulla_scheda_chiesta_e_registrate_con_OK()
        Dim f As New Termolog.frmImpostazioniGenerali(Termolog.frmImpostazioniGenerali.E_TAB.Cloud)
        Try
            f.Show()
            Dim schede = Controllo(Of System.Windows.Forms.TabControl)(f, "TabControl1")
            Assert.Same(Controllo(Of System.Windows.Forms.TabPage)(f, "TabPageAccount"), schede.SelectedTab)
            Controllo(Of System.Windows.Forms.CheckBox)(f, "chkZone_Fast").Checked = True
            Controllo(Of System.Windows.Forms.CheckBox)(f, "chkZone_IG").Checked = False
            Controllo(Of System.Windows.Forms.Button)(f, "OK_Button").PerformClick()
            Assert.True(TERMOLOG.Strumenti.Programma.GetOpzioniZone(TERMOLOG.Strumenti.Programma.E_OPZIONI_TERMOLOG.ZONE_FAST))
            Assert.False(TERMOLOG.Strumenti.Programma.GetOpzioniZone(TERMOLOG.Strumenti.Programma.E_OPZIONI_TERMOLOG.ZONE_IG))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact> Sub Visualizzatore_elenca_i_progetti_e_certificati_della_cartella()
        Dim d = IO.Path.Combine(IO.Path.GetTempPath(), "ponte_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(d)
        For Each nome In {"casa.relx", "ufficio.cerx", "note.txt"}
            IO.File.WriteAllText(IO.Path.Combine(d, nome), "")
        Next
        Using f As New Termolog.frmViewr With {.Folder = d}
            f.Show()
            Dim elenco = Controllo(Of System.Windows.Forms.ListView)(f, "ListView1")
            Assert.Equal({"casa.relx", "ufficio.cerx"}, elenco.Items.Cast(Of System.Windows.Forms.ListViewItem).Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
            Assert.Equal(1, elenco.SelectedItems.Count)
        End Using
    End Sub

    <Fact> Sub Struttura_dal_catalogo_CTI_R15_con_la_sua_trasmittanza()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Using f As New Termolog.frm_Progetta_CTIR15
            ' the first type of the first category, solid brick plastered on both sides, 2-12-2 cm
            Assert.Equal("Muratura in mattoni pieni s=16 cm", f.Struttura.Nome)
            Assert.Equal(5, f.Struttura.Materiali.Count)
            Assert.Equal(2.581, f.Struttura.U, 3)
        End Using
    End Sub

    <Fact> Sub Dettagli_di_impianto_del_calcolo_salvati_e_ricaricati()
        Dim d = IO.Path.Combine(IO.Path.GetTempPath(), "ponte_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(d)
        Dim salva As New Termolog.clSalvataggio_DettagliImpianto_2013(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False, False, "", Nothing, Nothing, d)
        salva.SistemiImpiantistici_H = New cl_Collezione_SistemaImpiantistico_H
        salva.SistemiImpiantistici_H.Add(New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico) With {.Nome = "Radiatori", .Codice = "SI1"})
        salva.SalvaXML()
        Assert.True(IO.File.Exists(IO.Path.Combine(d, "DettagliCalcolo_0_.xml")))

        Dim carica As New Termolog.clSalvataggio_DettagliImpianto_2013(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False, False, "", Nothing, Nothing, d)
        Assert.True(carica.CaricaDaXML())
        Dim si = carica.SistemiImpiantistici_H.Cast(Of cl_SistemaImpiantistico_H).Single()
        Assert.Equal("Radiatori", si.Nome)
        Assert.Equal("SI1", si.Codice)
    End Sub

    <Fact> Sub Risultati_del_calcolo_di_progetto_salvati_e_ricaricati_per_unita_immobiliare()
        Dim d = IO.Path.Combine(IO.Path.GetTempPath(), "ponte_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(d)
        Dim calcolo As New Termolog.clCalcoloProgetto("UI1", Nothing, Nothing, d, ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare)
        calcolo.outPRO_H.Fi_hl = 1234.5
        calcolo.ZoneRiscaldate = New clCollezione_ZoneRiscaldate(Nothing, d, False)
        Dim zona As New clZonaRiscaldata_11300(Nothing, d) With {.Id = 3, .Descrizione = "Appartamento", .GUID_UI = "UI1"}
        zona.collLocali = New clCollezioneLocali_11300(Nothing, d)
        zona.collLocali.Add(New clLocale_11300(Nothing, d) With {.Id = 7, .Descrizione = "Soggiorno"})
        calcolo.ZoneRiscaldate.Add(zona)
        calcolo.ZoneNON_SerreSolari = New clCollezione_ZoneConfinanti(Nothing, d)

        Dim salva As New Termolog.clSalvataggio_Progetto_H(ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare, Nothing, Nothing, d, "UI1")
        salva.MettiDaParteRisultati(calcolo)
        salva.SalvaXML()
        Assert.True(IO.File.Exists(IO.Path.Combine(d, "Risultati_Progetto_UI_UI1.xml")))

        Dim carica As New Termolog.clSalvataggio_Progetto_H(ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare, Nothing, Nothing, d, "UI1")
        carica.CaricaDaXML()
        Assert.Equal(1234.5, carica.outPRO_H.Fi_hl)
        Assert.Equal("Appartamento", carica.outPRO_H_ZoneRiscaldate.Single().Descrizione)
        Assert.Equal("Soggiorno", carica.outPRO_H_ZoneRiscaldate.Single().collLocali.Cast(Of clLocale_11300).Single().Descrizione)
    End Sub
    <Fact> Sub Abaco_svizzero_pilastro_psi_dalla_tabella_6_1()
        Using c As New Termolog.ctrAbacoPonti_SuisseEnergie
            Dim psi As Double = -1
            AddHandler c.Calcolato, Sub(u) psi = u
            c.New_Load(Global.TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._6, Global.TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE._6_1_U2)
            Controllo(Of System.Windows.Forms.TextBox)(c, "txtUSol").Text = "0.2"
            Controllo(Of System.Windows.Forms.TextBox)(c, "txtUPar").Text = "12"
            ' the table 6.1 U2 is shown (floor U 0.2, pillar 12 cm: 0.07); without a licence the psi given on is 0
            Dim tabella As Object = c.GetType().GetField("_gridPsi", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(c)
            Assert.Equal(0.2.ToString("N3"), tabella(2, 0).Text)
            Assert.Equal(0.07.ToString("N3"), tabella(2, 2).Text)
            Assert.Equal(0.0, psi)
        End Using
    End Sub
    <Fact> Sub Resistenza_superficiale_esterna_calcolata_registrata_e_riletta()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim id As Integer
        Using f As New Termolog.frm_ResistenzaSuperficiale With {.nomeDB = db, .Tint = 20, .Test = 0, .VelocitàImposta = 4}
            f.Show()
            System.Windows.Forms.Application.DoEvents()
            Controllo(Of System.Windows.Forms.CheckBox)(f, "chkEsterna").Checked = True
            Controllo(Of System.Windows.Forms.Button)(f, "OK_Button").PerformClick()
            ' wind 4 m/s: he = 20; epsilon 0.9 at 0 °C: hr = 4.16
            Assert.Equal(1 / 24.16, f.rse, 3)
            id = f.idMaterialeE
        End Using
        Assert.True(id > 0)
        Using f As New Termolog.frm_ResistenzaSuperficiale With {.nomeDB = db, .idMaterialeE = id, .Tint = 20, .Test = 10, .VelocitàImposta = 1}
            f.Show()
            System.Windows.Forms.Application.DoEvents()
            Assert.True(Controllo(Of System.Windows.Forms.CheckBox)(f, "chkEsterna").Checked)
            Assert.Equal(4.0, CDbl(Controllo(Of System.Windows.Forms.TextBox)(f, "txtV").Text))
        End Using
    End Sub
    <Fact> Sub Acustica_massa_senza_il_rivestimento_dal_resiliente_in_poi()
        Dim s As New Global.TERMOLOG.Archivi.Elementi.Opaca
        ' brick 250 mm, mineral wool 100 mm at 30 kg/m3, plaster 10 mm at 1500 kg/m3, surface film
        For Each l In {(2, 250.0F, 1800.0F), (1, 100.0F, 30.0F), (1, 10.0F, 1500.0F), (0, 0F, 0F)}
            s.Materiali.Add(New Global.TERMOLOG.Archivi.Elementi.Materiale With {.Tipo = l.Item1, .Spessore = l.Item2, .Ro = l.Item3})
        Next
        Using c As New Termolog.ctrAcustica2
            c.New_Load(s, False)
            c.Massa = 300
            Assert.Equal(1, Controllo(Of System.Windows.Forms.ComboBox)(c, "cmbRivestimento").Items.Count)
            Controllo(Of System.Windows.Forms.CheckBox)(c, "chkRivestimento").Checked = True
            Controllo(Of System.Windows.Forms.ComboBox)(c, "cmbResiliente").SelectedIndex = 1
            Assert.Equal(282.0, c.Massa, 3)
        End Using
    End Sub
    <Fact> Sub Ponte_a_valore_noto_creato_dal_wizard_e_registrato_in_archivio()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim id As Long
        Dim finestra = GetType(Termolog.frmViewr).Assembly.GetType("Termolog.frm_Ponte2")
        Using f As System.Windows.Forms.Form = CType(Activator.CreateInstance(finestra, New Object() {Nothing, 0L, True, False, IO.Path.GetTempPath(), False}), System.Windows.Forms.Form)
            CObj(f).Modulo = Global.TERMOLOG.Archivi.Elementi.PonteTermico.TIPO_CALCOLO.INPUT_DIRETTO
            f.Show()
            System.Windows.Forms.Application.DoEvents()
            ' one wizard tile per UNI EN ISO 14683 category; the first (roofs) opens the editor, where psi are typed in
            Dim tiles = Controllo(Of System.Windows.Forms.FlowLayoutPanel)(f, "FlowLayoutWizard").Controls
            Assert.Equal(Global.TERMOLOG.Archivi.Elementi.PonteTermico.GetCategorie().Count, tiles.Count)
            DirectCast(tiles(0), ArchiviUI.ctrWizard_Archetipo).RaiseClick()
            Dim ctr = Controllo(Of Object)(f, "ctrPonte")
            ctr.Nome = "Prova copertura"
            Controllo(Of RensaTra.Controlli.LogicalTextBox)(ctr, "txtPsiE").Text = 0.35.ToString()
            Controllo(Of RensaTra.Controlli.LogicalTextBox)(ctr, "txtPSiI").Text = 0.12.ToString()
            Controllo(Of DevComponents.DotNetBar.ButtonItem)(f, "cmdRegistra").RaiseClick()
            Assert.True(CObj(f).HoRegistrato_Cancellato_Qualcosa)
            id = ctr.IDPonte
        End Using
        Dim p As New Global.TERMOLOG.Archivi.Elementi.PonteTermico
        p.RetrieveFromId(TERMOLOG.Strumenti.Programma.Nome_db(), CInt(id))
        Assert.Equal("Prova copertura", p.Nome)
        Assert.Equal("Coperture", p.Categoria)
        Assert.Equal(0.35, p.PsiE, 3)
        Assert.Equal(0.12, p.PsII, 3)
        ' reopened by its id, the window shows it in the editor with its method
        Using f As System.Windows.Forms.Form = CType(Activator.CreateInstance(finestra, New Object() {Nothing, id, True, False, IO.Path.GetTempPath(), False}), System.Windows.Forms.Form)
            f.Show()
            System.Windows.Forms.Application.DoEvents()
            Assert.Equal("Prova copertura", CObj(f).NomePonte)
            Assert.Equal(Global.TERMOLOG.Archivi.Elementi.PonteTermico.TIPO_CALCOLO.INPUT_DIRETTO, CObj(f).Modulo)
            Assert.Equal(0.35, CDbl(Controllo(Of RensaTra.Controlli.LogicalTextBox)(Controllo(Of Object)(f, "ctrPonte"), "txtPsiE").Value), 3)
        End Using
    End Sub
    <Fact> Sub Associazioni_ponte_con_le_strutture_che_unisce_per_locale()
        Dim d = IO.Path.Combine(IO.Path.GetTempPath(), "ponte_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(d)
        ClGlobal.folderTemp = d
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), IO.Path.Combine(d, "relazione.rel"))
        Dim ponte As New Global.TERMOLOG.Archivi.Elementi.PonteTermico With {.Nome = "Spigolo"}
        ponte.writeOnDB(ClGlobal.File_DB)
        ClGlobal.edificio = New Global.TERMOLOG.Archivi.Edificio.Edificio(True)
        Dim zone As New clCollezione_ZoneRiscaldate(Nothing, d, False)
        Dim zona As New clZonaRiscaldata_11300(Nothing, d) With {.Id = 1, .Descrizione = "Alloggio", .GUID_UI = ClGlobal.edificio.UnitàImmobiliari(0).GUID}
        zona.collLocali = New clCollezioneLocali_11300(Nothing, d)
        Dim locale As New clLocale_11300(Nothing, d) With {.Id = 2, .Descrizione = "Cucina"}
        ' the bridge row points at wall 5 (third part of its key); the wall lists bridges 5 and 9; a second wall lists none
        locale.collDispersioni.Add(New clDispersione_11300 With {.IDZona = 1, .IDLocale = 2, .tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, .Codice = "M2", .nome = "Parete est", .GUIDStrutturaAssociata = "a_b_7"})
        locale.collDispersioni.Add(New clDispersione_11300 With {.IDZona = 1, .IDLocale = 2, .tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, .Codice = "M1", .nome = "Parete nord", .GUIDStrutturaAssociata = "a_b_5|9"})
        locale.collDispersioni.Add(New clDispersione_11300 With {.IDZona = 1, .IDLocale = 2, .tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, .IDStruttura = ponte.Id, .Codice = "PT1", .AreaLorda = 4.5F, .GUIDStrutturaAssociata = "a_b_5"})
        zona.collLocali.Add(locale)
        zone.Add(zona)

        Dim ass = Termolog.frmAssociazioniPonti.CalcolaAssociazioniPonti(ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, "", zone)
        Dim po = ass.Ponti.Single()
        Assert.Equal("Spigolo", po.Nome)
        Dim loc = po.Locali.Single()
        Assert.Equal("Cucina", loc.Nome)
        Assert.Equal("Alloggio", loc.ZR)
        Dim dsp = loc.Dispersioni.Single()
        Assert.Equal("M1", dsp.Codice)
        Assert.Equal("PT1", dsp.Ponte)
        Assert.Equal(4.5, dsp.L, 3)
    End Sub
End Class
