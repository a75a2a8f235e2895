' Shared lookup helpers that turn a building category (classificazione), and for some categories
' its subcategory, into the Italian labels and list positions shown for a heated zone. They also
' tell callers whether a subcategory or room-type choice applies at all. None of the functions
' read or write instance state, so they can be called in any order and without an object. The two
' activity functions enumerate the same values in the same order within each category group, so
' the label and the index of an activity always describe the same list entry.
' Stringa_TipologiaAmbiente reads a plain integer position against one of two room-type tables
' picked by a flag, and the two Esiste functions mark the categories whose lists are empty or
' which have subcategories.
Option Strict Off
Option Explicit On
Imports RensaTra
Imports LOGICAL.ArchivioBase
Imports TERMOLOG.Archivi.Edificio

Namespace Edificio

    Partial Public Class clZonaRiscaldata_11300
        Implements ICloneable

        ''' <summary>
        ''' Gives the display label of an occupant activity. The category first selects a group, and
        ''' only that group's activity members are tested against the value. If nothing matches,
        ''' execution leaves the nested Selects without reaching a Return, and the function yields
        ''' Nothing, the String default. The text returned for each member is the same text the
        ''' index function numbers, in the same order.
        ''' </summary>
        Public Shared Function UmDeum_TipoAttivita_DaEnum_aStringa(ByVal classificazione As clProgetto.E_CLASSIFICAZIONE, ByVal subclassificazione As clProgetto.E_SUBCLASSIFICAZIONE, ByVal UMDEUM_TIPO_ATTIVITA As E_UMDEUM_TIPO_ATTIVITA) As String
            ' With this handler a runtime error inside the function resumes at the next statement
            ' instead of propagating, so the caller sees the fallthrough result rather than an
            ' exception.
            On Error Resume Next
            ' Every branch except E_4_3 ignores subclassificazione. For example, E_2 with
            ' E_1_E_2_E_3_E_7_In_cammino falls into the first group and returns "In cammino".
            Select Case classificazione
                ' Six categories share one three-entry activity list, so E_1_1, E_1_2, E_1_3, E_2,
                ' E_3 and E_7 always produce identical labels for the same member.
                Case clProgetto.E_CLASSIFICAZIONE.E_1_1, clProgetto.E_CLASSIFICAZIONE.E_1_2, clProgetto.E_CLASSIFICAZIONE.E_1_3, clProgetto.E_CLASSIFICAZIONE.E_2, clProgetto.E_CLASSIFICAZIONE.E_3, clProgetto.E_CLASSIFICAZIONE.E_7
                    Select Case UMDEUM_TIPO_ATTIVITA
                        Case E_UMDEUM_TIPO_ATTIVITA.E_1_E_2_E_3_E_7_Seduto_in_attività_leggera
                            Return "Seduto in attività leggera"
                        Case E_UMDEUM_TIPO_ATTIVITA.E_1_E_2_E_3_E_7_Seduto_in_attività_media
                            Return "Seduto in attività media"
                        Case E_UMDEUM_TIPO_ATTIVITA.E_1_E_2_E_3_E_7_In_cammino
                            Return "In cammino"
                    End Select
                ' Both E_4_1 and E_4_2 use a two-entry list, whatever subcategory was chosen.
                Case clProgetto.E_CLASSIFICAZIONE.E_4_1, clProgetto.E_CLASSIFICAZIONE.E_4_2
                    Select Case UMDEUM_TIPO_ATTIVITA
                        Case E_UMDEUM_TIPO_ATTIVITA.E_4_1_E_4_2_Seduto_a_riposo
                            Return "Seduto a riposo"
                        Case E_UMDEUM_TIPO_ATTIVITA.E_4_1_E_4_2_In_cammino
                            Return "In cammino"
                    End Select
                ' E_4_3 is the only category where the activity labels depend on the subcategory.
                ' Bar and Ristoranti share a two-entry list, dance halls get three entries, and
                ' any other subcategory under E_4_3 returns Nothing.
                Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                    ' The subcategory is tested only after the category matched E_4_3, so an E_4_3
                    ' subcategory value passed with another category has no effect.
                    Select Case subclassificazione
                        Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar, clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti
                            Select Case UMDEUM_TIPO_ATTIVITA
                                Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Ristoranti_Bar_Seduto_a_riposo
                                    Return "Seduto a riposo"
                                Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Ristoranti_Bar_In_cammino
                                    Return "In cammino"
                            End Select
                        Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche
                            Select Case UMDEUM_TIPO_ATTIVITA
                                Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Sale_da_ballo_discoteche_In_cammino
                                    Return "In cammino"
                                Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Sale_da_ballo_discoteche_Danza_moderata
                                    Return "Danza moderata"
                                Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Sale_da_ballo_discoteche_Attività_atletica
                                    Return "Attività atletica"
                            End Select
                    End Select
                ' E_5 offers three activities, the only list here with "In movimento".
                Case clProgetto.E_CLASSIFICAZIONE.E_5
                    Select Case UMDEUM_TIPO_ATTIVITA
                        Case E_UMDEUM_TIPO_ATTIVITA.E_5_In_piedi_lavoro_leggero
                            Return "In piedi lavoro leggero"
                        Case E_UMDEUM_TIPO_ATTIVITA.E_5_In_cammino
                            Return "In cammino"
                        Case E_UMDEUM_TIPO_ATTIVITA.E_5_In_movimento
                            Return "In movimento"
                    End Select
                ' All three E_6 categories share one two-entry list.
                Case clProgetto.E_CLASSIFICAZIONE.E_6_1, clProgetto.E_CLASSIFICAZIONE.E_6_2, clProgetto.E_CLASSIFICAZIONE.E_6_3
                    Select Case UMDEUM_TIPO_ATTIVITA
                        Case E_UMDEUM_TIPO_ATTIVITA.E_6_In_cammino
                            Return "In cammino"
                        Case E_UMDEUM_TIPO_ATTIVITA.E_6_Attività_atletica
                            Return "Attività atletica"
                    End Select
                ' E_8 has three entries, two of them standing work of different intensity.
                Case clProgetto.E_CLASSIFICAZIONE.E_8
                    Select Case UMDEUM_TIPO_ATTIVITA
                        Case E_UMDEUM_TIPO_ATTIVITA.E_8_In_cammino
                            Return "In cammino"
                        Case E_UMDEUM_TIPO_ATTIVITA.E_8_In_piedi_lavoro_medio
                            Return "In piedi lavoro medio"
                        Case E_UMDEUM_TIPO_ATTIVITA.E_8_In_piedi_lavoro_pesante
                            Return "In piedi lavoro pesante"
                    End Select
            End Select
        End Function

        ''' <summary>
        ''' Returns the zero-based position of the activity within its group, using the same branch
        ''' structure and order as UmDeum_TipoAttivita_DaEnum_aStringa. For example, E_8 with
        ''' E_8_In_piedi_lavoro_pesante gives 2 here and "In piedi lavoro pesante" there. A
        ''' combination that matches nothing leaves the function without a Return and yields the
        ''' Integer default 0, the same number as the first entry of every group.
        ''' </summary>
        Public Shared Function UmDeum_TipoAttivita_DaEnum_aIndex(ByVal classificazione As clProgetto.E_CLASSIFICAZIONE, ByVal subclassificazione As clProgetto.E_SUBCLASSIFICAZIONE, ByVal UMDEUM_TIPO_ATTIVITA As E_UMDEUM_TIPO_ATTIVITA) As Integer
            On Error Resume Next
            Select Case classificazione
                ' Positions 0 to 2 follow the label order: light sitting, medium sitting, walking.
                Case clProgetto.E_CLASSIFICAZIONE.E_1_1, clProgetto.E_CLASSIFICAZIONE.E_1_2, clProgetto.E_CLASSIFICAZIONE.E_1_3, clProgetto.E_CLASSIFICAZIONE.E_2, clProgetto.E_CLASSIFICAZIONE.E_3, clProgetto.E_CLASSIFICAZIONE.E_7
                    Select Case UMDEUM_TIPO_ATTIVITA
                        Case E_UMDEUM_TIPO_ATTIVITA.E_1_E_2_E_3_E_7_Seduto_in_attività_leggera
                            Return 0
                        Case E_UMDEUM_TIPO_ATTIVITA.E_1_E_2_E_3_E_7_Seduto_in_attività_media
                            Return 1
                        Case E_UMDEUM_TIPO_ATTIVITA.E_1_E_2_E_3_E_7_In_cammino
                            Return 2
                    End Select
                ' For E_4_1 and E_4_2, 0 is seated at rest and 1 is walking.
                Case clProgetto.E_CLASSIFICAZIONE.E_4_1, clProgetto.E_CLASSIFICAZIONE.E_4_2
                    Select Case UMDEUM_TIPO_ATTIVITA
                        Case E_UMDEUM_TIPO_ATTIVITA.E_4_1_E_4_2_Seduto_a_riposo
                            Return 0
                        Case E_UMDEUM_TIPO_ATTIVITA.E_4_1_E_4_2_In_cammino
                            Return 1
                    End Select
                ' Under E_4_3 the numbering restarts at 0 for each subcategory list. The same
                ' position can therefore mean different activities: 1 is walking for Bar or
                ' Ristoranti but moderate dancing for dance halls.
                Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                    Select Case subclassificazione
                        Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar, clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti
                            Select Case UMDEUM_TIPO_ATTIVITA
                                Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Ristoranti_Bar_Seduto_a_riposo
                                    Return 0
                                Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Ristoranti_Bar_In_cammino
                                    Return 1
                            End Select
                        Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche
                            Select Case UMDEUM_TIPO_ATTIVITA
                                Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Sale_da_ballo_discoteche_In_cammino
                                    Return 0
                                Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Sale_da_ballo_discoteche_Danza_moderata
                                    Return 1
                                Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Sale_da_ballo_discoteche_Attività_atletica
                                    Return 2
                            End Select
                    End Select
                ' For E_5, 0 is light standing work, 1 walking and 2 moving about.
                Case clProgetto.E_CLASSIFICAZIONE.E_5
                    Select Case UMDEUM_TIPO_ATTIVITA
                        Case E_UMDEUM_TIPO_ATTIVITA.E_5_In_piedi_lavoro_leggero
                            Return 0
                        Case E_UMDEUM_TIPO_ATTIVITA.E_5_In_cammino
                            Return 1
                        Case E_UMDEUM_TIPO_ATTIVITA.E_5_In_movimento
                            Return 2
                    End Select
                ' For the E_6 categories, 0 is walking and 1 athletic activity.
                Case clProgetto.E_CLASSIFICAZIONE.E_6_1, clProgetto.E_CLASSIFICAZIONE.E_6_2, clProgetto.E_CLASSIFICAZIONE.E_6_3
                    Select Case UMDEUM_TIPO_ATTIVITA
                        Case E_UMDEUM_TIPO_ATTIVITA.E_6_In_cammino
                            Return 0
                        Case E_UMDEUM_TIPO_ATTIVITA.E_6_Attività_atletica
                            Return 1
                    End Select
                ' Walking is position 0 for E_8, unlike E_5, where it is position 1.
                Case clProgetto.E_CLASSIFICAZIONE.E_8
                    Select Case UMDEUM_TIPO_ATTIVITA
                        Case E_UMDEUM_TIPO_ATTIVITA.E_8_In_cammino
                            Return 0
                        Case E_UMDEUM_TIPO_ATTIVITA.E_8_In_piedi_lavoro_medio
                            Return 1
                        Case E_UMDEUM_TIPO_ATTIVITA.E_8_In_piedi_lavoro_pesante
                            Return 2
                    End Select
            End Select
        End Function

        ''' <summary>
        ''' Turns a room-type position into its label. bool2013 picks one of two tables, and these
        ''' differ per category in length, order and content. The same stored index can therefore
        ''' name different rooms: E_2 with index 2 is "call center /centri inserimento dati" when
        ''' bool2013 is True, but "locali riunione" when it is False. Any category, subcategory or
        ''' index the chosen table lacks, including negative indices, falls through to the final
        ''' empty-string return.
        ''' </summary>
        Public Shared Function Stringa_TipologiaAmbiente(ByVal bool2013 As Boolean, ByVal classificazione As clProgetto.E_CLASSIFICAZIONE, ByVal subclassificazione As clProgetto.E_SUBCLASSIFICAZIONE, ByVal cmbTipologiaAmbiente As Integer) As String
            On Error Resume Next
            ' In this table subclassificazione is tested for E_1_1, E_4_2 and E_4_3. E_1_2 and E_8
            ' have no branch, so they always get the empty string. Most lists here end with two
            ' toilet entries split by continuous or discontinuous extraction.
            If bool2013 Then
                Select Case classificazione
                    ' For E_1_1, only the two named subcategories produce text; any other
                    ' subcategory returns the empty string.
                    Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                        ' The collegi subcategory has four entries, 0 to 3.
                        If subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi Then
                            Select Case cmbTipologiaAmbiente
                                Case 0
                                    Return "sale riunioni"
                                Case 1
                                    Return "dormitori, camere"
                                Case 2
                                    Return "servizi igienici con estrazione in funzionamento continuo"
                                Case 3
                                    Return "servizi igienici con estrazione in funzionamento discontinuo"
                            End Select
                        ElseIf subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali Then
                            Return "Residenziale"
                        End If
                    ' For E_1_3 there are eight entries, 0 to 7, with kitchens and toilets each
                    ' split by extraction mode.
                    Case clProgetto.E_CLASSIFICAZIONE.E_1_3
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "ingresso, soggiorni"
                            Case 1
                                Return "sale conferenze/auditori (piccoli)"
                            Case 2
                                Return "sale da pranzo"
                            Case 3
                                Return "camere da letto"
                            Case 4
                                Return "cucine con estrazione in funzionamento continuo"
                            Case 5
                                Return "cucine con estrazione in funzionamento discontinuo"
                            Case 6
                                Return "servizi igienici con estrazione in funzionamento continuo"
                            Case 7
                                Return "servizi igienici con estrazione in funzionamento discontinuo"
                        End Select
                    ' For E_2 there are seven entries, 0 to 6. Toilets take 5 and 6.
                    Case clProgetto.E_CLASSIFICAZIONE.E_2
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "uffici singoli"
                            Case 1
                                Return "uffici collettivi/multipli tipo open space"
                            Case 2
                                Return "call center /centri inserimento dati"
                            Case 3
                                Return "locali riunione"
                            Case 4
                                Return "locali stampanti/fotocopiatrici"
                            Case 5
                                Return "servizi igienici con estrazione in funzionamento continuo"
                            Case 6
                                Return "servizi igienici con estrazione in funzionamento discontinuo"
                        End Select
                    ' For E_3 there are eleven entries, 0 to 10. Toilets sit at 9 and 10, after
                    ' the operating and delivery rooms.
                    Case clProgetto.E_CLASSIFICAZIONE.E_3
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "degenze (2-3 letti)"
                            Case 1
                                Return "corsie"
                            Case 2
                                Return "camere per infettivi"
                            Case 3
                                Return "camere per immunodepressi"
                            Case 4
                                Return "sale mediche"
                            Case 5
                                Return "sale malati"
                            Case 6
                                Return "terapie fisiche"
                            Case 7
                                Return "sale diagnostiche"
                            Case 8
                                Return "sale operatorie/sale parto"
                            Case 9
                                Return "servizi igienici con estrazione in funzionamento continuo"
                            Case 10
                                Return "servizi igienici con estrazione in funzionamento discontinuo"
                        End Select
                    ' For E_4_1 there are five entries, 0 to 4. The smoking and non-smoking
                    ' distinction of the older table is absent here.
                    Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "atri, sale d'attesa, bar"
                            Case 1
                                Return "platee, loggioni, aree per il pubblico, sale cinematrografiche, sale teatrali, sale per riunioni"
                            Case 2
                                Return "sale giochi/scommesse"
                            Case 3
                                Return "servizi igienici con estrazione in funzionamento continuo"
                            Case 4
                                Return "servizi igienici con estrazione in funzionamento discontinuo"
                        End Select
                    ' In this table E_4_2 splits by subcategory into two four-entry lists. Only
                    ' positions 2 and 3 (the toilet entries) coincide between them, and any other
                    ' subcategory gives the empty string.
                    Case clProgetto.E_CLASSIFICAZIONE.E_4_2
                        If subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Biblioteche Then
                            Select Case cmbTipologiaAmbiente
                                Case 0
                                    Return "sale lettura biblioteche"
                                Case 1
                                    Return "depositi libri"
                                Case 2
                                    Return "servizi igienici con estrazione in funzionamento continuo"
                                Case 3
                                    Return "servizi igienici con estrazione in funzionamento discontinuo"
                            End Select
                        ElseIf subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Luoghi_di_culto_mostre_musei Then
                            Select Case cmbTipologiaAmbiente
                                Case 0
                                    Return "sale, mostre, pinacoteche, musei"
                                Case 1
                                    Return "luoghi di culto"
                                Case 2
                                    Return "servizi igienici con estrazione in funzionamento continuo"
                                Case 3
                                    Return "servizi igienici con estrazione in funzionamento discontinuo"
                            End Select
                        End If
                    ' E_4_3 has three subcategory lists of 5, 6 and 3 entries, so the valid index
                    ' range depends on the subcategory. "sale da ballo" is position 1 under
                    ' Ristoranti but position 0 under the dance-hall subcategory.
                    Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                        If subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar Then
                            Select Case cmbTipologiaAmbiente
                                Case 0
                                    Return "bar"
                                Case 1
                                    Return "pasticcerie"
                                Case 2
                                    Return "self-service"
                                Case 3
                                    Return "servizi igienici con estrazione in funzionamento continuo"
                                Case 4
                                    Return "servizi igienici con estrazione in funzionamento discontinuo"
                            End Select
                        ElseIf subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti Then
                            Select Case cmbTipologiaAmbiente
                                Case 0
                                    Return "sale pranzo ristoranti"
                                Case 1
                                    Return "sale da ballo"
                                Case 2
                                    Return "cucine con estrazione in funzionamento continuo"
                                Case 3
                                    Return "cucine con estrazione in funzionamento discontinuo"
                                Case 4
                                    Return "servizi igienici con estrazione in funzionamento continuo"
                                Case 5
                                    Return "servizi igienici con estrazione in funzionamento discontinuo"
                            End Select
                        ElseIf subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche Then
                            Select Case cmbTipologiaAmbiente
                                Case 0
                                    Return "sale da ballo"
                                Case 1
                                    Return "servizi igienici con estrazione in funzionamento continuo"
                                Case 2
                                    Return "servizi igienici con estrazione in funzionamento discontinuo"
                            End Select
                        End If
                    ' For E_5 there are nine entries, 0 to 8. Pharmacies are grouped with food
                    ' shops at 4, not with dry cleaners as in the older table.
                    Case clProgetto.E_CLASSIFICAZIONE.E_5
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "grandi magazzini, piano interrato"
                            Case 1
                                Return "negozi generici o reparti di grandi magazzini"
                            Case 2
                                Return "negozi o reparti di grandi magazzini (barbieri, saloni di bellezza)"
                            Case 3
                                Return "negozi o reparti di grandi magazzini (abbigliamento, calzature, mobili, ottici, fioristi, fotografi)"
                            Case 4
                                Return "negozi o reparti di grandi magazzini (alimentari, farmacie)"
                            Case 5
                                Return "negozi o reparti di grandi magazzini (lavasecco)"
                            Case 6
                                Return "zone pubblico banche, quartieri fieristici"
                            Case 7
                                Return "servizi igienici con estrazione in funzionamento continuo"
                            Case 8
                                Return "servizi igienici con estrazione in funzionamento discontinuo"
                        End Select
                    ' For E_6_1 there are four entries, 0 to 3.
                    Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "sala vasca"
                            Case 1
                                Return "spogliatoi"
                            Case 2
                                Return "servizi igienici con estrazione in funzionamento continuo"
                            Case 3
                                Return "servizi igienici con estrazione in funzionamento discontinuo"
                        End Select
                    ' For E_6_2 there are five entries, 0 to 4, with standing and seated
                    ' spectators listed apart.
                    Case clProgetto.E_CLASSIFICAZIONE.E_6_2
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "palazzetti sportivi, campi da gioco"
                            Case 1
                                Return "zone spettatori in piedi"
                            Case 2
                                Return "zone spettatori seduti"
                            Case 3
                                Return "servizi igienici con estrazione in funzionamento continuo"
                            Case 4
                                Return "servizi igienici con estrazione in funzionamento discontinuo"
                        End Select
                    ' For E_6_3 there are only three entries, 0 to 2.
                    Case clProgetto.E_CLASSIFICAZIONE.E_6_3
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "spogliatoio atleti"
                            Case 1
                                Return "servizi igienici con estrazione in funzionamento continuo"
                            Case 2
                                Return "servizi igienici con estrazione in funzionamento discontinuo"
                        End Select
                    ' For E_7 there are twelve entries, 0 to 11. The toilet pair sits at 5 and 6,
                    ' in the middle, with the "altri locali" rooms after it at 7 to 11.
                    Case clProgetto.E_CLASSIFICAZIONE.E_7
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "asili nido e scuole materne (scuole per l'infanzia)"
                            Case 1
                                Return "aule scuole elementari (scuole di primo grado)"
                            Case 2
                                Return "aule scuole medie inferiori (primarie di secondo grado)"
                            Case 3
                                Return "aule scuole medie superiori (secondarie di secondo grado)"
                            Case 4
                                Return "aule universitarie"
                            Case 5
                                Return "servizi igienici con estrazione in funzionamento continuo"
                            Case 6
                                Return "servizi igienici con estrazione in funzionamento discontinuo"
                            Case 7
                                Return "altri locali (biblioteche, sale di lettura)"
                            Case 8
                                Return "altri locali (aule musica e lingue)"
                            Case 9
                                Return "altri locali (laboratori chimici e biologici)"
                            Case 10
                                Return "altri locali (laboratori generici)"
                            Case 11
                                Return "altri locali (sale insegnanti)"
                        End Select
                End Select
            Else
                ' In the older table the subcategory matters only for E_1_1, where just the
                ' collegi subcategory has a list. E_4_2 and E_4_3 each use one merged list
                ' whatever the subcategory. E_5 and E_8 share a list, and so do E_6_2 and E_6_3.
                ' E_1_2 again has no branch.
                Select Case classificazione
                    Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                        ' Residential E_1_1 has no branch here, so it returns the empty string,
                        ' unlike the fixed label in the 2013 table.
                        If subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi Then
                            ' Five entries, 0 to 4, with kitchen and a single toilet entry.
                            Select Case cmbTipologiaAmbiente
                                Case 0
                                    Return "sale riunioni"
                                Case 1
                                    Return "dormitori"
                                Case 2
                                    Return "camere"
                                Case 3
                                    Return "cucina"
                                Case 4
                                    Return "bagni/servizi"
                            End Select
                        End If
                    ' For E_1_3 there are six entries, 0 to 5. Because "auditori (grandi)" sits at
                    ' 2, later positions are shifted against the 2013 list: index 3 is "sale da
                    ' pranzo" here but "camere da letto" there.
                    Case clProgetto.E_CLASSIFICAZIONE.E_1_3
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "ingresso, soggiorni"
                            Case 1
                                Return "sale conferenze (piccole)"
                            Case 2
                                Return "auditori (grandi)"
                            Case 3
                                Return "sale da pranzo"
                            Case 4
                                Return "camere da letto"
                            Case 5
                                Return "bagni, servizi"
                        End Select
                    ' For E_2 there are five entries, 0 to 4, with one generic "servizi" entry in
                    ' place of the two toilet entries.
                    Case clProgetto.E_CLASSIFICAZIONE.E_2
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "uffici singoli"
                            Case 1
                                Return "uffici open space"
                            Case 2
                                Return "locali riunione"
                            Case 3
                                Return "centri elaborazione dati"
                            Case 4
                                Return "servizi"
                        End Select
                    ' For E_3 there are nine entries, 0 to 8. Position 2 is sterile rooms here,
                    ' whereas the 2013 table has infectious-patient rooms at 2.
                    Case clProgetto.E_CLASSIFICAZIONE.E_3
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "degenze (2-3 letti)"
                            Case 1
                                Return "corsie"
                            Case 2
                                Return "camere sterili"
                            Case 3
                                Return "camere per infettivi"
                            Case 4
                                Return "sale mediche"
                            Case 5
                                Return "sale malati"
                            Case 6
                                Return "terapie fisiche"
                            Case 7
                                Return "sale operatorie/parto"
                            Case 8
                                Return "servizi"
                        End Select
                    ' For E_4_1 there are seven entries, 0 to 6, including stages and stock
                    ' exchanges, which the 2013 table lacks.
                    Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "atri, sale d'attesa, bar"
                            Case 1
                                Return "platee, loggioni, aree per il pubblico, sale cinematrografiche, sale teatrali, sale per riunioni senza fumatori"
                            Case 2
                                Return "palcoscenici, studi TV"
                            Case 3
                                Return "sale riunioni con fumatori"
                            Case 4
                                Return "servizi"
                            Case 5
                                Return "borse titoli"
                            Case 6
                                Return "sale attesa stazioni e metropolitane, ecc"
                        End Select
                    ' One five-entry list covers both E_4_2 subcategories.
                    Case clProgetto.E_CLASSIFICAZIONE.E_4_2
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "sale, mostre, pinacoteche, musei"
                            Case 1
                                Return "sale lettura biblioteche"
                            Case 2
                                Return "depositi libri"
                            Case 3
                                Return "luoghi di culto"
                            Case 4
                                Return "servizi"
                        End Select
                    ' One six-entry list covers all E_4_3 subcategories, with kitchens at 4 and
                    ' generic services at 5.
                    Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "bar"
                            Case 1
                                Return "pasticcerie"
                            Case 2
                                Return "sale pranzo ristoranti e self service"
                            Case 3
                                Return "sale da ballo"
                            Case 4
                                Return "cucine"
                            Case 5
                                Return "servizi"
                        End Select
                    ' E_5 and E_8 read the same seven entries, 0 to 6. This is why
                    ' TipologiaAmbiente_Esiste keeps E_8 True when bool2013 is False.
                    Case clProgetto.E_CLASSIFICAZIONE.E_5, clProgetto.E_CLASSIFICAZIONE.E_8
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "grandi magazzini, piano interrato"
                            Case 1
                                Return "grandi magazzini, piani superiori"
                            Case 2
                                Return "negozi o reparti di grandi magazzini (barbieri, saloni di bellezza)"
                            Case 3
                                Return "negozi o reparti di grandi magazzini (abbigliamento, calzature, mobili, ottici, fioristi, fotografi)"
                            Case 4
                                Return "negozi o reparti di grandi magazzini (alimentari)"
                            Case 5
                                Return "negozi o reparti di grandi magazzini (lavasecco, farmacie)"
                            Case 6
                                Return "zone pubblico banche, quartieri fieristici"
                        End Select
                    ' For E_6_1 there are three entries, 0 to 2, including saunas.
                    Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "piscine (sala vasca)"
                            Case 1
                                Return "piscine (spogliatoi/servizi)"
                            Case 2
                                Return "saune"
                        End Select
                    ' E_6_2 and E_6_3 share six entries, 0 to 5, so an E_6_3 index can name
                    ' bowling or spectator areas.
                    Case clProgetto.E_CLASSIFICAZIONE.E_6_2, clProgetto.E_CLASSIFICAZIONE.E_6_3
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "palazzetti sportivi"
                            Case 1
                                Return "bowling"
                            Case 2
                                Return "palestre (campi gioco)"
                            Case 3
                                Return "palestre (zone spettatori)"
                            Case 4
                                Return "altri locali (spogliatoi/servizi atleti)"
                            Case 5
                                Return "altri locali (servizi pubblico)"
                        End Select
                    ' For E_7 there are ten entries, 0 to 9. University classrooms are split into
                    ' transit and service areas at 4 and 5.
                    Case clProgetto.E_CLASSIFICAZIONE.E_7
                        Select Case cmbTipologiaAmbiente
                            Case 0
                                Return "asili nido e scuole materne"
                            Case 1
                                Return "aule scuole elementari"
                            Case 2
                                Return "aule scuole medie inferiori"
                            Case 3
                                Return "aule scuole medie superiori"
                            Case 4
                                Return "aule universitarie (transiti, corridoi)"
                            Case 5
                                Return "aule universitarie (servizi)"
                            Case 6
                                Return "altri locali (biblioteche, sale di lettura)"
                            Case 7
                                Return "altri locali (aule musica e lingue)"
                            Case 8
                                Return "altri locali (laboratori)"
                            Case 9
                                Return "altri locali (sale insegnanti)"
                        End Select
                End Select
            End If

            ' Reached by every combination no branch returned for. Unlike the activity label
            ' function, callers get the empty string here rather than Nothing.
            Return ""
        End Function

        ''' <summary>
        ''' Tells whether a room-type choice applies to the category. It is False only for
        ''' residential E_1_1, for E_1_2 and, in the 2013 table, for E_8, and True for every other
        ''' value, including categories not listed here.
        ''' </summary>
        Public Shared Function TipologiaAmbiente_Esiste(ByVal bool2013 As Boolean, ByVal classificazione As clProgetto.E_CLASSIFICAZIONE, ByVal subclassificazione As clProgetto.E_SUBCLASSIFICAZIONE) As Boolean
            On Error Resume Next
            ' Starting at True means that categories not named below, and E_1_1 subcategories
            ' other than residential, report that a room-type list applies.
            Dim bool As Boolean = True

            ' The branches differ only for E_8, which has room types in the older table (shared
            ' with E_5) but none in the 2013 table.
            If bool2013 Then
                Select Case classificazione
                    Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                        ' The collegi subcategory keeps True, which matches its four-entry list in
                        ' Stringa_TipologiaAmbiente.
                        If subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali Then bool = False

                    Case clProgetto.E_CLASSIFICAZIONE.E_1_2
                        ' Neither room-type table has an E_1_2 branch.
                        bool = False

                    Case clProgetto.E_CLASSIFICAZIONE.E_8
                        ' E_8 has no branch in the 2013 room-type table, so no choice is offered.
                        bool = False

                End Select
            Else
                Select Case classificazione
                    Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                        ' Residential also has no branch in the older table, so False matches that
                        ' table as well.
                        If subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali Then bool = False

                    Case clProgetto.E_CLASSIFICAZIONE.E_1_2
                        bool = False

                    Case clProgetto.E_CLASSIFICAZIONE.E_8
                        ' This assignment gives the same value as the initial one, so under the
                        ' older table E_8 reports True, matching the list it shares with E_5.
                        bool = True

                End Select
            End If

            Return bool
        End Function
        ''' <summary>
        ''' Maps each of the seven subcategory values to its display name. Their names carry the
        ''' prefixes of the three categories for which SubClassificazione_Esiste returns True: two
        ''' under E_1_1, two under E_4_2 and three under E_4_3. The category is not checked, so the
        ''' name comes back even if the subcategory does not belong to the current category.
        ''' </summary>
        Public Shared Function SubClassificazione_DaIndex_AString(ByVal valore As clProgetto.E_SUBCLASSIFICAZIONE) As String
            On Error Resume Next
            ' The input is the enum value itself, not a position in a list, despite the function
            ' name.
            Select Case valore
                Case clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali
                    Return "Edifici residenziali"
                Case clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi
                    Return "Collegi, caserme, case di pena e conventi"
                Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Luoghi_di_culto_mostre_musei
                    Return "Luoghi di culto, mostre e musei"
                Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Biblioteche
                    Return "Biblioteche"
                Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti
                    Return "Ristoranti"
                Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar
                    Return "Bar"
                Case clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche
                    Return "Sale da ballo o discoteche"
                ' Any other value, including one stored for a category without subcategories,
                ' gives the empty string.
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Returns True only for E_1_1, E_4_2 and E_4_3. These are the same three categories for
        ''' which the 2013 room-type table branches on subclassificazione, and they include E_4_3,
        ''' the only category whose activity lists depend on it.
        ''' </summary>
        Public Shared Function SubClassificazione_Esiste(ByVal classificazione As clProgetto.E_CLASSIFICAZIONE) As Boolean
            On Error Resume Next
            Select Case classificazione
                Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                    Return True
                Case clProgetto.E_CLASSIFICAZIONE.E_4_2
                    Return True
                Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                    Return True
                ' Every other category, and any value outside the named ones, reports no
                ' subcategory choice.
                Case Else
                    Return False
            End Select
        End Function

    End Class

End Namespace
