Imports Xunit
Imports Termolog.VerificheDiLegge
Imports TERMOLOG.Archivi

Public Class VerifTests

    Private Shared Function Elemento(valore As Double, limite As Double, Optional tag As String = "") As clElementoVerificato
        Dim e As New clElementoVerificato With {.Tag = tag, .Nome = "EPgl,tot", .Descrizione = "EPgl,tot", .Valore = valore, .Limite = limite, .Um = "kWh/m²a"}
        e.Verificato = e.Valore <= e.Limite
        e.VerificaOK = e.NotNaN
        Return e
    End Function

    Private Shared Function NuovoProgetto() As String
        ClGlobal.prog = New clProgetto
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "verif_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        ClGlobal.folderTemp = cartella
        Return cartella
    End Function

    <Fact>
    Public Sub Legge90_UnaVerificaRichiestaNonSuperataBocciaIlProgetto()
        NuovoProgetto()
        Dim v As New clVerificheLegge90
        v.Ep.VerificaRichiesta = True
        v.Ep.ElementiVerificati.Add(Elemento(42, 50))
        Assert.True(v.Verificato)

        v.Ep.ElementiVerificati.Add(Elemento(61.5, 50))
        Assert.Equal(2, v.Ep.NrVerifiche)
        Assert.Equal(1, v.Ep.NrVerificati)
        Assert.False(v.Verificato)

        ' a check that is not required never blocks
        v.Ep.VerificaRichiesta = False
        Assert.True(v.Verificato)
    End Sub

    <Fact>
    Public Sub Legge90_ValoreNonCalcolabileNonContaTraLeVerifiche()
        Dim v As New clVerifica With {.VerificaRichiesta = True}
        v.ElementiVerificati.Add(Elemento(Double.NaN, 50))
        Assert.False(v.ElementiVerificati(0).VerificaOK)
        Assert.Equal(0, v.NrVerifiche)
        Assert.True(v.Verificata)
    End Sub

    <Fact>
    Public Sub Legge90_EpiRichiestoDecideDlgs28()
        NuovoProgetto()
        Dim v As New clVerificheLegge90
        v.Dlgs_28_QrW.VerificaRichiesta = True
        v.Dlgs_28_QrW.ElementiVerificati.Add(New clElementoVerificato With {.Valore = 30, .Limite = 50, .Verificato = False, .VerificaOK = True})
        Assert.False(v.Verificato)

        v.Dlgs_28_Epi.VerificaRichiesta = True
        v.Dlgs_28_Epi.ElementiVerificati.Add(Elemento(80, 95))
        Assert.True(v.Verificato)
    End Sub

    <Fact>
    Public Sub Legge90_MuffaRichiestaSenzaElementiBoccia()
        NuovoProgetto()
        Dim v As New clVerificheLegge90
        v.Muffa.VerificaRichiesta = True
        Assert.True(v.Muffa.Verificata)
        Assert.False(v.Verificato)
    End Sub

    <Fact>
    Public Sub RendimentoImpianti_EtaRichiestaSostituisceCaldaiaEPompa()
        Dim r As New clVerificaRendimentiImpianti With {.VerificaRichiesta = True}
        r.RendimentoCaldaia.VerificaRichiesta = True
        ' efficiencies pass at or above their limit
        r.RendimentoCaldaia.ElementiVerificati.Add(New clElementoVerificato With {.Valore = 0.86, .Limite = 0.9, .Verificato = False, .VerificaOK = True})
        r.EfficienzaPdc.ElementiVerificati.Add(New clElementoVerificato With {.Valore = 2.8, .Limite = 2.6, .Verificato = True, .VerificaOK = True})
        Assert.Equal(2, r.NrVerifiche)
        Assert.False(r.Verificata)

        r.Eta.VerificaRichiesta = True
        r.Eta.ElementiVerificati.Add(New clElementoVerificato With {.Valore = 0.8, .Limite = 0.75, .Verificato = True, .VerificaOK = True})
        Assert.Equal(1, r.NrVerifiche)
        Assert.True(r.Verificata)
    End Sub

    <Fact>
    Public Sub IlluminamentoNaturale_QuotaDeiLocaliPerLimite()
        Dim lux As New clVerificaDoppiaPercentuale With {.VerificaRichiesta = True}
        For i = 1 To 4
            lux.ElementiVerificati.Add(New clElementoVerificatoDoppio With {.VerificaOK = True, .Verificato = (i <= 2), .Verificato2 = (i <= 3)})
        Next
        ' 2 of 4 rooms over the upper limit (50% needed), 3 of 4 over the lower one (95% needed)
        Assert.True(lux.Verificata)
        Assert.False(lux.Verificata2)
    End Sub

    <Fact>
    Public Sub Legge90_SalvataERiletta()
        Dim cartella = NuovoProgetto()
        Try
            Dim v As New clVerificheLegge90
            v.Ep.VerificaRichiesta = True
            v.Ep.ElementiVerificati.Add(Elemento(61.5, 50, "-1"))
            v.Ep.ElementiVerificati.Add(Elemento(Double.NaN, 20))
            v.TrasmittanzaPartizioni.VerificaRichiesta = True
            v.TrasmittanzaPartizioni.ElementiVerificati.Add(New clElementoVerificatoValorePrima With {.Descrizione = "Solaio", .ValorePrima = 1.2, .Valore = 0.7, .Limite = 0.8, .Verificato = True, .VerificaOK = True})
            v.DGP_162.VerificaRichiesta = True
            v.DGP_162.ElementiVerificati.Add(New clElementoVerificatoDoppio With {.Descrizione = "n50", .Valore = 1.5, .Limite = 1, .Limite2 = 2, .Verificato = False, .Verificato2 = True, .VerificaOK = True})
            v.Serialize("CERT", "S1")

            Assert.True(IO.File.Exists(IO.Path.Combine(cartella, "VerificheLegge90_CERT_S1.xml")))
            Dim l = clVerificheLegge90.DeSerialize("CERT", "S1")
            Assert.Equal(2, l.Ep.ElementiVerificati.Count)
            Assert.Equal("-1", l.Ep.ElementiVerificati(0).Tag)
            Assert.Equal(61.5, l.Ep.ElementiVerificati(0).Valore)
            Assert.False(l.Ep.ElementiVerificati(0).Verificato)
            Assert.True(Double.IsNaN(l.Ep.ElementiVerificati(1).Valore))
            Assert.Equal(1.2, l.TrasmittanzaPartizioni.ElementiVerificati(0).ValorePrima)
            Assert.True(l.DGP_162.ElementiVerificati(0).Verificato2)
            Assert.Equal(2.0, l.DGP_162.ElementiVerificati(0).Limite2)
            Assert.True(l.TrasmittanzaPartizioni.VerificaRichiesta)
            Assert.False(l.Verificato)
            Assert.Null(clVerificheLegge90.DeSerialize("ALTRA", "S1"))
        Finally
            IO.Directory.Delete(cartella, True)
        End Try
    End Sub

    <Fact>
    Public Sub CAM_TemperaturaOperanteOrariaSalvataERiletta()
        Dim cartella = NuovoProgetto()
        Try
            Dim cam As New clVerificheLeggeCAM
            Dim locale As New clVerificaOraria With {.Tag = "ZR|LOC| 20| 25.4", .Nome = "UI - Zona - Soggiorno", .Descrizione = "UI - Zona - Soggiorno", .Data = New Date(2010, 7, 21), .VerificaRichiesta = True}
            For ora = 0 To 2
                Dim top As New clElementoVerificatoValorePrima With {.Tag = "7|21|" & ora + 1, .Um = "°C", .ValorePrima = 27 + ora, .Limite = 4}
                top.Valore = Math.Abs(top.ValorePrima - 25.4)
                top.Verificato = top.Valore < top.Limite
                top.VerificaOK = top.NotNaN
                locale.ElementiVerificati.Add(top)
            Next
            cam.TemperaturaOperanteLocali.Add(locale)
            cam.Serialize("CERT")

            Dim l = clVerificheLeggeCAM.DeSerialize("CERT")
            Dim r = l.TemperaturaOperanteLocali.Single
            Assert.Equal(locale.Tag, r.Tag)
            Assert.Equal(locale.Nome, r.Nome)
            Assert.Equal(locale.Data, r.Data)
            Assert.Equal(3, r.NrVerifiche)
            ' 29 °C is 3.6 from 25.4 (passes), the others pass too
            Assert.Equal(3, r.NrVerificati)
            Assert.Equal(29.0, r.ElementiVerificati(2).ValorePrima)
        Finally
            IO.Directory.Delete(cartella, True)
        End Try
    End Sub

    ''' <summary>
    ''' A set of checks run on structures already prepared (as 008's ElencoStrutturePerVerifica
    ''' leaves them), without the report database.
    ''' </summary>
    Private Class VerificheSuStrutture
        Inherits clCalcolaVerificheDiLegge
        Public Elenco As ElencoStrutturePerVerifica
        Public ReadOnly Risultato As New clVerificheLegge90
        Public Sub New()
            MyBase.New(ClGlobal.prog, ClGlobal.folderTemp, Nothing)
        End Sub
        Protected Overrides Sub PreparaStrutturePerVerifica()
            Verifiche_STRUTTURE = Elenco
        End Sub
        Protected Overrides Sub CalcolaVerifiche()
            Risultato.TrasmittanzaStrutture.VerificaRichiesta = True
            Risultato.TrasmittanzaStrutture.ElementiVerificati = CalcolaVerifica_TrasmittanzaMedia()
            Risultato.InerziaTermica.VerificaRichiesta = True
            Risultato.InerziaTermica.ElementiVerificati = CalcolaVerifica_InerziaTermica()
        End Sub
    End Class

    Private Shared Function UMedia(u As Double, limite As Double, esito As String) As clElementoVerifica_UMedia
        Return New clElementoVerifica_UMedia With {.Descrizione = "Strutture", .Ucorretta_dbl = u, .Ulimite_dbl = limite, .Verifica = esito}
    End Function

    <Fact>
    Public Sub Strutture_TrasmittanzaMediaEInerziaDiventanoVerifiche()
        Dim cartella = NuovoProgetto()
        Try
            Dim elenco As New ElencoStrutturePerVerifica
            elenco.VerificaU_Media_Strutture_Verticali_Opache = UMedia(0.31, 0.28, "NO")
            elenco.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento = UMedia(0.25, 0.29, "SI")
            elenco.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura = UMedia(0.22, 0.24, "SI")
            elenco.VerificaU_Media_Serramenti = UMedia(0, 0, "-")
            ' a wall too light but with a low periodic transmittance passes on the second condition
            elenco.VerificaInerziaTermica_Opache = New List(Of clElementoVerifica_InerziaTermica) From {
                New clElementoVerifica_InerziaTermica With {.Descrizione = "Parete", .Massa = Format(180.5, "0.00"), .MassaLimite = Format(230, "0.00"), .VerificaMassa = "NO", .Y = Format(0.08, "0.00"), .Ylimite = Format(0.1, "0.00"), .VerificaY = "SI"}}

            Dim calcolo As New VerificheSuStrutture With {.Elenco = elenco}
            calcolo.CalcolaVerificheDiLegge("CERT", "", False)

            Dim t = calcolo.Risultato.TrasmittanzaStrutture
            Assert.Equal(4, t.ElementiVerificati.Count)
            Assert.Equal(0.31, t.ElementiVerificati(0).Valore)
            ' windows not required: not counted
            Assert.Equal(3, t.NrVerifiche)
            Assert.Equal(2, t.NrVerificati)
            Assert.False(calcolo.Risultato.Verificato)

            Dim inerzia = calcolo.Risultato.InerziaTermica.ElementiVerificati.Single
            Assert.Equal(180.5, inerzia.Valore)
            Assert.Equal(0.1, inerzia.Limite2)
            Assert.True(calcolo.Risultato.InerziaTermica.Verificata)

            elenco.VerificaU_Media_Strutture_Verticali_Opache = UMedia(0.27, 0.28, "SI")
            calcolo.CalcolaVerificheDiLegge("CERT", "", False)
            Assert.True(calcolo.Risultato.Verificato)
        Finally
            IO.Directory.Delete(cartella, True)
        End Try
    End Sub

    <Fact>
    Public Sub CAM_MaterialiAggiuntiviModificatiERegistratiConOK()
        Dim lista As New List(Of Termolog.CAM.MaterialeCAM) From {
            New Termolog.CAM.MaterialeCAM With {.ID = 5, .Nome = "Pannello in lana", .CategoriaCAM = 3, .Peso = 120.5, .IndiceRiciclo = 40, .IndiceRiciclabilità = 80, .Strutturale = False},
            New Termolog.CAM.MaterialeCAM With {.ID = 6, .Nome = "Acciaio", .CategoriaCAM = 1, .Peso = 800, .IndiceRiciclo = 0, .IndiceRiciclabilità = 100, .Strutturale = True}}
        Dim f As New Termolog.CAM.frmMaterialiCAM With {.Materiali = lista}
        Try
            f.Show()
            Windows.Forms.Application.DoEvents()
            CType(f.Controls.Find("OK_Button", True).Single, Windows.Forms.Button).PerformClick()

            Assert.Equal(Windows.Forms.DialogResult.OK, f.DialogResult)
            Assert.Equal(2, lista.Count)
            ' the rows are read back from the grid and numbered as new entries
            Assert.Equal({-1, -2}, lista.Select(Function(m) m.ID).ToArray)
            Assert.Equal("Pannello in lana", lista(0).Nome)
            Assert.Equal(120.5F, lista(0).Peso)
            Assert.Equal(40.0F, lista(0).IndiceRiciclo)
            Assert.True(lista(0).Riciclato)
            Assert.False(lista(1).Riciclato)
            Assert.True(lista(1).Strutturale)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub HprimoT_StruttureNonClassificateFuoriDallAreaEVerificaStretta()
        Dim parete As New Edificio.clDispersione_11300 With {.AreaNetta = 10, .moltiplicaHprimoT = 0.5}
        Dim ignota As New Edificio.clDispersione_11300 With {.AreaNetta = 3, .moltiplicaHprimoT = 1}
        Dim zona As New VerificaHprimoT.ZR_VerificaHprimoT With {.Dispersioni = New List(Of VerificaHprimoT.Disp_VerificaHprimoT) From {
            New VerificaHprimoT.Disp_VerificaHprimoT With {.Dispersione = parete, .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA},
            New VerificaHprimoT.Disp_VerificaHprimoT With {.Dispersione = ignota, .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.NC}}}
        Dim v As New VerificaHprimoT With {.Verifica_UI = New List(Of VerificaHprimoT.UI_VerificaHprimoT) From {
            New VerificaHprimoT.UI_VerificaHprimoT With {.Zone = New List(Of VerificaHprimoT.ZR_VerificaHprimoT) From {zona}}}}
        ' the wall counts for half its area, the unclassified element not at all
        Assert.Equal(5.0F, v.A_Netta)
        Assert.Equal(1, v.CountZone)
        v.HprimoT = 0.5
        v.H_Limite = 0.5
        Assert.False(v.Verifica)
        v.HprimoT = 0.49
        Assert.True(v.Verifica)
    End Sub

    <Fact>
    Public Sub HprimoT_AvvisoRendeTutteLeStruttureOggettoDiIntervento()
        Dim cartella = NuovoProgetto()
        Dim db = IO.Path.Combine(cartella, "relazione.sdf")
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Termolog.frmAlertHprimoT).Assembly.Location), "Archivi", "ArchivioGenerale.sdf"), db)
        Dim cnn = clHelperDBSqlCE.getConnectionWrite(db)
        Using cmd = cnn.CreateCommand
            cmd.CommandText = "INSERT INTO Struttura (descrizione, OggettoIntervento) VALUES ('Parete', 0)"
            cmd.ExecuteNonQuery()
        End Using
        cnn.Close()

        Dim f As New Termolog.frmAlertHprimoT(db)
        Try
            f.Show()
            Dim link = CType(f.Controls.Find("LinkAbilita", True).Single, Windows.Forms.LinkLabel)
            GetType(Windows.Forms.LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Invoke(link, {New Windows.Forms.LinkLabelLinkClickedEventArgs(New Windows.Forms.LinkLabel.Link())})
            Assert.Equal(Windows.Forms.DialogResult.No, f.DialogResult)
        Finally
            f.Dispose()
        End Try

        cnn = clHelperDBSqlCE.getConnectionWrite(db)
        Using cmd = cnn.CreateCommand
            cmd.CommandText = "SELECT COUNT(*) FROM Struttura WHERE descrizione = 'Parete' AND OggettoIntervento = 1"
            Assert.Equal(1, CInt(cmd.ExecuteScalar()))
            cmd.CommandText = "SELECT COUNT(*) FROM Struttura WHERE OggettoIntervento = 0"
            Assert.Equal(0, CInt(cmd.ExecuteScalar()))
        End Using
        cnn.Close()
        IO.Directory.Delete(cartella, True)
    End Sub

    <Fact>
    Public Sub ContributoRicostruzione_MostratoERegistratoZeroSeNonRichiesto()
        NuovoProgetto()
        ClGlobal.prog.ContributoRicostruzioneRichiesto = True
        ClGlobal.prog.ContributoRicostruzioneErogato = 5000
        Dim f As New Termolog.BonusFiscali.frmContributoRicostruzione
        Try
            f.Show()
            Windows.Forms.Application.DoEvents()
            Dim chk = CType(f.Controls.Find("chkContributo", True).Single, Windows.Forms.CheckBox)
            Dim txt = CType(f.Controls.Find("txtContributo", True).Single, RensaTra.Controlli.LogicalTextBox)
            Assert.True(chk.Checked)
            Assert.Equal(5000.0, CDbl(txt.Value))
            Assert.True(txt.Enabled)

            chk.Checked = False
            Assert.False(txt.Enabled)
            CType(f.Controls.Find("OK_Button", True).Single, Windows.Forms.Button).PerformClick()
            Assert.False(ClGlobal.prog.ContributoRicostruzioneRichiesto)
            ' an amount left in the box is not kept once the contribution is not asked for
            Assert.Equal(0.0F, ClGlobal.prog.ContributoRicostruzioneErogato)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub OsservatorioAdE_SuperficieRegistrataSoloConOK()
        NuovoProgetto()
        ClGlobal.prog.SupOsservatorioAdE = 120
        For Each conferma In {"Cancel_Button", "OK_Button"}
            Dim f As New Termolog.BonusFiscali.frmSupOsservatorioAdE
            Try
                f.Show()
                Windows.Forms.Application.DoEvents()
                Dim txt = CType(f.Controls.Find("txtSup", True).Single, RensaTra.Controlli.LogicalTextBox)
                Assert.Equal(120.0, CDbl(txt.Value))
                txt.Value = 95.5
                CType(f.Controls.Find(conferma, True).Single, Windows.Forms.Button).PerformClick()
            Finally
                f.Dispose()
            End Try
            If conferma = "Cancel_Button" Then Assert.Equal(120.0F, ClGlobal.prog.SupOsservatorioAdE)
        Next
        Assert.Equal(95.5F, ClGlobal.prog.SupOsservatorioAdE)
    End Sub

    <Fact>
    Public Sub TabellaCommi_DetrazioneOSpesaNellaColonnaGiusta()
        Dim c As New Termolog.BonusFiscali.ctrViewTabellaCommi
        Try
            c.New_Load(Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE)
            Dim g = CType(c.Controls.Find("Grid_Commi", True).Single, Syncfusion.Windows.Forms.Grid.GridControl)
            ' the valves' two paragraphs, each a cap on the deduction
            Assert.Equal(2, g.RowCount)
            Assert.Equal("Detrazione massima € 30.000 per UI", g(1, 3).Text)
            Assert.Equal("-", g(1, 4).Text)
            Assert.Contains("Non cumulabile con C344", g(1, 2).Text)
        Finally
            c.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CAM_IlLimiteDiRiciclatoSegueIlDecretoDellaDataDIA()
        NuovoProgetto()
        ClGlobal.prog.DataDIA = New Date(2022, 12, 3)
        Assert.Equal(10.0, CAM.clCAM.Limite_Categoria(Archivi.Elementi.Materiale.CATEGORIA_CAM.Rigenerati_2022))
        ClGlobal.prog.DataDIA = New Date(2022, 12, 4)
        Assert.Equal(12.0, CAM.clCAM.Limite_Categoria(Archivi.Elementi.Materiale.CATEGORIA_CAM.Rigenerati_2022))
        Assert.Equal(25.0, CAM.clCAM.Limite_Categoria(Archivi.Elementi.Materiale.CATEGORIA_CAM.Legno))
    End Sub

    <Fact>
    Public Sub LimitiUtente_UnNuovoInsiemeSalvaOgniCellaSottoLaSuaStruttura()
        NuovoProgetto()
        Dim nome = "verif_" & Guid.NewGuid.ToString("N")
        Dim file = IO.Path.Combine(Strumenti.Programma.Folder_LimitiXML(), "Limiti90." & nome & ".xml")
        ' the window opens on a set already in the folder
        Dim baseLimiti As New clLimiti_Legge90(nome & "_base", True)
        baseLimiti.Salva()
        Dim f As New frmLimitiPersonalizzati(ClGlobal.prog)
        Dim campo = Function(n As String) GetType(frmLimitiPersonalizzati).GetField("_" & n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
        Dim chiama = Sub(n As String, a As Object()) GetType(frmLimitiPersonalizzati).GetMethod(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, a)
        Try
            chiama("Nuovo", Nothing)
            CType(campo("txtNome"), TextBox).Text = nome
            Dim g = CType(campo("GridControl_U_2015_Nuovo"), Syncfusion.Windows.Forms.Grid.GridControl)
            g(5, 1).CellValue = 0.43
            g(5, 2).CellValue = 0.35
            chiama("OK_Button_Click", {Nothing, EventArgs.Empty})

            Dim l As New clLimiti_Legge90(nome)
            l.Apri()
            Dim u = Function(t As clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA) l.DammiULimite(clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Nuova_Costruzione, clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2015, clFileXML_ULimite_Legge90.ENUM_ZONACLIMATICA.A, t)
            Assert.Equal(0.43F, u(clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.Opache_Verticali))
            Assert.Equal(0.35F, u(clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.Coperture))

            ' shown again, each value goes back under the heading it was typed in
            g(5, 2).CellValue = Nothing
            chiama("VisualizzaLimiti_Legge90", Nothing)
            Assert.Equal(0.35, CDbl(g(5, 2).CellValue), 3)
            ' the name is now taken for the next new set
            Assert.Contains(nome, LimitiENormative.NOMI_XML_LimitiNormativeELimitiUtente(LimitiENormative.E_QUALI_LIMITI.Utente))
        Finally
            f.Dispose()
            IO.File.Delete(file)
            IO.File.Delete(IO.Path.Combine(Strumenti.Programma.Folder_LimitiXML(), "Limiti90." & nome & "_base.xml"))
        End Try
    End Sub

    <Fact>
    Public Sub CAM_IlCriterioMostraIlSuoCodiceEChiedeIlCalcoloDiSeStesso()
        Using c As New CAM.ctrCriterioCAM
            c.CriterioCAM = CAM.clCAM.CRITERI_CAM.Solare_2_3_5_3
            Assert.Equal("2.3.5.3", c.Codice)
            Dim chiesto As CAM.clCAM.CRITERI_CAM = CAM.clCAM.CRITERI_CAM.NC
            AddHandler c.Calcola, Sub(s, criterio) chiesto = criterio
            CType(c.Controls.Find("btnCalcola", True)(0), Button).PerformClick()
            Assert.Equal(CAM.clCAM.CRITERI_CAM.Solare_2_3_5_3, chiesto)
        End Using
    End Sub

    <Fact>
    Public Sub MassimaliSuperbonus_PaginaElencaILavoriDiRistrutturazioneSoloColSuperbonus()
        Dim cartella = NuovoProgetto()
        Dim scenario As New Certificazione.Scenario("s1", "")
        scenario.Sostituzioni = New List(Of Certificazione.Sostituzione) From {
            New Certificazione.Sostituzione With {.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE, .IdDopo = 7, .DescPrima = "Muro pieno", .DescDopo = "Muro con cappotto"},
            New Certificazione.Sostituzione With {.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE}}
        Dim c As New Termolog.BonusFiscali.ctrMassimaliSuperbonus
        Try
            c.NewLoad()
            Dim pagina = Function(superbonus As Boolean)
                             ClGlobal.prog.SuperBonus = superbonus
                             ClGlobal.prog.SoloCERTIFICAZIONE = True
                             c.HTML_CreaPrincipale(scenario)
                             Return IO.File.ReadAllText(IO.Path.Combine(cartella, "MASSIMALI_HOME.htm"))
                         End Function
            ' the renovation work is listed only with the Superbonus option; the valves never
            Assert.DoesNotContain("Muro pieno", pagina(False))
            Dim html = pagina(True)
            Assert.Contains("[Muro pieno] " & ChrW(8594) & " [Muro con cappotto]", html)
            Assert.DoesNotContain("valvole", html)
        Finally
            c.Dispose()
            IO.Directory.Delete(cartella, True)
        End Try
    End Sub

    <Fact>
    Public Sub InterventiSuperbonus_CaricatiERegistratiSoloSottoLaVoceSpuntata()
        NuovoProgetto()
        ' a project read from its file always has its works (clProgetto.ReadXml)
        ClGlobal.prog.InterventiProgetto = New Archivi.clInterventi
        With ClGlobal.prog.InterventiProgetto
            .IsolamentoOpachePiu25 = True
            .IsolamentoOpachePiu25Orizzontali = True
            .Serramenti = True
            .Serramenti_Costo = 12000
            .AreaSerramenti = 15.5
        End With
        Using c As New Termolog.BonusFiscali.ctrDettagliInterventi
            c.New_Load()
            Dim chk = Function(n As String) CType(c.Controls.Find(n, True).Single, DevComponents.DotNetBar.Controls.CheckBoxX)
            Assert.True(chk("chkSerramenti").Checked)
            Assert.True(c.Controls.Find("txtAreaSerr", True).Single.Enabled)
            Assert.True(chk("chkOpachePiu25Oriz").Enabled)
            Assert.False(c.Modificato)

            ' the horizontal works count only while the >25% insulation is ticked
            chk("chkOpachePiu25").Checked = False
            Assert.False(chk("chkOpachePiu25Oriz").Enabled)
            c.Registra()
        End Using
        With ClGlobal.prog.InterventiProgetto
            Assert.False(.IsolamentoOpachePiu25)
            Assert.False(.IsolamentoOpachePiu25Orizzontali)
            Assert.True(.Serramenti)
            Assert.Equal(12000.0F, .Serramenti_Costo)
            Assert.Equal(15.5F, .AreaSerramenti)
        End With
    End Sub

    <Fact>
    Public Sub Intervento_LaVoceSceltaNelComboDiventaIlValoreDellElenco()
        Dim i As New Archivi.clIntervento With {.Tipo = Archivi.clIntervento.E_TIPO_Intervento.IMPIANTO,
            .InterventoImpianto = Archivi.clIntervento.E_TIPO_INTERVENTO_IMPIANTO.ADEGUAMENTO_DEL_SISTEMA_DI_EMISSIONE, .Anno = "2015"}
        Using f As New Termolog.frmIntervento With {.Intervento = i}
            f.Show()
            Windows.Forms.Application.DoEvents()
            Dim combo = CType(f.Controls.Find("CmbIntervento", True).Single, ComboBox)
            Assert.Equal(8, combo.Items.Count)
            Assert.Equal("Adeguamento del sistema di emissione", combo.Text)

            CType(f.Controls.Find("cmbTipo", True).Single, ComboBox).SelectedIndex = 2
            combo.SelectedIndex = 1
            CType(f.Controls.Find("OK_Button", True).Single, Button).PerformClick()
        End Using
        Assert.Equal(Archivi.clIntervento.E_TIPO_Intervento.FER, i.Tipo)
        Assert.Equal(Archivi.clIntervento.E_TIPO_INTERVENTO_FER.SOLARE_FOVOLOTAICO, i.InterventoFER)
        ' the other kinds go back to their first value
        Assert.Equal(Archivi.clIntervento.E_TIPO_INTERVENTO_IMPIANTO.SOSTITUZIONE_SISTEMA_DI_GENERAZIONE, i.InterventoImpianto)
    End Sub

    <Fact>
    Public Sub CAM_StrutturaMaterialiDaVerificareLettiERegistratiDalFoglio()
        NuovoProgetto()
        Dim eps As New Archivi.Elementi.Materiale With {.Id = 9, .Nome = "Polistirene espanso (EPS)", .Tipo = 2, .IndiceRiciclo = 15, .siDisCAM = True}
        Dim mattoni As New Archivi.Elementi.Materiale With {.Id = 5, .Nome = "Mattoni pieni", .Tipo = 2, .Strutturale = True}
        Dim parete As New Archivi.Elementi.Opaca With {.siDisCAM = True, .Materiali = New List(Of Archivi.Elementi.Materiale) From {eps, mattoni}}
        Using c As New ctrOpaca_CAM With {.Struttura = parete}
            c.New_Load()
            Dim g = CType(c.Controls.Find("foglioCAM", True).Single, Syncfusion.Windows.Forms.Grid.GridControl)
            Dim chk = CType(c.Controls.Find("chkDisCAM", True).Single, DevComponents.DotNetBar.Controls.CheckBoxX)
            Assert.Equal(2, g.RowCount)
            Assert.Equal("Mattoni pieni", g(2, 2).Text)
            Assert.Equal(1, CInt(g(1, 4).CellValue))
            Assert.Equal(0, CInt(g(2, 4).CellValue))
            Assert.Equal("15.0", g(1, 5).Text.Replace(",", "."))

            ' the bricks too are to be checked; the structure no longer
            g(2, 4).CellValue = 1
            chk.Tag = "A"
            chk.Checked = False
            c.Registra()
        End Using
        Assert.True(mattoni.siDisCAM)
        Assert.True(eps.siDisCAM)
        Assert.False(parete.siDisCAM)
    End Sub

    <Fact>
    Public Sub Glaser_LaStrutturaDellArchivioVerificataControLaCondensaSuperficiale()
        Dim cartella = NuovoProgetto()
        Dim db = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Termolog.frm_Verifica).Assembly.Location), "Archivi", "ArchivioGenerale.sdf")
        Try
            ' the archive's wall P1: films, plaster, 25 cm of bricks, 10 cm of EPS
            Using f As New Termolog.frm_Verifica(1, db, ClGlobal.prog, cartella)
                f.Show()
                Windows.Forms.Application.DoEvents()
                Dim esito = f.Controls.Find("lblfrsimax", True).Single.Text
                Assert.StartsWith("Verificata", esito)
                ' the wall's own inner-surface temperature factor, from its layers
                Assert.Contains("frsi: 0.929", esito.Replace(",", "."))
                Dim mesi = CType(f.Controls.Find("cmbToolMese", True).Single, ComboBox)
                Assert.Equal(12, mesi.Items.Count)
            End Using
        Finally
            IO.Directory.Delete(cartella, True)
        End Try
    End Sub

    <Fact>
    Public Sub Beneficiari_ElencoEProprietariConIlSoloNome()
        Dim elenco As New Archivi.Edificio.clBeneficiari
        elenco.Add(New Archivi.Edificio.clBeneficiario With {.nome = "Rossi Mario"})
        elenco.Add(New Archivi.Edificio.clBeneficiario With {.nome = "Cooperativa Casa", .Tipo = Archivi.Edificio.clBeneficiario.E_TIPO_BENEFICIARIO.COOPERATIVA,
                                                             .TitoloPossesso = Archivi.Edificio.clBeneficiario.E_TITOLO_POSSESSO.DETENTORE_CODETENTORE})
        Using c As New Termolog.ctrBeneficiari With {.Beneficiari = elenco}
            c.New_Load()
            Dim lista = CType(c.Controls.Find("ListViewEx1", True).Single, ListView)
            Assert.Equal(2, lista.Items.Count)
            Assert.Equal("Detentore o co-dententore", lista.Items(1).SubItems(2).Text)
            Assert.Equal(1, CInt(lista.Items(1).Tag))
            Assert.Equal(3, lista.Columns.Count)
        End Using
        Using c As New Termolog.ctrBeneficiari With {.Beneficiari = elenco, .modoProprietari = True}
            c.New_Load()
            Dim lista = CType(c.Controls.Find("ListViewEx1", True).Single, ListView)
            Assert.Equal(1, lista.Columns.Count)
        End Using
    End Sub

    <Fact>
    Public Sub BonusFiscali_UnaVerificaRichiestaNonSuperataBloccaLoScenarioEDopoIlSalvataggio()
        Dim cartella = NuovoProgetto()
        Try
            ClGlobal.prog.InterventiProgetto = New Archivi.clInterventi
            Dim istanza As New Termolog.BonusFiscali.clIstanzaDetrazioni(True)
            Dim stato = Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità
            ' outside the Superbonus the kind of work is always checked; a check not run never blocks
            Assert.True(Termolog.BonusFiscali.clBonusFiscali.Verifica_Richiesta(stato))
            Assert.True(istanza.Verificato(Nothing))
            istanza.StatoVerifiche(stato) = Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.NonVerificato
            Assert.False(istanza.Verificato(Nothing))
            ' a check that is not required (the designer's project check) does not block
            istanza.StatoVerifiche(stato) = Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.Verificato
            istanza.StatoVerifiche(Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto) = Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.NonVerificato
            Assert.True(istanza.Verificato(Nothing))

            istanza.StatoVerifiche.RemoveRange(14, 2)
            istanza.Serialize("S1")
            Dim letta = Termolog.BonusFiscali.clIstanzaDetrazioni.DeSerialize("S1")
            ' a file of an older version with fewer checks is brought to one state per check
            Assert.Equal(16, letta.StatoVerifiche.Count)
            Assert.Equal(Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.NonVerificato, letta.StatoVerifiche(Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto))
            Assert.Equal(Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, letta.StatoVerifiche(15))
            Assert.Null(Termolog.BonusFiscali.clIstanzaDetrazioni.DeSerialize("S2"))
        Finally
            IO.Directory.Delete(cartella, True)
        End Try
    End Sub

    <Fact>
    Public Sub CAM_TemperaturaOperante_LocaliRaggruppatiPerZonaERisultatiDelPrimo()
        NuovoProgetto()
        Dim top2022 As New clVerifica With {.VerificaRichiesta = True}
        top2022.ElementiVerificati.Add(New clElementoVerificato With {.Tag = "ZR1|LOC1| 20| 25.4", .Descrizione = "UI - Zona 1 - Soggiorno", .Valore = 25.1, .Limite = 26, .Verificato = True, .VerificaOK = True})
        top2022.ElementiVerificati.Add(New clElementoVerificato With {.Tag = "ZR1|LOC2| 20| 25.4", .Descrizione = "UI - Zona 1 - Camera", .Valore = 26.3, .Limite = 26, .VerificaOK = True})
        top2022.ElementiVerificati.Add(New clElementoVerificato With {.Tag = "ZR2|LOC3| 20| 25.4", .Descrizione = "UI - Zona 2 - Ufficio", .Valore = 24, .Limite = 26, .Verificato = True, .VerificaOK = True})
        Using f As New Termolog.CAM.frmTop(New List(Of clVerificaOraria), top2022)
            f.Show()
            Windows.Forms.Application.DoEvents()
            Dim locali = CType(f.Controls.Find("cmbUI", True).Single, ComboBox)
            ' a separator opens each zone
            Assert.Equal({"--------------------", "UI - Zona 1 - Soggiorno", "UI - Zona 1 - Camera", "--------------------", "UI - Zona 2 - Ufficio"},
                         locali.Items.Cast(Of Object).Select(Function(i) locali.GetItemText(i)).ToArray)
            Assert.Equal(1, locali.SelectedIndex)
            Dim g = CType(f.Controls.Find("GridControlRisultati", True).Single, Syncfusion.Windows.Forms.Grid.GridControl)
            Dim testo = String.Join(" ", Enumerable.Range(1, g.RowCount).SelectMany(Function(r) Enumerable.Range(1, g.ColCount).Select(Function(c) g(r, c).Text)))
            Assert.Contains("UI - Zona 1 - Soggiorno", testo)
        End Using
    End Sub

    <Fact>
    Public Sub RisultatiVerifiche_EsitoSullaPiastrellaESvuotaAzzeraEsitiERichieste()
        NuovoProgetto()
        Dim ep = clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep
        Using c As New ctrRisultatiVerifiche
            c.VerificaRichiesta(ep) = True
            c.Verifica(ep, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.NonVerificato, "EPgl,tot oltre il limite")
            Assert.Equal(Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.NonVerificato, c.StatoVerifica(ep))
            c.Svuota()
            Assert.Equal(Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, c.StatoVerifica(ep))
            ' the reset withdraws every request too
            Assert.False(c.VerificaRichiesta(ep))
        End Using
    End Sub

    <Fact>
    Public Sub RisultatiDetrazioni_PiastrelleDelleSoleVerificheRichiesteEContoDeiNonVerificati()
        NuovoProgetto()
        ClGlobal.prog.InterventiProgetto = New Archivi.clInterventi
        Dim richieste = [Enum].GetValues(GetType(Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE)).Cast(Of Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE).
            Count(Function(v) Termolog.BonusFiscali.clBonusFiscali.Verifica_Richiesta(v, Nothing, ClGlobal.prog))
        Assert.InRange(richieste, 1, 15)
        Using c As New Termolog.BonusFiscali.ctrRisultatiDetrazioni
            c.New_Load(Nothing, ClGlobal.prog)
            ' the panel holds the group headings and one tile per required check
            Dim pannello = CType(c.Controls.Find("PanelVerifiche", True).Single, DevComponents.DotNetBar.ItemPanel)
            Assert.Equal(richieste, pannello.Items.OfType(Of DevComponents.DotNetBar.ControlContainerItem).Count)
            c.Verifica(Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.NonVerificato)
            Assert.Equal(1, c.ContaNonVerificati)
        End Using
    End Sub

    ''' <summary>The D.Lgs. 199 analysis of a failed photovoltaic check for a unit that no panel serves advises installing one
    ''' (the label no longer stays on its placeholder).</summary>
    <Fact>
    Public Sub Dlgs199_AnalisiFotovoltaicoSenzaPannelliConsigliaDiInstallarli()
        NuovoProgetto()
        ClGlobal.edificio = New Edificio.Edificio(True)
        Dim ui = ClGlobal.edificio.UnitàImmobiliari(0).GUID
        Dim phv As New clVerifica With {.VerificaRichiesta = True}
        phv.ElementiVerificati.Add(New clElementoVerificato With {.Valore = 0, .Limite = 3, .Verificato = False, .VerificaOK = True})
        Using c As New ctrAnalisiVerifiche_Dlgs199 With {
            .Dlgs_QrW = New Dictionary(Of String, clVerifica) From {{ui, New clVerifica}},
            .Dlgs_QrGL = New Dictionary(Of String, clVerifica) From {{ui, New clVerifica}},
            .Dlgs_Epi = New Dictionary(Of String, clVerifica) From {{ui, New clVerifica}},
            .Dlgs_Phv = New Dictionary(Of String, clVerifica) From {{ui, phv}}}
            c.New_Load()
            Assert.Contains("non è servita da un impianto solare fotovoltaico", c.Controls.Find("lblTestoSoluzione", True).Single.Text)
        End Using
    End Sub

End Class
