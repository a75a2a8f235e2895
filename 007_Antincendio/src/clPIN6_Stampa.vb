' Fills the form fields of a PDF template with the data held in
' clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera. The constructor gives the template file
' name to clStampaPDFBase. The Stampa override receives one loaded field at a time. It matches the
' field's name against a fixed list of labels, reads the matching property of the shared record,
' converts dates to text, and passes the resulting string to SettaValore. The record is only read
' here, so it must already hold the values before printing starts.
Imports Syncfusion.Pdf.Parsing

Public Class clPIN6_Stampa
    Inherits clStampaPDFBase
    ''' <summary>
    ''' The file name handed to the base class has to be the template whose field names match the
    ''' Case labels in Stampa; a field renamed in the PDF falls through to Case Else and is printed
    ''' empty.
    ''' </summary>
    Sub New()
        MyBase.New("PIN_6_2018RichiestaVerificaCorsoDOpera.pdf")
    End Sub
    ''' <summary>
    ''' Turns one form field into text. The dictionary key is ignored and the field object's own
    ''' Name drives the lookup, so the result depends only on the field, not on how the pair was
    ''' keyed.
    ''' </summary>
    Protected Overrides Sub Stampa(fkv As KeyValuePair(Of String, PdfLoadedField))
        ' Every branch reads from the same record through this With block and none writes to it,
        ' so repeated calls for different fields see the same data.
        With clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera
                Dim fname As String = fkv.Value.Name
                ' Starting from an empty string means any field with no matching label, or any
                ' date left at its default, reaches SettaValore as empty text rather than keeping
                ' whatever the template held.
                Dim name As String = String.Empty
                ' Both the field name and each label are upper-cased before comparing, so matching
                ' ignores case: a field named "sottoscritto_cf" still selects the Sottoscritto_CF
                ' branch. Spelling, spaces and underscores must still match exactly.
                Select Case fname.ToUpper
                    '**************** CHIEDENTE ************************
                    Case "NProtocollo".ToUpper
                        name = .NProtocollo
                    Case "provinciaVVF".ToUpper
                        name = .ProvinciaVVF

                    Case "Sottoscritto_Cognome".ToUpper
                        name = .Sottoscritto_Cognome
                    Case "Sottoscritto_Nome".ToUpper
                        name = .Sottoscritto_Nome
                    Case "Sottoscritto_indirizzo".ToUpper
                        name = .Sottoscritto_indirizzo
                    Case "Sottoscritto_civico".ToUpper
                        name = .Sottoscritto_civico
                    Case "Sottoscritto_CAP".ToUpper
                        name = .Sottoscritto_CAP
                    Case "Sottoscritto_comune".ToUpper
                        name = .Sottoscritto_comune
                    Case "Sottoscritto_provincia".ToUpper
                        name = .Sottoscritto_provincia
                    Case "Sottoscritto_telefono".ToUpper
                        name = .Sottoscritto_telefono
                    Case "Sottoscritto_CF".ToUpper
                        name = .Sottoscritto_CF
                    ' The tax code is also spread over sixteen single-character boxes. Field
                    ' suffixes count from 1 while positions count from 0, so Sottoscritto_CF_1
                    ' takes position 0 and Sottoscritto_CF_16 takes position 15.
                    Case "Sottoscritto_CF_1".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 0)
                    Case "Sottoscritto_CF_2".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 1)
                    Case "Sottoscritto_CF_3".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 2)
                    Case "Sottoscritto_CF_4".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 3)
                    Case "Sottoscritto_CF_5".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 4)
                    Case "Sottoscritto_CF_6".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 5)
                    Case "Sottoscritto_CF_7".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 6)
                    Case "Sottoscritto_CF_8".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 7)
                    Case "Sottoscritto_CF_9".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 8)
                    Case "Sottoscritto_CF_10".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 9)
                    Case "Sottoscritto_CF_11".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 10)
                    Case "Sottoscritto_CF_12".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 11)
                    Case "Sottoscritto_CF_13".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 12)
                    Case "Sottoscritto_CF_14".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 13)
                    Case "Sottoscritto_CF_15".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 14)
                    Case "Sottoscritto_CF_16".ToUpper
                        name = dammiCarattereAllaPosizione(.Sottoscritto_CF, 15)
                    Case "Sottoscritto_qualifica".ToUpper
                        name = .Sottoscritto_qualifica
                    Case "Impresa_RagioneSociale".ToUpper
                        name = .Impresa_RagioneSociale
                    Case "Impresa_Indirizzo".ToUpper
                        name = .Impresa_Indirizzo
                    Case "Impresa_Civico".ToUpper
                        name = .Impresa_Civico
                    Case "Impresa_CAP".ToUpper
                        name = .Impresa_CAP
                    Case "Impresa_Comune".ToUpper
                        name = .Impresa_Comune
                    Case "Impresa_Provincia".ToUpper
                        name = .Impresa_Provincia
                    Case "Impresa_Telefono".ToUpper
                        name = .Impresa_Telefono
                    Case "Impresa_mail".ToUpper
                        name = .Impresa_mail
                    Case "Impresa_PEC".ToUpper
                        name = .Impresa_PEC
                    '********************* LUOGO *******************************************
                    Case "Attivita".ToUpper
                        name = .Attivita
                    Case "Attivita_Indirizzo".ToUpper
                        name = .Attivita_Indirizzo
                    Case "Attivita_Civico".ToUpper
                        name = .Attivita_Civico
                    Case "Attivita_CAP".ToUpper
                        name = .Attivita_CAP
                    Case "Attivita_Comune".ToUpper
                        name = .Attivita_Comune
                    Case "Attivita_Provincia".ToUpper
                        name = .Attivita_Provincia
                    Case "Attivita_telefono".ToUpper
                        name = .Attivita_telefono
                    ' The nine category fields take three properties for each of three activities,
                    ' in the order number, subclass, category. For example Attivita4_Categoria
                    ' reads Nattivita2, and Attivita9_Categoria reads Categoria3.
                    Case "Attivita1_Categoria".ToUpper
                        name = .Nattivita
                    Case "Attivita2_Categoria".ToUpper
                        name = .Sottoclasse
                    Case "Attivita3_Categoria".ToUpper
                        name = .Categoria
                    Case "Attivita4_Categoria".ToUpper
                        name = .Nattivita2
                    Case "Attivita5_Categoria".ToUpper
                        name = .Sottoclasse2
                    Case "Attivita6_Categoria".ToUpper
                        name = .Categoria2
                    Case "Attivita7_Categoria".ToUpper
                        name = .Nattivita3
                    Case "Attivita8_Categoria".ToUpper
                        name = .Sottoclasse3
                    Case "Attivita9_Categoria".ToUpper
                        name = .Categoria3

                    '********************** ULTERIORI  DOCUMENTI **********************
                    Case "dataProg1".ToUpper
                        ' Date.MinValue is treated as "no date entered" and prints as an empty
                        ' field. Any other date is written in the current culture's short date
                        ' format, so the text in the PDF depends on the regional settings of the
                        ' machine that prints.
                        name = If(.dataProg1 = Date.MinValue, String.Empty, .dataProg1.ToShortDateString)
                    Case "dataProg2".ToUpper
                        name = If(.dataProg2 = Date.MinValue, String.Empty, .dataProg2.ToShortDateString)
                    Case "protProg1".ToUpper
                        name = .protProg1
                    Case "protProg2".ToUpper
                        name = .protProg2
                    Case "ubicazione".ToUpper
                        name = .ubicazione
                    Case "comunicazioni_separazioni".ToUpper
                        name = .comunicazioni_separazioni
                    Case "accesso_mezi_soccorso".ToUpper
                        name = .accesso_mezi_soccorso
                    Case "caratteristiche_costruttive".ToUpper
                        name = .caratteristiche_costruttive
                    Case "resistenza_fuoco".ToUpper
                        name = .resistenza_fuoco
                    ' The label contains a space before "_fuoco", so only a PDF field whose name
                    ' has that same space selects the reazione_fuoco property.
                    Case "reazione _fuoco".ToUpper
                        name = .reazione_fuoco
                    Case "compartimentazione".ToUpper
                        name = .compartimentazione
                    Case "vie_esodo".ToUpper
                        name = .vie_esodo
                    Case "controllo_fumi".ToUpper
                        name = .controllo_fumi
                    Case "aree_impianti".ToUpper
                        name = .aree_impianti
                    Case "impianti_elettrici".ToUpper
                        name = .impianti_elettrici
                    Case "illuminazione_sicurezza".ToUpper
                        name = .illuminazione_sicurezza
                    Case "impianti_estinzione".ToUpper
                        name = .impianti_estinzione
                    Case "impianti_rivelazione".ToUpper
                        name = .impianti_rivelazione
                    ' This label uses spaces where the property uses underscores. The match is
                    ' against the PDF field's name, not against the property name.
                    Case "segnaletica di sicurezza".ToUpper
                        name = .segnaletica_di_sicurezza
                    Case "altro".ToUpper
                        name = .altro
                    Case "altro_specifica".ToUpper
                        name = .altro_specifica

                    '*********************** DOCUMENTI CHIEDENTE *******************************
                    Case "Numero_documenti_1".ToUpper
                        name = .Numero_documenti_1
                    Case "Numero_documenti2".ToUpper
                        name = .Numero_documenti2
                    '*************************** VERSAMENTO ***********************************
                    Case "Versamento".ToUpper
                        name = .Versamento
                    Case "Data_Versamento".ToUpper
                        ' The payment date uses the same Date.MinValue rule as the project dates
                        ' above, so an unset date prints as an empty field.
                        name = If(.Data_Versamento = Date.MinValue, String.Empty, .Data_Versamento.ToShortDateString)
                    Case "Tesoreria_Versamento".ToUpper
                        name = .Tesoreria_Versamento
                    Case "Totale_Versamento".ToUpper
                        name = .Totale_Versamento

                    '************************ attivita 1 **********************************
                    Case "Nattivita_1".ToUpper
                        name = .NAtt1
                    Case "Sotto1".ToUpper
                        name = .SottCatAtt1
                    Case "Euro_attivita".ToUpper
                        name = .TotaleAtt1
                    Case "Nattivita_2".ToUpper
                        name = .NAtt2
                    Case "Sotto2".ToUpper
                        name = .SottCatAtt2
                    Case "Euro2_attivita".ToUpper
                        name = .TotaleAtt2

                    ' From row three on, the labels put the digit straight after the word, as in
                    ' Nattivita3, Sotto3 and Euro3_attivita. They map to NAtt3, SottCatAtt3 and
                    ' TotaleAtt3.
                    Case "Nattivita3".ToUpper
                        name = .NAtt3
                    Case "Sotto3".ToUpper
                        name = .SottCatAtt3
                    Case "Euro3_attivita".ToUpper
                        name = .TotaleAtt3

                    Case "Nattivita4".ToUpper
                        name = .NAtt4
                    Case "Sotto4".ToUpper
                        name = .SottCatAtt4
                    Case "Euro4_attivita".ToUpper
                        name = .TotaleAtt4

                    Case "Nattivita5".ToUpper
                        name = .NAtt5
                    Case "Sotto5".ToUpper
                        name = .SottCatAtt5
                    Case "Euro5_attivita".ToUpper
                        name = .TotaleAtt5

                    Case "Nattivita6".ToUpper
                        name = .NAtt6
                    Case "Sotto6".ToUpper
                        name = .SottCatAtt6
                    Case "Euro6_attivita".ToUpper
                        name = .TotaleAtt6


                    '****************** DATI DITTA INDIVIDUALE **************************
                    Case "Diverso_Cognome".ToUpper
                        name = .Diverso_Cognome
                    Case "Diverso_Nome".ToUpper
                        name = .Diverso_Nome
                    Case "Diverso_Indirizzo".ToUpper
                        name = .Diverso_Indirizzo
                    Case "Diverso_civico".ToUpper
                        name = .Diverso_civico
                    Case "Diverso_CAP".ToUpper
                        name = .Diverso_CAP
                    Case "Diverso_comune".ToUpper
                        name = .Diverso_comune
                    Case "Diverso_provincia".ToUpper
                        name = .Diverso_provincia
                    Case "Diverso_telefono".ToUpper
                        name = .Diverso_telefono
                    Case "Diverso_mail".ToUpper
                        name = .Diverso_mail
                    Case "Diverso_PEC".ToUpper
                        name = .Diverso_PEC
                    ' The field named Data_Verifica is filled from the Data_valutazione property,
                    ' not from a property of the same name. It follows the same empty-on-MinValue
                    ' rule as the other dates.
                    Case "Data_Verifica".ToUpper
                        name = If(.Data_valutazione = Date.MinValue, String.Empty, .Data_valutazione.ToShortDateString)
                    ' Unmatched fields are not skipped. They keep the empty string set at the
                    ' start and still go through SettaValore below.
                    Case Else

                End Select
                ' Runs for every field, matched or not, so each call ends by writing exactly one
                ' value into the field it was given.
                SettaValore(fkv.Value, name)
            End With
    End Sub
End Class
