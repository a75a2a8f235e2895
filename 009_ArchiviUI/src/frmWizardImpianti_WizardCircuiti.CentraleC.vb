' Builds the cooling side of an installation from wizard generator data: first a direct cooling
' system with one branch per heated zone, then the cooling central with its heat-pump generator.
' CreaCircuitoDirettoC must run before CreaCentraleC, because the central links to whichever
' system is last in ClGlobal.edificio.SistemiImpiantistici_C. Both methods work on
' ClGlobal.edificio and ZoneRiscaldate. CreaCentraleC later overwrites the design power that
' CreaCircuitoDirettoC gave to active ceiling-panel branches. Both run under On Error Resume Next,
' so a failing statement is skipped and the build continues.
Imports LOGICAL.ControlliBase
Imports LOGICAL.ArchivioBase
Imports LOGICAL.Archivio
Imports TERMOLOG.Archivi
Imports RensaTra
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Edificio
Imports Newtonsoft.Json

Partial Public Class frmWizardImpianti_WizardCircuiti
	Inherits LogicalForm
#Region "Dichiarazione Classi"
#End Region

	''' <summary>
	''' Hydronic terminal kinds, with NIENTE = 0 meaning no terminal.
	''' </summary>
	Private Enum TIPO_IDRONICO As Integer
		NIENTE = 0
		RADIATORE = 1
		PANNELLO = 2
		FANCOIL = 3
	End Enum

#Region "Funzioni Private"
	''' <summary>
	''' Adds one direct cooling system and gives every heated zone a branch linked to it by GUID; a
	''' branch is active only where the zone has cooling, the generator has a connection to it, and
	''' the zone belongs to the given unit when one is passed.
	''' </summary>
	Private Function CreaCircuitoDirettoC(gen As clWizardImpianti_Generatore, ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, tipo As TERMOLOG.Archivi.cl_Ramificazione_C.E_CATEGORIE_TERMINALI, meccanica As Boolean, Optional vrv As Boolean = False) As Boolean
		Dim sist As cl_SistemaImpiantistico_C
		Dim codiceSist As String = ""
		Dim boolFan As Boolean = False

		' A failing statement is skipped, so the function still reaches Return True.
		On Error Resume Next

		' Codici
		sist = New TERMOLOG.Archivi.cl_SistemaImpiantistico_C(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
		sist.Codice = TERMOLOG.Archivi.cl_SistemaImpiantistico.CreaCodice_Default(ClGlobal.edificio, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H)
		sist.Nome = TERMOLOG.Archivi.cl_SistemaImpiantistico.CreaNome_Default(ClGlobal.edificio, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H, TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
		sist.RipartizioneAutomaticaCENED = gen.ripartito
		' The GUID is kept because the local reference is released below; each new branch uses it
		' to point back to this system.
		codiceSist = sist.GUID
		ClGlobal.edificio.SistemiImpiantistici_C.Add(sist)
		sist = Nothing

		For Each m As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
			' Dati di base
			Dim conn As clWizardImpianti_Connessione = Nothing
			' boolFan becomes True only when the zone has cooling and the generator holds a
			' connection for this zone's GUID.
			If m.boolRaffrescamentoPresente Then
				boolFan = gen.Connessioni.TryGetConnessione(m.GUID, conn)
			Else
				boolFan = False
			End If

			' With a unit given, zones of other units still get a branch, but it stays inactive.
			If Not ui Is Nothing Then
				If m.GUID_UI <> ui.GUID Then
					boolFan = False
				End If
			End If

			m.Ramificazioni_C.Add(New cl_Ramificazione_C(codiceSist))
			' The branch just added is the last item, and Count is read after the Add, so the
			' first branch gets the default name numbered 1.
			With m.Ramificazioni_C.Item(m.Ramificazioni_C.Count - 1)
				' Dati di base
				.Nome = cl_Ramificazione_C.CreaNome_Default(m.Ramificazioni_C.Count, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H)
				.boolAttiva_2013 = boolFan
				.cmbTerminaleErogazione = TERMOLOG.Archivi.cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_soffitto
				.cmbCategorieTerminali = tipo

				' Temperature
				.DeltaTeta_des = cl_Ramificazione_C.Calcola_DetaTetaDes(.Teta_f_des, .Teta_r_des, m.TempIntRaffrescamento)
				.conoscoDato_Fi_des = True
				' Design power starts as the wizard power times 1000; CreaCentraleC replaces it
				' with the generator's nominal power when an archive generator is loaded.
				.Fi_des = gen.Potenza * 1000


				If boolFan Then

					For Each l As TERMOLOG.Archivi.Edificio.clLocale_11300 In m.collLocali
						Dim v As TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio

						' The heating ventilation record of each room is set too, not only the
						' cooling one.
						v = l.collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
						v.boolVentilazioneMeccanica = meccanica
						If meccanica Then
							v.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata
							v.PortataDiretta.PortataMeccanica.cmbTipologiaDiffusore = 0
							v.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero
							' The same flow rate is written for supply and extraction, so the two
							' stay balanced.
							Dim qve As Double = vCons(m, l, v, False, False, clGlobal.prog.IsLombardia)

							v.PortataDiretta.PortataMeccanica.qve_sup = qve
							v.PortataDiretta.PortataMeccanica.qve_ext = qve
							' For VRV, auxiliary power is 0.3 times net room volume, e.g. 50 m³
							' gives 15.
							If vrv Then
								v.Waux = 0.3 * l.VolumeNetto
							End If
							' Changes are saved to the temp folder per room, keyed by the room Id.
							l.collVentilazione_Servizi.SalvaXML(clGlobal.folderTemp, l.Id, "")
						End If

						' The cooling service is handled only for VRV; its auxiliary power is
						' always set when ventilation is mechanical.
						If vrv Then
							v = l.collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
							v.boolVentilazioneMeccanica = meccanica
							If meccanica Then
								v.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata
								v.PortataDiretta.PortataMeccanica.cmbTipologiaDiffusore = 0
								v.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero
								Dim qve As Double = vCons(m, l, v, False, False, clGlobal.prog.IsLombardia)

								v.PortataDiretta.PortataMeccanica.qve_sup = qve
								v.PortataDiretta.PortataMeccanica.qve_ext = qve
								v.Waux = 0.3 * l.VolumeNetto
								l.collVentilazione_Servizi.SalvaXML(clGlobal.folderTemp, l.Id, "")
							End If
						End If
					Next
				End If

			End With

		Next

		Return True
	End Function

	''' <summary>
	''' Finds or creates the cooling central, links it to the last cooling system, and, when the
	''' wizard names an archive generator, creates and stores that heat pump and its optional
	''' buffer; nGeneratore is ByRef so the caller sees the increment.
	''' </summary>
	Private Sub CreaCentraleC(gen As clWizardImpianti_Generatore, ByRef nGeneratore As Integer, ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, haUTA As Boolean)
		Dim guidCent As String
		Dim guidGen As String = ""
		Dim cent As cl_CentraleTermica
		Dim tipo As TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
		Dim b As clGeneratore_DB
		Dim g As clPompaDiCalore

		On Error Resume Next


		guidCent = ""
		' When the generator also serves heating, cooling attaches to the most recently added
		' central, so creation order decides which central is reused.
		If gen.ServeH Then
			guidCent = ClGlobal.edificio.CentraliTermiche(ClGlobal.edificio.CentraliTermiche.Count - 1).GUID
		End If

		If guidCent <> "" Then
			cent = ClGlobal.edificio.CentraliTermiche.Find(guidCent)
			SettaRipartizione(cent, gen.ripartito, gen.volServito)
			cent.GUID_SI_C = ClGlobal.edificio.SistemiImpiantistici_C(ClGlobal.edificio.SistemiImpiantistici_C.Count - 1).GUID
		Else
			' The new GUID grows from the generator GUID, e.g. generator "A", unit "U",
			' nGeneratore 2 with several terminals gives "A_U_2".
			cent = New cl_CentraleTermica : cent.GUID = gen.GUID
			If Not ui Is Nothing Then
				cent.GUID &= "_" & ui.GUID
			End If
			If gen.numTerminali > 1 Then
				cent.GUID &= "_" & nGeneratore.ToString
			End If
			SettaRipartizione(cent, gen.ripartito, gen.volServito)
			cent.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
			' Count is read before the Add, so the name uses the central's future index.
			cent.Nome = cl_CentraleTermica.CreaNome_Default(ClGlobal.edificio.CentraliTermiche.Count)
			cent.GUID_SI_C = ClGlobal.edificio.SistemiImpiantistici_C(ClGlobal.edificio.SistemiImpiantistici_C.Count - 1).GUID
			cent.bool31 = False
			ClGlobal.edificio.CentraliTermiche.Add(cent)
		End If
		guidGen = cent.GUID

		calcolaRipartizione(gen, cent)

		tipo = cent.Servizio
		cent = Nothing

		' With no archive id, only the central exists and no generator record is written.
		If gen.idArchivio > 0 Then
			b = New clGeneratore_DB(clGlobal.folderTemp)

			nGeneratore += 1

			'Generatore C
			g = New clPompaDiCalore(clGlobal.folderTemp, guidGen, TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
			g.CaricaDaXML(b.GUID_XML, guidGen)

			' Loads the heat pump's cooling data from the archive into g before the wizard
			' temperatures, data and location are applied over it.
			TERMOLOG.Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Raffrescamento(g, gen.idArchivio, -1000)

			g.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

			ImpostaTemperatureGeneratore(G, gen.Tf, gen.Tr)
			ImpostaDatiGeneratore(G, nGeneratore)
			ImpostaUbicazione(gen, G)
			g.RAFF_SettaTemperatureDefault()

			g.SalvaXML(b.GUID_XML)

			b.GUIDCentraleTermica = guidGen
			b.Categoria = g.categoria
			b.NomeGeneratore = g.NomeGeneratore
			b.Priorita = 1
			b.boolAlternato = False

			' The generator is marked reversible only when the dictionary holds a non-empty
			' partner GUID for it.
			If DizionarioGUIDRevIdro.ContainsKey(gen.GUID) AndAlso Not DizionarioGUIDRevIdro(gen.GUID) = "" Then
				b.boolReversibile = True
				b.GUIDPDCReversibile = DizionarioGUIDRevIdro(gen.GUID)
			End If
			b.writeOnDB(Nothing)

			' Covers every zone, so active ceiling-panel branches made by earlier calls also
			' receive this generator's power.
			For Each m As clZonaRiscaldata_11300 In ZoneRiscaldate
				For indRam As Integer = 0 To m.Ramificazioni_C.Count - 1
					If m.Ramificazioni_C(indRam).boolAttiva_2013 AndAlso m.Ramificazioni_C(indRam).cmbTerminaleErogazione = TERMOLOG.Archivi.cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_soffitto Then
						m.Ramificazioni_C(indRam).conoscoDato_Fi_des = True
						m.Ramificazioni_C(indRam).Fi_des = g.Pn(False, False) * 1000
					End If
				Next
			Next

			' And binds tighter than Or, so this reads (H and W and C) or (H and not W and C) or
			' (not H and not W); e.g. H True, W False, C True matches, while H True, W True, C
			' False does not.
			If gen.ServeH AndAlso gen.ServeW AndAlso gen.ServeC OrElse gen.ServeH AndAlso Not gen.ServeW AndAlso gen.ServeC OrElse Not gen.ServeH And Not gen.ServeW Then
				If gen.idAccumulo > 0 Then
					If Not gen.ServeH And Not gen.ServeW Then
						AggiungiAccumuloC(gen, guidGen, g, TERMOLOG.Archivi.cl_Accumulo.E_TIPO.Puffer)
					Else
						AggiungiAccumuloC(gen, guidGen, g, TERMOLOG.Archivi.cl_Accumulo.E_TIPO.Puffer)
					End If
				End If
			End If
		End If

	End Sub

#End Region

End Class

''' <summary>
''' Sort orders paired by field; each even value is ascending and the following odd value is
''' descending.
''' </summary>
Public Enum E_TIPO_ORDINAMENTO As Integer
	nome_asc = 0
	nome_desc = 1
	codice_asc = 2
	codice_desc = 3
	S_asc = 4
	s_desc = 5
	U_asc = 6
	U_desc = 7
	Data_asc = 8
	Data_desc = 9
End Enum
