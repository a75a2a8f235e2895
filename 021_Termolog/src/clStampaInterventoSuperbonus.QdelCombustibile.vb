' Computes delivered energy per energy carrier for a report, summing each energy service the
' building actually has (heating, hot water, cooling, lighting, ventilation, transport), and fills
' pipe and duct distribution fields in a text-control document. The carrier total goes through a
' chain: the overload taking a diagnosis checks which services exist, the per-service overload
' picks a source, and that source reads either the dynamic per-unit results or the monthly
' tailored results. Both sources divide their sum by 3.6 before returning. The remaining routines
' fill the distribution fields in the document and look up a zone's indoor set-point by GUID.
#Region "Imports"
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.AllegatifrmXML
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.clMD
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.INESPORTABILE
Imports TERMOLOG.Archivi.TIPI_MATERIALI_ISOLANTI
Imports TERMOLOG.Archivi.TRASMITTANZA_PARETI
Imports TERMOLOG.Archivi.VETRI
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Elementi
Imports TERMOLOG.Elementi.Relazione
Imports TERMOLOG.Utility.ClDialog
Imports TXTextControl
#End Region

Partial Public Class clStampaInterventoSuperbonus

#Region "Variabili"

#End Region

#Region "Sezione 4 Quota energia rinnovabili"

	''' <summary>
	''' Adds up the per-service values for one carrier, skipping any service the project flags as
	''' not equipped. When pDiagnosi is Nothing, the flags come from ClGlobal.prog instead of the
	''' diagnosis. Example: heating 10 and hot water 4, with cooling flagged absent, gives 14.
	''' </summary>
	Private Function GetQdel_Combustibile(ByVal cosa As TERMOLOG.Archivi.clCombustibile.E_CATEGORIA, ByVal pDiagnosi As TERMOLOG.Archivi.DIAGNOSI.clDiagnosi) As Double
		' Any failing call is skipped, so its service adds nothing and the running total keeps
		' what it already had.
		On Error Resume Next
		GetQdel_Combustibile = 0
		' The flags on the diagnosis only decide which services are added. Where each value comes
		' from is decided in the per-service overload.
		If Not pDiagnosi Is Nothing Then
			If Not pDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013 Then
				GetQdel_Combustibile += GetQdel_Combustibile(cosa, E_SINGOLO_SERVIZIO.H)
			End If
			If Not pDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013 Then
				GetQdel_Combustibile += GetQdel_Combustibile(cosa, E_SINGOLO_SERVIZIO.W)
			End If
			If Not pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 Then
				GetQdel_Combustibile += GetQdel_Combustibile(cosa, E_SINGOLO_SERVIZIO.C)
			End If
			If Not pDiagnosi.EdificioNonDotatoDiImpianto_ILL_2013 Then
				GetQdel_Combustibile += GetQdel_Combustibile(cosa, E_SINGOLO_SERVIZIO.L)
			End If
			If Not pDiagnosi.EdificioNonDotatoDiImpianto_VENT_2013 Then
				GetQdel_Combustibile += GetQdel_Combustibile(cosa, E_SINGOLO_SERVIZIO.V)
			End If
			If Not pDiagnosi.EdificioNonDotatoDiImpianto_TRA_2013 Then
				GetQdel_Combustibile += GetQdel_Combustibile(cosa, E_SINGOLO_SERVIZIO.T)
			End If
		Else
			If Not TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
				GetQdel_Combustibile += GetQdel_Combustibile(cosa, E_SINGOLO_SERVIZIO.H)
			End If
			If Not TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
				GetQdel_Combustibile += GetQdel_Combustibile(cosa, E_SINGOLO_SERVIZIO.W)
			End If
			If Not TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
				GetQdel_Combustibile += GetQdel_Combustibile(cosa, E_SINGOLO_SERVIZIO.C)
			End If
			If Not TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
				GetQdel_Combustibile += GetQdel_Combustibile(cosa, E_SINGOLO_SERVIZIO.L)
			End If
			If Not TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
				GetQdel_Combustibile += GetQdel_Combustibile(cosa, E_SINGOLO_SERVIZIO.V)
			End If
			If Not TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 Then
				GetQdel_Combustibile += GetQdel_Combustibile(cosa, E_SINGOLO_SERVIZIO.T)
			End If
		End If

	End Function

	''' <summary>
	''' Routes on the class-level pDiagnosi, not on the argument given to the other overload. With
	''' no diagnosis it reads the dynamic per-unit results; otherwise it reads the monthly tailored
	''' results.
	''' </summary>
	Private Function GetQdel_Combustibile(ByVal cosa As TERMOLOG.Archivi.clCombustibile.E_CATEGORIA, ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As Double
		If pDiagnosi Is Nothing Then
			GetQdel_Combustibile = GetQdel_CombustibileDyn(cosa, singoloServizio)
		Else
			GetQdel_Combustibile = GetQdel_CombustibileMensile(cosa, singoloServizio)
		End If
	End Function

	''' <summary>
	''' Electricity is handled apart from other carriers. Its value is the monthly electricity left
	''' uncovered by the CG output, summed over every unit and all twelve months. For other
	''' carriers, a centralised service reads one value from the building-level calculation unit,
	''' and an autonomous service sums each unit's own calculation unit.
	''' </summary>
	Private Function GetQdel_CombustibileDyn(ByVal cosa As TERMOLOG.Archivi.clCombustibile.E_CATEGORIA, ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As Double
		On Error Resume Next
		GetQdel_CombustibileDyn = 0
		' This branch never looks at the centralised flags, so electricity is always summed unit
		' by unit.
		If cosa = clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA Then
			For Each U As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
				' Months are indexed 0 to 11. Example: two units that each show 3 uncovered in
				' every month give 2 × 12 × 3 = 72 before the division by 3.6.
				For m As Short = 0 To 11
					Select Case singoloServizio
						Case E_SINGOLO_SERVIZIO.H
							GetQdel_CombustibileDyn += U.outCG_H_2013.Qel_ScopertoDaCG(m)
						Case E_SINGOLO_SERVIZIO.W
							GetQdel_CombustibileDyn += U.outCG_W_2013.Qel_ScopertoDaCG(m)
						Case E_SINGOLO_SERVIZIO.C
							GetQdel_CombustibileDyn += U.outCG_C_2013.Qel_ScopertoDaCG(m)
						Case E_SINGOLO_SERVIZIO.L
							GetQdel_CombustibileDyn += U.outCG_L_2013.Qel_ScopertoDaCG(m)
						Case E_SINGOLO_SERVIZIO.V
							GetQdel_CombustibileDyn += U.outCG_V_2013.Qel_ScopertoDaCG(m)
						Case E_SINGOLO_SERVIZIO.T
							GetQdel_CombustibileDyn += U.outCG_T_2013.Qel_ScopertoDaCG(m)
					End Select
				Next
			Next
		Else
			' centr stays False for any service value not listed below, which sends that case to
			' the per-unit loop.
			Dim centr As Boolean
			Select Case singoloServizio
				Case E_SINGOLO_SERVIZIO.H
					centr = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
				Case E_SINGOLO_SERVIZIO.W
					centr = ClGlobal.edificio.CENTRALIZZATO_ACS
				Case E_SINGOLO_SERVIZIO.C
					centr = ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
				Case E_SINGOLO_SERVIZIO.L
					centr = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
				Case E_SINGOLO_SERVIZIO.V
					centr = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
				Case E_SINGOLO_SERVIZIO.T
					centr = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
			End Select
			' With a centralised service, one value is assigned rather than accumulated, because
			' the building-level unit already covers every dwelling.
			If centr Then
				Select Case singoloServizio
					Case E_SINGOLO_SERVIZIO.H
						GetQdel_CombustibileDyn = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
					Case E_SINGOLO_SERVIZIO.W
						GetQdel_CombustibileDyn = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
					Case E_SINGOLO_SERVIZIO.C
						GetQdel_CombustibileDyn = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
					Case E_SINGOLO_SERVIZIO.L
						GetQdel_CombustibileDyn = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
					Case E_SINGOLO_SERVIZIO.V
						GetQdel_CombustibileDyn = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
					Case E_SINGOLO_SERVIZIO.T
						GetQdel_CombustibileDyn = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
				End Select
			Else
				' Each unit adds its own value for the carrier. With no units, the total stays 0.
				For Each U As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
					Select Case singoloServizio
						Case E_SINGOLO_SERVIZIO.H
							GetQdel_CombustibileDyn += U.out_UnitaCalcoloH_2013.Qdel_i_PerVettore(cosa)
						Case E_SINGOLO_SERVIZIO.W
							GetQdel_CombustibileDyn += U.out_UnitaCalcoloW_2013.Qdel_i_PerVettore(cosa)
						Case E_SINGOLO_SERVIZIO.C
							GetQdel_CombustibileDyn += U.out_UnitaCalcoloC_2013.Qdel_i_PerVettore(cosa)
						Case E_SINGOLO_SERVIZIO.L
							GetQdel_CombustibileDyn += U.out_UnitaCalcoloL_2013.Qdel_i_PerVettore(cosa)
						Case E_SINGOLO_SERVIZIO.V
							GetQdel_CombustibileDyn += U.out_UnitaCalcoloV_2013.Qdel_i_PerVettore(cosa)
						Case E_SINGOLO_SERVIZIO.T
							GetQdel_CombustibileDyn += U.out_UnitaCalcoloT_2013.Qdel_i_PerVettore(cosa)
					End Select
				Next
			End If
		End If
		' Applied to every branch. Example: a summed 36 returns 10.
		GetQdel_CombustibileDyn = GetQdel_CombustibileDyn / 3.6
	End Function

	''' <summary>
	''' Reads precomputed fields of outTAILORED by carrier and service. Only electricity has
	''' lighting, ventilation and transport fields. For every other carrier, L, V and T match no
	''' case and return 0, as does any carrier not listed.
	''' </summary>
	Private Function GetQdel_CombustibileMensile(ByVal cosa As TERMOLOG.Archivi.clCombustibile.E_CATEGORIA, ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As Double
		On Error Resume Next
		GetQdel_CombustibileMensile = 0
		' Each carrier has its own block of fields, so adding a carrier or service means adding
		' its case here as well as the matching field.
		Select Case cosa
			Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GAS_NATURALE
				Select Case singoloServizio
					Case E_SINGOLO_SERVIZIO.H
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_GAS_NATURALE_H
					Case E_SINGOLO_SERVIZIO.W
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_GAS_NATURALE_W
					Case E_SINGOLO_SERVIZIO.C
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_GAS_NATURALE_C
				End Select
			Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GASOLIO
				Select Case singoloServizio
					Case E_SINGOLO_SERVIZIO.H
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_GASOLIO_H
					Case E_SINGOLO_SERVIZIO.W
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_GASOLIO_W
					Case E_SINGOLO_SERVIZIO.C
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_GASOLIO_C
				End Select
			Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GPL
				Select Case singoloServizio
					Case E_SINGOLO_SERVIZIO.H
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_GPL_H
					Case E_SINGOLO_SERVIZIO.W
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_GPL_W
					Case E_SINGOLO_SERVIZIO.C
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_GPL_C
				End Select
			Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
				Select Case singoloServizio
					Case E_SINGOLO_SERVIZIO.H
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_OLIO_COMBUSTIBILE_H
					Case E_SINGOLO_SERVIZIO.W
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_OLIO_COMBUSTIBILE_W
					Case E_SINGOLO_SERVIZIO.C
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_OLIO_COMBUSTIBILE_C
				End Select
			Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA
				Select Case singoloServizio
					Case E_SINGOLO_SERVIZIO.H
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_BIOMASSA_SOLIDA_H
					Case E_SINGOLO_SERVIZIO.W
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_BIOMASSA_SOLIDA_W
					Case E_SINGOLO_SERVIZIO.C
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_BIOMASSA_SOLIDA_C
				End Select
			' The only carrier that covers all six services.
			Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA
				Select Case singoloServizio
					Case E_SINGOLO_SERVIZIO.H
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_H
					Case E_SINGOLO_SERVIZIO.W
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_W
					Case E_SINGOLO_SERVIZIO.C
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_C
					Case E_SINGOLO_SERVIZIO.L
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_L
					Case E_SINGOLO_SERVIZIO.V
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_V
					Case E_SINGOLO_SERVIZIO.T
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_T
				End Select
			Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO
				Select Case singoloServizio
					Case E_SINGOLO_SERVIZIO.H
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_TELERISCALDAMENTO_H
					Case E_SINGOLO_SERVIZIO.W
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_TELERISCALDAMENTO_W
					Case E_SINGOLO_SERVIZIO.C
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_TELERISCALDAMENTO_C
				End Select
			Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.CARBONE
				Select Case singoloServizio
					Case E_SINGOLO_SERVIZIO.H
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_CARBONE_H
					Case E_SINGOLO_SERVIZIO.W
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_CARBONE_W
					Case E_SINGOLO_SERVIZIO.C
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_CARBONE_C
				End Select
			Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
				Select Case singoloServizio
					Case E_SINGOLO_SERVIZIO.H
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H
					Case E_SINGOLO_SERVIZIO.W
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W
					Case E_SINGOLO_SERVIZIO.C
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C
				End Select
			Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
				Select Case singoloServizio
					Case E_SINGOLO_SERVIZIO.H
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_RIFIUTI_SOLIDI_URBANI_H
					Case E_SINGOLO_SERVIZIO.W
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_RIFIUTI_SOLIDI_URBANI_W
					Case E_SINGOLO_SERVIZIO.C
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_RIFIUTI_SOLIDI_URBANI_C
				End Select
			Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO
				Select Case singoloServizio
					Case E_SINGOLO_SERVIZIO.H
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_TELERAFFRESCAMENTO_H
					Case E_SINGOLO_SERVIZIO.W
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_TELERAFFRESCAMENTO_W
					Case E_SINGOLO_SERVIZIO.C
						GetQdel_CombustibileMensile = outTAILORED.Qdel_i_TELERAFFRESCAMENTO_C
				End Select
		End Select
		' Applied to the monthly value too, so both sources return figures on the same basis.
		' Example: 7.2 becomes 2.
		GetQdel_CombustibileMensile = GetQdel_CombustibileMensile / 3.6
	End Function

#End Region


#Region "Funzioni Generali"

	''' <summary>
	''' Fills every distribution field in the template. Each field is emptied first. It then shows
	''' "[Servizio non presente]" when the service is flagged absent, or "[Condotte di distribuzione
	''' non presenti]" when the detailed replacement returns False. If the replacement returns True,
	''' the field keeps whatever that routine produced.
	''' </summary>
	Private Sub CompilaDettaglioTubazioni(ByVal txtext As TXTextControl.TextControl)
		' A failure on one field is skipped and the loop moves on to the next field, leaving
		' earlier fields already written.
		On Error Resume Next


		' One Relazione instance is built once and reused for every field. It is given the
		' building, the current project, this text control and the temp folder, so the replacement
		' writes into this same document.
		Dim elementoRelazione As Termolog.Elementi.Relazione = New Termolog.Elementi.Relazione(ClGlobal.edificio, pProgettoCorrente, txtext, pFoldertemp)

		' Matching uses the first parameter of each field, uppercased on both sides, so the
		' comparison ignores case. Fields with other names are left untouched.
		For Each fld As TXTextControl.ApplicationField In txtext.ApplicationFields
			Select Case fld.Parameters(0).ToUpper
				Case "DISTRIBUZIONE_IDRONICA_H".ToUpper
					fld.Text = ""
					' Collapses the selection to a zero-length caret at the field start before the
					' replacement routine runs, so its output starts where the field begins.
					txtext.Selection.Start = fld.Start
					txtext.Selection.Length = 0
					' Heating absence is read from pProgettoCorrente here, not from ClGlobal.prog
					' as in the energy sums.
					If pProgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then
						fld.Text = ("[Servizio non presente]")
					Else
						' Both hydronic and aeraulic heating use the heating flag. The tubing kind
						' passed in decides which distribution network the routine describes.
						If elementoRelazione.SostituisciCampi_DistribuzioneDettagliata_2014_Legge90(Termolog.Elementi.Relazione.E_QUALI_TUBAZIONI.DISTRIBUZIONE_IDRONICA_H) = False Then
							fld.Text = ("[Condotte di distribuzione non presenti]")
						End If
					End If
				Case "DISTRIBUZIONE_AERAULICA_H".ToUpper
					fld.Text = ""
					txtext.Selection.Start = fld.Start
					txtext.Selection.Length = 0
					If pProgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then
						fld.Text = ("[Servizio non presente]")
					Else
						If elementoRelazione.SostituisciCampi_DistribuzioneDettagliata_2014_Legge90(Termolog.Elementi.Relazione.E_QUALI_TUBAZIONI.DISTRIBUZIONE_AERAULICA_H) = False Then
							fld.Text = ("[Condotte di distribuzione non presenti]")
						End If
					End If
				' Hot water has only a hydronic field, and it is gated by the ACS flag.
				Case "DISTRIBUZIONE_IDRONICA_W".ToUpper
					fld.Text = ""
					txtext.Selection.Start = fld.Start
					txtext.Selection.Length = 0
					If pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
						fld.Text = ("[Servizio non presente]")
					Else
						If elementoRelazione.SostituisciCampi_DistribuzioneDettagliata_2014_Legge90(Termolog.Elementi.Relazione.E_QUALI_TUBAZIONI.DISTRIBUZIONE_IDRONICA_W) = False Then
							fld.Text = ("[Condotte di distribuzione non presenti]")
						End If
					End If
				' Both cooling fields check the RAFF flag.
				Case "DISTRIBUZIONE_IDRONICA_C".ToUpper
					fld.Text = ""
					txtext.Selection.Start = fld.Start
					txtext.Selection.Length = 0
					If pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
						fld.Text = ("[Servizio non presente]")
					Else
						If elementoRelazione.SostituisciCampi_DistribuzioneDettagliata_2014_Legge90(Termolog.Elementi.Relazione.E_QUALI_TUBAZIONI.DISTRIBUZIONE_IDRONICA_C) = False Then
							fld.Text = ("[Condotte di distribuzione non presenti]")
						End If
					End If
				Case "DISTRIBUZIONE_AERAULICA_C".ToUpper
					fld.Text = ""
					txtext.Selection.Start = fld.Start
					txtext.Selection.Length = 0
					If pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
						fld.Text = ("[Servizio non presente]")
					Else
						If elementoRelazione.SostituisciCampi_DistribuzioneDettagliata_2014_Legge90(Termolog.Elementi.Relazione.E_QUALI_TUBAZIONI.DISTRIBUZIONE_AERAULICA_C) = False Then
							fld.Text = ("[Condotte di distribuzione non presenti]")
						End If
					End If
			End Select
		Next

	End Sub

	''' <summary>
	''' Returns the cooling or heating indoor temperature of the zone with the given GUID. If no
	''' zone matches, or an error is skipped, it returns 0, the default Double.
	''' </summary>
	Private Function GetTZona(ByVal raff As Boolean, ByVal guidzona As String) As Double
		On Error Resume Next
		Dim numZone As Integer
		numZone = pProgettoCorrente.IstanzaProprieta.gb_numZone
		' Zones are indexed from 1 to gb_numZone inclusive. A count of 0 or less skips the loop
		' and returns 0.
		For i = 1 To numZone
			If pProgettoCorrente.IstanzaProprieta.gb_Zone(i).GUIDZona = guidzona Then
				' The first zone with a matching GUID wins and ends the search. IIf evaluates both
				' temperature properties before choosing one, so both are read even though only
				' one is returned.
				GetTZona = IIf(raff = True, pProgettoCorrente.IstanzaProprieta.gb_Zone(i).Tint_Raff, pProgettoCorrente.IstanzaProprieta.gb_Zone(i).Tint_Risc)
				Exit Function
			End If
		Next
	End Function


#End Region

End Class
