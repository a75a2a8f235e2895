Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Partial Public Class EstesoV5
    ''' <summary>
    ''' Writes the extended APE XML (V5, documento) of the building or unit this instance was made for to
    ''' fileXML, once the pre-export checks pass: the certificate (ape2015) as the national exporter writes it;
    ''' the calculation data's building (zones, rooms, dispersions by boundary) and plants, one entry per plant
    ''' that serves the certified unit (all plants for the whole building). Reg sets the regional variants the
    ''' fillers read (Liguria, Friuli, Piemonte).
    ''' </summary>
    Public Sub EsportaAPEEstesoV5(fileXML As String, Reg As Archivi.Elementi.Comune.E_ID_REGIONE, progress As System.Windows.Forms.ProgressBar, stato As System.Windows.Forms.Label)
        ' As the fillers: a value that cannot be read leaves its element empty and the export goes on.
        On Error Resume Next
        isLiguria = (Reg = Archivi.Elementi.Comune.E_ID_REGIONE.Liguria)
        isFriuli = (Reg = Archivi.Elementi.Comune.E_ID_REGIONE.Friuli_Venezia_Giulia)
        isPiemonte = (Reg = Archivi.Elementi.Comune.E_ID_REGIONE.Piemonte)
        If stato IsNot Nothing Then
            stato.Text = "Esportazione del file XML"
            stato.Refresh()
        End If

        ui = If(interoEdificio, ed.UnitàImmobiliari(0), ed.UnitàImmobiliari.Find(GUID))
        UIImpianto = ui
        GUID_UNITAIMMOBILIARE = ui.GUID

        ' The results and plant details of the certificate, read as the print reads them (Attestato).
        Dim cosaCalcolo As ClGlobal.E_COSA_CALCOLO
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cosaCalcolo)
        DettagliImpianto = New clSalvataggio_DettagliImpianto_2013(cosaCalcolo, False, False, "", ed, prg, foldertemp, False)
        DettagliImpianto.CaricaDaXML()
        risultati = New clCertificazione_OUTPUT("", foldertemp, GUID, False, False, False, False, "", cosaCalcolo)

        ZoneRiscaldate = New clCollezione_ZoneRiscaldate(prg, foldertemp, False)
        If interoEdificio Then
            ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ed, "", True, True, True)
        Else
            ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.UI, ed, GUID, True, True, True)
        End If

        ' The chosen scenarios (recommendations), then the pre-export checks: with any, the user is told and no file is written.
        GliScenariScelti_Legge90 = Certificazione.clDati_Confronta.CercaScenariScelti_Legge90(GUID, foldertemp)
        LoScenarioCollettivo_Legge90 = GliScenariScelti_Legge90.GetScenarioPerTipologiaREN(Certificazione.Scenario.E_TIPO_REN.COLLETTIVO)
        Dim errori As String = EsportaCertificatoXML_Controllo(prg, ui, risultati.Ep_gl_nren)
        If errori <> "" Then
            MsgBox(My.Resources.Prima_di_esportare_devi_correg & vbCrLf & vbCrLf & errori, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If

        ' The systems exported: those of the plants that serve the certified unit.
        Dim centrali As New List(Of cl_CentraleTermica)
        For Each cen As cl_CentraleTermica In ed.CentraliTermiche
            If interoEdificio OrElse cen.ServeUI(GUID, ZoneRiscaldate) Then
                centrali.Add(cen)
                If cen.GUID_SI_H <> "" AndAlso Not listaSI_H.Contains(cen.GUID_SI_H) Then listaSI_H.Add(cen.GUID_SI_H)
                If cen.GUID_SI_W <> "" AndAlso Not listaSI_W.Contains(cen.GUID_SI_W) Then listaSI_W.Add(cen.GUID_SI_W)
                If cen.GUID_SI_C <> "" AndAlso Not listaSI_C.Contains(cen.GUID_SI_C) Then listaSI_C.Add(cen.GUID_SI_C)
            End If
        Next
        If progress IsNot Nothing Then
            progress.Maximum = Math.Max(1, centrali.Count)
            progress.Value = 0
        End If

        Dim doc As New APEV5.documento

        ' ape2015: what the national exporter writes (same sections, same names), with this format's subalterns and recommendations.
        Dim nazionale As String = IO.Path.GetTempFileName()
        Call New Elementi.Attestato(GUID, Nothing, foldertemp, frmTermolog.E_QUALE_STAMPA.SINTESI, False, "").EsportaCertificatoXML_v12Generico(nazionale, Reg, prg, ui)
        Using lettore As New IO.StreamReader(nazionale)
            doc.ape2015 = CType(New Xml.Serialization.XmlSerializer(GetType(APEV5.documentoApe2015), New Xml.Serialization.XmlRootAttribute("ape2015")).Deserialize(lettore), APEV5.documentoApe2015)
        End Using
        IO.File.Delete(nazionale)
        SetSubalterni(doc.ape2015.datiGenerali.datiIdentificativi.catasto(0), ui.Dati_Aggiuntivi.Subalterno)
        doc.ape2015.raccomandazioni = New APEV5.typeRaccomandazioni
        APE2016_RicavaTabellaRaccomandazioni(doc.ape2015.raccomandazioni)

        ' datiCalcolo: one subEdificio per zone, one locale per room with its dispersions by boundary, then the plants.
        doc.datiCalcolo = New APEV5.documentoDatiCalcolo
        doc.datiCalcolo.fabbricato = New APEV5.documentoDatiCalcoloFabbricato With {.superficieNetta = CDec(Math.Round(risultati.SNetta_H, 2)), .volumeNetto = CDec(Math.Round(ZoneRiscaldate.Sum(Function(z) z.VolumeNetto), 2)),
            .superficieLordaDisperdente = CDec(Math.Round(risultati.SLordaDisperdente, 2)), .volumeLordoClimatizzato = CDec(Math.Round(risultati.VLordo_H, 2))}
        Dim subEdifici As New List(Of APEV5.documentoDatiCalcoloFabbricatoSubEdificio)
        For Each zona As clZonaRiscaldata_11300 In ZoneRiscaldate
            Dim subEdificio As New APEV5.documentoDatiCalcoloFabbricatoSubEdificio With {.superficieNetta = CDec(zona.SupUtile), .volumeNetto = CDec(zona.VolumeNetto)}
            subEdificio.identificativo = New APEV5.typeIdentificativo With {.id = GetCampoID("keyZona" & zona.Id), .descrizione = GetDescrizione100(zona.Descrizione)}
            Dim locali As New List(Of APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocale)
            For Each loc As clLocale_11300 In zona.collLocali
                Dim locale As New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocale With {.superficieNetta = CDec(loc.SUtile), .volumeNetto = CDec(loc.VolumeNetto)}
                locale.identificativo = New APEV5.typeIdentificativo With {.id = GetCampoID("keyLocale" & loc.GUID), .descrizione = GetDescrizione100(loc.Descrizione)}
                Dim trasmissione As New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissione
                locale.trasmissione = trasmissione
                ' One set of counters per boundary: each filler appends to its own arrays.
                Dim ponteEst, opacaEst, vetroEst, ponteTer, opacaTer, ponteNC, opacaNC, vetroNC, ponteAC, opacaAC, vetroAC, opacaInt As Integer
                For Each disp As clDispersione_11300 In loc.collDispersioni
                    Select Case ClGlobal.VERSO_DaStringaAEnum(disp.Verso)
                        Case ClGlobal.E_VERSO.ESTERNO
                            If trasmissione.confineEsterno Is Nothing Then trasmissione.confineEsterno = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsterno
                            DispersioniEsterno(disp, prg, zona, disp.OutINV, ponteEst, opacaEst, vetroEst, trasmissione.confineEsterno)
                        Case ClGlobal.E_VERSO.TERRENO
                            If trasmissione.confineTerreno Is Nothing Then trasmissione.confineTerreno = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerreno
                            DispersioniTerreno(disp, prg, zona, disp.OutINV, ponteTer, opacaTer, trasmissione.confineTerreno)
                        Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, ClGlobal.E_VERSO.SERRA_SOLARE
                            If trasmissione.confineAmbienteNonClimatizzato Is Nothing Then trasmissione.confineAmbienteNonClimatizzato = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzato
                            DispersioniANonC(disp, prg, zona, disp.OutINV, ponteNC, opacaNC, vetroNC, trasmissione.confineAmbienteNonClimatizzato)
                        Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                            If trasmissione.confineAmbienteClimatizzato Is Nothing Then trasmissione.confineAmbienteClimatizzato = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzato
                            DispersioniAC(disp, prg, zona, disp.OutINV, ponteAC, opacaAC, vetroAC, trasmissione.confineAmbienteClimatizzato)
                        Case ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                            DispersioniInterno(disp, prg, zona, disp.OutINV, opacaInt, trasmissione)
                    End Select
                Next
                locali.Add(locale)
            Next
            subEdificio.listaLocali = locali.ToArray
            subEdifici.Add(subEdificio)
        Next
        doc.datiCalcolo.fabbricato.subEdificio = subEdifici.ToArray

        Dim i As Integer = 0
        For Each cen In centrali
            impianti(cen, listaSI_H, listaSI_W, listaSI_C, doc.datiCalcolo, i, Nothing)
            If progress IsNot Nothing Then progress.Value = Math.Min(progress.Maximum, progress.Value + 1)
        Next

        ' ape2015's plant rows: one per generator of the plants serving heating and hot water.
        Dim righeH As New List(Of Object), righeW As New List(Of Object)
        For Each cen In centrali
            If cen.generatori_XML Is Nothing Then cen.Carica_INPUT_Generatori(ed, prg, foldertemp, connection:=Nothing)
            For Each gen As clGeneratoreBase_XML In cen.generatori_XML
                Dim riga As New APEV5.typeImpianto
                APE2016_RicavaTabellaImpianti(gen, riga)
                If cen.Serve_H Then righeH.Add(riga)
                If cen.Serve_W Then righeW.Add(riga)
            Next
        Next
        doc.ape2015.datiImpianti = New APEV5.typeDatiImpianti With {
            .climatizzazioneInvernale = New APEV5.typeDatiImpiantiClimatizzazioneInvernale With {.Items = righeH.ToArray},
            .produzioneACS = New APEV5.typeDatiImpiantiProduzioneACS With {.Items = righeW.ToArray}}

        On Error GoTo 0
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(APEV5.documento))
        Using writer As New IO.StreamWriter(fileXML, False, New Text.UTF8Encoding(False))
            serializer.Serialize(writer, doc)
        End Using
    End Sub
End Class
