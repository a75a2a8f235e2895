''' <summary>
''' Fills the form fields of a PDF template for a periodic renewal with values from one shared
''' record. The constructor hands the template's file name to the base class. Stampa receives one
''' field at a time as a name/field pair, picks the record's value that matches the field's name,
''' and passes the result to SettaValore. Every value is read from
''' clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO when each field is handled, so that record has to
''' hold the wanted data before filling starts.
''' </summary>
Public Class clPIN3_Stampa
	Inherits clStampaPDFBase

	Sub New()
		' The template is chosen only by this file name, so renaming the PDF means changing this
		' string too.
		MyBase.new("PIN_3_2018_Rinnovo_periodico.pdf")
	End Sub

	''' <summary>
	''' Handles a single field, so the base class decides which fields get filled and in what order.
	''' </summary>
	Protected Overrides Sub Stampa(fkv As KeyValuePair(Of String, Syncfusion.Pdf.Parsing.PdfLoadedField))
		' Fetched again on every call, so each field reflects the record as it is at that moment,
		' not as it was when the object was built.
		Dim pin As clPIN3 = clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO

		With fkv.Value
			' The name comes from the PdfLoadedField itself, not from the pair's key.
			Dim Nome As String = .Name
			' Starts empty so that a name matching no case still ends up with an empty string.
			Dim Valore As String = String.Empty
			' Both sides are uppercased, so matching ignores case: a field named "nprotocollo"
			' still matches "NProtocollo". The literals are the PDF's field names and must match
			' them letter for letter apart from case.
			Select Case Nome.ToUpper

				Case "NProtocollo".ToUpper : Valore = pin.NProtocollo
				Case "provinciaVVF".ToUpper : Valore = pin.ProvinciaVVF
				Case "Sottoscritto_Cognome".ToUpper : Valore = pin.Sottoscritto_Cognome
				Case "Sottoscritto_Nome".ToUpper : Valore = pin.Sottoscritto_Nome
				Case "Sottoscritto_indirizzo".ToUpper : Valore = pin.Sottoscritto_indirizzo
				Case "Sottoscritto_civico".ToUpper : Valore = pin.Sottoscritto_civico
				Case "Sottoscritto_CAP".ToUpper : Valore = pin.Sottoscritto_CAP
				Case "Sottoscritto_comune".ToUpper : Valore = pin.Sottoscritto_comune
				Case "Sottoscritto_provincia".ToUpper : Valore = pin.Sottoscritto_provincia
				Case "Sottoscritto_telefono".ToUpper : Valore = pin.Sottoscritto_telefono
				Case "Sottoscritto_CF".ToUpper : Valore = pin.Sottoscritto_CF
				' The tax code is split over sixteen one-character boxes. The box number is
				' one-based while the position is zero-based, so Sottoscritto_CF_1 gets character
				' 0 and Sottoscritto_CF_16 gets character 15. What happens when the code is
				' shorter depends on dammiCarattereAllaPosizione.
				Case "Sottoscritto_CF_1".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 0)
				Case "Sottoscritto_CF_2".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 1)
				Case "Sottoscritto_CF_3".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 2)
				Case "Sottoscritto_CF_4".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 3)
				Case "Sottoscritto_CF_5".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 4)
				Case "Sottoscritto_CF_6".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 5)
				Case "Sottoscritto_CF_7".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 6)
				Case "Sottoscritto_CF_8".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 7)
				Case "Sottoscritto_CF_9".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 8)
				Case "Sottoscritto_CF_10".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 9)
				Case "Sottoscritto_CF_11".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 10)
				Case "Sottoscritto_CF_12".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 11)
				Case "Sottoscritto_CF_13".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 12)
				Case "Sottoscritto_CF_14".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 13)
				Case "Sottoscritto_CF_15".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 14)
				Case "Sottoscritto_CF_16".ToUpper : Valore = dammiCarattereAllaPosizione(pin.Sottoscritto_CF, 15)

				Case "Sottoscritto_qualifica".ToUpper : Valore = pin.Sottoscritto_qualifica
				Case "Impresa_RagioneSociale".ToUpper : Valore = pin.Impresa_RagioneSociale
				Case "Impresa_Indirizzo".ToUpper : Valore = pin.Impresa_Indirizzo
				Case "Impresa_Civico".ToUpper : Valore = pin.Impresa_Civico
				Case "Impresa_CAP".ToUpper : Valore = pin.Impresa_CAP
				Case "Impresa_Comune".ToUpper : Valore = pin.Impresa_Comune
				Case "Impresa_Provincia".ToUpper : Valore = pin.Impresa_Provincia
				Case "Impresa_Telefono".ToUpper : Valore = pin.Impresa_Telefono
				Case "Impresa_mail".ToUpper : Valore = pin.Impresa_mail
				Case "Impresa_PEC".ToUpper : Valore = pin.Impresa_PEC
				' Date.MinValue marks a date that was never set and prints as blank. Any other
				' date is written with ToShortDateString, so its format follows the current
				' culture.
				Case "Data_presentazione".ToUpper : Valore = If(pin.Data_presentazione = Date.MinValue, String.Empty, pin.Data_presentazione.ToShortDateString)
				Case "Data2_presentazione".ToUpper : Valore = If(pin.Data2_presentazione = Date.MinValue, String.Empty, pin.Data2_presentazione.ToShortDateString)
				Case "Data3_presentazione".ToUpper : Valore = If(pin.Data3_presentazione = Date.MinValue, String.Empty, pin.Data3_presentazione.ToShortDateString)
				Case "Data4_presentazione".ToUpper : Valore = If(pin.Data4_presentazione = Date.MinValue, String.Empty, pin.Data4_presentazione.ToShortDateString)
				Case "Attivita".ToUpper : Valore = pin.Attivita
				Case "Attivita_Indirizzo".ToUpper : Valore = pin.Attivita_Indirizzo
            Case "Attivita_Civico".ToUpper : Valore = pin.Attivita_Civico
            Case "Attivita_CAP".ToUpper : Valore = pin.Attivita_CAP
            Case "Attivita_Comune".ToUpper : Valore = pin.Attivita_Comune
            Case "Attivita_Provincia".ToUpper : Valore = pin.Attivita_Provincia
            Case "Attivita_telefono".ToUpper : Valore = pin.Attivita_telefono
            Case "Classe_categoria".ToUpper : Valore = pin.Classe_categoria
            Case "Sotto1".ToUpper : Valore = pin.Sotto1
            Case "Sotto2".ToUpper : Valore = pin.Sotto2
            Case "Sotto3".ToUpper : Valore = pin.Sotto3
            Case "Sotto4".ToUpper : Valore = pin.Sotto4
            Case "Sotto5".ToUpper : Valore = pin.Sotto5
            Case "Sotto6".ToUpper : Valore = pin.Sotto6
            Case "Sotto7".ToUpper : Valore = pin.Sotto7
            Case "Sotto8".ToUpper : Valore = pin.Sotto8
            Case "Allega_asseverazione".ToUpper : Valore = pin.Allega_asseverazione
            Case "NOAllega_asseverazione".ToUpper : Valore = pin.NOAllega_asseverazione
            Case "Allega_documentazione".ToUpper : Valore = pin.Allega_documentazione
            Case "Numero_documenti_1".ToUpper : Valore = pin.Numero_documenti_1
            Case "Numero_documenti2".ToUpper : Valore = pin.Numero_documenti2
            Case "Versamento".ToUpper : Valore = pin.Versamento
            ' The same MinValue-to-blank rule applies to the payment date.
            Case "Data_Versamento".ToUpper : Valore = If(pin.Data_Versamento = Date.MinValue, String.Empty, pin.Data_Versamento.ToShortDateString)
            Case "Tesoreria_Versamento".ToUpper : Valore = pin.Tesoreria_Versamento
            Case "Totale_Versamento".ToUpper : Valore = pin.Totale_Versamento
            ' The field names are not uniform. Nattivita_1, Nattivita_2 and Nattivita_8 have an
            ' underscore, while Nattivita3 to Nattivita7 do not. All of them read the underscored
            ' properties, for example "Nattivita3" reads pin.Nattivita_3.
            Case "Nattivita_1".ToUpper : Valore = pin.Nattivita_1
            Case "Euro_attivita".ToUpper : Valore = pin.Euro_attivita
            Case "Nattivita_2".ToUpper : Valore = pin.Nattivita_2
            Case "Euro2_attivita".ToUpper : Valore = pin.Euro2_attivita
            Case "Nattivita3".ToUpper : Valore = pin.Nattivita_3
            Case "Euro3_attivita".ToUpper : Valore = pin.Euro3_attivita
            Case "Nattivita4".ToUpper : Valore = pin.Nattivita_4
            Case "Euro4_attivita".ToUpper : Valore = pin.Euro4_attivita
            Case "Nattivita5".ToUpper : Valore = pin.Nattivita_5
            Case "Euro5_attivita".ToUpper : Valore = pin.Euro5_attivita
            Case "Nattivita6".ToUpper : Valore = pin.Nattivita_6
            Case "Euro6_attivita".ToUpper : Valore = pin.Euro6_attivita
            Case "Nattivita7".ToUpper : Valore = pin.Nattivita_7
            Case "Euro7_attivita".ToUpper : Valore = pin.Euro7_attivita
            Case "Nattivita_8".ToUpper : Valore = pin.Nattivita_8
            Case "Euro8_attivita".ToUpper : Valore = pin.Euro8_attivita
            Case "Diverso_Cognome".ToUpper : Valore = pin.Diverso_Cognome
            Case "Diverso_Nome".ToUpper : Valore = pin.Diverso_Nome
            Case "Diverso_Indirizzo".ToUpper : Valore = pin.Diverso_Indirizzo
            Case "Diverso_civico".ToUpper : Valore = pin.Diverso_civico
            Case "Diverso_CAP".ToUpper : Valore = pin.Diverso_CAP
            Case "Diverso_comune".ToUpper : Valore = pin.Diverso_comune
            Case "Diverso_provincia".ToUpper : Valore = pin.Diverso_provincia
            Case "Diverso_telefono".ToUpper : Valore = pin.Diverso_telefono
            Case "Diverso_mail".ToUpper : Valore = pin.Diverso_mail
            Case "Diverso_PEC".ToUpper : Valore = pin.Diverso_PEC
            ' The renewal date follows the MinValue-to-blank rule.
            Case "Data_Rinnovo".ToUpper : Valore = If(pin.Data_Rinnovo = Date.MinValue, String.Empty, pin.Data_Rinnovo.ToShortDateString)
            Case "Delegato_Titolo".ToUpper : Valore = pin.Delegato_Titolo
            Case "Delegato_Cognome".ToUpper : Valore = pin.Delegato_Cognome
            Case "Delegato_nome".ToUpper : Valore = pin.Delegato_nome
            Case "Delegato_indirizzo".ToUpper : Valore = pin.Delegato_indirizzo
            Case "Delegato_civico".ToUpper : Valore = pin.Delegato_civico
            Case "Delegato_CAP".ToUpper : Valore = pin.Delegato_CAP
            Case "Delegato_comune".ToUpper : Valore = pin.Delegato_comune
            Case "Delegato_provincia".ToUpper : Valore = pin.Delegato_provincia
            Case "Delegato_telefono".ToUpper : Valore = pin.Delegato_telefono
            ' The PDF field is Delegato_Data, but the value comes from pin.Data_delega. It follows
            ' the same MinValue-to-blank rule.
            Case "Delegato_Data".ToUpper : Valore = If(pin.Data_delega = Date.MinValue, String.Empty, pin.Data_delega.ToShortDateString)
            ' Unknown field names take no value here and keep the empty string set above.
            Case Else
            End Select
			' Runs for every field, including ones no case matched. Those receive an empty string
			' instead of being skipped.
			SettaValore(fkv.Value, Valore)
		End With
	End Sub
End Class
