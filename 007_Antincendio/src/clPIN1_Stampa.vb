' Fills the form fields of a PDF template with values taken from a stored project-evaluation
' record. The constructor hands the template file name and a flag to the base class. The
' overridden Stampa receives one loaded form field per call, finds the record property that
' matches the field's name, and writes the resulting text back through SettaValore. Field names
' are matched without regard to case, and date properties still at their minimum value print as
' blank. The tax code is spread one character per box across sixteen separate fields.
Imports Syncfusion.Pdf.Parsing

''' <summary>
''' Binds the shared PDF printing logic to the PIN 1 template; the only form-specific work is the
''' name-to-property mapping inside Stampa.
''' </summary>
Public Class clPIN1_Stampa
    Inherits clStampaPDFBase

    Public Sub New()
        ' Passes the template file name exactly as stored; the meaning of the second argument
        ' belongs to clStampaPDFBase.
        MyBase.New("PIN_1_2018_VALUTAZIONE_PROGETTO.pdf", True)
    End Sub

    ''' <summary>
    ''' Gets the text for a single field by matching its name against a fixed list of labels, then
    ''' writes that text into the field. Only the pair's Value is used; the Key is ignored.
    ''' </summary>
    Protected Overrides Sub Stampa(fkv As KeyValuePair(Of String, PdfLoadedField))
        ' The record is read again on every call, so each field reflects whatever the archive
        ' holds at the moment it is printed.
        Dim clArchivio As clPIN1 = clPratica.ArchivioPIN.PIN1_ValutazioneProgetto
        Dim fld = fkv.Value
        Dim nomeCampo As String = fld.Name
        ' Starts empty, so a field with no matching label, or one that is skipped, is still
        ' written with blank text.
        Dim valore As String = String.Empty
        ' Both the field name and every label are upper-cased, so "sottoscritto_cf" in the
        ' template matches "Sottoscritto_CF" here. ToUpper uses the current culture. Only the
        ' first Case whose label matches runs, so the order of labels decides which property
        ' supplies a name that appears under more than one label.
        Select Case nomeCampo.ToUpper
            'Pagina1
            Case "NProtocollo".ToUpper : valore = clArchivio.NProtocollo
            Case "provinciaVVF".ToUpper : valore = clArchivio.ProvinciaVVF
            ' The colon places several independent Case clauses on one source line; each clause
            ' still matches on its own.
            Case "Sottoscritto_Cognome".ToUpper : valore = clArchivio.Sottoscritto_Cognome : Case "Sottoscritto_Nome".ToUpper : valore = clArchivio.Sottoscritto_Nome
            Case "Sottoscritto_indirizzo".ToUpper : valore = clArchivio.Sottoscritto_indirizzo : Case "Sottoscritto_civico".ToUpper : valore = clArchivio.Sottoscritto_civico : Case "Sottoscritto_CAP".ToUpper : valore = clArchivio.Sottoscritto_CAP
            Case "Sottoscritto_comune".ToUpper : valore = clArchivio.Sottoscritto_comune : Case "Sottoscritto_provincia".ToUpper : valore = clArchivio.Sottoscritto_provincia
            Case "Sottoscritto_telefono".ToUpper : valore = clArchivio.Sottoscritto_telefono
            Case "Sottoscritto_CF".ToUpper : valore = clArchivio.Sottoscritto_CF
            ' The template has one box per character of the tax code. Each CF_n field takes the
            ' character at zero-based index n-1, so CF_1 reads index 0 and CF_2 reads index 1. How
            ' a code shorter than the box count is handled is left to dammiCarattereAllaPosizione.
            Case "Sottoscritto_CF_1".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 0)
            Case "Sottoscritto_CF_2".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 1)
            Case "Sottoscritto_CF_3".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 2)
            Case "Sottoscritto_CF_4".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 3)
            Case "Sottoscritto_CF_5".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 4)
            Case "Sottoscritto_CF_6".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 5)
            Case "Sottoscritto_CF_7".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 6)
            Case "Sottoscritto_CF_8".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 7)
            Case "Sottoscritto_CF_9".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 8)
            Case "Sottoscritto_CF_10".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 9)
            Case "Sottoscritto_CF_11".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 10)
            Case "Sottoscritto_CF_12".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 11)
            Case "Sottoscritto_CF_13".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 12)
            Case "Sottoscritto_CF_14".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 13)
            Case "Sottoscritto_CF_15".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 14)
            ' The sixteenth box reads index 15, the last position of a sixteen-character code.
            Case "Sottoscritto_CF_16".ToUpper : valore = dammiCarattereAllaPosizione(clArchivio.Sottoscritto_CF, 15)
            ' Back to whole-string fields: the remaining cases copy record properties straight
            ' into valore with no formatting.
            Case "Sottoscritto_qualifica".ToUpper : valore = clArchivio.Sottoscritto_qualifica
            Case "Impresa_RagioneSociale".ToUpper : valore = clArchivio.Impresa_RagioneSociale : Case "Impresa_Indirizzo".ToUpper : valore = clArchivio.Impresa_Indirizzo
            Case "Impresa_Civico".ToUpper : valore = clArchivio.Impresa_Civico : Case "Impresa_CAP".ToUpper : valore = clArchivio.Impresa_CAP : Case "Impresa_Comune".ToUpper : valore = clArchivio.Impresa_Comune : Case "Impresa_Provincia".ToUpper : valore = clArchivio.Impresa_Provincia
            Case "Impresa_Telefono".ToUpper : valore = clArchivio.Impresa_Telefono
            Case "Impresa_mail".ToUpper : valore = clArchivio.Impresa_mail : Case "Impresa_PEC".ToUpper : valore = clArchivio.Impresa_PEC
            Case "Nuovo_insediamento".ToUpper : valore = clArchivio.Nuovo_insediamento : Case "Esistente_insediamento".ToUpper : valore = clArchivio.Esistente_insediamento
            Case "Attivita".ToUpper : valore = clArchivio.Attivita
            Case "Attivita_Indirizzo".ToUpper : valore = clArchivio.Attivita_Indirizzo : Case "Attivita_Civico".ToUpper : valore = clArchivio.Attivita_Civico : Case "Attivita_CAP".ToUpper : valore = clArchivio.Attivita_CAP
            Case "Attivita_Comune".ToUpper : valore = clArchivio.Attivita_Comune : Case "Attivita_Provincia".ToUpper : valore = clArchivio.Attivita_Provincia
            Case "Attivita_telefono".ToUpper : valore = clArchivio.Attivita_telefono
            ' The numbered groups without a suffix, then with 2, 3 and 4, map to the matching
            ' numbered record properties for up to four activities.
            Case "Nattivita".ToUpper : valore = clArchivio.Nattivita : Case "Sottoclasse".ToUpper : valore = clArchivio.Sottoclasse : Case "Categoria".ToUpper : valore = clArchivio.Categoria
            Case "Nattivita2".ToUpper : valore = clArchivio.Nattivita2 : Case "Sottoclasse2".ToUpper : valore = clArchivio.Sottoclasse2 : Case "Categoria2".ToUpper : valore = clArchivio.Categoria2
            Case "Nattivita3".ToUpper : valore = clArchivio.Nattivita3 : Case "Sottoclasse3".ToUpper : valore = clArchivio.Sottoclasse3 : Case "Categoria3".ToUpper : valore = clArchivio.Categoria3
            Case "Nattivita4".ToUpper : valore = clArchivio.Nattivita4 : Case "Sottoclasse4".ToUpper : valore = clArchivio.Sottoclasse4 : Case "Categoria4".ToUpper : valore = clArchivio.Categoria4
            Case "Progettista_Titolo".ToUpper : valore = clArchivio.Progettista_Titolo
            Case "Progettista_Cognome".ToUpper : valore = clArchivio.Progettista_Cognome : Case "Progettista_Nome".ToUpper : valore = clArchivio.Progettista_Nome
            Case "Progettista_Ordine".ToUpper : valore = clArchivio.Progettista_Ordine : Case "Progettista_numero".ToUpper : valore = clArchivio.Progettista_numero
            Case "Progettista_indirizzoUfficio".ToUpper : valore = clArchivio.Progettista_indirizzoUfficio : Case "Progettista_civicoUfficio".ToUpper : valore = clArchivio.Progettista_civicoUfficio : Case "Progettista_CAPUfficio".ToUpper : valore = clArchivio.Progettista_CAPUfficio
            Case "Progettista_comuneUfficio".ToUpper : valore = clArchivio.Progettista_comuneUfficio : Case "Progettista_provinciaUfficio".ToUpper : valore = clArchivio.Progettista_provinciaUfficio
            Case "Progettista_telefonoUfficio".ToUpper : valore = clArchivio.Progettista_telefonoUfficio
            Case "Progettista_mailUfficio".ToUpper : valore = clArchivio.Progettista_mailUfficio : Case "Progettista_PECUfficio".ToUpper : valore = clArchivio.Progettista_PECUfficio
            Case "Informazioni_Attivita".ToUpper : valore = clArchivio.Informazioni_Attivita
            Case "Informazioni_Progetto".ToUpper : valore = clArchivio.Informazioni_Progetto
            Case "RTV".ToUpper : valore = clArchivio.RTV
            Case "Deroga_nFascicoli".ToUpper : valore = clArchivio.Deroga_nFascicoli : Case "Deroga_nElaborati".ToUpper : valore = clArchivio.Deroga_nElaborati
            ' Date.MinValue stands for an unset date and prints as empty text. Any other date is
            ' formatted with ToShortDateString, so the printed layout follows the current
            ' culture's short date pattern.
            Case "Versamento".ToUpper : valore = clArchivio.Versamento : Case "Data_Versamento".ToUpper : valore = If(clArchivio.Data_Versamento = Date.MinValue, String.Empty, clArchivio.Data_Versamento.ToShortDateString)
            Case "Tesoreria_Versamento".ToUpper : valore = clArchivio.Tesoreria_Versamento
            Case "Totale_Versamento".ToUpper : valore = clArchivio.Totale_Versamento
            'Pagina2
            Case "Deroga_Nattivita".ToUpper : valore = clArchivio.NAtt1 : Case "Categoria".ToUpper : valore = clArchivio.SottCatAtt1 : Case "Ricorso".ToUpper : valore = clArchivio.RTORTVAtt1
            ' The row total comes straight from the record; no sum is calculated in this method.
            Case "Euro_attivita".ToUpper : valore = clArchivio.TotaleAtt1
            Case "Deroga2_Nattivita".ToUpper : valore = clArchivio.NAtt2 : Case "Categoria2".ToUpper : valore = clArchivio.SottCatAtt2 : Case "Ricorso2".ToUpper : valore = clArchivio.RTORTVAtt2
            Case "Euro2_attivita".ToUpper : valore = clArchivio.TotaleAtt2
            Case "Deroga3_Nattivita".ToUpper : valore = clArchivio.NAtt3 : Case "Categoria3".ToUpper : valore = clArchivio.SottCatAtt3 : Case "Ricorso3".ToUpper : valore = clArchivio.RTORTVAtt3
            Case "Euro3_attivita".ToUpper : valore = clArchivio.TotaleAtt3
            Case "Deroga4_Nattivita".ToUpper : valore = clArchivio.NAtt4 : Case "Categoria4".ToUpper : valore = clArchivio.SottCatAtt4 : Case "Ricorso4".ToUpper : valore = clArchivio.RTORTVAtt4
            Case "Euro4_attivita".ToUpper : valore = clArchivio.TotaleAtt4
            Case "Deroga5_Nattivita".ToUpper : valore = clArchivio.NAtt5 : Case "Categoria5".ToUpper : valore = clArchivio.SottCatAtt5 : Case "Ricorso5".ToUpper : valore = clArchivio.RTORTVAtt5
            Case "Euro5_attivita".ToUpper : valore = clArchivio.TotaleAtt5
            Case "Deroga6_Nattivita".ToUpper : valore = clArchivio.NAtt6 : Case "Categoria6".ToUpper : valore = clArchivio.SottCatAtt6 : Case "Ricorso6".ToUpper : valore = clArchivio.RTORTVAtt6
            Case "Euro6_attivita".ToUpper : valore = clArchivio.TotaleAtt6
            'Pagina 3
            Case "Diverso_Cognome".ToUpper : valore = clArchivio.Diverso_Cognome : Case "Diverso_Nome".ToUpper : valore = clArchivio.Diverso_Nome : Case "Diverso_Indirizzo".ToUpper : valore = clArchivio.Diverso_Indirizzo
            Case "Diverso_civico".ToUpper : valore = clArchivio.Diverso_civico : Case "Diverso_CAP".ToUpper : valore = clArchivio.Diverso_CAP : Case "Diverso_comune".ToUpper : valore = clArchivio.Diverso_comune
            Case "Diverso_provincia".ToUpper : valore = clArchivio.Diverso_provincia : Case "Diverso_telefono".ToUpper : valore = clArchivio.Diverso_telefono
            Case "Diverso_mail".ToUpper : valore = clArchivio.Diverso_mail
            Case "Diverso_PEC".ToUpper : valore = clArchivio.Diverso_PEC
            ' Follows the same empty-on-MinValue rule as the payment date.
            Case "Data_valutazione".ToUpper : valore = If(clArchivio.Data_valutazione = Date.MinValue, String.Empty, clArchivio.Data_valutazione.ToShortDateString)
            ' The delegate block maps each field directly to its matching record property.
            Case "Delegato_Titolo".ToUpper : valore = clArchivio.Delegato_Titolo
            Case "Delegato_Cognome".ToUpper : valore = clArchivio.Delegato_Cognome
            Case "Delegato_nome".ToUpper : valore = clArchivio.Delegato_nome
            Case "Delegato_indirizzo".ToUpper : valore = clArchivio.Delegato_indirizzo
            Case "Delegato_civico".ToUpper : valore = clArchivio.Delegato_civico
            Case "Delegato_CAP".ToUpper : valore = clArchivio.Delegato_CAP
            Case "Delegato_comune".ToUpper : valore = clArchivio.Delegato_comune
            Case "Delegato_provincia".ToUpper : valore = clArchivio.Delegato_provincia
            Case "Delegato_telefono".ToUpper : valore = clArchivio.Delegato_telefono
            ' The delegation date uses the same MinValue check, so an unset date never prints as
            ' the minimum calendar date.
            Case "Data_delega".ToUpper : valore = If(clArchivio.Data_delega = Date.MinValue, String.Empty, clArchivio.Data_delega.ToShortDateString)
            ' Leaves valore as String.Empty, so unmatched template fields are cleared rather than
            ' kept as they were.
            Case Else
        End Select
        ' Runs for every field, whether or not a label matched, so the value written is either the
        ' mapped text or the empty default.
        SettaValore(fld, valore)
    End Sub

End Class
