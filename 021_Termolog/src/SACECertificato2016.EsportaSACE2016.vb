Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi
Imports System.Text
Imports TERMOLOG.Archivi.Edificio

Partial Public Class SACECertificato2016

	''' <summary>
	''' Writes the Emilia-Romagna certificate (SaCe schema, Cert2016) of the unit (or the whole building) this
	''' instance was made for to the XML file the user picks: the certificate data from the dialog's choices and
	''' one SistemaEdificioImpianto record per generator (EsportaImpiantoGen); the calculation data with one
	''' subEdificio per zone, one locale per room and its dispersions by boundary (Dispersioni*), and one entry per
	''' plant (impianti). progress/stato follow the plants. accediSito asks to open the regional site afterwards:
	''' its address is kept nowhere in this build, so the user is told so and only the file is written.
	''' </summary>
	Public Sub EsportaSACE2016(ByVal accediSito As Boolean, ByVal progress As System.Windows.Forms.ProgressBar, ByVal stato As System.Windows.Forms.Label)

		' As the helpers: a value that cannot be read leaves its element empty and the export goes on.
		On Error Resume Next

		'Individua l'unità immobiliare selezionata o, in mancanza, la prima (as EsportaCertificatoXML_Controllo)
		ui = Nothing
		If GUID_UI <> "" And GUID_UI <> ed.GUID Then
			ui = ed.UnitàImmobiliari.Find(GUID_UI)
		Else
			ui = ed.UnitàImmobiliari.Item(0)
		End If
		If ui Is Nothing Then Exit Sub
		UIImpianto = ui
		Dim interoEdificio As Boolean = intero OrElse GUID_UI = "" OrElse GUID_UI = ed.GUID
		Dim guidCertificazione As String = If(interoEdificio, ed.GUID, ui.GUID)

		Dim nomeFileXML As String = ""
		Using sfd As New System.Windows.Forms.SaveFileDialog
			sfd.Filter = "File XML (*.xml)|*.xml"
			sfd.FileName = "SACE2016_" & If(interoEdificio, ed.Descrizione, ui.Nome) & ".xml"
			sfd.OverwritePrompt = True
			If sfd.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
			nomeFileXML = sfd.FileName
		End Using
		If nomeFileXML = "" Then Exit Sub

		If stato IsNot Nothing Then
			stato.Text = "Esportazione del file XML"
			stato.Refresh()
		End If

		' The results and plant details of the certificate, read as the other certificate exports read them.
		Dim cosaCalcolo As ClGlobal.E_COSA_CALCOLO
		ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cosaCalcolo)
		DettagliImpianto = New clSalvataggio_DettagliImpianto_2013(cosaCalcolo, False, False, "", ed, prg, foldertemp, False)
		DettagliImpianto.CaricaDaXML()
		risultati = New clCertificazione_OUTPUT("", foldertemp, guidCertificazione, False, False, False, False, "", cosaCalcolo)

		' The zones certified, with their rooms and dispersions.
		ZoneRiscaldate = New clCollezione_ZoneRiscaldate(prg, foldertemp, False)
		If interoEdificio Then
			ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ed, "", True, True, True)
		Else
			ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.UI, ed, guidCertificazione, True, True, True)
		End If
		loccount = Math.Max(0, ZoneRiscaldate.Count - 1)

		' The branches of the certified zones, as calculated (their emission auxiliaries go into impianti).
		listaramH.Clear()
		listaramC.Clear()
		listaramW.Clear()
		For Each zonaCalcolata As clZonaRiscaldata_11300 In DettagliImpianto.ZoneRiscaldate
			If Not interoEdificio AndAlso zonaCalcolata.GUID_UI <> guidCertificazione Then Continue For
			For Each r As cl_Ramificazione_H In zonaCalcolata.Get_Ramificazioni_H_Attive()
				listaramH.Add(r)
			Next
			For Each r As cl_Ramificazione_C In zonaCalcolata.Get_Ramificazioni_C_Attive()
				listaramC.Add(r)
			Next
			For Each r As cl_Ramificazione_W In zonaCalcolata.Get_Ramificazioni_W_Attive()
				listaramW.Add(r)
			Next
		Next

		' The plants that serve the certified unit, keyed by their system as impianti reads them.
		CentraliDellaUnità_H.Clear()
		CentraliDellaUnità_HW.Clear()
		CentraliDellaUnità_W.Clear()
		CentraliDellaUnità_C.Clear()
		Dim centrali As New List(Of cl_CentraleTermica)
		For Each cen As cl_CentraleTermica In ed.Get_CentraliTermiche_Attive(prg)
			If Not interoEdificio AndAlso Not cen.ServeUI(guidCertificazione, ZoneRiscaldate) Then Continue For
			If cen.generatori_XML Is Nothing Then cen.Carica_INPUT_Generatori(ed, prg, foldertemp, connection:=Nothing)
			centrali.Add(cen)
			If cen.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW AndAlso Not CentraliDellaUnità_HW.ContainsKey(cen.GUID_SI_H) Then CentraliDellaUnità_HW.Add(cen.GUID_SI_H, cen)
			If cen.Serve_H AndAlso Not CentraliDellaUnità_H.ContainsKey(cen.GUID_SI_H) Then CentraliDellaUnità_H.Add(cen.GUID_SI_H, cen)
			If cen.Serve_W AndAlso Not CentraliDellaUnità_W.ContainsKey(cen.GUID_SI_W) Then CentraliDellaUnità_W.Add(cen.GUID_SI_W, cen)
			If cen.Serve_C AndAlso Not CentraliDellaUnità_C.ContainsKey(cen.GUID_SI_C) Then CentraliDellaUnità_C.Add(cen.GUID_SI_C, cen)
		Next
		If progress IsNot Nothing Then
			progress.Maximum = Math.Max(1, 2 * centrali.Count + 1)
			progress.Value = 0
		End If

		Dim doc As New SACE2016.Cert2016

		'Certificato: the dialog's choices and one record per generator
		'---------------------------------------------------------------------------------------
		doc.Certificato = New SACE2016.Cert2016Certificato
		With doc.Certificato
			.IDTipoMetodologiaCalcolo = IDTipoMetodologiaCalcolo : .IDTipoMetodologiaCalcoloSpecified = True
			.IDSottoTipoMetodologiaCalcolo = IDSottoTipoMetodologiaCalcolo : .IDSottoTipoMetodologiaCalcoloSpecified = True
			.IDTipoOrigineDati = IDOrigineDati : .IDTipoOrigineDatiSpecified = True
			.OrigineDati = AltroOrigineDati
			.IDTipoInterventoEdilizio = IDInterventoEdilizio : .IDTipoInterventoEdilizioSpecified = True
			.IDTipologiaEdilizia = IDTipologiaEdilizia : .IDTipologiaEdiliziaSpecified = True
			.TipologiaEdilizia = AltroTipologiaEdilizia
			.IDCaratteristicheEdilizie = IDCaratteristicheEdilizie : .IDCaratteristicheEdilizieSpecified = True
			.CaratteristicheEdilizie = AltroCaratteristicheEdilizie
			.IDSistemaDiDistribuzioneInvernale = IDSistemaDiDistribuzioneInvernale : .IDSistemaDiDistribuzioneInvernaleSpecified = True
			.AltroSistemaDiDistribuzioneInvernale = AltroSistemaDiDistribuzioneInvernale
			.IDSistemaDiDistribuzioneEstivo = IDSistemaDiDistribuzioneEstivo : .IDSistemaDiDistribuzioneEstivoSpecified = True
			.DotazioneBacs = DescrizioneBACS
			.AltriDispositiviEnergetici = AltriImpianti
			.CaratteristicheSistemaImpiantiInvernale = DescrizioneImpianti
			.CaratteristicheImpiantoIlluminazione = DescrizioneIll
			.IDCodiceCatastale = function_IDCodiceCatastale(prg.istanzaComune.Nome) : .IDCodiceCatastaleSpecified = True
			.Interno = ui.Dati_Aggiuntivi.Interno
		End With

		Dim sistemi As New List(Of SACE2016.Cert2016CertificatoSistemaEdificioImpianto)
		Dim IDsistimp As Integer = 1
		For Each cen As cl_CentraleTermica In centrali
			For ngen As Integer = 0 To cen.generatori_XML.Count - 1
				Dim qgnout As Double
				Select Case cen.Servizio
					Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
						qgnout = CalcolaQgnoutW(cen, ngen, False)
					Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
						qgnout = CalcolaQgnoutC(cen, ngen, False)
					Case Else
						qgnout = CalcolaQgnoutH(cen, ngen, False)
				End Select
				Dim sistema As New SACE2016.Cert2016CertificatoSistemaEdificioImpianto
				EsportaImpiantoGen(qgnout, cen, ngen, sistema, IDsistimp)
				sistemi.Add(sistema)
			Next
			If progress IsNot Nothing Then progress.Value = Math.Min(progress.Maximum, progress.Value + 1)
		Next
		doc.Certificato.SistemaEdificioImpianto = sistemi.ToArray

		'datiCalcolo: fabbricato (zones, rooms, dispersions by boundary), then the plants
		'---------------------------------------------------------------------------------------
		doc.datiCalcolo = New SACE2016.Cert2016DatiCalcolo
		doc.datiCalcolo.fabbricato = New SACE2016.Cert2016DatiCalcoloFabbricato
		Dim subEdifici As New List(Of SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificio)
		For Each zona As clZonaRiscaldata_11300 In ZoneRiscaldate
			Dim subEdificio As New SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificio
			subEdificio.identificativo = New SACE2016.typeIdentificativo
			subEdificio.identificativo.id = "keyZona" & zona.Descrizione
			subEdificio.identificativo.descrizione = zona.Descrizione
			subEdificio.volumeNetto = CDec(zona.VolumeNetto)
			Dim locali As New List(Of SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocale)
			For Each loc As clLocale_11300 In zona.collLocali
				Dim locale As New SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocale
				locale.identificativo = New SACE2016.typeIdentificativo
				locale.identificativo.id = "keyLocale" & loc.GUID
				locale.identificativo.descrizione = loc.Descrizione
				locale.volumeNetto = CDec(loc.VolumeNetto)
				locale.trasmissione = New SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissione
				' One set of counters per boundary: each helper appends to its own arrays.
				Dim ponteEst, opacaEst, vetroEst, ponteTer, opacaTer, ponteNC, opacaNC, vetroNC, ponteAC, opacaAC, vetroAC, opacaInt As Integer
				Dim trasmissione As SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissione = locale.trasmissione
				For Each disp As clDispersione_11300 In loc.collDispersioni
					Select Case ClGlobal.VERSO_DaStringaAEnum(disp.Verso)
						Case ClGlobal.E_VERSO.ESTERNO
							If trasmissione.confineEsterno Is Nothing Then trasmissione.confineEsterno = New SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsterno
							DispersioniEsterno(disp, prg, zona, disp.OutINV, ponteEst, opacaEst, vetroEst, trasmissione.confineEsterno)
						Case ClGlobal.E_VERSO.TERRENO
							If trasmissione.confineTerreno Is Nothing Then trasmissione.confineTerreno = New SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerreno
							DispersioniTerreno(disp, prg, zona, disp.OutINV, ponteTer, opacaTer, trasmissione.confineTerreno)
						Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, ClGlobal.E_VERSO.SERRA_SOLARE
							If trasmissione.confineAmbienteNonClimatizzato Is Nothing Then trasmissione.confineAmbienteNonClimatizzato = New SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteNonClimatizzato
							DispersioniANonC(disp, prg, zona, disp.OutINV, ponteNC, opacaNC, vetroNC, trasmissione.confineAmbienteNonClimatizzato)
						Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
							If trasmissione.confineAmbienteClimatizzato Is Nothing Then trasmissione.confineAmbienteClimatizzato = New SACE2016.Cert2016DatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineAmbienteClimatizzato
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

		' impianti reads the zones through cnn: the report database of this work.
		cnn = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp))
		Dim zonaLettura As New clZonaRiscaldata_11300(prg, foldertemp)
		Dim i As Integer = 0
		For Each cen As cl_CentraleTermica In centrali
			impianti(cen, doc.datiCalcolo, i, zonaLettura)
			If progress IsNot Nothing Then progress.Value = Math.Min(progress.Maximum, progress.Value + 1)
		Next
		If cnn IsNot Nothing Then cnn.Close()

		On Error GoTo 0
		Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(SACE2016.Cert2016))
		Using writer As New System.IO.StreamWriter(nomeFileXML, False, New UTF8Encoding(False))
			serializer.Serialize(writer, doc)
		End Using
		If progress IsNot Nothing Then progress.Value = progress.Maximum

		If accediSito Then
			' The regional SACE site's address is kept in no setting of this build: say so instead of guessing one.
			TERMOLOG.Strumenti.LogWriter.Log.WriteMessage("SACE 2016: indirizzo del sito regionale non disponibile in questa versione; file XML salvato in " & nomeFileXML, TraceEventType.Warning)
			MsgBox("Il file XML è stato salvato in:" & vbCrLf & nomeFileXML & vbCrLf & vbCrLf & "L'indirizzo del sito regionale SACE non è disponibile in questa versione: caricare il file dal sito.", MsgBoxStyle.Information)
		End If

	End Sub


End Class
