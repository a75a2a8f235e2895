' Adds to the heated-zone class the code that checks whether the zone uses a plant's hot-water or
' cooling system, sets up default distribution branches for heating, hot water and cooling, and
' computes ventilation flows room by room. Ventilazione_CalcoloCompleto_2013 starts with the
' zone-level text and then, for each room, adds the per-room result and one paragraph per
' ventilation service from Ventilazione_2013_PerServizio. That paragraph writes c1, epsilon, qve0
' and the reference flow into the service's outVENT and then hands off to the natural or
' mechanical calculation. The qve0 formula reads the room's qop, qos and nBase, which
' Ventilazione_2013_qop_qos_nBase_10339_2013 fills, so those values must be set before a service
' is calculated. Most methods run under On Error Resume Next, so a failing statement is skipped
' and execution continues with the next one.
Namespace Edificio
Partial Public Class clZonaRiscaldata_11300
	Implements ICloneable


#Region "INPUT - RAMIFICAZIONI o COLLETTORI"

#End Region

#Region " EDIFICIO "

#Region "UTILITY"
	''' <summary>
	''' Returns False when the zone is flagged as having no hot water; otherwise it asks
	''' Get_Utilizza_Un_SI_W whether the plant's hot-water system GUID is used in the given state,
	''' which defaults to "STATODIFATTO".
	''' </summary>
	Public Function Get_Utilizza_Una_CT_W(ByVal CT As cl_CentraleTermica, Optional ByVal _Stato_ As String = "STATODIFATTO") As Boolean
		If Me.boolACSassente Then
			Return False
		End If
		Return Get_Utilizza_Un_SI_W(CT.GUID_SI_W, _Stato_)
	End Function
	''' <summary>
	''' Works like the hot-water check but for cooling: a zone without cooling never uses the plant,
	''' otherwise the plant's cooling system GUID decides the result.
	''' </summary>
	Public Function Get_Utilizza_Una_CT_C(ByVal CT As cl_CentraleTermica, Optional ByVal _Stato_ As String = "STATODIFATTO") As Boolean
		If Not Me.boolRaffrescamentoPresente Then
			Return False
		End If
		Return Get_Utilizza_Un_SI_C(CT.GUID_SI_C, _Stato_)
	End Function

#End Region
#End Region


#Region "Ramificazioni"

	''' <summary>
	''' Finds the type of each of the three systems from the building's system collections, then
	''' rebuilds or tops up the three branch collections in turn. The choice of default emitter or
	''' terminal for a new branch depends on these types.
	''' </summary>
	Public Sub InizializzaRamificazioni(ByVal Edificio As Archivi.Edificio.Edificio, ByVal GUID_SI_H As String, ByVal GUID_SI_W As String, ByVal GUID_SI_C As String, Optional ByVal skipNew As Boolean = False)
		On Error Resume Next

		' These defaults (air-based for heating and hot water, direct for cooling) stay in force
		' when no building is passed or when a GUID is empty.
		Dim Tipologia_SI_H As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico =
			cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
		Dim Tipologia_SI_W As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico =
			cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
		Dim Tipologia_SI_C As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico =
			cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
		If Edificio IsNot Nothing Then

			' A service is looked up only when its GUID is not empty, so an empty GUID keeps the
			' default type and no lookup is attempted.
			If Not String.IsNullOrEmpty(GUID_SI_H) Then Tipologia_SI_H = Edificio.SistemiImpiantistici_H.Find(GUID_SI_H).Tipologia
			If Not String.IsNullOrEmpty(GUID_SI_W) Then Tipologia_SI_W = Edificio.SistemiImpiantistici_W.Find(GUID_SI_W).Tipologia
			If Not String.IsNullOrEmpty(GUID_SI_C) Then Tipologia_SI_C = Edificio.SistemiImpiantistici_C.Find(GUID_SI_C).Tipologia
		End If

		' The three calls are independent and share the same skipNew flag, so all three
		' collections are either rebuilt or all are kept.
		Me.InizializzaRamificazioni_H(Tipologia_SI_H, GUID_SI_H, skipNew)
		Me.InizializzaRamificazioni_W(Tipologia_SI_W, GUID_SI_W, skipNew)
		Me.InizializzaRamificazioni_C(Tipologia_SI_C, GUID_SI_C, skipNew)
	End Sub

	''' <summary>
	''' Unless skipNew is set, replaces the heating branch collection with an empty one. It then
	''' adds one default branch only when the GUID is not empty and no existing "STATODIFATTO"
	''' branch already points to that system, so calling it again with skipNew True adds no
	''' duplicate.
	''' </summary>
	Public Sub InizializzaRamificazioni_H(ByVal TipologiaSI As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico, ByVal GUID_SI_H As String, Optional ByVal skipNew As Boolean = False)
		On Error Resume Next
		If Not skipNew Then Ramificazioni_H = New cl_Collezione_Ramificazioni_H
		' The duplicate check goes through Get_Ramificazioni_H rather than the collection field
		' directly, and matches on GUID_SI only.
		If (Not String.IsNullOrEmpty(GUID_SI_H)) AndAlso
			Me.Get_Ramificazioni_H("STATODIFATTO").Where(Function(Q) Q.GUID_SI = GUID_SI_H).Count = 0 _
		Then

			Dim NewRamo As New cl_Ramificazione_H(GUID_SI_H)

			' The default name index is the count before the add: with two branches already
			' present, index 2 is passed.
			NewRamo.Nome = cl_Ramificazione.CreaNome_Default(Ramificazioni_H.Count, clDati.E_SINGOLO_SERVIZIO.H)
			' New heating branches start active.
			NewRamo.boolAttiva_2013 = True
			' Hydronic and direct systems both get radiators on an insulated outer wall, and air
			' systems get warm-air vents. Any other type leaves the emitter at the branch's own
			' default.
			Select Case TipologiaSI
				Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
					NewRamo.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
				Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
					NewRamo.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico
				Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
					NewRamo.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
			End Select
			Ramificazioni_H.Add(NewRamo)

		End If
	End Sub
	''' <summary>
	''' Follows the same rebuild-then-add-once pattern as heating, for the hot-water branch
	''' collection.
	''' </summary>
	Public Sub InizializzaRamificazioni_W(ByVal TipologiaSI As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico, ByVal GUID_SI_W As String, Optional ByVal skipNew As Boolean = False)
		On Error Resume Next
		If Not skipNew Then Ramificazioni_W = New cl_Collezione_Ramificazioni_W
		If (Not String.IsNullOrEmpty(GUID_SI_W)) AndAlso
			Me.Get_Ramificazioni_W("STATODIFATTO").Where(Function(Q) Q.GUID_SI = GUID_SI_W).Count = 0 _
		Then
			Dim NewRamo As New cl_Ramificazione_W(GUID_SI_W)

			NewRamo.Nome = cl_Ramificazione.CreaNome_Default(Ramificazioni_W.Count, clDati.E_SINGOLO_SERVIZIO.W)
			' Unlike the heating and cooling defaults, a new hot-water branch starts inactive.
			NewRamo.boolAttiva_2013 = False

			Ramificazioni_W.Add(NewRamo)
		End If

	End Sub
	''' <summary>
	''' Follows the same rebuild-then-add-once pattern for cooling. It also picks the emission
	''' terminal from the system type and derives the branch's Eta_e from it.
	''' </summary>
	Public Sub InizializzaRamificazioni_C(ByVal TipologiaSI As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico, ByVal GUID_SI_C As String, Optional ByVal skipNew As Boolean = False)
		On Error Resume Next
		If Not skipNew Then Ramificazioni_C = New cl_Collezione_Ramificazioni_C
		If (Not String.IsNullOrEmpty(GUID_SI_C)) AndAlso
			Me.Get_Ramificazioni_C("STATODIFATTO").Where(Function(Q) Q.GUID_SI = GUID_SI_C).Count = 0 _
		Then
			Dim NewRamo As New cl_Ramificazione_C(GUID_SI_C)

			NewRamo.Nome = cl_Ramificazione.CreaNome_Default(Ramificazioni_C.Count, clDati.E_SINGOLO_SERVIZIO.C)
			NewRamo.boolAttiva_2013 = True

			' Air systems get vents, direct units get direct-expansion terminals and hydronic
			' systems get fan coils. Any other type leaves the terminal at its default.
			Select Case TipologiaSI
				Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico ' Generatore aria calda/fredda
					NewRamo.cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Bocchette
				Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto '  Unita autonoma (condizionatori/pompe di calore)
					NewRamo.cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Terminali_ad_espansione_diretta
				Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico ' Sistema ad acqua calda
					NewRamo.cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Ventilconvettori_idronici
			End Select
			' Eta_e is computed from the terminal just chosen, so this step has to come after the
			' Select; changing the terminal later needs a new CalcolaEtaE call.
			NewRamo.Eta_e = cl_Ramificazione_C.CalcolaEtaE(NewRamo.cmbTerminaleErogazione)
			Ramificazioni_C.Add(NewRamo)
		End If
	End Sub
