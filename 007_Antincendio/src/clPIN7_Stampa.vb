' Fills in the fields of the voltura PDF form template with data from the practice's PIN 7 archive
' record. The constructor hands the template file name to clStampaPDFBase, and the overridden
' Stampa computes the text for one loaded form field per call. Each call reads the current
' PIN7_Voltura record and matches the field's name against a fixed list of names, ignoring case.
' It then writes the chosen text back through SettaValore, and a field whose name matches nothing
' receives an empty string.
Imports Antincendio.PIN.Stampa
Imports Antincendio.PIN
Imports BRALEREX_OSPFER.Pratiche
Imports Antincendio.Ospedaliera
Imports Antincendio.Stabile
Imports Archivi
Imports Syncfusion.Pdf.Parsing

Public Class clPIN7_Stampa
    Inherits clStampaPDFBase

    ''' <summary>
    ''' Ties this printer to the PIN_7_2018Voltura.pdf template. The True flag is passed to the base
    ''' constructor unchanged.
    ''' </summary>
    Sub New()
        MyBase.New("PIN_7_2018Voltura.pdf", True)
    End Sub

    'Inserire qui il codice specifico per ciascuna stampa
    'che decide il valore finale va inserito in ogni campo trovato
    'all'interno dello specifico file PDF
    Protected Overrides Sub Stampa(fkv As KeyValuePair(Of String, PdfLoadedField))

        ' The record is read again from clPratica.ArchivioPIN on every field call, so every field
        ' shows what PIN7_Voltura holds at the moment that field is printed.
        Dim p = clPratica.ArchivioPIN.PIN7_Voltura
        With fkv.Value
            ' Starting from String.Empty means a field name that no branch matches is still
            ' written, with empty text.
            Dim v As String = String.Empty
            ' Both the field name and each literal are upper-cased before comparing, so template
            ' fields named nprotocollo or NPROTOCOLLO land in the same branch. ToUpper follows the
            ' current culture.
            Dim k = .Name.ToUpper
            If (k = "NProtocollo".ToUpper) Then
                v = p.NProtocollo
            ElseIf (k = "provinciaVVF".ToUpper) Then
                v = p.ProvinciaVVF
            ElseIf (k = "Sottoscritto_Cognome".ToUpper) Then
                v = p.Sottoscritto_Cognome
            ElseIf (k = "Sottoscritto_Nome".ToUpper) Then
                v = p.Sottoscritto_Nome
            ElseIf (k = "Sottoscritto_indirizzo".ToUpper) Then
                v = p.Sottoscritto_indirizzo
            ElseIf (k = "Sottoscritto_civico".ToUpper) Then
                v = p.Sottoscritto_civico
            ElseIf (k = "Sottoscritto_CAP".ToUpper) Then
                v = p.Sottoscritto_CAP
            ElseIf (k = "Sottoscritto_comune".ToUpper) Then
                v = p.Sottoscritto_comune
            ElseIf (k = "Sottoscritto_provincia".ToUpper) Then
                v = p.Sottoscritto_provincia
            ElseIf (k = "Sottoscritto_telefono".ToUpper) Then
                v = p.Sottoscritto_telefono
            ElseIf (k = "Sottoscritto_CF".ToUpper) Then
                v = p.Sottoscritto_CF
            ElseIf (k = "Sottoscritto_CF_1".ToUpper) Then
                ' Boxes Sottoscritto_CF_1 to Sottoscritto_CF_16 each take one character of
                ' Sottoscritto_CF at the zero-based index equal to the box number minus one. For
                ' example, Sottoscritto_CF_3 asks for index 2, the third character. The whole code
                ' also goes, unsplit, to the single Sottoscritto_CF field above.
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 0)
            ElseIf (k = "Sottoscritto_CF_2".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 1)
            ElseIf (k = "Sottoscritto_CF_3".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 2)
            ElseIf (k = "Sottoscritto_CF_4".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 3)
            ElseIf (k = "Sottoscritto_CF_5".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 4)
            ElseIf (k = "Sottoscritto_CF_6".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 5)
            ElseIf (k = "Sottoscritto_CF_7".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 6)
            ElseIf (k = "Sottoscritto_CF_8".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 7)
            ElseIf (k = "Sottoscritto_CF_9".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 8)
            ElseIf (k = "Sottoscritto_CF_10".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 9)
            ElseIf (k = "Sottoscritto_CF_11".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 10)
            ElseIf (k = "Sottoscritto_CF_12".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 11)
            ElseIf (k = "Sottoscritto_CF_13".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 12)
            ElseIf (k = "Sottoscritto_CF_14".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 13)
            ElseIf (k = "Sottoscritto_CF_15".ToUpper) Then
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 14)
            ElseIf (k = "Sottoscritto_CF_16".ToUpper) Then
                ' The last box asks for index 15, so the sixteen boxes cover characters 0 to 15 of
                ' the code.
                v = dammiCarattereAllaPosizione(p.Sottoscritto_CF, 15)


            ElseIf (k = "Sottoscritto_qualifica".ToUpper) Then
                v = p.Sottoscritto_qualifica
            ElseIf (k = "Impresa_RagioneSociale".ToUpper) Then
                v = p.Impresa_RagioneSociale
            ElseIf (k = "Impresa_Indirizzo".ToUpper) Then
                v = p.Impresa_Indirizzo
            ElseIf (k = "Impresa_Civico".ToUpper) Then
                v = p.Impresa_Civico
            ElseIf (k = "Impresa_CAP".ToUpper) Then
                v = p.Impresa_CAP
            ElseIf (k = "Impresa_Comune".ToUpper) Then
                v = p.Impresa_Comune
            ElseIf (k = "Impresa_Provincia".ToUpper) Then
                v = p.Impresa_Provincia
            ElseIf (k = "Impresa_Telefono".ToUpper) Then
                v = p.Impresa_Telefono
            ElseIf (k = "Impresa_mail".ToUpper) Then
                v = p.Impresa_mail
            ElseIf (k = "Impresa_PEC".ToUpper) Then
                v = p.Impresa_PEC
            ElseIf (k = "Titolo_subentro".ToUpper) Then
                v = p.Titolo_subentro
            ElseIf (k = "Attivita".ToUpper) Then
                v = p.Attivita
            ElseIf (k = "Attivita_Indirizzo".ToUpper) Then
                v = p.Attivita_Indirizzo
            ElseIf (k = "Attivita_Civico".ToUpper) Then
                v = p.Attivita_Civico
            ElseIf (k = "Attivita_CAP".ToUpper) Then
                v = p.Attivita_CAP
            ElseIf (k = "Attivita_Comune".ToUpper) Then
                v = p.Attivita_Comune
            ElseIf (k = "Attivita_Provincia".ToUpper) Then
                v = p.Attivita_Provincia
            ElseIf (k = "Attivita_telefono".ToUpper) Then
                v = p.Attivita_telefono
            ElseIf (k = "Pratica_VVF".ToUpper) Then
                v = p.Pratica_VVF
            ElseIf (k = "Attivita1_Categoria".ToUpper) Then
                ' Each numbered category field reads the property with the same number, from 1 to
                ' 8, with no shifting between slots.
                v = p.Attivita1_Categoria
            ElseIf (k = "Attivita2_Categoria".ToUpper) Then
                v = p.Attivita2_Categoria
            ElseIf (k = "Attivita3_Categoria".ToUpper) Then
                v = p.Attivita3_Categoria
            ElseIf (k = "Attivita4_Categoria".ToUpper) Then
                v = p.Attivita4_Categoria
            ElseIf (k = "Attivita5_Categoria".ToUpper) Then
                v = p.Attivita5_Categoria
            ElseIf (k = "Attivita6_Categoria".ToUpper) Then
                v = p.Attivita6_Categoria
            ElseIf (k = "Attivita7_Categoria".ToUpper) Then
                v = p.Attivita7_Categoria
            ElseIf (k = "Attivita8_Categoria".ToUpper) Then
                v = p.Attivita8_Categoria
            ElseIf (k = "Sottoscritto_Nominativo".ToUpper) Then
                v = p.Sottoscritto_Nominativo
            ElseIf (k = "Data_Voltura".ToUpper) Then
                ' Date.MinValue is treated as the unset marker and prints as a blank field. Any
                ' other value is formatted with ToShortDateString in the current culture, for
                ' example day/month/year under an Italian culture. The value comes from
                ' Data_valutazione.
                v = If(p.Data_valutazione = Date.MinValue, String.Empty, p.Data_valutazione.ToShortDateString)
            End If

            ' This call sits after the whole If chain, so it runs once for every field, whether
            ' matched or not, with the value chosen above.
            SettaValore(fkv.Value, v)
        End With

    End Sub

End Class
