' Supplies the regulation-dependent wording and one computed value used when FrmStampaAutomatica
' fills TX Text Control application fields for automatic printing. DecretoSampa maps a field's
' first parameter, together with the project's Decreto setting read from p_prog, to a fixed
' Italian citation or paragraph. Each key gives either national-decree wording or, for
' legge90_VALLE_AOSTA, the regional resolution wording. CalcolaVarCondominio turns two energy
' indices into a percentage difference. SostituisciCampi_Generatori_RAFFRESCAMENTO_2014 walks the
' systems in p_ed, the zones in ZR and a calculation result set to pick out compressor heat pump
' generators and hand each to SostituisciCampi_POMPA_C. The text lookup and the generator walk
' both read form state (p_prog, p_ed, ZR), which has to be loaded before they run.
Imports Termolog.Archivi


Partial Public Class FrmStampaAutomatica
    Inherits RensaTra.LogicalForm


    ''' <summary>
    ''' Returns the text for one application field. The branch is chosen first by the field key in
    ''' campo.Parameters(0) and then by p_prog.Decreto. An unknown key, a Decr_09 project or any
    ''' unlisted Decreto value reaches End Function without a Return, so the caller receives Nothing
    ''' for that field.
    ''' </summary>
    Private Function DecretoSampa(ByVal campo As TXTextControl.ApplicationField) As String
        ' Runtime errors raised while reading the field or building a string are not passed up to
        ' the caller; execution carries on with the following statement.
        On Error Resume Next
        ' Only the first parameter is read; any further parameters on the field play no part in
        ' choosing the text.
        Select Case campo.Parameters(0).ToUpper
            ' ToUpper on both sides makes the key match ignore case: a field whose first parameter
            ' is "schema1cap6_2" still lands in the Schema1Cap6_2 branch.
            Case "Schema1Cap1_1".ToUpper
                ' Every key repeats this same split on the project's decree setting, so a new key
                ' has to repeat it too in order to give both the national and the regional text.
                Select Case p_prog.Decreto
                    ' This group returns wording that cites the national legislative decree and
                    ' the decree issued under its article 4.
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                            Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                            Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "COMMA 1 DELL'ARTICOLO 8 DEL DECRETO LEGISLATIVO 19 AGOSTO 2005, N. 192"
                    ' Projects set to legge90_VALLE_AOSTA get the matching reference to the
                    ' regional resolution, returned for the same field in place of the national
                    ' text.
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "PUNTO 7.1 DELL’ALLEGATO ALLA D.G.R. 272 DEL 26/2/2016"
                    ' The Decr_09 clause has an empty body, so control drops out of both Select
                    ' blocks and the function returns Nothing.
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09

                    ' Any Decreto value not listed above also falls through and yields Nothing.
                    Case Else
                End Select

            ' This key returns a lowercase fragment starting with a preposition rather than a full
            ' sentence, so it reads as part of the text surrounding the field.
            Case "Schema1Cap1_2".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "al paragrafo 1.4.1, comma 3, lettera a) dell’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"

                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "al punto 3.2, lettera b), punto i) dell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09
                    Case Else
                End Select

            ' Unlike most keys, this one returns complete sentences. The national text carries one
            ' extra sentence that the regional text omits.
            Case "Schema1Cap1_3".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "Il seguente schema di relazione tecnica contiene le informazioni minime necessarie per accertare l’osservanza delle norme vigenti da parte degli organismi pubblici competenti. Lo schema di relazione tecnica si riferisce all’applicazione integrale del decreto legislativo 192/2005."


                Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "Il seguente schema di relazione tecnica contiene le informazioni minime necessarie per accertare l’osservanza delle norme vigenti da parte degli organismi pubblici competenti."
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09
                    Case Else
                End Select

            Case "Schema1Cap4".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "Verifiche di cui alla lettera c) del punto 3.3.4 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"

                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "Verifiche di cui al punto 9.3, lettera D. - c) dell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09
                    Case Else
                End Select


            ' The Schema1Cap6 text is a two-item bullet list. Each item is a line break, a bullet,
            ' a tab and the sentence, with a blank line between the items and a trailing line
            ' break, so the field expands into several paragraphs where it sits.
            Case "Schema1Cap6".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return vbCrLf + "•" + vbTab + "tutti i requisiti previsti dalla lettera b), del comma 2, del paragrafo 3.3 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005, secondo i valori vigenti dal 1° gennaio 2019 per gli edifici pubblici e dal 1° gennaio 2021 per tutti gli altri edifici;" + vbCrLf + vbCrLf + _
                            "•" + vbTab + "gli obblighi di integrazione delle fonti rinnovabili nel rispetto dei principi minimi di cui all’allegato 3, paragrafo 1, lettera c), del decreto legislativo 3 marzo 2011, n.28 e s.m.i." + vbCrLf
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return vbCrLf + "•" + vbTab + "tutti i requisiti previsti al punto 9.2, al punto 9.3, lettere A. e C., al punto 9.5 e al punto 9.6 dell’allegato alla d.G.r. 272/2016, determinati con i valori vigenti dal 1° gennaio 2019 per gli edifici pubblici e dal 1° gennaio 2021 per tutti gli altri edifici;" + vbCrLf + vbCrLf + _
                            "•" + vbTab + "gli obblighi di integrazione delle fonti rinnovabili nel rispetto dei principi minimi di cui al punto 9.4 dell’allegato alla d.G.r. 272/2016" + vbCrLf
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09
                    Case Else
                End Select

            ' Schema1Cap9_1 and Schema3Cap9_1 return identical strings for both decree groups, so
            ' a change to one wording has to be copied to the other.
            Case "Schema1Cap9_1".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "dall'articolo 15, commi 1 e 2, del decreto legislativo 192/2005"
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "dall'articolo 62, comma1 della l.r. 13/2015"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09
                    Case Else
                End Select


            ' The result is three lettered statements, a) to c), each ending in vbCrLf, so the
            ' returned text ends with a line break in both branches. The doubled spaces inside the
            ' strings are output exactly as written.
            Case "Schema1Cap9_2".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "a) il  progetto  relativo  alle  opere  di  cui  sopra  è  rispondente  alle  prescrizioni  contenute  dal  decreto legislativo 192/2005 nonché dal decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005;" + vbCrLf +
                            "b) il progetto relativo alle opere di cui sopra rispetta gli obblighi di integrazione delle fonti rinnovabili secondo i principi minimi e le decorrenze    di cui all’allegato 3, paragrafo 1, lettera c), del decreto legislativo 3 marzo 2011, n.28 e s.m.i.;" + vbCrLf +
                           "c) i dati e le informazioni contenuti nella relazione tecnica sono conformi a quanto contenuto o desumibile dagli elaborati progettuali" + vbCrLf
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "a) il  progetto  relativo  alle  opere  di  cui  sopra  è  rispondente  alle  prescrizioni  contenute  nell’allegato alla d.G.r. 272/2016;" + vbCrLf +
                            "b) il progetto relativo alle opere di cui sopra rispetta gli obblighi di integrazione delle fonti rinnovabili riportati al punto 9.4 dell’allegato alla d.G.r. 272/2016;" + vbCrLf +
                           "c) i dati e le informazioni contenuti nella relazione tecnica sono conformi a quanto contenuto o desumibile dagli elaborati progettuali" + vbCrLf
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09
                    Case Else
                End Select
            ' The national sentence for Schema3Cap6 ends with a colon, while the regional one ends
            ' with no punctuation.
            Case "Schema3Cap6".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "Si è in presenza del caso di cui al comma 1 del punto 5.3 dell’Allegato 1 al decreto sui requisiti minimi di cui all’articolo 4, comma 1 del dlgs 192/2005:"
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "Si è in presenza del caso di cui al punto 11.4, punto A dell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09
                    Case Else
                End Select
            Case "Schema3Cap9_1".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "dall'articolo 15, commi 1 e 2, del decreto legislativo 192/2005"
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "dall'articolo 62, comma1 della l.r. 13/2015"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09
                    Case Else
                End Select
            ' Schema3Cap9_2 gives only the source of the rules as a fragment; the national text
            ' ends with a semicolon and the regional text does not.
            Case "Schema3Cap9_2".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "dal  decreto legislativo 192/2005 nonché dal decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005;"
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "nell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09
                    Case Else
                End Select

            ' Schema1Cap4_2 cites where the renewable-source obligations are set: the national law
            ' annex, or point 9.4 of the regional resolution.
            Case "Schema1Cap4_2".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                           Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "all’allegato 3, del decreto legislativo 3 marzo 2011, n.28 e s.m.i."
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "di cui al punto 9.4 dell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09
                    Case Else

                End Select
            ' Pairs with Schema1Cap4 and uses the same wording, but cites letter b) where
            ' Schema1Cap4 cites letter c), in both the national and the regional text.
            Case "Schema1Cap4_3".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "Verifiche di cui alla lettera b) del punto 3.3.4 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "Verifiche di cui al punto 9.3, lettera D. - b) dell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                            Archivi.clProgetto.eDECRETO.Decr_09,
                            Archivi.clProgetto.eDECRETO.Decr_09,
                            Archivi.clProgetto.eDECRETO.Decr_09
                    Case Else

                End Select
            ' The regional text here repeats the references from the first Schema1Cap6 bullet as a
            ' bare fragment, without the bullet, tab or line breaks.
            Case "Schema1Cap6_2".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "al paragrafo 3.3 dell’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "al punto 9.2, al punto 9.3, lettere A. e C., al punto 9.5 e al punto 9.6 dell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                            Archivi.clProgetto.eDECRETO.Decr_09,
                            Archivi.clProgetto.eDECRETO.Decr_09,
                            Archivi.clProgetto.eDECRETO.Decr_09
                    Case Else

                End Select
            ' Schema1Cap6_3 names a table. The national string carries no law reference at all,
            ' while the regional one names the resolution.
            Case "Schema1Cap6_3".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "Tabella 10 appendice A"
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "Tabella 4 dell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                            Archivi.clProgetto.eDECRETO.Decr_09,
                            Archivi.clProgetto.eDECRETO.Decr_09,
                            Archivi.clProgetto.eDECRETO.Decr_09
                    Case Else

                End Select
            ' Like Schema1Cap1_2, this returns a lowercase citation fragment. Here national
            ' paragraph 1.4.2 maps to regional point 3.2 letter c), whereas Schema1Cap1_2 maps
            ' paragraph 1.4.1 to point 3.2 letter b).
            Case "Schema2Cap1_2".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                       Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                       Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "al paragrafo 1.4.2 dell’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "al punto 3.2, lettera c) dell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09,
                                Archivi.clProgetto.eDECRETO.Decr_09


                    Case Else

                End Select

            ' Schema2Cap6_1 to Schema2Cap6_4 each label a comparison with limit tables. National
            ' appendix B tables 1, 2 and 3, 4 and 5 map in turn to regional tables 16, 17 and 18,
            ' 19 and 20.
            Case "Schema2Cap6_1".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "Confronto con i valori limite riportati nella tabella 1 dell’appendice B all’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "Confronto con i valori limite riportati nella tabella 16  dell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                           Archivi.clProgetto.eDECRETO.Decr_09,
                           Archivi.clProgetto.eDECRETO.Decr_09,
                           Archivi.clProgetto.eDECRETO.Decr_09

                    Case Else

                End Select
            Case "Schema2Cap6_2".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "Confronto con i valori limite riportati nella tabella 2 e 3 dell’appendice B all’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "Confronto con i valori limite riportati nelle tabelle 17 e 18  dell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                           Archivi.clProgetto.eDECRETO.Decr_09,
                           Archivi.clProgetto.eDECRETO.Decr_09,
                           Archivi.clProgetto.eDECRETO.Decr_09

                    Case Else

                End Select
            Case "Schema2Cap6_3".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "Confronto con i valori limite riportati nella tabella 4 dell’appendice B all’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "Confronto con i valori limite riportati nelle tabella 19  dell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                           Archivi.clProgetto.eDECRETO.Decr_09,
                           Archivi.clProgetto.eDECRETO.Decr_09,
                           Archivi.clProgetto.eDECRETO.Decr_09

                    Case Else

                End Select
            Case "Schema2Cap6_4".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "Confronto con il Valore Limite del Fattore di trasmissione solare totale della componente vetrata esposte nel settore Ovest-Sud-Est presente nella tabella 5 dell’appendice B all’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "Confronto con il Valore Limite del Fattore di trasmissione solare totale della componente vetrata esposte nel settore Ovest-Sud-Est presente nella tabella 20 dell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09,
                           Archivi.clProgetto.eDECRETO.Decr_09,
                           Archivi.clProgetto.eDECRETO.Decr_09,
                           Archivi.clProgetto.eDECRETO.Decr_09

                    Case Else

                End Select
            ' For the last key, the Decr_09 clauses also have empty bodies, so a Decr_09 project
            ' gets Nothing here as well.
            Case "Schema2Cap6_5".ToUpper
                Select Case p_prog.Decreto
                    Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                        Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                        Return "al comma 3.3 dell’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                    Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        Return "al punto 10.3 dell’allegato alla d.G.r. 272/2016"
                    Case Archivi.clProgetto.eDECRETO.Decr_09  'non esiste nel da2009 utfc
                    Case Archivi.clProgetto.eDECRETO.Decr_09  'non esiste nel da2009 corretto
                    Case Else
                End Select
        End Select
         
    End Function

    ''' <summary>
    ''' Returns the percentage by which EPui differs from EPed, relative to EPed. Example: EPui 120
    ''' and EPed 100 give (120 - 100) / 100 * 100 = 20, and EPui 80 gives -20. When EPed is 0 the
    ''' result stays 0, so a zero reference reads as no change.
    ''' </summary>
    Private Function CalcolaVarCondominio(ByVal EPui As Double, ByVal EPed As Double) As Double
        On Error Resume Next
        Dim risultato As Double = 0
        ' Double division by zero does not throw in .NET; without this check the result would be
        ' Infinity or NaN instead of 0.
        If EPed <> 0 Then
            risultato = (EPui - EPed) / EPed * 100.0
        End If
        Return risultato
    End Function

    ''' <summary>
    ''' Fills the fields for the compressor heat pumps of the systems that serve the unit identified
    ''' by GUID_UI. For every system in p_ed.SistemiImpiantistici_C it checks the ZR entries with
    ''' that GUID. If one of them uses the system under the "STATODIFATTO" key, the central units in
    ''' risultati_2013 with the system's GUID are scanned and their qualifying generators are passed
    ''' on.
    ''' </summary>
    Private Sub SostituisciCampi_Generatori_RAFFRESCAMENTO_2014(ByVal risultati_2013 As Archivi.clCertificazione_OUTPUT, ByVal GUID_UI As String)

        For Each sis_C As Archivi.cl_SistemaImpiantistico_C In p_ed.SistemiImpiantistici_C
            ' Every ZR entry whose GUID equals GUID_UI is tested, not just the first, and the
            ' filter is evaluated again for each system.
            For Each ZRiscaldata_11300 In ZR.Where(Function(x) x.GUID = GUID_UI)
                If ZRiscaldata_11300.Get_Utilizza_Un_SI_C(sis_C.GUID, "STATODIFATTO") Then
                    ' Systems and calculation results are joined by GUID: a central unit is only
                    ' found when its GUID equals sis_C.GUID, and with no match nothing is done for
                    ' that system.
                    For Each CT In risultati_2013.CentraliTermiche_C.Where(Function(x) x.GUID = sis_C.GUID)
                        ' The index is used only to read generatori_XML; the DB and calculation
                        ' records are found by lookup, not by position.
                        For i As Integer = 0 To CT.generatori_XML.Count - 1
                            ' Each XML generator is resolved in two steps: to its DB record by
                            ' GUID_XML, then to its calculation record by the DB ID. gen_DB.ID is
                            ' read straight away and this method has no error handler, so every
                            ' XML generator needs a DB record.
                            Dim gen_DB = CT.generatori_DB.FindByGUID_XML(CT.generatori_XML(i).GUID_XML)
                            Dim info_gen_CALCOLO = CT.generatori_CALCOLO.FindBy_ID_DB(gen_DB.ID)
                            ' Only compressor heat pumps reach SostituisciCampi_POMPA_C; all other
                            ' categories are skipped, although their records have already been
                            ' looked up above.
                            Select Case CT.generatori_XML(i).categoria
                                Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE,
                                        TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                    ' The callee receives the whole result set together with this
                                    ' generator's XML record and calculation record.
                                    SostituisciCampi_POMPA_C(risultati_2013, CT.generatori_XML(i), info_gen_CALCOLO)
                            End Select
                        Next
                    Next
                    ' Exit For leaves only the zone loop. Once one matching zone uses this system,
                    ' its generators have been handled, so a second zone using the same system
                    ' does not process them twice; the outer loop then moves on to the next
                    ' system.
                    Exit For
                End If
            Next
        Next
    End Sub

End Class
