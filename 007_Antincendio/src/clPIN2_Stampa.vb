' Fills the form fields of the PIN_2_2018_SCIA.pdf template with data from the PIN2_SCIA record
' held by clPratica.ArchivioPIN. The class inherits from clStampaPDFBase: its constructor passes
' the template file name and a flag, and it overrides Stampa, which receives one loaded PDF form
' field at a time as a key/value pair. Stampa matches the field's name to a property of the
' record, ignoring case, turns that property into text, and hands the field and the text to
' SettaValore. Dates left at Date.MinValue become empty text, and the sixteen Sottoscritto_CF_n
' boxes each get dammiCarattereAllaPosizione applied to the same code at a different position.
Imports Syncfusion.Pdf.Parsing

''' <summary>
''' The class keeps no state of its own: all data comes from the record in clPratica.ArchivioPIN,
''' and the PDF handling comes from clStampaPDFBase.
''' </summary>
Public Class clPIN2_Stampa
    Inherits clStampaPDFBase

    Sub New()
        ' The field names matched in Stampa belong to this template. With a different file, names
        ' would stop matching and the fields would receive empty text. The meaning of the second
        ' argument is defined by clStampaPDFBase.
        MyBase.New("PIN_2_2018_SCIA.pdf", True)
    End Sub

    ''' <summary>
    ''' Only the Value of the pair is used. The Key is ignored, and the match is made on the
    ''' PdfLoadedField's own Name. Every path through the method ends in exactly one SettaValore
    ''' call.
    ''' </summary>
    Protected Overrides Sub Stampa(fkv As KeyValuePair(Of String, PdfLoadedField))
        ' The record is read from clPratica.ArchivioPIN on every call instead of being kept in the
        ' class, so each field shows whatever the record holds at the moment Stampa runs.
        Dim PIN2 = clPratica.ArchivioPIN.PIN2_SCIA
        With fkv.Value
            ' Because testo starts empty, a field whose name matches no Case still reaches
            ' SettaValore, with an empty string.
            Dim testo As String = String.Empty

            ' Both the field name and each literal are upper-cased, so the match ignores case. A
            ' field named "nprotocollo", "NProtocollo" or "NPROTOCOLLO" all hit the same case.
            Select Case .Name.ToUpper
                Case "NProtocollo".ToUpper
                    testo = PIN2.NProtocollo
                Case "provinciaVVF".ToUpper
                    testo = PIN2.ProvinciaVVF
                Case "Sottoscritto_Cognome".ToUpper
                    testo = PIN2.Sottoscritto_Cognome
                Case "Sottoscritto_Nome".ToUpper
                    testo = PIN2.Sottoscritto_Nome
                Case "Sottoscritto_indirizzo".ToUpper
                    testo = PIN2.Sottoscritto_indirizzo
                Case "Sottoscritto_civico".ToUpper
                    testo = PIN2.Sottoscritto_civico
                Case "Sottoscritto_CAP".ToUpper
                    testo = PIN2.Sottoscritto_CAP
                Case "Sottoscritto_comune".ToUpper
                    testo = PIN2.Sottoscritto_comune
                Case "Sottoscritto_provincia".ToUpper
                    testo = PIN2.Sottoscritto_provincia
                Case "Sottoscritto_telefono".ToUpper
                    testo = PIN2.Sottoscritto_telefono
                ' The whole code goes into a single field here, while the Sottoscritto_CF_n cases
                ' below spread it over separate boxes.
                Case "Sottoscritto_CF".ToUpper
                    testo = PIN2.Sottoscritto_CF
                ' Field Sottoscritto_CF_N passes position N-1 to dammiCarattereAllaPosizione. For
                ' example, _1 uses position 0 and _16 uses position 15, so the sixteen boxes
                ' together cover positions 0 to 15 of the same code. The result for a code shorter
                ' than sixteen characters depends on dammiCarattereAllaPosizione.
                Case "Sottoscritto_CF_1".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 0)
                Case "Sottoscritto_CF_2".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 1)
                Case "Sottoscritto_CF_3".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 2)
                Case "Sottoscritto_CF_4".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 3)
                Case "Sottoscritto_CF_5".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 4)
                Case "Sottoscritto_CF_6".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 5)
                Case "Sottoscritto_CF_7".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 6)
                Case "Sottoscritto_CF_8".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 7)
                Case "Sottoscritto_CF_9".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 8)
                Case "Sottoscritto_CF_10".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 9)
                Case "Sottoscritto_CF_11".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 10)
                Case "Sottoscritto_CF_12".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 11)
                Case "Sottoscritto_CF_13".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 12)
                Case "Sottoscritto_CF_14".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 13)
                Case "Sottoscritto_CF_15".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 14)
                Case "Sottoscritto_CF_16".ToUpper
                    testo = dammiCarattereAllaPosizione(PIN2.Sottoscritto_CF, 15)
                Case "Sottoscritto_qualifica".ToUpper
                    testo = PIN2.Sottoscritto_qualifica
                Case "Impresa_RagioneSociale".ToUpper
                    testo = PIN2.Impresa_RagioneSociale
                Case "Impresa_Indirizzo".ToUpper
                    testo = PIN2.Impresa_Indirizzo
                Case "Impresa_Civico".ToUpper
                    testo = PIN2.Impresa_Civico
                Case "Impresa_CAP".ToUpper
                    testo = PIN2.Impresa_CAP
                Case "Impresa_Comune".ToUpper
                    testo = PIN2.Impresa_Comune
                Case "Impresa_Provincia".ToUpper
                    testo = PIN2.Impresa_Provincia
                Case "Impresa_Telefono".ToUpper
                    testo = PIN2.Impresa_Telefono
                Case "Impresa_mail".ToUpper
                    testo = PIN2.Impresa_mail
                Case "Impresa_PEC".ToUpper
                    testo = PIN2.Impresa_PEC
                Case "Progetti_approvati".ToUpper
                    testo = PIN2.Progetti_approvati
                ' Date.MinValue is treated as a date that was never set, so the field stays empty.
                ' Any other date goes through ToShortDateString, which follows the current
                ' culture: 5 March 2018 under it-IT gives "05/03/2018".
                Case "Data_progetto".ToUpper
                    testo = If(PIN2.Data_progetto = Date.MinValue, String.Empty, PIN2.Data_progetto.ToShortDateString)
                Case "Nprotocollo".ToUpper
                    testo = PIN2.NProtocollo
                Case "Data_progetto2".ToUpper
                    testo = If(PIN2.Data_progetto2 = Date.MinValue, String.Empty, PIN2.Data_progetto2.ToShortDateString)
                Case "Nprotocollo2".ToUpper
                    testo = PIN2.Nprotocollo2
                Case "relazionetecnica".ToUpper
                    testo = PIN2.relazionetecnica
                ' Unlike the other names, this PDF field name contains a space, so the literal has
                ' to keep it for the comparison to match. The record property it reads is
                ' documentazioneTecnica.
                Case "documentazione tecnica".ToUpper
                    testo = PIN2.documentazioneTecnica
                Case "Attivita_Pin21".ToUpper
                    testo = PIN2.Attivita_Pin21
                Case "Attivita_Indirizzo".ToUpper
                    testo = PIN2.Attivita_Indirizzo
                Case "Attivita_Civico".ToUpper
                    testo = PIN2.Attivita_Civico
                Case "Attivita_CAP".ToUpper
                    testo = PIN2.Attivita_CAP
                Case "Attivita_Comune".ToUpper
                    testo = PIN2.Attivita_Comune
                Case "Attivita_Provincia".ToUpper
                    testo = PIN2.Attivita_Provincia
                Case "Attivita_telefono".ToUpper
                    testo = PIN2.Attivita_telefono
                ' The activity block repeats in four sets: Nattivita, Sottoclasse and Categoria
                ' with no suffix, then with suffixes 2, 3 and 4. Each field reads the record
                ' property that carries the same suffix.
                Case "Nattivita".ToUpper
                    testo = PIN2.Nattivita
                Case "Sottoclasse".ToUpper
                    testo = PIN2.Sottoclasse
                Case "Categoria".ToUpper
                    testo = PIN2.Categoria
                Case "Nattivita2".ToUpper
                    testo = PIN2.Nattivita2
                Case "Sottoclasse2".ToUpper
                    testo = PIN2.Sottoclasse2
                Case "Categoria2".ToUpper
                    testo = PIN2.Categoria2
                Case "Nattivita3".ToUpper
                    testo = PIN2.Nattivita3
                Case "Sottoclasse3".ToUpper
                    testo = PIN2.Sottoclasse3
                Case "Categoria3".ToUpper
                    testo = PIN2.Categoria3
                Case "Nattivita4".ToUpper
                    testo = PIN2.Nattivita4
                Case "Sottoclasse4".ToUpper
                    testo = PIN2.Sottoclasse4
                Case "Categoria4".ToUpper
                    testo = PIN2.Categoria4
                    'allegato v
                Case "Nominativo_SCIA".ToUpper
                    ' These _SCIA address fields have their own set of properties in the record,
                    ' separate from the Sottoscritto and Impresa address data above.
                    testo = PIN2.Nominativo_SCIA
                Case "Indirizzo_SCIA".ToUpper
                    testo = PIN2.Indirizzo_SCIA
                Case "Civico_SCIA".ToUpper
                    testo = PIN2.Civico_SCIA
                Case "CAP_SCIA".ToUpper
                    testo = PIN2.CAP_SCIA
                Case "Comune_SCIA".ToUpper
                    testo = PIN2.Comune_SCIA
                Case "Provincia_SCIA".ToUpper
                    testo = PIN2.Provincia_SCIA
                Case "RTV".ToUpper
                    testo = PIN2.RTV
                Case "Versamento".ToUpper
                    testo = PIN2.Versamento
                Case "Data_Versamento".ToUpper
                    ' The payment date follows the same MinValue-to-empty rule as the project
                    ' dates. The amounts and treasury fields around it are copied as they are,
                    ' with no number formatting.
                    testo = If(PIN2.Data_Versamento = Date.MinValue, String.Empty, PIN2.Data_Versamento.ToShortDateString)
                Case "Tesoreria_Versamento".ToUpper
                    testo = PIN2.Tesoreria_Versamento
                Case "Totale_Versamento".ToUpper
                    testo = PIN2.Totale_Versamento
                ' Six groups follow: Deroga_Nattivita, Ricorso and Euro_attivita for the first,
                ' then the same names with suffixes 2 to 6. Only groups 5 and 6 include a
                ' Categoria field in this part of the Select.
                Case "Deroga_Nattivita".ToUpper
                    testo = PIN2.Deroga_Nattivita
                Case "Ricorso".ToUpper
                    testo = PIN2.Ricorso
                Case "Euro_attivita".ToUpper
                    testo = PIN2.Euro_attivita
                Case "Deroga2_Nattivita".ToUpper
                    testo = PIN2.Deroga2_Nattivita
                Case "Ricorso2".ToUpper
                    testo = PIN2.Ricorso2
                Case "Euro2_attivita".ToUpper
                    testo = PIN2.Euro2_attivita
                Case "Deroga3_Nattivita".ToUpper
                    testo = PIN2.Deroga3_Nattivita
                Case "Ricorso3".ToUpper
                    testo = PIN2.Ricorso3
                Case "Euro3_attivita".ToUpper
                    testo = PIN2.Euro3_attivita
                Case "Deroga4_Nattivita".ToUpper
                    testo = PIN2.Deroga4_Nattivita
                Case "Ricorso4".ToUpper
                    testo = PIN2.Ricorso4
                Case "Euro4_attivita".ToUpper
                    testo = PIN2.Euro4_attivita
                Case "Deroga5_Nattivita".ToUpper
                    testo = PIN2.Deroga5_Nattivita
                Case "Categoria5".ToUpper
                    testo = PIN2.Categoria5
                Case "Ricorso5".ToUpper
                    testo = PIN2.Ricorso5
                Case "Euro5_attivita".ToUpper
                    testo = PIN2.Euro5_attivita
                Case "Deroga6_Nattivita".ToUpper
                    testo = PIN2.Deroga6_Nattivita
                Case "Categoria6".ToUpper
                    testo = PIN2.Categoria6
                Case "Ricorso6".ToUpper
                    testo = PIN2.Ricorso6
                Case "Euro6_attivita".ToUpper
                    testo = PIN2.Euro6_attivita
                ' The Diverso_ fields form another contact block with its own properties. Each one
                ' is copied straight into the PDF field without conversion.
                Case "Diverso_Cognome".ToUpper
                    testo = PIN2.Diverso_Cognome
                Case "Diverso_Nome".ToUpper
                    testo = PIN2.Diverso_Nome
                Case "Diverso_Indirizzo".ToUpper
                    testo = PIN2.Diverso_Indirizzo
                Case "Diverso_civico".ToUpper
                    testo = PIN2.Diverso_civico
                Case "Diverso_CAP".ToUpper
                    testo = PIN2.Diverso_CAP
                Case "Diverso_comune".ToUpper
                    testo = PIN2.Diverso_comune
                Case "Diverso_provincia".ToUpper
                    testo = PIN2.Diverso_provincia
                Case "Diverso_telefono".ToUpper
                    testo = PIN2.Diverso_telefono
                Case "Diverso_mail".ToUpper
                    testo = PIN2.Diverso_mail
                Case "Diverso_PEC".ToUpper
                    testo = PIN2.Diverso_PEC
                Case "Data_SCIA".ToUpper
                    ' The submission date is blanked when it is still Date.MinValue, in the same
                    ' way as the other date fields.
                    testo = If(PIN2.Data_SCIA = Date.MinValue, String.Empty, PIN2.Data_SCIA.ToShortDateString)
                ' The Delegato_ fields fill a separate person block from its own properties. Its
                ' date, Data_delega, is handled further down.
                Case "Delegato_Titolo".ToUpper
                    testo = PIN2.Delegato_Titolo
                Case "Delegato_Cognome".ToUpper
                    testo = PIN2.Delegato_Cognome
                Case "Delegato_nome".ToUpper
                    testo = PIN2.Delegato_nome
                Case "Delegato_indirizzo".ToUpper
                    testo = PIN2.Delegato_indirizzo
                Case "Delegato_civico".ToUpper
                    testo = PIN2.Delegato_civico
                Case "Delegato_CAP".ToUpper
                    testo = PIN2.Delegato_CAP
                Case "Delegato_comune".ToUpper
                    testo = PIN2.Delegato_comune
                Case "Delegato_provincia".ToUpper
                    testo = PIN2.Delegato_provincia
                Case "Delegato_telefono".ToUpper
                    testo = PIN2.Delegato_telefono
                Case "Data_delega".ToUpper
                    ' Without the MinValue check, an unset delegation date would print as
                    ' "01/01/0001" under it-IT instead of leaving the box empty.
                    testo = If(PIN2.Data_delega = Date.MinValue, String.Empty, PIN2.Data_delega.ToShortDateString)
                ' Any template field not listed above lands here and keeps the empty text set at
                ' the start of the method.
                Case Else

            End Select
            ' Runs once per call, after the Select, for matched and unmatched fields alike. How
            ' the text is written into the PdfLoadedField is decided by SettaValore.
            SettaValore(fkv.Value, testo)
        End With
    End Sub
End Class