#End Region

#Region " VENTILAZIONE "

#Region "CondizionandoCoe"
	''' <summary>
	''' Looks up a mechanical flow by GUID across all rooms for one service kind. Only services with
	''' mechanical ventilation are checked, and in each one the direct flow is checked before the
	''' indirect ones. The first match returns its PortataMeccanica and hands back its name through
	''' NomePortata. No match returns Nothing with an empty name.
	''' </summary>
	Function Get_PortataMeccanicaByGUID(ByVal QualeServizio As clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione, ByVal GUID_PortataMeccanica As String, ByRef NomePortata As String) As clLocale_Ventilazione_PortataMeccanica
		On Error Resume Next
		' Cleared first so that a caller always gets an empty name when nothing matches.
		NomePortata = ""
		' Controllo portata diretta
		For Each loc As clLocale_11300 In Me.collLocali
			Dim servVent = loc.collVentilazione_Servizi.FindBy_Servizio(QualeServizio)

			' Rooms whose service of this kind uses natural ventilation are skipped entirely, even
			' if they hold flows with a matching GUID.
			If servVent.boolVentilazioneMeccanica Then ' Cerco in tutte le locali con ventilazione meccanica
				' Cerco portata diretta
				If servVent.boolHoPortataDiretta Then
					If servVent.PortataDiretta.GUID = GUID_PortataMeccanica Then
						NomePortata = servVent.PortataDiretta.Nome
						Return servVent.PortataDiretta.PortataMeccanica
					End If
				End If
				' Cerco portata nelle portate indirette
				If servVent.boolHoPortateIndirette Then
					For Each PG In servVent.collPortateIndirette
						If PG.GUID = GUID_PortataMeccanica Then
							NomePortata = PG.Nome
							Return PG.PortataMeccanica
						End If
					Next
				End If
			End If
		Next
		Return Nothing

	End Function
