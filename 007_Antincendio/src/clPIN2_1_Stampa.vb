''' <summary>
''' Fills the PDF form PIN_21_2018_ASSEVERAZIONE.pdf with data from the PIN2_1_ASSEVERAZIONE record,
''' which is reached through clPratica.ArchivioPIN. The constructor gives the template name to
''' clStampaPDFBase. The overridden Stampa handles one form field at a time, given as a name/field
''' pair. It finds the record value whose name matches the field name, ignoring case, turns dates
''' into text, and passes the result to the inherited SettaValore. Stampa keeps no state of its own,
''' so each field is filled only from the current record.
''' </summary>
Public Class clPIN2_1_Stampa
    Inherits clStampaPDFBase

    ''' <summary>
    ''' Passes the template file name and a True flag to the base class; the meaning of the flag is
    ''' decided in clStampaPDFBase.
    ''' </summary>
    Sub New()
        MyBase.New("PIN_21_2018_ASSEVERAZIONE.pdf", True)
    End Sub

    ''' <summary>
    ''' Works out the text for the single field in fkv and writes it back through SettaValore, so
    ''' field names that no Case lists still get a value, the empty string.
    ''' </summary>
    Protected Overrides Sub Stampa(ByVal fkv As System.Collections.Generic.KeyValuePair(Of String, Syncfusion.Pdf.Parsing.PdfLoadedField))

        ' The record is read again on every call, so a change to PIN2_1_ASSEVERAZIONE made between
        ' two fields shows up in the later field.
        With clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE
            Dim f = fkv.Value
            ' Matching uses the field's own Name property, not fkv.Key.
            Dim nomeCampo = f.Name

            ' Stays empty when no Case matches or when a date is unset, so SettaValore then gets
            ' String.Empty.
            Dim valoreCampo As String = String.Empty

            ' Both sides are upper-cased, so matching ignores case: a field named "nprotocollo" or
            ' "NPROTOCOLLO" takes the NProtocollo branch.
            Select Case nomeCampo.ToUpper
                Case "NProtocollo".ToUpper
                    valoreCampo = .NProtocollo
                Case "ProvinciaVVF".ToUpper
                    valoreCampo = .ProvinciaVVF

                Case "Progettista_Titolo".ToUpper
                    valoreCampo = .Progettista_Titolo
                Case "Progettista_Cognome".ToUpper
                    valoreCampo = .Progettista_Cognome
                Case "Progettista_Nome".ToUpper
                    valoreCampo = .Progettista_Nome
                Case "Progettista_Ordine".ToUpper
                    valoreCampo = .Progettista_Ordine
                Case "Progettista_numero".ToUpper
                    valoreCampo = .Progettista_numero


                Case "Progettista_indirizzoUfficio".ToUpper
                    valoreCampo = .Progettista_indirizzoUfficio
                Case "Progettista_civicoUfficio".ToUpper
                    valoreCampo = .Progettista_civicoUfficio
                Case "Progettista_CAPUfficio".ToUpper
                    valoreCampo = .Progettista_CAPUfficio
                Case "Progettista_comuneUfficio".ToUpper
                    valoreCampo = .Progettista_comuneUfficio
                Case "Progettista_provinciaUfficio".ToUpper
                    valoreCampo = .Progettista_provinciaUfficio
                Case "Progettista_telefonoUfficio".ToUpper
                    valoreCampo = .Progettista_telefonoUfficio
                Case "Progettista_mailUfficio".ToUpper
                    valoreCampo = .Progettista_mailUfficio
                Case "Progettista_PECUfficio".ToUpper
                    valoreCampo = .Progettista_PECUfficio

                Case "Nuovo_insediamento".ToUpper
                    valoreCampo = .Nuovo_insediamento
                Case "Esistente_insediamento".ToUpper
                    valoreCampo = .Esistente_insediamento

                Case "Attivita_Pin21".ToUpper
                    valoreCampo = .Attivita_Pin21
                Case "Attivita_Indirizzo".ToUpper
                    valoreCampo = .Attivita_Indirizzo
                Case "Attivita_Civico".ToUpper
                    valoreCampo = .Attivita_Civico
                Case "Attivita_CAP".ToUpper()
                    valoreCampo = .Attivita_CAP
                Case "Attivita_Comune".ToUpper()
                    valoreCampo = .Attivita_Comune
                Case "Attivita_Provincia".ToUpper()
                    valoreCampo = .Attivita_Provincia
                Case "Attivita_telefono".ToUpper()
                    valoreCampo = .Attivita_telefono
                Case "Nattivita".ToUpper()
                    valoreCampo = .Nattivita
                Case "Sottoclasse".ToUpper
                    valoreCampo = .Sottoclasse
                Case "Categoria".ToUpper
                    valoreCampo = .Categoria

                Case "Nattivita2".ToUpper()
                    valoreCampo = .Nattivita2
                Case "Sottoclasse2".ToUpper
                    valoreCampo = .Sottoclasse2
                Case "Categoria2".ToUpper
                    valoreCampo = .Categoria2

                Case "Nattivita3".ToUpper()
                    valoreCampo = .Nattivita3
                Case "Sottoclasse3".ToUpper
                    valoreCampo = .Sottoclasse3
                Case "Categoria3".ToUpper
                    valoreCampo = .Categoria3

                Case "Progetti_approvati".ToUpper()
                    valoreCampo = .Progetti_approvati
                Case "Data_progetto".ToUpper()
                    ' Date.MinValue stands for an unset date and leaves the field empty; any other
                    ' date is written in the current culture's short date format, for example
                    ' 15/03/2018 under Italian settings.
                    If .Data_progetto <> Date.MinValue Then valoreCampo = .Data_progetto.ToShortDateString
                ' This label upper-cases to the same text as "NProtocollo" above, and Select Case
                ' runs only the first Case that matches. Both branches read the same property, so
                ' the field gets the same value either way.
                Case "Nprotocollo".ToUpper
                    valoreCampo = .NProtocollo


                Case "Data_progetto2".ToUpper()
                    ' Uses the same unset-date rule as Data_progetto: MinValue gives an empty
                    ' field, and any other date gives a short date string.
                    If .Data_progetto2 <> Date.MinValue Then valoreCampo = .Data_progetto2.ToShortDateString
                Case "Nprotocollo2".ToUpper()
                    valoreCampo = .Nprotocollo2

                Case "relazionetecnica".ToUpper()
                    valoreCampo = .relazionetecnica
                ' The form field name includes a space, and it maps to the documentazioneTecnica
                ' property, which has no space.
                Case "documentazione tecnica".ToUpper()
                    valoreCampo = .documentazioneTecnica

                Case "Data_Asseverazione".ToUpper()
                    ' The assertion date follows the same MinValue-means-empty rule as the project
                    ' dates.
                    If .Data_Asseverazione <> Date.MinValue Then valoreCampo = .Data_Asseverazione.ToShortDateString

                Case "Doc_prog1".ToUpper()
                    valoreCampo = .Doc_prog1
                Case "N_atti".ToUpper()
                    valoreCampo = .N_atti
                Case "N_elaborati".ToUpper()
                    valoreCampo = .N_elaborati
                Case "Doc_prog2".ToUpper()
                    valoreCampo = .Doc_prog2

                Case "Certif_stru".ToUpper()
                    valoreCampo = .Certif_stru
                Case "Ntotale_modelli".ToUpper()
                    valoreCampo = .Ntotale_modelli
                Case "Dic_REI".ToUpper()
                    valoreCampo = .Dic_REI
                Case "Ntotale_modelli_REI".ToUpper()
                    valoreCampo = .Ntotale_modelli_REI

                ' Field names for section 4 start with a digit and carry a Roman numeral. Each one
                ' maps to the property named only by the numeral, here I. The three fields after
                ' it, N_DC1, N_DI1 and N_CI1, belong to the same numbered group.
                Case "4_I".ToUpper()
                    valoreCampo = .I
                Case "N_DC1".ToUpper()
                    valoreCampo = .N_DC1
                Case "N_DI1".ToUpper()
                    valoreCampo = .N_DI1
                Case "N_CI1".ToUpper()
                    valoreCampo = .N_CI1

                ' Group II follows the same pattern, with field 4_II mapping to property II and
                ' the counts ending in 2.
                Case "4_II".ToUpper()
                    valoreCampo = .II
                Case "N_DC2".ToUpper()
                    valoreCampo = .N_DC2
                Case "N_DI2".ToUpper()
                    valoreCampo = .N_DI2
                Case "N_CI2".ToUpper()
                    valoreCampo = .N_CI2

                Case "4_III".ToUpper()
                    valoreCampo = .III
                Case "N_DC3".ToUpper()
                    valoreCampo = .N_DC3
                Case "N_DI3".ToUpper()
                    valoreCampo = .N_DI3
                Case "N_CI3".ToUpper()
                    valoreCampo = .N_CI3

                Case "4_IV".ToUpper()
                    valoreCampo = .IV
                Case "N_DC4".ToUpper()
                    valoreCampo = .N_DC4
                Case "N_DI4".ToUpper()
                    valoreCampo = .N_DI4
                Case "N_CI4".ToUpper()
                    valoreCampo = .N_CI4

                Case "4_V".ToUpper()
                    valoreCampo = .V
                Case "N_DC5".ToUpper()
                    valoreCampo = .N_DC5
                Case "N_DI5".ToUpper()
                    valoreCampo = .N_DI5
                Case "N_CI5".ToUpper()
                    valoreCampo = .N_CI5

                Case "4_VI".ToUpper()
                    valoreCampo = .VI
                Case "N_DC6".ToUpper()
                    valoreCampo = .N_DC6
                Case "N_DI6".ToUpper()
                    valoreCampo = .N_DI6
                Case "N_CI6".ToUpper()
                    valoreCampo = .N_CI6

                Case "4_VII".ToUpper()
                    valoreCampo = .VII
                Case "N_DC7".ToUpper()
                    valoreCampo = .N_DC7
                Case "N_DI7".ToUpper()
                    valoreCampo = .N_DI7
                Case "N_CI7".ToUpper()
                    valoreCampo = .N_CI7

                ' Group VIII is the last of the eight section 4 groups, with the counts ending in
                ' 8.
                Case "4_VIII".ToUpper()
                    valoreCampo = .VIII
                Case "N_DC8".ToUpper()
                    valoreCampo = .N_DC8
                Case "N_DI8".ToUpper()
                    valoreCampo = .N_DI8
                Case "N_CI8".ToUpper()
                    valoreCampo = .N_CI8

                ' Section 5 fields "5_1" and "5_2" map to properties with a "p" prefix, p5_1 and
                ' p5_2. Each one is followed by its document count and its free-text
                ' specification.
                Case "5_1".ToUpper()
                    valoreCampo = .p5_1
                Case "N_Documenti_altro_1".ToUpper()
                    valoreCampo = .N_Documenti_altro_1
                Case "Specifica_documenti_altro1".ToUpper()
                    valoreCampo = .Specifica_documenti_altro1

                Case "5_2".ToUpper()
                    valoreCampo = .p5_2
                Case "N_Documenti_altro_2".ToUpper()
                    valoreCampo = .N_Documenti_altro_2
                Case "Specifica_documenti_altro2".ToUpper()
                    valoreCampo = .Specifica_documenti_altro2

            End Select

            ' This runs for every field, matched or not, so a field the record does not cover is
            ' still passed on, with an empty string.
            SettaValore(f, valoreCampo)
        End With

    End Sub

End Class
