' Supplies the template (INPUT) and generated-file (OUTPUT) names used when printing reports,
' choosing them from the loaded project's decree and Legge 90 intervention type. It also opens
' finished files and writes report footers. The decree-dependent getters read ClGlobal.prog, and
' ClGlobal.edificio for unit lookups, each time they run, so their result follows whatever project
' is loaded at call time. RelazioneTecnica_Legge90_Schema1, Schema2 and Schema3 sort intervention
' types into three non-overlapping groups, and the template getters and
' NomiDOC_RelazioneTecnica_INPUT branch on them. OUTPUT getters return either a whole-building
' name or one carrying the trimmed unit name, depending on the print kind and the GUID. ApriFile
' and ApriFile_XLS show a file in an internal modal form or hand it to the shell, and
' AggiungiPieDiPagina fills a TXTextControl footer.
Imports Termolog.Archivi
Imports Termolog.Strumenti

Module StampaGenerica

    ''' <summary>
    ''' Row style names. Each constant's value is its own identifier, so callers refer to every
    ''' style through one shared spelling.
    ''' </summary>
    Public Const rigaGRIGIABoldStyle As String = "rigaGRIGIABoldStyle"
    Public Const rigaBIANCABoldStyle As String = "rigaBIANCABoldStyle"

    Public Const rigaGRIGIAStyle As String = "rigaGRIGIAStyle"
    Public Const rigaBIANCAStyle As String = "rigaBIANCAStyle"

    ''' <summary>
    ''' Unlike the row styles above, this constant's value differs from its name: the style it names
    ''' is called Normale.
    ''' </summary>
    Public Const rigaNormaleStyle As String = "Normale"
    ''' <summary>
    ''' First spreadsheet column letter. It equals what XLS_AggiornaCella gives for nCol 1, since
    ''' Chr(64 + 1) is A.
    ''' </summary>
    Public Const XLS_letteraInizio As String = "A"


    ''' <summary>
    ''' Builds a new list on every read, holding the two template parts in the order listed. A
    ''' caller that changes the returned list does not affect later reads.
    ''' </summary>
    Public ReadOnly Property NomiDOC_Coeff_Scambio_termico_INPUT() As List(Of String)
        Get
            Dim NomiDOC_Detrazioni_TESTATA As New List(Of String)
            NomiDOC_Detrazioni_TESTATA.Add("Coeff_scambio_termico_1.doc")
            NomiDOC_Detrazioni_TESTATA.Add("Coeff_scambio_termico_2.doc")
            Return NomiDOC_Detrazioni_TESTATA
        End Get
    End Property

    ''' <summary>
    ''' Generated file name. Its extension comes from GestoreTxtControl.puntoESTENSIONE_DOC, so it
    ''' follows whatever that member holds.
    ''' </summary>
    Public ReadOnly Property NomiDOC_Coeff_Scambio_termico_OUTPUT() As String
        Get
            Return "Coeff_scambio_termico" & GestoreTxtControl.puntoESTENSIONE_DOC
        End Get

    End Property


