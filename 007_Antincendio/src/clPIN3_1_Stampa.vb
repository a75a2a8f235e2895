' Fills a PDF form template for a fire-safety renewal sworn statement with data from the record
' held in clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO. The constructor hands the template
' file name to clStampaPDFBase. The Stampa override receives one loaded form field at a time,
' picks the record member that matches the field's name, and writes the resulting text back
' through SettaValore.
Imports Syncfusion.Pdf.Parsing

Public Class clPIN3_1_Stampa
	Inherits clStampaPDFBase
	Public Sub New()
		' The template name and the True flag are passed unchanged to the base class, which alone
		' decides how they are used.
		MyBase.New("PIN_31_2014_ASSEVERAZIONE_RINNOVO.pdf", True)
	End Sub

	''' <summary>
	''' Matching ignores case because both the field name and each Case literal are upper-cased, so
	''' a field named "controllo FUMO" still hits the "Controllo fumo" branch.
	''' </summary>
	Protected Overrides Sub Stampa(fkv As System.Collections.Generic.KeyValuePair(Of String, PdfLoadedField))
		' The record is read again on every call, so each field reflects the archive's state at
		' the moment that field is filled.
		Dim Rec As clPIN3_1 = clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO
		Dim f As PdfLoadedField = fkv.Value
		Dim Fnome As String = f.Name
		Dim Testo As String = String.Empty
		Select Case Fnome.ToUpper
			Case "NProtocollo".ToUpper : Testo = Rec.NProtocollo
			Case "provinciaVVF".ToUpper : Testo = Rec.ProvinciaVVF
			Case "Progettista_Titolo".ToUpper : Testo = Rec.Progettista_Titolo
			Case "Progettista_Cognome".ToUpper : Testo = Rec.Progettista_Cognome
			Case "Progettista_Nome".ToUpper : Testo = Rec.Progettista_Nome
			Case "Progettista_Albo".ToUpper : Testo = Rec.Progettista_Albo
			Case "Progettista_Ordine".ToUpper : Testo = Rec.Progettista_Ordine
			Case "Progettista_numero".ToUpper : Testo = Rec.Progettista_numero
			Case "Progettista_codiceMI".ToUpper : Testo = Rec.Progettista_codiceMI
			Case "Progettista_indirizzoUfficio".ToUpper : Testo = Rec.Progettista_indirizzoUfficio
			Case "Progettista_civicoUfficio".ToUpper : Testo = Rec.Progettista_civicoUfficio
			Case "Progettista_CAPUfficio".ToUpper : Testo = Rec.Progettista_CAPUfficio
			Case "Progettista_comuneUfficio".ToUpper : Testo = Rec.Progettista_comuneUfficio
			Case "Progettista_provinciaUfficio".ToUpper : Testo = Rec.Progettista_provinciaUfficio
			Case "Progettista_telefonoUfficio".ToUpper : Testo = Rec.Progettista_telefonoUfficio
			Case "Attivita".ToUpper : Testo = Rec.Attivita
			Case "Attivita_Indirizzo".ToUpper : Testo = Rec.Attivita_Indirizzo
			Case "Attivita_Civico".ToUpper : Testo = Rec.Attivita_Civico
			Case "Attivita_CAP".ToUpper : Testo = Rec.Attivita_CAP
			Case "Attivita_Comune".ToUpper : Testo = Rec.Attivita_Comune
			Case "Attivita_Provincia".ToUpper : Testo = Rec.Attivita_Provincia
			Case "Attivita_telefono".ToUpper : Testo = Rec.Attivita_telefono
			' ToShortDateString follows the current culture, and a Date never set (01/01/0001)
			' prints blank.
			Case "Data_PresSCIA".ToUpper : Testo = If(Rec.Data_PresSCIA = Date.MinValue, String.Empty, Rec.Data_PresSCIA.ToShortDateString)
			Case "Firma_Respattivita".ToUpper : Testo = Rec.Firma_Respattivita
			Case "Data2_PresSCIA".ToUpper : Testo = If(Rec.Data2_PresSCIA = Date.MinValue, String.Empty, Rec.Data2_PresSCIA.ToShortDateString)
			Case "Firma2_Respattivita".ToUpper : Testo = Rec.Firma2_Respattivita
			Case "Data_Sopralluogo".ToUpper : Testo = If(Rec.Data_Sopralluogo = Date.MinValue, String.Empty, Rec.Data_Sopralluogo.ToShortDateString)
			' These members go through CStr, so the printed text is whatever CStr produces for
			' each member's type, not a ticked or unticked box value chosen here.
			Case "Estinzione".ToUpper : Testo = CStr(Rec.Estinzione)
			Case "Estinzione_controllo".ToUpper : Testo = Rec.Estinzione_controllo
			Case "Controllo fumo".ToUpper : Testo = CStr(Rec.ControlloFumo)
			Case "Descrizione_Controllo_fumo".ToUpper : Testo = Rec.Descrizione_Controllo_fumo
			Case "Rivelazione_fumo".ToUpper : Testo = CStr(Rec.Rivelazione_fumo)
			Case "Descrizione_Rivelazione_fumo".ToUpper : Testo = Rec.Descrizione_Rivelazione_fumo
			Case "Segnalazione_allarme".ToUpper : Testo = CStr(Rec.Segnalazione_allarme)
			Case "Descrizione_Segnalazione_antincendio".ToUpper : Testo = Rec.Descrizione_Segnalazione_antincendio
			Case "Altro_impianto".ToUpper : Testo = CStr(Rec.Altro_impianto)
			Case "Descrizione_Altro".ToUpper : Testo = Rec.Descrizione_Altro
			Case "Prod1".ToUpper : Testo = CStr(Rec.Prod1)
			Case "Prodotti1".ToUpper : Testo = Rec.Prodotti1
			Case "Prod2".ToUpper : Testo = CStr(Rec.Prod2)
			Case "Prodotti2".ToUpper : Testo = Rec.Prodotti2
			Case "Prod3".ToUpper : Testo = CStr(Rec.Prod3)
			Case "Prodotti3".ToUpper : Testo = Rec.Prodotti3
			Case "Prod4".ToUpper : Testo = CStr(Rec.Prod4)
			Case "Prodotti4".ToUpper : Testo = Rec.Prodotti4
			' The blank-for-MinValue rule applies here as well, so an unset assertion date leaves
			' the field empty.
			Case "Data_asseverazione_31".ToUpper : Testo = If(Rec.Data_asseverazione_31 = Date.MinValue, String.Empty, Rec.Data_asseverazione_31.ToShortDateString)

		End Select
		' A field name that matches no Case keeps Testo empty, so SettaValore still runs for it
		' and writes empty text.
		SettaValore(f, Testo)
	End Sub

End Class
