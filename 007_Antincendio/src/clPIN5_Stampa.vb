' Fills the fields of a PDF form template with data from one clPIN5 record, read from the shared
' clPratica.ArchivioPIN.PIN5_RichiestaNOF property. The constructor gives clStampaPDFBase the
' template file name and a flag. The overridden Stampa is handed one loaded form field at a time,
' as a key/value pair whose Value is the Syncfusion PdfLoadedField. It matches the field's name
' against a fixed list, picks the matching record property (or a derived string), and passes the
' result to the base SettaValore. Because the record is fetched on every call, all fields reflect
' whatever that shared property holds when each field is processed.
Imports Syncfusion.Pdf.Parsing

''' <summary>
''' Only the field-to-property mapping lives here; loading the template and handing over its fields
''' is left to clStampaPDFBase.
''' </summary>
Public Class clPIN5_Stampa
    Inherits clStampaPDFBase


    ''' <summary>
    ''' The file name must match the template the base class loads, and every Case literal in Stampa
    ''' must match a field name inside that template; the meaning of the True argument is defined by
    ''' the base constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New("PIN_5_2018RichiestaNOF.pdf", True)
    End Sub

    ''' <summary>
    ''' Gets its result by mapping one field name to one string, then always ends in a single
    ''' SettaValore call, so each field is written once per call with either a mapped value or an
    ''' empty string.
    ''' </summary>
    Protected Overrides Sub Stampa(ByVal fkv As KeyValuePair(Of String, PdfLoadedField))
        ' Read on every call rather than cached, so a change to the shared archive record between
        ' fields shows up in the fields handled afterwards.
        Dim pikappa As clPIN5 = clPratica.ArchivioPIN.PIN5_RichiestaNOF

        Dim pdf As PdfLoadedField = fkv.Value
        ' The name comes from the field object itself, not from fkv.Key, so the match depends on
        ' PdfLoadedField.Name.
        Dim NomeCampo As String = pdf.Name
        ' Stays empty when no Case matches, so unknown or unmapped fields still reach SettaValore,
        ' with an empty string.
        Dim ValoreDaInserire As String = String.Empty
        ' Both the field name and each Case literal are uppercased, so matching ignores case: a
        ' field named "SOTTOSCRITTO_CF" or "sottoscritto_cf" hits the same branch as
        ' "Sottoscritto_CF". Apart from case, a literal must equal the template's field name
        ' exactly, including spaces and underscores.
        Select Case NomeCampo.ToUpper
            Case "NProtocollo".ToUpper : ValoreDaInserire = pikappa.NProtocollo
            Case "provinciaVVF".ToUpper : ValoreDaInserire = pikappa.ProvinciaVVF

            Case "Sottoscritto_Cognome".ToUpper : ValoreDaInserire = pikappa.Sottoscritto_Cognome
            Case "Sottoscritto_Nome".ToUpper : ValoreDaInserire = pikappa.Sottoscritto_Nome
            Case "Sottoscritto_indirizzo".ToUpper : ValoreDaInserire = pikappa.Sottoscritto_indirizzo
            Case "Sottoscritto_civico".ToUpper : ValoreDaInserire = pikappa.Sottoscritto_civico
            Case "Sottoscritto_CAP".ToUpper : ValoreDaInserire = pikappa.Sottoscritto_CAP
            Case "Sottoscritto_comune".ToUpper : ValoreDaInserire = pikappa.Sottoscritto_comune
            Case "Sottoscritto_provincia".ToUpper : ValoreDaInserire = pikappa.Sottoscritto_provincia
            Case "Sottoscritto_telefono".ToUpper : ValoreDaInserire = pikappa.Sottoscritto_telefono
            Case "Sottoscritto_CF".ToUpper : ValoreDaInserire = pikappa.Sottoscritto_CF
            ' The sixteen per-box fields Sottoscritto_CF_1 to Sottoscritto_CF_16 take one position
            ' each from the same Sottoscritto_CF string. The index is the field suffix minus one,
            ' so Sottoscritto_CF_1 asks for position 0 and Sottoscritto_CF_16 for position 15. The
            ' plain Sottoscritto_CF field above gets the whole string.
            Case "Sottoscritto_CF_1".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 0)
            Case "Sottoscritto_CF_2".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 1)
            Case "Sottoscritto_CF_3".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 2)
            Case "Sottoscritto_CF_4".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 3)
            Case "Sottoscritto_CF_5".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 4)
            Case "Sottoscritto_CF_6".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 5)
            Case "Sottoscritto_CF_7".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 6)
            Case "Sottoscritto_CF_8".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 7)
            Case "Sottoscritto_CF_9".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 8)
            Case "Sottoscritto_CF_10".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 9)
            Case "Sottoscritto_CF_11".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 10)
            Case "Sottoscritto_CF_12".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 11)
            Case "Sottoscritto_CF_13".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 12)
            Case "Sottoscritto_CF_14".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 13)
            Case "Sottoscritto_CF_15".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 14)
            Case "Sottoscritto_CF_16".ToUpper : ValoreDaInserire = dammiCarattereAllaPosizione(pikappa.Sottoscritto_CF, 15)
            Case "Sottoscritto_qualifica".ToUpper : ValoreDaInserire = pikappa.Sottoscritto_qualifica

            Case "Impresa_RagioneSociale".ToUpper : ValoreDaInserire = pikappa.Impresa_RagioneSociale
            Case "Impresa_Indirizzo".ToUpper : ValoreDaInserire = pikappa.Impresa_Indirizzo
            Case "Impresa_Civico".ToUpper : ValoreDaInserire = pikappa.Impresa_Civico
            Case "Impresa_CAP".ToUpper : ValoreDaInserire = pikappa.Impresa_CAP
            Case "Impresa_Comune".ToUpper : ValoreDaInserire = pikappa.Impresa_Comune
            Case "Impresa_Provincia".ToUpper : ValoreDaInserire = pikappa.Impresa_Provincia
            Case "Impresa_Telefono".ToUpper : ValoreDaInserire = pikappa.Impresa_Telefono
            Case "Impresa_mail".ToUpper : ValoreDaInserire = pikappa.Impresa_mail
            Case "Impresa_PEC".ToUpper : ValoreDaInserire = pikappa.Impresa_PEC

            ' These two fields take their property values as they are, with no transformation.
            Case "nuovo_insediamento".ToUpper : ValoreDaInserire = pikappa.nuovo_insediamento
            Case "modifica_attivita_esistente".ToUpper : ValoreDaInserire = pikappa.modifica_attivita_esistente

            Case "Attivita".ToUpper : ValoreDaInserire = pikappa.Attivita
            Case "Attivita_Indirizzo".ToUpper : ValoreDaInserire = pikappa.Attivita_Indirizzo
            Case "Attivita_Civico".ToUpper : ValoreDaInserire = pikappa.Attivita_Civico
            Case "Attivita_CAP".ToUpper : ValoreDaInserire = pikappa.Attivita_CAP
            Case "Attivita_Comune".ToUpper : ValoreDaInserire = pikappa.Attivita_Comune
            Case "Attivita_Provincia".ToUpper : ValoreDaInserire = pikappa.Attivita_Provincia
            Case "Attivita_telefono".ToUpper : ValoreDaInserire = pikappa.Attivita_telefono


            ' The six category fields are two groups of three: fields 1 to 3 take Nattivita,
            ' Sottoclasse and Categoria of the first activity, and fields 4 to 6 take Nattivita2,
            ' Sottoclasse2 and Categoria2 of the second.
            Case "Attivita1_Categoria".ToUpper : ValoreDaInserire = pikappa.Nattivita
            Case "Attivita2_Categoria".ToUpper : ValoreDaInserire = pikappa.Sottoclasse
            Case "Attivita3_Categoria".ToUpper : ValoreDaInserire = pikappa.Categoria

            Case "Attivita4_Categoria".ToUpper : ValoreDaInserire = pikappa.Nattivita2
            Case "Attivita5_Categoria".ToUpper : ValoreDaInserire = pikappa.Sottoclasse2
            Case "Attivita6_Categoria".ToUpper : ValoreDaInserire = pikappa.Categoria2

            ' The designer's office address block is a straight one-to-one copy, field name to
            ' property of the same name.
            Case "Progettista_Titolo".ToUpper : ValoreDaInserire = pikappa.Progettista_Titolo
            Case "Progettista_Cognome".ToUpper : ValoreDaInserire = pikappa.Progettista_Cognome
            Case "Progettista_Nome".ToUpper : ValoreDaInserire = pikappa.Progettista_Nome
            Case "Progettista_Ordine".ToUpper : ValoreDaInserire = pikappa.Progettista_Ordine
            Case "Progettista_numero".ToUpper : ValoreDaInserire = pikappa.Progettista_numero
            Case "Progettista_indirizzoUfficio".ToUpper : ValoreDaInserire = pikappa.Progettista_indirizzoUfficio
            Case "Progettista_civicoUfficio".ToUpper : ValoreDaInserire = pikappa.Progettista_civicoUfficio
            Case "Progettista_CAPUfficio".ToUpper : ValoreDaInserire = pikappa.Progettista_CAPUfficio
            Case "Progettista_comuneUfficio".ToUpper : ValoreDaInserire = pikappa.Progettista_comuneUfficio
            Case "Progettista_provinciaUfficio".ToUpper : ValoreDaInserire = pikappa.Progettista_provinciaUfficio
            Case "Progettista_telefonoUfficio".ToUpper : ValoreDaInserire = pikappa.Progettista_telefonoUfficio
            Case "Progettista_mailUfficio".ToUpper : ValoreDaInserire = pikappa.Progettista_mailUfficio
            Case "Progettista_PECUfficio".ToUpper : ValoreDaInserire = pikappa.Progettista_PECUfficio

            Case "ubicazione".ToUpper : ValoreDaInserire = pikappa.ubicazione
            Case "comunicazioni_separazioni".ToUpper : ValoreDaInserire = pikappa.comunicazioni_separazioni
            Case "accesso_mezi_soccorso".ToUpper : ValoreDaInserire = pikappa.accesso_mezi_soccorso
            Case "caratteristiche_costruttive".ToUpper : ValoreDaInserire = pikappa.caratteristiche_costruttive
            Case "resistenza_fuoco".ToUpper : ValoreDaInserire = pikappa.resistenza_fuoco
            ' This literal has a space before "_fuoco", so it matches only a template field named
            ' that way, while the value comes from the property reazione_fuoco.
            Case "reazione _fuoco".ToUpper : ValoreDaInserire = pikappa.reazione_fuoco
            Case "compartimentazione".ToUpper : ValoreDaInserire = pikappa.compartimentazione
            Case "vie_esodo".ToUpper : ValoreDaInserire = pikappa.vie_esodo
            Case "controllo_fumi".ToUpper : ValoreDaInserire = pikappa.controllo_fumi
            Case "aree_impianti".ToUpper : ValoreDaInserire = pikappa.aree_impianti
            Case "impianti_elettrici".ToUpper : ValoreDaInserire = pikappa.impianti_elettrici
            Case "illuminazione_sicurezza".ToUpper : ValoreDaInserire = pikappa.illuminazione_sicurezza
            Case "impianti_estinzione".ToUpper : ValoreDaInserire = pikappa.impianti_estinzione
            Case "impianti_rivelazione".ToUpper : ValoreDaInserire = pikappa.impianti_rivelazione
            ' This field name uses spaces where the property segnaletica_di_sicurezza uses
            ' underscores; the literal follows the template, not the property.
            Case "segnaletica di sicurezza".ToUpper : ValoreDaInserire = pikappa.segnaletica_di_sicurezza
            Case "altro".ToUpper : ValoreDaInserire = pikappa.altro
            Case "altro_specifica".ToUpper : ValoreDaInserire = pikappa.altro_specifica

            Case "info_generali_attivita".ToUpper : ValoreDaInserire = pikappa.info_generali_attivita
            Case "tipo_intervento".ToUpper : ValoreDaInserire = pikappa.tipo_intervento
            Case "indicazioni_prevenzione_incendi".ToUpper : ValoreDaInserire = pikappa.indicazioni_prevenzione_incendi

            ' The two document-count literals differ in pattern, one with an underscore before the
            ' digit and one without, and each must match its template field as written.
            Case "Numero_documenti_1".ToUpper : ValoreDaInserire = pikappa.Numero_documenti_1
            Case "Numero_documenti2".ToUpper : ValoreDaInserire = pikappa.Numero_documenti2
            Case "Versamento".ToUpper : ValoreDaInserire = pikappa.Versamento
            ' Date.MinValue marks an unset date and yields an empty field. Any other date is
            ' turned into text with ToShortDateString, so the printed format follows the current
            ' culture's short date pattern.
            Case "Data_Versamento".ToUpper : ValoreDaInserire = If(pikappa.Data_Versamento = Date.MinValue, String.Empty, pikappa.Data_Versamento.ToShortDateString)
            Case "Tesoreria_Versamento".ToUpper : ValoreDaInserire = pikappa.Tesoreria_Versamento
            Case "Totale_Versamento".ToUpper : ValoreDaInserire = pikappa.Totale_Versamento
            ' Six rows of activity number, subcategory and amount follow. The literals do not
            ' share one pattern (Nattivita_1 and Nattivita_2 have an underscore, Nattivita3 to
            ' Nattivita6 do not; the first amount is Euro_attivita, the rest EuroN_attivita), so
            ' each must be kept exactly as the template names it. The properties follow a regular
            ' NAttN, SottCatAttN, TotaleAttN scheme.
            Case "Nattivita_1".ToUpper : ValoreDaInserire = pikappa.NAtt1
            Case "Sotto1".ToUpper : ValoreDaInserire = pikappa.SottCatAtt1
            Case "Euro_attivita".ToUpper : ValoreDaInserire = pikappa.TotaleAtt1
            Case "Nattivita_2".ToUpper : ValoreDaInserire = pikappa.NAtt2
            Case "Sotto2".ToUpper : ValoreDaInserire = pikappa.SottCatAtt2
            Case "Euro2_attivita".ToUpper : ValoreDaInserire = pikappa.TotaleAtt2
            Case "Nattivita3".ToUpper : ValoreDaInserire = pikappa.NAtt3
            Case "Sotto3".ToUpper : ValoreDaInserire = pikappa.SottCatAtt3
            Case "Euro3_attivita".ToUpper : ValoreDaInserire = pikappa.TotaleAtt3
            Case "Nattivita4".ToUpper : ValoreDaInserire = pikappa.NAtt4
            Case "Sotto4".ToUpper : ValoreDaInserire = pikappa.SottCatAtt4
            Case "Euro4_attivita".ToUpper : ValoreDaInserire = pikappa.TotaleAtt4
            Case "Nattivita5".ToUpper : ValoreDaInserire = pikappa.NAtt5
            Case "Sotto5".ToUpper : ValoreDaInserire = pikappa.SottCatAtt5
            Case "Euro5_attivita".ToUpper : ValoreDaInserire = pikappa.TotaleAtt5
            Case "Nattivita6".ToUpper : ValoreDaInserire = pikappa.NAtt6
            Case "Sotto6".ToUpper : ValoreDaInserire = pikappa.SottCatAtt6
            Case "Euro6_attivita".ToUpper : ValoreDaInserire = pikappa.TotaleAtt6


            ' These fields take the Diverso_ properties as they are.
            Case "Diverso_Cognome".ToUpper : ValoreDaInserire = pikappa.Diverso_Cognome
            Case "Diverso_Nome".ToUpper : ValoreDaInserire = pikappa.Diverso_Nome
            Case "Diverso_Indirizzo".ToUpper : ValoreDaInserire = pikappa.Diverso_Indirizzo
            Case "Diverso_civico".ToUpper : ValoreDaInserire = pikappa.Diverso_civico
            Case "Diverso_CAP".ToUpper : ValoreDaInserire = pikappa.Diverso_CAP
            Case "Diverso_comune".ToUpper : ValoreDaInserire = pikappa.Diverso_comune
            Case "Diverso_provincia".ToUpper : ValoreDaInserire = pikappa.Diverso_provincia
            Case "Diverso_telefono".ToUpper : ValoreDaInserire = pikappa.Diverso_telefono
            Case "Diverso_mail".ToUpper : ValoreDaInserire = pikappa.Diverso_mail
            Case "Diverso_PEC".ToUpper : ValoreDaInserire = pikappa.Diverso_PEC

            ' The field name says nullaosta but the value comes from Data_valutazione, with the
            ' same rule that Date.MinValue prints as empty.
            Case "Data_nullaosta".ToUpper : ValoreDaInserire = If(pikappa.Data_valutazione = Date.MinValue, String.Empty, pikappa.Data_valutazione.ToShortDateString)

            ' The delegate's details map one-to-one to Delegato_ properties; only Data_delega
            ' below is converted.
            Case "Delegato_Titolo".ToUpper : ValoreDaInserire = pikappa.Delegato_Titolo
            Case "Delegato_Cognome".ToUpper : ValoreDaInserire = pikappa.Delegato_Cognome
            Case "Delegato_nome".ToUpper : ValoreDaInserire = pikappa.Delegato_nome
            Case "Delegato_indirizzo".ToUpper : ValoreDaInserire = pikappa.Delegato_indirizzo
            Case "Delegato_civico".ToUpper : ValoreDaInserire = pikappa.Delegato_civico
            Case "Delegato_CAP".ToUpper : ValoreDaInserire = pikappa.Delegato_CAP
            Case "Delegato_comune".ToUpper : ValoreDaInserire = pikappa.Delegato_comune
            Case "Delegato_provincia".ToUpper : ValoreDaInserire = pikappa.Delegato_provincia
            Case "Delegato_telefono".ToUpper : ValoreDaInserire = pikappa.Delegato_telefono
            ' Same unset-date rule as the other dates: Date.MinValue gives an empty string,
            ' otherwise the culture's short date.
            Case "Data_delega".ToUpper : ValoreDaInserire = If(pikappa.Data_delega = Date.MinValue, String.Empty, pikappa.Data_delega.ToShortDateString)


        End Select


        ' Reached for every field, matched or not, so the base class decides how to apply an empty
        ' value.
        SettaValore(pdf, ValoreDaInserire)
    End Sub

End Class
