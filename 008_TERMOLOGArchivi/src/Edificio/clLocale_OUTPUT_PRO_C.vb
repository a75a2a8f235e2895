Imports System.IO
Imports LOGICAL.Archivio

Imports System.Xml
Imports System.Xml.Serialization

Namespace Edificio
<Serializable()>
Public Class clLocale_OUTPUT_PRO_C

	Public Property indiceAffollamento As Double = 0
	''' <summary>
	''' Defaults to 1 so that the coefficient leaves the result unchanged until it is set.
	''' </summary>
	Public Property coeff_occ_Contemporaneita As Double = 1
	Public Property coeff_occ_OccupazioneBreve As Double = 1
	''' <summary>
	''' Questi valori vengono trasferiti da questa classe a mCALC_CRITERIA per calcoli Fi_int_occ[]
	''' </summary>
	''' <remarks></remarks>
	Public Fi_int_lat_occ(23) As Single
	''' <summary>
	''' Hourly profiles hold 24 values, indexed 0 to 23.
	''' </summary>
	Public Fi_int_sen_occ(23) As Single
	''' <summary>
	''' rappresenta una quantità di massa presente nel caso di pavimento ventilato. E' in kg/m²
	''' </summary>
	''' <remarks></remarks>
	Public Property PesoPavimento As Double
	Public Property Fi_int_lat_persona As Double
	Public Property Fi_int_sen_persona As Double
	''' <summary>
	''' Estratto dal DB Census percorso: data\strumenti\llocale_11300.mdb; Tabelle: [E_TIPOLOGIA_MACCHINARI], [STRUCT_MACCHINARI] e [Macchine]
	''' </summary>
	''' <remarks></remarks>
	Public Property lista_macch As New List(Of clLocale_11300.STRUCT_MACCHINARI)
	Public Fi_int_sen_macch(23) As Single
	''' <summary>
	''' definita dalla classe clLocale_11300
	''' [Public Enum] E_TIPOLOGIA_ILLUMINAZIONE
	''' </summary>
	''' <remarks></remarks>
	Public Property lista_ill As New List(Of clLocale_11300.STRUCT_ILLUMINAZIONE)
	Public fattoreAccumulo_ill(23) As Single
	Public Fi_int_sen_ill(23) As Single
	Public Fi_int_sen(23) As Single
	Public Fi_int_lat(23) As Single

	''' <summary>
	''' Each grid is 31 days by 24 hours, indexed (giorno 0–30, ora 0–23). Indices outside these
	''' ranges raise an exception from the accessor properties.
	''' </summary>
	Public pFi_Tr(30, 23), pFi_Irr(30, 23) As Single
	''' <summary>
	''' Default lets an instance be indexed directly, so obj(giorno, ora) reads or writes Fi_Tr.
	''' </summary>
	<XmlIgnore()>
	Default Public Property Fi_Tr(giorno As Integer, ora As Integer) As Single
		Get
			Return pFi_Tr(giorno, ora)
		End Get
		Set(value As Single)
			pFi_Tr(giorno, ora) = value
		End Set
	End Property
	Public Property Fi_Irr(giorno As Integer, ora As Integer) As Single
		Get
			Return pFi_Irr(giorno, ora)
		End Get
		Set(value As Single)
			pFi_Irr(giorno, ora) = value
		End Set
	End Property

	' - - - - - - - - - - - - - - - - - - - - - - - - 
	' per l' analisi degli stati termoigrometrici
	' - - - - - - - - - - - - - - - - - - - - - - - - 
	''' <summary>
	''' Vaore calcolato da UTA: pressione di vapore statistica nell'edificio
	''' </summary>
	Property pvs_int As Double
	Property pvs_est As Double

	Property x_i As Double
	''' <summary>
	''' Portata massica specifica di vapore nell'aria ambiente esterno al netto di vapore dovuto all'evaporazione degli ospiti (spazi a similutudine Bar, Ristoranti, Centri Ricreativi, Piscina, etc)
	''' </summary>
	Public px_e_inf(30, 23), px_e_aria(30, 23), pdeltaTeta_inf(30, 23), pdeltaTeta_aria(30, 23), pdeltaX_inf(30, 23), pdeltaX_aria(30, 23) As Single
	Public Property x_e_inf(giorno As Integer, ora As Integer) As Single
		Get
			Return px_e_inf(giorno, ora)
		End Get
		Set(value As Single)
			px_e_inf(giorno, ora) = value
		End Set
	End Property
	Public Property x_e_aria(giorno As Integer, ora As Integer) As Single
		Get
			Return px_e_aria(giorno, ora)
		End Get
		Set(value As Single)
			px_e_aria(giorno, ora) = value
		End Set
	End Property
	Public Property deltaTeta_inf(giorno As Integer, ora As Integer) As Single
		Get
			Return pdeltaTeta_inf(giorno, ora)
		End Get
		Set(value As Single)
			pdeltaTeta_inf(giorno, ora) = value
		End Set
	End Property
	Public Property deltaTeta_aria(giorno As Integer, ora As Integer) As Single
		Get
			Return pdeltaTeta_aria(giorno, ora)
		End Get
		Set(value As Single)
			pdeltaTeta_aria(giorno, ora) = value
		End Set
	End Property
	Public Property deltaX_inf(giorno As Integer, ora As Integer) As Single
		Get
			Return pdeltaX_inf(giorno, ora)
		End Get
		Set(value As Single)
			pdeltaX_inf(giorno, ora) = value
		End Set
	End Property
	Public Property deltaX_aria(giorno As Integer, ora As Integer) As Single
		Get
			Return pdeltaX_aria(giorno, ora)
		End Get
		Set(value As Single)
			pdeltaX_aria(giorno, ora) = value
		End Set
	End Property
	Public pFi_v_sen_inf(30, 23), pFi_v_sen_aria(30, 23), pFi_v_lat_inf(30, 23), pFi_v_lat_aria(30, 23), pFi_v_sen(30, 23), pFi_v_lat(30, 23) As Single
	Public Property Fi_v_sen_inf(giorno As Integer, ora As Integer) As Single
		Get
			Return pFi_v_sen_inf(giorno, ora)
		End Get
		Set(value As Single)
			pFi_v_sen_inf(giorno, ora) = value
		End Set
	End Property
	Public Property Fi_v_lat_inf(giorno As Integer, ora As Integer) As Single
		Get
			Return pFi_v_lat_inf(giorno, ora)
		End Get
		Set(value As Single)
			pFi_v_lat_inf(giorno, ora) = value
		End Set
	End Property
	Public Property Fi_v_sen_aria(giorno As Integer, ora As Integer) As Single
		Get
			Return pFi_v_sen_aria(giorno, ora)
		End Get
		Set(value As Single)
			pFi_v_sen_aria(giorno, ora) = value
		End Set
	End Property
	Public Property Fi_v_lat_aria(giorno As Integer, ora As Integer) As Single
		Get
			Return pFi_v_lat_aria(giorno, ora)
		End Get
		Set(value As Single)
			pFi_v_lat_aria(giorno, ora) = value
		End Set
	End Property
	Public Property Fi_v_sen(giorno As Integer, ora As Integer) As Single
		Get
			Return pFi_v_sen(giorno, ora)
		End Get
		Set(value As Single)
			pFi_v_sen(giorno, ora) = value
		End Set
	End Property
	Public Property Fi_v_lat(giorno As Integer, ora As Integer) As Single
		Get
			Return pFi_v_lat(giorno, ora)
		End Get
		Set(value As Single)
			pFi_v_lat(giorno, ora) = value
		End Set
	End Property
	Public pFi_sen(30, 23), pFi_lat(30, 23), pFi(30, 23) As Single
	Public Property Fi_sen(giorno As Integer, ora As Integer) As Single
		Get
			Return pFi_sen(giorno, ora)
		End Get
		Set(value As Single)
			pFi_sen(giorno, ora) = value
		End Set
	End Property
	Public Property Fi_lat(giorno As Integer, ora As Integer) As Single
		Get
			Return pFi_lat(giorno, ora)
		End Get
		Set(value As Single)
			pFi_lat(giorno, ora) = value
		End Set
	End Property
	Public Property Fi(giorno As Integer, ora As Integer) As Single
		Get
			Return pFi(giorno, ora)
		End Get
		Set(value As Single)
			pFi(giorno, ora) = value
		End Set
	End Property


	''' <summary>
	''' Indice dell'ora o del giorno in cui il valore Fi_sen, Fi_lat, non ha più significatività [Per questa variabile in uscita suddivisa per variabile e giorno per ore nel file: ***Perc_Input_10_9***]
	''' Es.
	''' VariabilePercentile	      U.M.	px	Percorso del file
	''' Fi_Sen                     kW	24	Output\DatiAttivita\***Perc_Input_10_9***
	''' Fi_Sen                     kW	31	Output\DatiAttivita\***Perc_Input_10_9***
	''' --- 
	''' le variabili in uscita suddivisa per variabile e giorno e ora [-1] in questo formato; Es
	''' VariabilePercentile	      U.M.	Percorso del file		T_e_Az_Gg.001.hg
	''' Fi_Sen                     kW   Output\DatiAttivita\Fi_Sen		6813.1
	''' Fi_Sen                     kW   Output\DatiAttivita\Fi_Sen		7011.1
	''' </summary>
	''' <remarks></remarks>
	Property nOra_MAX As Integer
	''' <summary>
	''' Indice dell'ora o del giorno in cui il valore Fi_sen, Fi_lat, non ha più significatività [Per questa variabile in uscita suddivisa per variabile e giorno per ore nel file: ***Perc_Input_10_9***]
	''' Es.
	''' VariabilePercentile	      U.M.	px	Percorso del file
	''' Fi_Sen                     kW	24	Output\DatiAttivita\***Perc_Input_10_9***
	''' Fi_Sen                     kW	31	Output\DatiAttivita\***Perc_Input_10_9***
	''' --- 
	''' le variabili in uscita suddivisa per variabile e giorno e ora [-1] in questo formato; Es
	''' VariabilePercentile	      U.M.	Percorso del file		T_e_Az_Gg.001.hg
	''' Fi_Sen                     kW   Output\DatiAttivita\Fi_Sen		6813.1
	''' Fi_Sen                     kW   Output\DatiAttivita\Fi_Sen		7011.1
	''' </summary>
	''' <remarks></remarks>
	Property nGiorno_MAX As Integer

	Public Sub ReadXml(reader As XmlReader)

		' With On Error Resume Next, a failing statement is skipped and reading goes on with the
		' next one. Values read before the failure are kept, and any fields not yet reached keep
		' their current values.
		On Error Resume Next

		' If the reader is not on this element, nothing is read and the reader does not move.
		If reader.Name = "clLocale_OUTPUT_PRO_C" Then
			reader.ReadStartElement("clLocale_OUTPUT_PRO_C")

			If reader.Name = "PesoPavimento" Then PesoPavimento = Val(reader.ReadElementString("PesoPavimento"))
			' A single fattoreAccumulo_ill value is copied to all 24 hours. Any per-hour "t"
			' elements read later replace the matching hours.
			If reader.Name = "fattoreAccumulo_ill" Then
				Dim V_A As Double = Val(reader.ReadElementString("fattoreAccumulo_ill"))
				For o As Integer = 0 To 23
					fattoreAccumulo_ill(o) = V_A
				Next
			End If
			If reader.Name = "indiceAffollamento" Then indiceAffollamento = Val(reader.ReadElementString("indiceAffollamento"))
			If reader.Name = "coeff_occ_Contemporaneita" Then coeff_occ_Contemporaneita = Val(reader.ReadElementString("coeff_occ_Contemporaneita"))
			If reader.Name = "coeff_occ_OccupazioneBreve" Then coeff_occ_OccupazioneBreve = Val(reader.ReadElementString("coeff_occ_OccupazioneBreve"))
			If reader.Name = "Fi_int_lat_persona" Then Fi_int_lat_persona = Val(reader.ReadElementString("Fi_int_lat_persona"))
			If reader.Name = "Fi_int_sen_persona" Then Fi_int_sen_persona = Val(reader.ReadElementString("Fi_int_sen_persona"))

			If reader.Name = "pvs_int" Then pvs_int = Val(reader.ReadElementString("pvs_int"))
			If reader.Name = "pvs_est" Then pvs_est = Val(reader.ReadElementString("pvs_est"))
			If reader.Name = "x_i" Then x_i = Val(reader.ReadElementString("x_i"))

			' The reader only consumes an element whose name matches the next expected name, so
			' elements must appear in exactly the order WriteXml produces them. An element out of
			' place is left unread, and the checks after it will not match.
			Dim Riferimento As String = ""
			' The "s" marker means day and hour are separated by "_". Older files have no marker and
			' no separator, so there day 1 hour 11 and day 11 hour 1 share a name.
			Dim sep As String = ""
			If reader.Name = "s" Then
				reader.ReadElementString("s")
				sep = "_"
			End If
			For giorno As Integer = 0 To 30
				For ora As Integer = 0 To 23
					Riferimento = giorno.ToString & sep & ora.ToString
					If reader.Name = "a" & Riferimento Then Fi_Tr(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "b" & Riferimento Then Fi_Irr(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "c" & Riferimento Then Fi_v_sen_inf(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "d" & Riferimento Then Fi_v_sen_aria(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "e" & Riferimento Then Fi_v_lat_inf(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "f" & Riferimento Then Fi_v_lat_aria(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "g" & Riferimento Then Fi_v_sen(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "h" & Riferimento Then Fi_v_lat(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "i" & Riferimento Then x_e_inf(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "l" & Riferimento Then x_e_aria(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "m" & Riferimento Then deltaTeta_inf(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "n" & Riferimento Then deltaTeta_aria(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "o" & Riferimento Then deltaX_inf(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "p" & Riferimento Then deltaX_aria(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "q" & Riferimento Then Fi_sen(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "r" & Riferimento Then Fi_lat(giorno, ora) = Val(reader.ReadElementString)
					If reader.Name = "s" & Riferimento Then Fi(giorno, ora) = Val(reader.ReadElementString)
				Next
			Next
			' There are 24 hourly values per profile, named with a letter followed by the hour,
			' for example "u7". They are read in the same order WriteXml writes them.
			For ora As Integer = 0 To 23
				Riferimento = ora.ToString
				If reader.Name = "t" & Riferimento Then fattoreAccumulo_ill(ora) = Val(reader.ReadElementString)
				If reader.Name = "u" & Riferimento Then Fi_int_sen(ora) = Val(reader.ReadElementString)
				If reader.Name = "v" & Riferimento Then Fi_int_lat(ora) = Val(reader.ReadElementString)
				If reader.Name = "w" & Riferimento Then Fi_int_lat_occ(ora) = Val(reader.ReadElementString)
				If reader.Name = "z" & Riferimento Then Fi_int_sen_occ(ora) = Val(reader.ReadElementString)
				If reader.Name = "x" & Riferimento Then Fi_int_sen_macch(ora) = Val(reader.ReadElementString)
				If reader.Name = "y" & Riferimento Then Fi_int_sen_ill(ora) = Val(reader.ReadElementString)
			Next
			' The lists are replaced even when their element is missing, so an old list never
			' survives a read.
			lista_macch = New List(Of clLocale_11300.STRUCT_MACCHINARI)
			If reader.Name = "STRUCT_MACCHINARI" Then
				reader.ReadStartElement("STRUCT_MACCHINARI")
				While reader.Name = "item"
					reader.ReadStartElement("item")

					Dim tMacch As New clLocale_11300.STRUCT_MACCHINARI

					If reader.Name = "Macchina" Then tMacch.Macchina = reader.ReadElementString("Macchina")
					If reader.Name = "Potenza" Then tMacch.Potenza = Val(reader.ReadElementString("Potenza"))
					If reader.Name = "Quantita" Then tMacch.Quantita = Val(reader.ReadElementString("Quantita"))
					' This makes sure Fi_macch has 24 slots before the hourly values are filled
					' in. An hour with no matching element keeps its existing or default value.
					ReDim Preserve tMacch.Fi_macch(23)
					For ora As Integer = 0 To 23
						' The hourly values are 24 sibling elements all named Fi_macch and are
						' consumed in order. If fewer than 24 are present, the remaining hours are
						' left unset.
						If reader.Name = "Fi_macch" Then tMacch.Fi_macch(ora) = Val(reader.ReadElementString("Fi_macch"))
					Next
					lista_macch.Add(tMacch)
					reader.ReadEndElement()
				End While
				' With no items, the writer emits an empty STRUCT_MACCHINARI tag. ReadStartElement
				' consumes that tag whole, so there is no end tag left to read, and this check
				' only reads one when the reader is actually on it.
				If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
			End If
			lista_ill = New List(Of clLocale_11300.STRUCT_ILLUMINAZIONE)
			If reader.Name = "STRUCT_ILLUMINAZIONE" Then
				reader.ReadStartElement("STRUCT_ILLUMINAZIONE")
				While reader.Name = "item"
					reader.ReadStartElement("item")

					Dim tIll As clLocale_11300.STRUCT_ILLUMINAZIONE

					If reader.Name = "Tipologia" Then tIll.Tipologia = Val(reader.ReadElementString("Tipologia"))
					If reader.Name = "Assorbimento" Then tIll.Assorbimento = Val(reader.ReadElementString("Assorbimento"))
					If reader.Name = "Quantita" Then tIll.Quantita = Val(reader.ReadElementString("Quantita"))
					ReDim Preserve tIll.Fi_ill(23)
					For ora As Integer = 0 To 23
						If reader.Name = "Fi_ill" Then tIll.Fi_ill(ora) = Val(reader.ReadElementString("Fi_ill"))
					Next
					lista_ill.Add(tIll)
					reader.ReadEndElement()
				End While
				' Same as for STRUCT_MACCHINARI: an empty list produces an empty tag that has no
				' end tag.
				If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
			End If

			If reader.Name = "nOra_MAX" Then nOra_MAX = Val(reader.ReadElementString("nOra_MAX"))
			If reader.Name = "nGiorno_MAX" Then nGiorno_MAX = Val(reader.ReadElementString("nGiorno_MAX"))

			' This closes clLocale_OUTPUT_PRO_C, so the reads above must leave the reader on its
			' end tag.
			reader.ReadEndElement()
		End If

	End Sub

	Public Sub WriteXml(writer As XmlWriter)

		On Error Resume Next

		' WriteXml writes its own wrapper element, which ReadXml expects to be positioned on.
		writer.WriteStartElement("clLocale_OUTPUT_PRO_C")

		' Values equal to 0 are not written, except the two coeff_occ coefficients, which default
		' to 1 and are always written. On reading, a missing element leaves the field as it
		' is, so a saved 0 comes back as whatever the object already holds.
		If PesoPavimento <> 0 Then writer.WriteElementString("PesoPavimento", Str(PesoPavimento))
		If indiceAffollamento <> 0 Then writer.WriteElementString("indiceAffollamento", Str(indiceAffollamento))
		writer.WriteElementString("coeff_occ_Contemporaneita", Str(coeff_occ_Contemporaneita))
		writer.WriteElementString("coeff_occ_OccupazioneBreve", Str(coeff_occ_OccupazioneBreve))
		If Fi_int_lat_persona <> 0 Then writer.WriteElementString("Fi_int_lat_persona", Str(Fi_int_lat_persona))
		If Fi_int_sen_persona <> 0 Then writer.WriteElementString("Fi_int_sen_persona", Str(Fi_int_sen_persona))


		If pvs_int <> 0 Then writer.WriteElementString("pvs_int", Str(pvs_int))
		If pvs_est <> 0 Then writer.WriteElementString("pvs_est", Str(pvs_est))
		If x_i <> 0 Then writer.WriteElementString("x_i", Str(x_i))

		Dim Riferimento As String = ""
		' The marker tells ReadXml that day and hour are separated by "_".
		writer.WriteElementString("s", "0")
		For giorno As Integer = 0 To 30
			For ora As Integer = 0 To 23
				' The name is a letter, then the day, "_" and the hour. For example, day 3, hour
				' 12 gives "3_12", and Fi_Tr is then written as "a3_12". ReadXml builds the same
				' names in the same order.
				Riferimento = giorno.ToString & "_" & ora.ToString
				' Str always uses a period as the decimal separator, whatever the culture, and
				' puts a leading space before non-negative numbers. Val accepts both, so written
				' values read back regardless of regional settings.
				If Fi_Tr(giorno, ora) <> 0 Then writer.WriteElementString("a" & Riferimento, Str(Fi_Tr(giorno, ora)))
				If Fi_Irr(giorno, ora) <> 0 Then writer.WriteElementString("b" & Riferimento, Str(Fi_Irr(giorno, ora)))
				If Fi_v_sen_inf(giorno, ora) <> 0 Then writer.WriteElementString("c" & Riferimento, Str(Fi_v_sen_inf(giorno, ora)))
				If Fi_v_sen_aria(giorno, ora) <> 0 Then writer.WriteElementString("d" & Riferimento, Str(Fi_v_sen_aria(giorno, ora)))
				If Fi_v_lat_inf(giorno, ora) <> 0 Then writer.WriteElementString("e" & Riferimento, Str(Fi_v_lat_inf(giorno, ora)))
				If Fi_v_lat_aria(giorno, ora) <> 0 Then writer.WriteElementString("f" & Riferimento, Str(Fi_v_lat_aria(giorno, ora)))
				If Fi_v_sen(giorno, ora) <> 0 Then writer.WriteElementString("g" & Riferimento, Str(Fi_v_sen(giorno, ora)))
				If Fi_v_lat(giorno, ora) <> 0 Then writer.WriteElementString("h" & Riferimento, Str(Fi_v_lat(giorno, ora)))
				If x_e_inf(giorno, ora) <> 0 Then writer.WriteElementString("i" & Riferimento, Str(x_e_inf(giorno, ora)))
				If x_e_aria(giorno, ora) <> 0 Then writer.WriteElementString("l" & Riferimento, Str(x_e_aria(giorno, ora)))
				If deltaTeta_inf(giorno, ora) <> 0 Then writer.WriteElementString("m" & Riferimento, Str(deltaTeta_inf(giorno, ora)))
				If deltaTeta_aria(giorno, ora) <> 0 Then writer.WriteElementString("n" & Riferimento, Str(deltaTeta_aria(giorno, ora)))
				If deltaX_inf(giorno, ora) <> 0 Then writer.WriteElementString("o" & Riferimento, Str(deltaX_inf(giorno, ora)))
				If deltaX_aria(giorno, ora) <> 0 Then writer.WriteElementString("p" & Riferimento, Str(deltaX_aria(giorno, ora)))
				If Fi_sen(giorno, ora) <> 0 Then writer.WriteElementString("q" & Riferimento, Str(Fi_sen(giorno, ora)))
				If Fi_lat(giorno, ora) <> 0 Then writer.WriteElementString("r" & Riferimento, Str(Fi_lat(giorno, ora)))
				If Fi(giorno, ora) <> 0 Then writer.WriteElementString("s" & Riferimento, Str(Fi(giorno, ora)))
			Next
		Next
		For ora As Integer = 0 To 23
			Riferimento = ora.ToString
			If fattoreAccumulo_ill(ora) <> 0 Then writer.WriteElementString("t" & Riferimento, Str(fattoreAccumulo_ill(ora)))
			If Fi_int_sen(ora) <> 0 Then writer.WriteElementString("u" & Riferimento, Str(Fi_int_sen(ora)))
			If Fi_int_lat(ora) <> 0 Then writer.WriteElementString("v" & Riferimento, Str(Fi_int_lat(ora)))
			If Fi_int_lat_occ(ora) <> 0 Then writer.WriteElementString("w" & Riferimento, Str(Fi_int_lat_occ(ora)))
			If Fi_int_sen_occ(ora) <> 0 Then writer.WriteElementString("z" & Riferimento, Str(Fi_int_sen_occ(ora)))
			If Fi_int_sen_macch(ora) <> 0 Then writer.WriteElementString("x" & Riferimento, Str(Fi_int_sen_macch(ora)))
			If Fi_int_sen_ill(ora) <> 0 Then writer.WriteElementString("y" & Riferimento, Str(Fi_int_sen_ill(ora)))
		Next
		' The list elements are always written, even when empty, unlike the scalar values above.
		writer.WriteStartElement("STRUCT_MACCHINARI")
		For Each MACCH As clLocale_11300.STRUCT_MACCHINARI In lista_macch
			writer.WriteStartElement("item")

			' Macchina is written as plain text rather than through Str, and it is read back the
			' same way, without Val.
			writer.WriteElementString("Macchina", MACCH.Macchina)
			writer.WriteElementString("Potenza", Str(MACCH.Potenza))
			writer.WriteElementString("Quantita", Str(MACCH.Quantita))
			For ora As Integer = 0 To 23
				writer.WriteElementString("Fi_macch", Str(MACCH.Fi_macch(ora)))
			Next

			writer.WriteEndElement()
		Next
		writer.WriteEndElement()
		writer.WriteStartElement("STRUCT_ILLUMINAZIONE")
		For Each ILLUMINAZIONE As clLocale_11300.STRUCT_ILLUMINAZIONE In lista_ill
			writer.WriteStartElement("item")

			writer.WriteElementString("Tipologia", Str(ILLUMINAZIONE.Tipologia))
			writer.WriteElementString("Assorbimento", Str(ILLUMINAZIONE.Assorbimento))
			writer.WriteElementString("Quantita", Str(ILLUMINAZIONE.Quantita))
			For ora As Integer = 0 To 23
				writer.WriteElementString("Fi_ill", Str(ILLUMINAZIONE.Fi_ill(ora)))
			Next

			writer.WriteEndElement()
		Next
		writer.WriteEndElement()
		' These two are written even when 0, so they always come back with their saved value.
		writer.WriteElementString("nOra_MAX", Str(nOra_MAX))
		writer.WriteElementString("nGiorno_MAX", Str(nGiorno_MAX))

		writer.WriteEndElement()
	End Sub
End Class
End Namespace