#End Region

	''' <summary>
	''' Builds the full ventilation report as text. As side effects, the per-room and per-service
	''' calls write their results into each room and service.
	''' </summary>
	Function Ventilazione_CalcoloCompleto_2013(INVOLUCRO_ZNR_e_SerreSolari As clCollezione_ZoneConfinanti, ByVal StoCalcolando_DIAGNOSI As Boolean, ByVal diagnosiConsip As Boolean, ByVal StoCalcolando_LOMBARDIA As Boolean) As String
		On Error Resume Next
		Dim sbReport_ventilazione As New System.Text.StringBuilder
		' The zone-level text comes first, ahead of any room.
		sbReport_ventilazione.AppendLine(Me.Ventilazione_2017_Zona)
		For Each loc As clLocale_11300 In Me.collLocali
			' The per-room result for a room is appended before that room's service paragraphs, so
			' it runs before the services are calculated.
			sbReport_ventilazione.AppendLine(Me.Ventilazione_2013_PerLocale(loc, Me.progettoCorrente, StoCalcolando_DIAGNOSI, diagnosiConsip, StoCalcolando_LOMBARDIA))

			For Each serv In loc.collVentilazione_Servizi

				' Each service of each room gets its own paragraph. The adjacent-zones collection
				' is passed along only for the mechanical calculation to use.
				sbReport_ventilazione.AppendLine(Me.Ventilazione_2013_PerServizio(INVOLUCRO_ZNR_e_SerreSolari, loc, serv, Me.progettoCorrente))

			Next
		Next
		Return sbReport_ventilazione.ToString

	End Function

	''' <summary>
	''' Computes one service's base flows into its outVENT, records them in a report paragraph and
	''' then appends the natural or mechanical result. The service object is updated in place.
	''' </summary>
	Private Function Ventilazione_2013_PerServizio(INVOLUCRO_ZNR_e_SerreSolari As clCollezione_ZoneConfinanti, ByVal locale As clLocale_11300, ByRef Servizio_Ventilazione As clLocale_Ventilazione_Servizio, progettoCorrente As clProgetto) As String
		On Error Resume Next
		Dim sbReport_ventilazione_paragrafo As New System.Text.StringBuilder

		' A blank line separates this paragraph from the one before.
		sbReport_ventilazione_paragrafo.AppendLine(String.Empty)
		' Only the three known service kinds get a header line; any other value goes straight to
		' the figures.
		Select Case Servizio_Ventilazione.QualeServizio
			Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
				sbReport_ventilazione_paragrafo.AppendLine("LOCALE: " & locale.Descrizione & " - SERVIZIO VENTILAZIONE: Riscaldamento - " & IIf(Servizio_Ventilazione.boolVentilazioneMeccanica, "Ventilazione MECCANICA", "Ventilazione NATURALE"))

			Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
				sbReport_ventilazione_paragrafo.AppendLine("LOCALE: " & locale.Descrizione & " - SERVIZIO VENTILAZIONE: Raffrescamento - " & IIf(Servizio_Ventilazione.boolVentilazioneMeccanica, "Ventilazione MECCANICA", "Ventilazione NATURALE"))

			Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
				sbReport_ventilazione_paragrafo.AppendLine("LOCALE: " & locale.Descrizione & " - SERVIZIO VENTILAZIONE: Sola ventilazione - " & IIf(Servizio_Ventilazione.boolVentilazioneMeccanica, "Ventilazione MECCANICA", "Ventilazione NATURALE"))

		End Select

		' c1 and epsilon are stored before qve0 because the formula below reads them back from
		' outVENT.
		Servizio_Ventilazione.outVENT.c1 = Me.Ventilazione_2013_c1(Servizio_Ventilazione)
		Servizio_Ventilazione.outVENT.Epsilon_ve = Me.Ventilazione_2013_epsilon_ve(Servizio_Ventilazione)

		' Fixed factor that scales only the occupancy and surface part of qve0.
		Dim fo As Double = 0.8

		' VB evaluates * and / from left to right, so epsilon only divides and c1 and c2 multiply.
		' The nBase air-change term is added afterwards with none of these factors. Example:
		' SUtile 20, crowding 0.1, qop 7, qos 0.8, epsilon 1, c1 and c2 1 give
		' 20*(0.0007+0.0008)*0.8 = 0.024; adding nBase 0.5 with VolumeNetto 54 gives 0.0075, for a
		' total of 0.0315. The /1000 and /3600 put both terms on the same scale.
		Servizio_Ventilazione.outVENT.qve0 = locale.SUtile * (locale.outINV_VENT_2013.indiceAffollamento * (locale.outINV_VENT_2013.qop / 1000.0) + locale.outINV_VENT_2013.qos / 1000.0) * fo / Servizio_Ventilazione.outVENT.Epsilon_ve * Servizio_Ventilazione.outVENT.c1 * progettoCorrente.Ventilazione_2013_c2 + locale.outINV_VENT_2013.nBase / 3600.0 * locale.VolumeNetto
		' The total reference flow is qve0 scaled by the room's fve; for example, qve0 0.0315 with
		' fve 1.2 gives 0.0378.
		Servizio_Ventilazione.outVENT.qvekmn_riferimento_Totale = Servizio_Ventilazione.outVENT.qve0 * locale.outINV_VENT_2013.fve

		' The Double values are turned into text by implicit conversion, so the report uses the
		' current culture's number format.
		sbReport_ventilazione_paragrafo.Append("c1: ")
		sbReport_ventilazione_paragrafo.AppendLine(Servizio_Ventilazione.outVENT.c1)
		sbReport_ventilazione_paragrafo.Append("Epsilon_ve: ")
		sbReport_ventilazione_paragrafo.AppendLine(Servizio_Ventilazione.outVENT.Epsilon_ve)
		sbReport_ventilazione_paragrafo.Append("qve0: ")
		sbReport_ventilazione_paragrafo.AppendLine(Servizio_Ventilazione.outVENT.qve0)
		sbReport_ventilazione_paragrafo.Append("qvekmn_riferimento Totale: ")
		sbReport_ventilazione_paragrafo.AppendLine(Servizio_Ventilazione.outVENT.qvekmn_riferimento_Totale)

		' Natural ventilation needs only the room and the service. Mechanical ventilation also
		' gets the adjacent zones and the project.
		If Not Servizio_Ventilazione.boolVentilazioneMeccanica Then      ' NATURALE
			sbReport_ventilazione_paragrafo.AppendLine(Me.Ventilazione_2013_CalcoloNaturale(locale, Servizio_Ventilazione))
		Else        ' MECCANICO
			sbReport_ventilazione_paragrafo.AppendLine(Me.Ventilazione_2013_CalcoloMeccanico(INVOLUCRO_ZNR_e_SerreSolari, locale, Servizio_Ventilazione, progettoCorrente))
		End If

		Return sbReport_ventilazione_paragrafo.ToString
	End Function


	''' <summary>
	''' Resets the room's qop, qos and nBase and then sets them from the zone classification, the
	''' subclassification and the room's ambient-type index. In each branch either the qop/qos pair
	''' or nBase is set, never both, so qve0 uses either the occupancy and surface term or the
	''' air-change term. Any unlisted combination leaves all three at zero.
	''' </summary>
	Public Sub Ventilazione_2013_qop_qos_nBase_10339_2013(ByRef locale As clLocale_11300)
		On Error Resume Next

		' The reset is needed because the room object keeps earlier values; without it, values
		' from a previous classification would remain when the new combination sets only one
		' group.
		locale.outINV_VENT_2013.qop = 0
		locale.outINV_VENT_2013.qos = 0
		locale.outINV_VENT_2013.nBase = 0
		Select Case Me.Classificazione

			Case clProgetto.E_CLASSIFICAZIONE.E_1_1
				' Only two subclasses are handled here; any other E_1_1 subclass leaves zeros.
				' Example: colleges and similar with type 3 give nBase 16, so qve0 is 16/3600
				' times the volume, which is 0.2 for a volume of 45.
				If Me.SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi Then
					Select Case locale.cmbTipologiaAmbiente
						Case 0 ' Camere - Uffici
							locale.outINV_VENT_2013.qop = 7
							locale.outINV_VENT_2013.qos = 0.6
						Case 1 ' Soggiorni - Ambienti comuni
							locale.outINV_VENT_2013.qop = 7
							locale.outINV_VENT_2013.qos = 0.4
						Case 2 ' Cucine
							locale.outINV_VENT_2013.nBase = 8
						Case 3 ' Servizi igienici
							locale.outINV_VENT_2013.nBase = 16
					End Select
				ElseIf Me.SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali Then
					locale.outINV_VENT_2013.nBase = 0.5
				End If

			' Every room in this class gets the same air-change rate, whatever its type index.
			Case clProgetto.E_CLASSIFICAZIONE.E_1_2
				locale.outINV_VENT_2013.nBase = 0.5

			Case clProgetto.E_CLASSIFICAZIONE.E_1_3

				Select Case locale.cmbTipologiaAmbiente
					Case 0 ' Uffici
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.8
					Case 1 ' Sale riunioni e ricevimento
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.3
					Case 2 ' Sale convegni, cinema, teatri e auditorium
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 1
					Case 3 ' Sale lettura
						locale.outINV_VENT_2013.qop = 6.5
						locale.outINV_VENT_2013.qos = 0.6
					Case 4 ' Locali da gioco
						locale.outINV_VENT_2013.nBase = 8
					Case 5 ' Sale da ballo, palestre
						locale.outINV_VENT_2013.nBase = 16
					Case 6 ' Docce
						locale.outINV_VENT_2013.nBase = 8
					Case 7 ' Servizi igienici
						locale.outINV_VENT_2013.nBase = 16
				End Select

			Case clProgetto.E_CLASSIFICAZIONE.E_2
				Select Case locale.cmbTipologiaAmbiente
					Case 0 ' Camere
						locale.outINV_VENT_2013.qop = 7.5
						locale.outINV_VENT_2013.qos = 0.4
					Case 1 ' Sale comuni (ristoranti, sale di lettura, etc.)
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.6
					Case 2 ' Servizi permanenti
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.7
					Case 3 ' Servizi non permanenti (cucine, bagni, spogliatoi, etc.)
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.6
					Case 4 ' Infermerie, ambulatori (*)
						locale.outINV_VENT_2013.nBase = 5
					Case 5 ' Infermerie, ambulatori (**)
						locale.outINV_VENT_2013.nBase = 8
					Case 6 ' Infermerie, ambulatori (***)
						locale.outINV_VENT_2013.nBase = 16
				End Select
			Case clProgetto.E_CLASSIFICAZIONE.E_3
				Select Case locale.cmbTipologiaAmbiente
					Case 0 ' Soggiorni
						locale.outINV_VENT_2013.qop = 10
						locale.outINV_VENT_2013.qos = 0.4
					Case 1 ' Atri
						locale.outINV_VENT_2013.qop = 10
						locale.outINV_VENT_2013.qos = 0.4
					Case 2 ' Palestre
						locale.outINV_VENT_2013.qop = 10
						locale.outINV_VENT_2013.qos = 0.4
					Case 3 ' Piscine
						locale.outINV_VENT_2013.qop = 10
						locale.outINV_VENT_2013.qos = 0.4
					Case 4 ' Bar in strutture ospedaliere
						locale.outINV_VENT_2013.qop = 10
						locale.outINV_VENT_2013.qos = 0.4
					Case 5 ' Negozi in ospedali (*)
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.6
					Case 6 ' (*) Negozi con (**): relativa ad esercizi con farmacii
						locale.outINV_VENT_2013.qop = 10
						locale.outINV_VENT_2013.qos = 0.8
					Case 7 ' Spogliatoi
						locale.outINV_VENT_2013.qop = 10
						locale.outINV_VENT_2013.qos = 0.4
					Case 8 ' Servizi igienici
						locale.outINV_VENT_2013.qop = 10
						locale.outINV_VENT_2013.qos = 0.4
					Case 9 ' Locali di medicazione o infermerie (***)
						locale.outINV_VENT_2013.nBase = 8
					Case 10 ' Locali di medicazione o infermerie (****)
						locale.outINV_VENT_2013.nBase = 16
				End Select
			Case clProgetto.E_CLASSIFICAZIONE.E_4_1
				Select Case locale.cmbTipologiaAmbiente
					Case 0 ' Spazi comuni in biblioteca (locali senza postazioni fissse) (***)
						locale.outINV_VENT_2013.nBase = 8
					Case 1 ' Sale di lettura (per ogni persona)
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.4
					Case 2 ' Sala multimediale (per ogni persona)
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.6
					Case 3 ' Servizi igienici
						locale.outINV_VENT_2013.nBase = 8
					Case 4 ' Servizi igienici di attesa
						locale.outINV_VENT_2013.nBase = 16
				End Select
			Case clProgetto.E_CLASSIFICAZIONE.E_4_2
				' Two subclasses use separate tables with the same index numbers, so index 0 means
				' offices in one and exhibition halls in the other.
				If Me.SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Biblioteche Then
					Select Case locale.cmbTipologiaAmbiente
						Case 0 ' (2) Uffici
							locale.outINV_VENT_2013.qop = 7
							locale.outINV_VENT_2013.qos = 0.5
						Case 1 ' (3) Sale riunioni e ricevimento
							locale.outINV_VENT_2013.qop = 7
							locale.outINV_VENT_2013.qos = 0.5
						Case 2 ' Servizi igienici (***)
							locale.outINV_VENT_2013.nBase = 8
						Case 3 ' (4) Servizi igienici (****)
							locale.outINV_VENT_2013.nBase = 16
					End Select
				Else
					If Me.SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Luoghi_di_culto_mostre_musei Then
						Select Case locale.cmbTipologiaAmbiente
							Case 0 ' Sale mostre
								locale.outINV_VENT_2013.qop = 7
								locale.outINV_VENT_2013.qos = 0.4
							Case 1 ' Chiese senza riscaldamento
								locale.outINV_VENT_2013.qop = 7
								locale.outINV_VENT_2013.qos = 0.4
							Case 2 ' Chiese con riscaldamento (*)
								locale.outINV_VENT_2013.nBase = 8
							Case 3 ' Chiese con riscaldamento (**)
								locale.outINV_VENT_2013.nBase = 16
						End Select
					End If
				End If
			Case clProgetto.E_CLASSIFICAZIONE.E_4_3
				' The three subclasses each have their own index table, and the same index gives
				' different values in each; for example, index 1 gives nBase 8 for discotheques
				' but qop 15 and qos 1.1 for restaurants.
				If Me.SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar Then
					Select Case locale.cmbTipologiaAmbiente
						Case 0 ' Sale con tavoli (*)
							locale.outINV_VENT_2013.qop = 7
							locale.outINV_VENT_2013.qos = 1
						Case 1 ' Locali bar con film o sport   (*)
							locale.outINV_VENT_2013.qop = 7
							locale.outINV_VENT_2013.qos = 1
						Case 2 ' Sale ballo attesa  (*)
							locale.outINV_VENT_2013.qop = 7
							locale.outINV_VENT_2013.qos = 1
						Case 3 ' Servizi igienici (**)
							locale.outINV_VENT_2013.nBase = 8
						Case 4 ' Servizi igienici  (***)
							locale.outINV_VENT_2013.nBase = 16
					End Select
				Else
					If Me.SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti Then
						Select Case locale.cmbTipologiaAmbiente
							Case 0 ' Sale con tavoli (ININfluenza o apporto esterno facoltativo)
								locale.outINV_VENT_2013.qop = 7
								locale.outINV_VENT_2013.qos = 1
							Case 1 ' Sale con tavoli (apporto esterno obbligatorio) (**)
								locale.outINV_VENT_2013.qop = 15
								locale.outINV_VENT_2013.qos = 1.1
							Case 2 ' Servizi igienici (***)
								locale.outINV_VENT_2013.nBase = 8
							Case 3 ' Servizi igienici (****)
								locale.outINV_VENT_2013.nBase = 16
							Case 4 ' Cucine (***)
								locale.outINV_VENT_2013.nBase = 8
							Case 5 ' Cucine (****)
								locale.outINV_VENT_2013.nBase = 16
						End Select
					ElseIf Me.SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche Then
						Select Case locale.cmbTipologiaAmbiente
							Case 0 ' Sale con tavoli (*)
								locale.outINV_VENT_2013.qop = 15
								locale.outINV_VENT_2013.qos = 1.1
							Case 1 ' Servizi igienici (**)
								locale.outINV_VENT_2013.nBase = 8
							Case 2 ' Servizi igienici (***)
								locale.outINV_VENT_2013.nBase = 16
						End Select
					End If

				End If
			' Every type here except showers and infirmary uses qop 7 and differs only in qos.
			Case clProgetto.E_CLASSIFICAZIONE.E_5
				Select Case locale.cmbTipologiaAmbiente
					Case 0 ' Aule in sedi in genere universitarie (eclusi: laboratori, ai, palestre e auditorivm )
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.4
					Case 1 ' Aule negli asili nido e scuole materne
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.4
					Case 2 ' Laboratorio scuole medie superiori e universitarie
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.5
					Case 3 ' Palestre
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.4
					Case 4 ' Auditorivm
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.8
					Case 5 ' Ambulatori
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.8
					Case 6 ' Servzi igienici
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.4
					Case 7 ' Docce
						locale.outINV_VENT_2013.nBase = 8
					Case 8 ' (*) Infermeria
						locale.outINV_VENT_2013.nBase = 16
				End Select
			' The type indexes here follow the order of the comments, with the last two switching
			' to air-change rates.
			Case clProgetto.E_CLASSIFICAZIONE.E_6_1
				Select Case locale.cmbTipologiaAmbiente
					Case 0 ' Uffici
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 6
					Case 1 ' Sale da gioco fumoàin attività all'intero dall'ambiente (*)
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.3
					Case 2 ' (*) + (***)
						locale.outINV_VENT_2013.nBase = 8
					Case 3 ' (*) + (****)
						locale.outINV_VENT_2013.nBase = 16
				End Select
			Case clProgetto.E_CLASSIFICAZIONE.E_6_2
				Select Case locale.cmbTipologiaAmbiente
					Case 0 ' Sale riunioni e ricevimento (*)
						locale.outINV_VENT_2013.qop = 5
						locale.outINV_VENT_2013.qos = 0.6
					Case 1 ' Locali da gioco  (*)
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.4
					Case 2 ' Sale da ballo, palestre  (*)
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.4
					Case 3 ' (*) + (***)
						locale.outINV_VENT_2013.nBase = 8
					Case 4 ' (*) + (****)
						locale.outINV_VENT_2013.nBase = 16
				End Select
			Case clProgetto.E_CLASSIFICAZIONE.E_6_3
				Select Case locale.cmbTipologiaAmbiente
					Case 0 ' Sale riunioni e ricevimento (*)
						locale.outINV_VENT_2013.qop = 7
						locale.outINV_VENT_2013.qos = 0.3
					Case 1 ' Servizi igienici (**)
						locale.outINV_VENT_2013.nBase = 8
					Case 2 ' Servizi igienici (***)
						locale.outINV_VENT_2013.nBase = 16
				End Select
			' This table mixes both kinds of value: gyms and aerobics use nBase, while body
			' building and squash use a lower qop of 5.5.
			Case clProgetto.E_CLASSIFICAZIONE.E_7
				Select Case locale.cmbTipologiaAmbiente
					Case 0 ' Uffici
						locale.outINV_VENT_2013.qop = 6
						locale.outINV_VENT_2013.qos = 1
					Case 1 ' Show-room
						locale.outINV_VENT_2013.qop = 6
						locale.outINV_VENT_2013.qos = 0.5
					Case 2 ' Bar
						locale.outINV_VENT_2013.qop = 6
						locale.outINV_VENT_2013.qos = 0.5
					Case 3 ' Sale ristorante
						locale.outINV_VENT_2013.qop = 6
						locale.outINV_VENT_2013.qos = 0.5
					Case 4 ' Sale
						locale.outINV_VENT_2013.qop = 6
						locale.outINV_VENT_2013.qos = 0.5
					Case 5 ' Palestre ginnastica
						locale.outINV_VENT_2013.nBase = 8
					Case 6 ' Ginnastica aerobica
						locale.outINV_VENT_2013.nBase = 16
					Case 7 ' Body building
						locale.outINV_VENT_2013.qop = 5.5
						locale.outINV_VENT_2013.qos = 0.5
					Case 8 ' Campi da squash
						locale.outINV_VENT_2013.qop = 5.5
						locale.outINV_VENT_2013.qos = 0.3
					Case 9 ' (*) Piscine
						locale.outINV_VENT_2013.nBase = 5
					Case 10 ' Servizi igienici
						locale.outINV_VENT_2013.qop = 6
						locale.outINV_VENT_2013.qos = 0.5
					Case 11 ' Grandi magazzini e supermercati
						locale.outINV_VENT_2013.qop = 6
						locale.outINV_VENT_2013.qos = 0.5
				End Select
			' As in class E_1_2, one air-change rate applies to every room in this class.
			Case clProgetto.E_CLASSIFICAZIONE.E_8
				locale.outINV_VENT_2013.nBase = 0.5
		End Select
	End Sub


#End Region

End Class
End Namespace