#Region " Relazione Tecnica "

    ''' <summary>
    ''' Template for the principal results section. Schema1 and Schema2 projects get distinct
    ''' schema_1_II and schema_2_II files. For Schema3 or an unclassified intervention no Return
    ''' runs, and the getter yields Nothing.
    ''' </summary>
    Public ReadOnly Property NomeDOC_RelazioneTecnica_90_VA_PrincipaliRisultatiCalcoli_INPUT() As String
        Get

            ' With On Error Resume Next, an error in a schema check is skipped and execution moves
            ' on. If no Return is reached, the String getter still ends with Nothing.
            On Error Resume Next

            If RelazioneTecnica_Legge90_Schema1 Then
                Return "Relazione_energetica_90_EmiliaRomagna_schema_1_II.doc"
            ElseIf RelazioneTecnica_Legge90_Schema2 Then
                Return "Relazione_energetica_90_EmiliaRomagna_schema_2_II.doc"
            End If

        End Get
    End Property


    ''' <summary>
    ''' Schema1 and Schema2 both resolve to the same schema_1_IV template. Every other intervention
    ''' type yields Nothing.
    ''' </summary>
    Public ReadOnly Property NomeDOC_RelazioneTecnica_90_VA_Verifiche_dlgs28_INPUT() As String
        Get

            On Error Resume Next

            If RelazioneTecnica_Legge90_Schema1() Then
                Return "Relazione_energetica_90_EmiliaRomagna_schema_1_IV.doc"
            ElseIf RelazioneTecnica_Legge90_Schema2() Then
                Return "Relazione_energetica_90_EmiliaRomagna_schema_1_IV.doc"
            End If

        End Get
    End Property


    ''' <summary>
    ''' True for the same two single-unit intervention types as RelazioneTecnica_Legge90_Schema2. In
    ''' this module only the Emilia Romagna branch of NomiDOC_RelazioneTecnica_INPUT reads it, to
    ''' choose between the schema2 and schema_1 document sets.
    ''' </summary>
    Public ReadOnly Property RelazioneTecnica_Legge90_ER_Schema2() As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.Nuova_Costruzione__UNA_sola_UI
                    Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.DemolizioneCostruzione_UNA_sola_UI
                    Return True
            End Select

            Return False

        End Get

    End Property

    ''' <summary>
    ''' Schema2 resolves to I_schema2, the same template NomiDOC_RelazioneTecnica_INPUT adds for
    ''' Emilia Romagna schema 2 projects. Schema1 gets schema_1_II, and everything else gets
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property NomeDOC_RelazioneTecnica_90_ER_PrincipaliRisultatiCalcoli_INPUT() As String
        Get

            On Error Resume Next

            If RelazioneTecnica_Legge90_Schema1 Then
                Return "Relazione_energetica_90_EmiliaRomagna_schema_1_II.doc"
            ElseIf RelazioneTecnica_Legge90_Schema2 Then
                Return "Relazione_energetica_90_EmiliaRomagna_I_schema2.doc"
            End If

        End Get
    End Property


    ''' <summary>
    ''' Both schemas get the same template; Schema3 and unclassified types get Nothing.
    ''' </summary>
    Public ReadOnly Property NomeDOC_RelazioneTecnica_90_ER_Verifiche_dlgs28_INPUT() As String
        Get

            On Error Resume Next

            If RelazioneTecnica_Legge90_Schema1() Then
                Return "Relazione_energetica_90_EmiliaRomagna_schema_1_IV.doc"
            ElseIf RelazioneTecnica_Legge90_Schema2() Then
                Return "Relazione_energetica_90_EmiliaRomagna_schema_1_IV.doc"
            End If

        End Get
    End Property


    ''' <summary>
    ''' Only Schema1 names a template. The Schema2 branch is empty, so Schema2, Schema3 and
    ''' unclassified types all yield Nothing.
    ''' </summary>
    Public ReadOnly Property NomeDOC_RelazioneTecnica_90_ER_ImpiantiTermici_INPUT() As String
        Get

            On Error Resume Next

            If RelazioneTecnica_Legge90_Schema1() Then
                Return "Relazione_energetica_90_EmiliaRomagna_schema_1_ImpiantiTermici.doc"
            ElseIf RelazioneTecnica_Legge90_Schema2() Then
            End If

        End Get
    End Property

    ''' <summary>
    ''' Schema3 covers the two ImpiantoTermico intervention types, the one with new demolition and
    ''' reconstruction and the one with an existing structure. Any other value returns False.
    ''' </summary>
    Public ReadOnly Property RelazioneTecnica_Legge90_Schema3() As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.ImpiantoTermico_con_Nuova_Demolizione_Ricostruzione
                    Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.ImpiantoTermico_STRUTTURA_Esistente
                    Return True

            End Select
            Return False

        End Get

    End Property

    ''' <summary>
    ''' Schema2 covers the two UNA_sola_UI intervention types. RelazioneTecnica_Legge90_Schema1
    ''' returns False for both, so a project is never in Schema1 and Schema2 at once.
    ''' </summary>
    Public ReadOnly Property RelazioneTecnica_Legge90_Schema2() As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.Nuova_Costruzione__UNA_sola_UI
                    Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.DemolizioneCostruzione_UNA_sola_UI
                    Return True

            End Select

            Return False


        End Get

    End Property
    ''' <summary>
    ''' Returns True for six intervention types and explicitly False for the four that Schema2 and
    ''' Schema3 claim, so the three groups never overlap. A value missing from every list reaches
    ''' the final Return and belongs to no schema. The schema-dependent getters then return Nothing,
    ''' and the report list gets no schema sections.
    ''' </summary>
    Public ReadOnly Property RelazioneTecnica_Legge90_Schema1() As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.ImpiantoTermico
                    Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.Nuova_Costruzione
                    Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_importante_Ampliamento
                    Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.nuovaPompaCaloreCoatricante
                    Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.sostituzioneGeneratoreCalore
                    Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.Ampliamento_UNA_SOLA_UNITA_IMMOBILIARE
                    Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.Nuova_Costruzione__UNA_sola_UI
                    Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.DemolizioneCostruzione_UNA_sola_UI
                    Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.ImpiantoTermico_con_Nuova_Demolizione_Ricostruzione
                    Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.ImpiantoTermico_STRUTTURA_Esistente
                    Return False

            End Select

            Return False

        End Get

    End Property


    ''' <summary>
    ''' Fixed template name, independent of decree and schema.
    ''' </summary>
    Public ReadOnly Property NomeDOC_RelazioneTecnica_90_Verifiche_dlgs28_INPUT() As String
        Get

            On Error Resume Next

            Return "Relazione_energetica_90_Verifiche_dlgs28.doc"

        End Get
    End Property

    ''' <summary>
    ''' The aeraulic, Idronica_Utenza and Idronica distribution-detail getters each return a
    ''' constant name; no project state is read.
    ''' </summary>
    Public ReadOnly Property NomeDOC_RelazioneTecnica_90_DistribuzioneDettagliata_Aeraulica_INPUT() As String
        Get

            On Error Resume Next

            Return "Relazione_energetica_90_DistribuzioneDettagliata_Aeraulica.doc"


        End Get
    End Property

    Public ReadOnly Property NomeDOC_RelazioneTecnica_90_DistribuzioneDettagliata_Idronica_Utenza_INPUT() As String
        Get

            On Error Resume Next

            Return "Relazione_energetica_90_DistribuzioneDettagliata_Idronica_Utenza.doc"


        End Get
    End Property
    Public ReadOnly Property NomeDOC_RelazioneTecnica_90_DistribuzioneDettagliata_Idronica_INPUT() As String
        Get

            On Error Resume Next

            Return "Relazione_energetica_90_DistribuzioneDettagliata_Idronica.doc"


        End Get
    End Property


    ''' <summary>
    ''' Schema2 gets the _A variant. Schema1, Schema3 and unclassified types all fall to the Else
    ''' and get the plain template.
    ''' </summary>
    Public ReadOnly Property NomeDOC_RelazioneTecnica_90_ImpiantiTermici_INPUT() As String
        Get

            On Error Resume Next

            If RelazioneTecnica_Legge90_Schema2() Then
                Return "Relazione_energetica_90_ImpiantiTermici_A.doc"
            Else
                Return "Relazione_energetica_90_ImpiantiTermici.doc"
            End If

        End Get
    End Property

    ''' <summary>
    ''' One template per schema: Schema1 gets _1, Schema2 gets _2_A and Schema3 gets _3.
    ''' Unclassified types reach no Return and yield Nothing.
    ''' </summary>
    Public ReadOnly Property NomeDOC_RelazioneTecnica_90_PrincipaliRisultatiCalcoli_INPUT() As String
        Get

            On Error Resume Next
            If RelazioneTecnica_Legge90_Schema1() Then
                Return "Relazione_energetica_90_PrincipaliRisultatiCalcoli_1.doc"
            ElseIf RelazioneTecnica_Legge90_Schema2() Then
                Return "Relazione_energetica_90_PrincipaliRisultatiCalcoli_2_A.doc"
            ElseIf RelazioneTecnica_Legge90_Schema3() Then
                Return "Relazione_energetica_90_PrincipaliRisultatiCalcoli_3.doc"
            End If

        End Get
    End Property

    Public ReadOnly Property NomiDOC_RelazioneTecnica_INPUT() As List(Of String)
        Get
            Dim NomiDOC_RelazioneTecnica_TESTATA As New List(Of String)

            ' A decree not named in any Case leaves the list empty.
            Select Case ClGlobal.prog.Decreto

                ' These four decrees share the same template set. Within it, only IsLombardia
                ' below changes a file.
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, clProgetto.eDECRETO.Legge90_LOMBARDIA, clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO, clProgetto.eDECRETO.NZEB
                    NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_copertina.doc")

                    If RelazioneTecnica_Legge90_Schema1() Then
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_I.doc")
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_I_BIS_1.doc")

                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_II.doc")
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_III.doc")

                    End If

                    If RelazioneTecnica_Legge90_Schema2() Then
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_I_A.doc")
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_I_BIS_2_3_A.doc")

                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_II_A.doc")
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_III_A.doc")

                    End If

                    If RelazioneTecnica_Legge90_Schema3() Then
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_I.doc")
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_I_BIS_2_3.doc")

                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_II.doc")
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_III.doc")
                    End If

                    If RelazioneTecnica_Legge90_Schema1() Then
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_V_1.doc")

                        If ClGlobal.prog.IsLombardia Then
                            NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_VI_1_RL.doc")
                        Else
                            NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_VI_1.doc")
                        End If

                    End If

                    If RelazioneTecnica_Legge90_Schema2() Then
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_V_2_A.doc")

                        If ClGlobal.prog.IsLombardia Then
                            NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_VI_2_RL.doc")
                        Else
                            NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_VI_2_A.doc")
                        End If

                    End If

                    If RelazioneTecnica_Legge90_Schema3() Then
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_V_3.doc")

                        If ClGlobal.prog.IsLombardia Then
                            NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_VI_3_RL.doc")
                        Else
                            NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_VI_3.doc")
                        End If

                    End If

                    ' Distribution detail is appended last, and only when the project flag is set,
                    ' whatever the schema.
                    If ClGlobal.prog.L10_stampa_DettagliIsolamentoDistribuzione Then
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_DistribuzioneDettagliata.doc")
                    End If

                ' Emilia Romagna uses its own cover and sections. It adds two files for the
                ' single-unit types and four otherwise, which includes Schema3 and unclassified
                ' projects.
                Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    If RelazioneTecnica_Legge90_ER_Schema2 Then

                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_EmiliaRomagna_copertina_schema2.doc")
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_EmiliaRomagna_I_schema2.doc")

                    Else
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_EmiliaRomagna_schema_1_copertina.doc")
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_EmiliaRomagna_schema_1_I.doc")
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_EmiliaRomagna_schema_1_III.doc")
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_EmiliaRomagna_schema_1_V.doc")
                    End If

                Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_ValleAosta_copertina.doc")
                    NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_ValleAosta_I.doc")
                    ' Schema2 and Schema3 share the I_BIS_2_3 file. Since the schemas are
                    ' exclusive, it is added at most once.
                    If RelazioneTecnica_Legge90_Schema1() Then NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_ValleAosta_I_BIS_1.doc")
                    If RelazioneTecnica_Legge90_Schema2() Then NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_ValleAosta_I_BIS_2_3.doc")
                    If RelazioneTecnica_Legge90_Schema3() Then NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_ValleAosta_I_BIS_2_3.doc")
                    NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_ValleAosta_II.doc")
                    NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_ValleAosta_III.doc")

                    If RelazioneTecnica_Legge90_Schema1() Then
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_ValleAosta_V_1.doc")
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_ValleAosta_VI_1.doc")
                    End If

                    If RelazioneTecnica_Legge90_Schema2() Then
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_ValleAosta_V_2.doc")
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_ValleAosta_VI_2.doc")
                    End If

                    If RelazioneTecnica_Legge90_Schema3() Then
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_ValleAosta_V_3.doc")
                        NomiDOC_RelazioneTecnica_TESTATA.Add("Relazione_energetica_90_ValleAosta_VI_3.doc")
                    End If
            End Select

            Return NomiDOC_RelazioneTecnica_TESTATA

        End Get
    End Property

    ''' <summary>
    ''' Richiedono la stampa dell'AQE post intervento
    ''' </summary>
    Public ReadOnly Property Ha_AQE() As Boolean
        Get
            ' True for six decree values, the same set as Ha_ACE. Any other decree returns False.
            Select Case ClGlobal.prog.Decreto
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                    Return True
                Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    Return True
                Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    Return True
                Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                    Return True
                Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                    Return True
                Case clProgetto.eDECRETO.NZEB
                    Return True
            End Select

            Return False

        End Get

    End Property

    Public ReadOnly Property NomeDOC_AQE_INPUT() As String
        Get
            ' Emilia Romagna has its own AQE template; the other five decrees listed share one.
            Select Case ClGlobal.prog.Decreto
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                    Return "Attestato di qualificazione energetica degli edifici.doc"
                Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    Return "AQE Emilia Romagna.doc"
                Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    Return "Attestato di qualificazione energetica degli edifici.doc"
                Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                    Return "Attestato di qualificazione energetica degli edifici.doc"
                Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                    Return "Attestato di qualificazione energetica degli edifici.doc"
                Case clProgetto.eDECRETO.NZEB
                    Return "Attestato di qualificazione energetica degli edifici.doc"

            End Select

            ' An unlisted decree gets an empty name rather than Nothing.
            Return ""

        End Get
    End Property


#End Region

    ''' <summary>
    ''' ACE Annuncio immobiliare
    ''' </summary>
    Public ReadOnly Property NomeDOC_Annuncio_immobiliare_INPUT() As String
        Get

            ' Fixed template name, the same for every decree.
            Return "Annuncio immobiliare.doc"

        End Get
    End Property

    Public ReadOnly Property Permesso_ACE_PerUnitaimmobiliare(ByVal progettoCorrente As clProgetto) As Boolean
        Get

            ' Reads the decree from the project passed in, not from ClGlobal.prog.
            ' Legge90_LOMBARDIA is not in the list, so projects with that decree get False even
            ' though Ha_ACE is True for them.
            Select Case progettoCorrente.Decreto
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                    Return True
                Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    Return True
                Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                    Return True
                Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    Return True
                Case clProgetto.eDECRETO.NZEB
                    Return True
            End Select

            Return False

        End Get

    End Property

    Public ReadOnly Property Ha_ACE() As Boolean
        Get
            ' Six decree values print an ACE; any other returns False.
            Select Case ClGlobal.prog.Decreto
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                    Return True
                Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    Return True
                Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    Return True
                Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                    Return True
                Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                    Return True
                Case clProgetto.eDECRETO.NZEB
                    Return True
            End Select

            Return False

        End Get

    End Property
    ''' <summary>
    ''' INPUT della gestione ACE
    ''' </summary>
    Public ReadOnly Property NomeDOC_ACE_INPUT(Optional ByVal GUID As String = "", Optional ByVal superBonus As Boolean = False) As String
        Get


            ' A superbonus request returns its dedicated template before the decree is examined.
            ' It therefore applies to every decree, including those that would otherwise get an
            ' empty name.
            If superBonus Then
                Return "APE Convenevlarix.doc"
            End If

            ' All listed decrees except Trento share one template. Trento splits on whether the
            ' building or unit is residential.
            Select Case ClGlobal.prog.Decreto

                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                    Return "Attestato di prestazione energetica degli edifici.doc"

                Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    Return "Attestato di prestazione energetica degli edifici.doc"

                Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    Return "Attestato di prestazione energetica degli edifici.doc"

                Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                    Return "Attestato di prestazione energetica degli edifici.doc"

                Case clProgetto.eDECRETO.NZEB
                    Return "Attestato di prestazione energetica degli edifici.doc"

                Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO

                    Dim E1_oppureAltro As Boolean
                    ' An empty GUID, or the building's own GUID, means the whole building, whose
                    ' flag comes from the project. Any other GUID is looked up among the
                    ' building's units, and that unit's own E_Residenziale, evaluated against the
                    ' project, decides.
                    If GUID = "" OrElse ClGlobal.edificio.GUID = GUID Then
                        E1_oppureAltro = ClGlobal.prog.E_Residenziale
                    Else
                        Dim UnitàImmobiliare As Edificio.UnitàImmobiliare = ClGlobal.edificio.UnitàImmobiliari.Find(GUID)
                        E1_oppureAltro = UnitàImmobiliare.E_Residenziale(ClGlobal.prog)
                    End If

                    ' True picks the E1 template; False picks the Altro one.
                    If E1_oppureAltro Then
                        Return "Attestato di prestazione energetica degli edifici TRENTO_E1.doc"
                    Else
                        Return "Attestato di prestazione energetica degli edifici TRENTO_Altro.doc"
                    End If

            End Select

            ' Decrees without a Case get an empty name.
            Return ""


        End Get
    End Property

    ''' <summary>
    ''' OUTPUT della gestione Annuncio immobiliare
    ''' </summary>
    Public ReadOnly Property NomeDOC_Annuncio_Immobiliare_OUTPUT(ByVal cosaStampo As frmTermolog.E_COSA_STAMPO, ByVal GUID As String, ByVal Edificio As Edificio.Edificio) As String
        Get
            ' A certification print, or the building's own GUID, gives the whole-building name.
            ' OrElse skips the GUID comparison when the print kind already matches. The comparison
            ' uses ClGlobal.edificio, while the unit name is taken from the Edificio argument.
            If cosaStampo = frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE OrElse GUID = ClGlobal.edificio.GUID Then
                Return "Annuncio immobiliare Intero edificio" & GestoreTxtControl.puntoESTENSIONE_DOC
            End If
            ' Example: a unit named ' Piano 1 ' yields 'Annuncio immobiliare Piano 1' followed by
            ' the extension, since Trim removes the outer spaces.
            Return "Annuncio immobiliare " & Trim(Edificio.GetUnitàImmobiliare(GUID).Nome) & GestoreTxtControl.puntoESTENSIONE_DOC

        End Get
    End Property


    ''' <summary>
    ''' OUTPUT della gestione ACE
    ''' </summary>
    Public ReadOnly Property NomeDOC_APECONVENEVLARIX(ByVal cosaStampo As frmTermolog.E_COSA_STAMPO, ByVal GUID As String) As String
        Get
            ' The whole-building name has no space before the extension, while the unit form puts
            ' a space between the prefix and the trimmed unit name.
            If cosaStampo = frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE OrElse GUID = ClGlobal.edificio.GUID Then
                Return "Superbonus_APE_Ante" & GestoreTxtControl.puntoESTENSIONE_DOC
            End If
            Return "Superbonus_APE_Ante " & Trim(ClGlobal.edificio.GetUnitàImmobiliare(GUID).Nome) & GestoreTxtControl.puntoESTENSIONE_DOC

        End Get
    End Property

    Public ReadOnly Property NomeDOC_ACE_OUTPUT(ByVal cosaStampo As frmTermolog.E_COSA_STAMPO, ByVal GUID As String) As String
        Get
            ' Follows the same whole-building or unit rule as the other OUTPUT names, with units
            ' looked up in ClGlobal.edificio. NomePDF_ACE_OUTPUT builds the same base name.
            If cosaStampo = frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE OrElse GUID = ClGlobal.edificio.GUID Then
                Return "APE Legge 90 Intero edificio" & GestoreTxtControl.puntoESTENSIONE_DOC
            End If
            Return "APE Legge 90 " & Trim(ClGlobal.edificio.GetUnitàImmobiliare(GUID).Nome) & GestoreTxtControl.puntoESTENSIONE_DOC

        End Get
    End Property

    Public ReadOnly Property NomePDF_ACE_OUTPUT(ByVal cosaStampo As frmTermolog.E_COSA_STAMPO, ByVal GUID As String) As String
        Get
            ' Uses a fixed .pdf extension rather than GestoreTxtControl.puntoESTENSIONE_DOC, so
            ' the base name matches NomeDOC_ACE_OUTPUT for the same inputs.
            If cosaStampo = frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE OrElse GUID = ClGlobal.edificio.GUID Then
                Return "APE Legge 90 Intero edificio.pdf"
            End If
            Return "APE Legge 90 " & Trim(ClGlobal.edificio.GetUnitàImmobiliare(GUID).Nome) & ".pdf"

        End Get
    End Property

    Public ReadOnly Property NomeDOC_AQE_POST(ByVal cosaStampo As frmTermolog.E_COSA_STAMPO, ByVal GUID As String) As String
        Get
            ' Superbonus AQE name, using the same whole-building or unit choice as the other
            ' OUTPUT names.
            If cosaStampo = frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE OrElse GUID = ClGlobal.edificio.GUID Then
                Return "Superbonus_AQE" & GestoreTxtControl.puntoESTENSIONE_DOC
            End If
            Return "Superbonus_AQE " & Trim(ClGlobal.edificio.GetUnitàImmobiliare(GUID).Nome) & GestoreTxtControl.puntoESTENSIONE_DOC

        End Get
    End Property

    Public ReadOnly Property NomeDOC_AQE_OUTPUT_Legge90(ByVal cosaStampo As frmTermolog.E_COSA_STAMPO, ByVal GUID As String) As String
        Get
            ' Legge 90 AQE document name. NomePDF_AQE_OUTPUT_Legge90 below builds the same base
            ' name with a .pdf extension.
            If cosaStampo = frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE OrElse GUID = ClGlobal.edificio.GUID Then
                Return "AQE Intero edificio" & GestoreTxtControl.puntoESTENSIONE_DOC
            End If
            Return "AQE " & Trim(ClGlobal.edificio.GetUnitàImmobiliare(GUID).Nome) & GestoreTxtControl.puntoESTENSIONE_DOC


        End Get
    End Property

    Public ReadOnly Property NomePDF_AQE_OUTPUT_Legge90(ByVal cosaStampo As frmTermolog.E_COSA_STAMPO, ByVal GUID As String) As String
        Get
            If cosaStampo = frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE OrElse GUID = ClGlobal.edificio.GUID Then
                Return "AQE Intero edificio.pdf"
            End If
            Return "AQE " & Trim(ClGlobal.edificio.GetUnitàImmobiliare(GUID).Nome) & ".pdf"

        End Get
    End Property


    ''' <summary>
    ''' OUTPUT della gestione relazione tecnica
    ''' </summary>
    Public ReadOnly Property NomeDOC_RelazioneTecnica_OUTPUT(Optional ByVal senzaEstensione As Boolean = False) As String
        Get
            ' IIf evaluates both arguments and returns Object, which the & operator turns into
            ' text. Passing True gives the bare name with no extension.
            Return "Relazione_Energetica_Legge_90" & IIf(senzaEstensione, "", GestoreTxtControl.puntoESTENSIONE_DOC)
        End Get
    End Property

    ''' <summary>
    ''' OUTPUT della stampa dell'asseverazione ENEA
    ''' </summary>
    Public ReadOnly Property NomeDOC_AsseverazionePortale_ENEA(Optional ByVal senzaEstensione As Boolean = False) As String
        Get
            ' The extension is fixed at .docx here, not taken from
            ' GestoreTxtControl.puntoESTENSIONE_DOC.
            Return "Stampa_asseverazione_ENEA" & IIf(senzaEstensione, "", ".docx")
        End Get
    End Property

    ''' <summary>
    ''' OUTPUT della gestione relazione sugli interventi
    ''' </summary>
    Public ReadOnly Property NomeDOC_RelazioneIntervento_OUTPUT(Optional ByVal senzaEstensione As Boolean = False) As String
        Get
            ' Same optional-extension rule as NomeDOC_RelazioneTecnica_OUTPUT.
            Return "Relazione_Intervento" & IIf(senzaEstensione, "", GestoreTxtControl.puntoESTENSIONE_DOC)
        End Get
    End Property


    Public ReadOnly Property NomeDOC_CalcoloProgettoInvernale_OUTPUT() As String
        Get
            Return "Calcolo di progetto" & GestoreTxtControl.puntoESTENSIONE_DOC
        End Get
    End Property


    ''' <summary>
    ''' INPUT della gestione Carico Estivo
    ''' </summary>
    Public ReadOnly Property NomeDOC_CalcoloProgettoEstivo_UI_INPUT() As String
        Get
            ' The summer load templates for UI, ZR, Locale, Edificio and a base file are fixed
            ' names that ignore the decree.
            Return "Relazione_estivo UI.doc"
        End Get
    End Property
    Public ReadOnly Property NomeDOC_CalcoloProgettoEstivo_ZR_INPUT() As String
        Get
            Return "Relazione_estivo ZR.doc"
        End Get
    End Property
    Public ReadOnly Property NomeDOC_CalcoloProgettoEstivo_Locale_INPUT() As String
        Get
            Return "Relazione_estivo Locale.doc"
        End Get
    End Property

    Public ReadOnly Property NomeDOC_CalcoloProgettoEstivo_Edificio_INPUT() As String
        Get
            Return "Relazione_estivo Edificio.doc"
        End Get
    End Property

    Public ReadOnly Property NomeDOC_CalcoloProgettoEstivo_Base_INPUT() As String
        Get
            Return "Relazione_estivo.doc"
        End Get
    End Property

    ''' <summary>
    ''' Output name for the summer calculation, with its extension taken from
    ''' GestoreTxtControl.puntoESTENSIONE_DOC.
    ''' </summary>
    Public ReadOnly Property NomeDOC_CalcoloProgettoEstivo_OUTPUT() As String
        Get
            Return "Calcolo di progetto estivo" & GestoreTxtControl.puntoESTENSIONE_DOC
        End Get
    End Property



    ''' <summary>
    ''' Permette di avviare un file con WP Installato a macchina oppure con interno 
    ''' </summary>
    Public Sub ApriFile(ByVal nomeFilefinale As String, Optional ByVal ForzaAperturaSuWPInterno As Boolean = False, Optional ByVal BloccaStampa As Boolean = False)
        ' Errors below are skipped statement by statement. A failing step, such as Process.Start
        ' on a missing file, is passed over, and the Sub returns normally.
        On Error Resume Next

        ' A forced internal open ignores Programma.UsaWpSistema_WORD. BloccaStampa alone then
        ' decides read-only mode and whether printing is allowed.
        If ForzaAperturaSuWPInterno Then

            Dim wpL As New Bralerex.WordProcessor.frmMain
            If (BloccaStampa) Then

                wpL.textControl1.EditMode = TXTextControl.EditMode.ReadOnly

                wpL.NonStampare = True

            Else
                wpL.NonStampare = False

            End If

            wpL.Nome = nomeFilefinale
            ' Table grid lines are turned off only when the control exposes a Tables collection.
            If (Not IsNothing(wpL.textControl1.Tables)) Then wpL.textControl1.Tables.GridLines = False
            ' ShowDialog is modal, so ApriFile does not return until the editor closes.
            wpL.ShowDialog()
            wpL = Nothing


        Else
            ' Without the forced flag, Programma.UsaWpSistema_WORD chooses between the internal
            ' editor and the shell.
            If Not Programma.UsaWpSistema_WORD Then
                Dim wpL As New Bralerex.WordProcessor.frmMain
                ' Here read-only, no-print mode comes from Programma.IsProva being True together
                ' with Programma.NGP at 10 or less, not from BloccaStampa. And evaluates both
                ' operands.
                If (Programma.IsProva And Programma.NGP <= 10) Then
                    wpL.textControl1.EditMode = TXTextControl.EditMode.ReadOnly
                    wpL.NonStampare = True
                Else
                    wpL.NonStampare = False
                End If
                wpL.Nome = nomeFilefinale
                If (Not IsNothing(wpL.textControl1.Tables)) Then wpL.textControl1.Tables.GridLines = False
                wpL.ShowDialog()
                wpL = Nothing
            Else
                ' Process.Start with a file path lets the operating system open it with the
                ' application associated with its extension. It returns without waiting.
                System.Diagnostics.Process.Start(nomeFilefinale)

            End If
        End If
    End Sub

    Public Sub AggiungiPieDiPagina(ByVal txText As TXTextControl.TextControl, ByVal StampaRelativaAllaRelazione As Boolean, ByVal inserisciNumerazionePagina As Boolean, Optional ByVal progettoCorrente As clProgetto = Nothing)
        ' Errors are skipped statement by statement. For example, a Nothing progettoCorrente makes
        ' the description line fail, and the footer is written without it.
        On Error Resume Next

        ' The footer is skipped entirely unless the studio data or the report name is enabled. The
        ' description setting alone does not produce a footer.
        If Not My.Settings.Pie_DatiStudio And Not My.Settings.Pie_NomeRelazione Then Exit Sub

        ' The footer is created first so that GetItem below can return it.
        txText.HeadersAndFooters.Add(TXTextControl.HeaderFooterType.FooterAll)
        With txText.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.FooterAll)
            .Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
            .Selection.FontName = "Arial"
            .Selection.FontSize = 14 * 10


            Dim testo As String = ""
            If StampaRelativaAllaRelazione Then
                If My.Settings.Pie_NomeRelazione Then
                    ' Keeps the text after the last backslash of the current report path, so
                    ' 'C:\Lavori\Casa.ext' becomes 'Casa.ext'. A path with no backslash gives
                    ' LastIndexOf -1, hence start 0 and the whole string.
                    Dim tmpS As String = Programma.PathRelXCorrente.Substring(Programma.PathRelXCorrente.LastIndexOf("\") + 1)
                    testo = tmpS & vbCrLf

                End If
                ' The description is added only for report prints, after the name and with a
                ' leading space.
                If My.Settings.Pie_DescrizioneRelazione Then
                    testo &= " " & progettoCorrente.Descrizione & vbCrLf

                End If
            End If
            ' Studio data fill two lines, each ending in vbCrLf. The first holds name, address,
            ' street number, postal code, city and province; the second holds phone, fax and
            ' e-mail.
            If My.Settings.Pie_DatiStudio Then
                With AnagraficaStudio.Studio
                    testo &= String.Format("{0} - {1}, {2} {3} {4} ({5})" & vbCrLf & "Tel: {6} Fax: {7} EMail: {8}" & vbCrLf, .Text, .indirizzo_studio, .CivicoStudio, .cap_studio, _
                    .citta_studio, .prov_studio, _
                    .tel_studio, .fax_studio, .email)
                End With
            End If
            ' All footer lines are inserted in one assignment, left aligned.
            .Selection.Text = testo


            ' The page number is added after the text, centred, starting from 1 in the
            ' ArabicBullet format.
            If inserisciNumerazionePagina Then
                .Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                .PageNumberFields.Add(New TXTextControl.PageNumberField(1, TXTextControl.NumberFormat.ArabicBullet))
            End If


        End With


    End Sub


    ''' <summary>
    ''' Restituise lo standard tecnico usato per i calcoli
    ''' </summary>
    Public Function Relazione_RiferimentoNormativo(ByVal decreto As clProgetto.eDECRETO) As String
        ' Returns the normative reference sentence printed for a decree. Trento and Lombardia
        ' share identical text, and any unlisted decree gets an empty string.
        On Error Resume Next

        Select Case decreto
            Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                Return "con riferimento a: D.P.R. n° 412 del 26 agosto 1993, D.P.R. n°551 del dicembre 1999, Decreto Legislativo n° 192 del 19 agosto 2005, " &
                                "Decreto Legislativo n° 311 del 29 dicembre 2006, Legge 90 del 3 agosto 2013, Delibera della Giunta regionale n. X/3868 del 17 luglio 2015"

            Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                Return "con riferimento a: D.P.R. n° 412 del 26 agosto 1993, D.P.R. n°551 del dicembre 1999, Decreto Legislativo n° 192 del 19 agosto 2005, " &
                                "Decreto Legislativo n° 311 del 29 dicembre 2006, Legge 90 del 3 agosto 2013, Delibera della Giunta regionale n. X/3868 del 17 luglio 2015"
            Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                Return "con riferimento a: D.P.R. n° 412 del 26 agosto 1993, D.P.R. n°551 del dicembre 1999, Decreto Legislativo n° 192 del 19 agosto 2005, " &
                                "Decreto Legislativo n° 311 del 29 dicembre 2006, Legge 90 del 3 agosto 2013, Delibera della Giunta regionale n. 272 del 2016"

            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                Return "con riferimento a: D.P.R. n° 412 del 26 agosto 1993, D.P.R. n°551 del dicembre 1999, Decreto Legislativo n° 192 del 19 agosto 2005, " &
                                "Decreto Legislativo n° 311 del 29 dicembre 2006, Legge 90 del 3 agosto 2013, Delibera della Giunta regionale n. 967 del 20 luglio 2015"

            Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                Return "con riferimento a: D.P.R. n° 412 del 26 agosto 1993, D.P.R. n°551 del dicembre 1999, Decreto Legislativo n° 192 del 19 agosto 2005, " &
                                "Decreto Legislativo n° 311 del 29 dicembre 2006, Legge 90 del 3 agosto 2013, " &
                                "DM Requisiti Minimi, UNI TS 11300 parti 1, 2, 3 e 4."

            Case clProgetto.eDECRETO.NZEB
                ' NZEB cites only the dynamic calculation standard, without the legislative list
                ' used by the other decrees.
                Return "con riferimento a: metodo di calcolo dinamico UNI EN ISO 52016: 2018"

            Case Else
                Return ""
        End Select

    End Function

    Public Function Relazione_DescrizioneEdificioPubblico(ByVal decreto As clProgetto.eDECRETO) As String
        ' Returns the public-building statement for five decrees. Valle Aosta and any unlisted
        ' decree get an empty string.
        On Error Resume Next

        Select Case decreto
            Case clProgetto.eDECRETO.Legge90_LOMBARDIA, clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA, clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO, clProgetto.eDECRETO.NZEB
                Return "L’edificio rientra tra quelli di proprietà pubblica o adibiti ad uso pubblico ai fini dell’articolo 5, comma 15, del DPR n. 412/93 (utilizzo delle fonti rinnovabili di energia) e dell’articolo 2, comma 1 della Legge 90 del 3 agosto 2013."


            Case Else
                Return ""
        End Select

    End Function

    Public Function MetodologiaUtilizzataCertificazione(ByVal GUID_EI_per2008 As String, ByVal progettoCorrente As clProgetto) As String
        On Error Resume Next
        Dim metodologia As String = ""
        If (progettoCorrente.SoloCERTIFICAZIONE) Then
            metodologia = "Metodo di calcolo da rilievo sull'edificio."
        Else

            metodologia = "Metodo di calcolo di progetto o di calcolo standardizzato."

        End If

        ' Each listed decree except Lombardia returns the same UNI TS 11300 sentence.
        ' Legge90_LOMBARDIA and unlisted decrees fall through to the final empty string.
        Select Case progettoCorrente.Decreto
            Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, clProgetto.eDECRETO.NZEB
                ' Each returned sentence ends with a single vbCr, not vbCrLf.
                metodologia = "Il calcolo degli indici di prestazione e dei fabbisogni di energia è stato eseguito secondo le norme tecniche italiane e comunitarie attualmente in vigore, con particolare riferimenti alla normativa UNI TS 11300." & vbCr

                Return metodologia

            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                metodologia = "Il calcolo degli indici di prestazione e dei fabbisogni di energia è stato eseguito secondo le norme tecniche italiane e comunitarie attualmente in vigore, con particolare riferimenti alla normativa UNI TS 11300." & vbCr

                Return metodologia

            Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                metodologia = "Il calcolo degli indici di prestazione e dei fabbisogni di energia è stato eseguito secondo le norme tecniche italiane e comunitarie attualmente in vigore, con particolare riferimenti alla normativa UNI TS 11300." & vbCr

                Return metodologia
            Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                metodologia = "Il calcolo degli indici di prestazione e dei fabbisogni di energia è stato eseguito secondo le norme tecniche italiane e comunitarie attualmente in vigore, con particolare riferimenti alla normativa UNI TS 11300." & vbCr

                Return metodologia

            Case clProgetto.eDECRETO.Legge90_LOMBARDIA


        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Restituisce la cella del file Excel associata alle coordinate date
    ''' </summary>
    ''' <param name="nCol">Numero colonna</param>
    ''' <param name="nRiga">Numero di riga</param>
    Public ReadOnly Property XLS_AggiornaCella(ByVal nCol As Integer, ByVal nRiga As Integer) As String

        Get
            ' Maps a 1-based column to one letter by character-code offset, so nCol 3 with nRiga 7
            ' gives C7. Only columns 1 to 26 produce a letter; no two-letter columns are built.
            Return Chr(64 + nCol) & nRiga.ToString
        End Get
    End Property


    ''' <summary>
    ''' Nome file standard XLS Involucro
    ''' </summary>
    Public ReadOnly Property NomeXLS_INVOLUCRO_2013_OUTPUT() As String
        Get

            ' Output name for the envelope sheet. NomeXLS_INVOLUCRO_2013_INPUT below names its
            ' template.
            Return "Involucro.xls"
        End Get
    End Property

    ''' <summary>
    ''' Nome file standard XLS Involucro
    ''' </summary>
    Public ReadOnly Property NomeXLS_INVOLUCRO_2013_INPUT() As String
        Get

            Return "2013_RisF_Involucro.xls"
        End Get
    End Property

    ''' <summary>
    ''' Nome file standard XLS ESTIVO
    ''' </summary>
    Public ReadOnly Property NomeXLS_ESTIVO_OUTPUT() As String
        Get

            Return "Carico_Estivo.xls"
        End Get
    End Property

    Public ReadOnly Property NomeXLS_ESTIVO_INPUT() As String
        Get

            ' Template for the summer load sheet, paired with NomeXLS_ESTIVO_OUTPUT.
            Return "RisPC_01_Estivo.xls"
        End Get
    End Property

    ''' <summary>
    ''' Nome file standard XLS ILLUMINAZIONE
    ''' </summary>
    Public ReadOnly Property NomeXLS_ILLUMINAZIONE_OUTPUT() As String
        Get

            Return "Illuminazione.xls"
        End Get
    End Property

    Public ReadOnly Property NomeXLS_ILLUMINAZIONE_INPUT() As String
        Get

            ' Template for the lighting sheet, paired with NomeXLS_ILLUMINAZIONE_OUTPUT.
            Return "Ris_Ill_01.xls"

        End Get
    End Property
    ''' <summary>
    ''' Nome file standard XLS CASACLIMA
    ''' </summary>
    Public ReadOnly Property NomeXLS_CASACLIMA_INPUT() As String
        Get

            ' In this module this sheet has only an input name.
            Return "CasaClima.xls"

        End Get
    End Property
    ''' <summary>
    ''' Permette di aprire un foglio elettronico con il lettore di sistema oppure con quello interno
    ''' </summary>
    Public Sub ApriFile_XLS(ByVal nomeFilefinale As String, Optional ByVal bloccaCelle As Boolean = False)
        ' Errors are skipped statement by statement, so a failing step does not stop the following
        ' ones from running.
        On Error Resume Next

        If Not Programma.UsaLettoreSistema_EXCEL Then
            ' The constructor receives the same trial condition ApriFile uses for its read-only
            ' mode: Programma.IsProva together with Programma.NGP at most 10.
            Dim foglioElettronico As New frmFoglioElettronico((Programma.IsProva And Programma.NGP <= 10))
            foglioElettronico.ApriFile(nomeFilefinale)
            ' Cells are locked after the file is loaded, in addition to whatever the constructor
            ' flag applies.
            If (bloccaCelle) Then
                foglioElettronico.bloccaModifica()
            End If

            ' Modal: this returns only after the sheet form is closed.
            foglioElettronico.ShowDialog()
            foglioElettronico = Nothing
        Else


            ' System reader: the shell opens the file with the program registered for its
            ' extension.
            System.Diagnostics.Process.Start(nomeFilefinale)


        End If
    End Sub

End Module
