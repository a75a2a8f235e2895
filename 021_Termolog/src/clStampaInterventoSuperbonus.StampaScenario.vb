' Builds a Superbonus scenario report as one Word document: each section is produced as its own
' temporary file, and all of them are merged at the end. StampaScenario copies a template for each
' section, a stampa* routine fills that copy, and the resulting path is recorded with a Boolean
' flag in ListFilesToPrint; a section whose file does not exist is left out. Which sections appear
' depends on the project's SuperBonusProgettista and SuperBonusCertificatore settings and on the
' scenario's intervention type and substitutions. For certificatore projects, ApplicaScenario runs
' before the check and deduction sections and RipristinaSDF runs after them. The merged result is
' styled, page-numbered and saved to NomeFileStampato, and the section paths are then handed to
' pulisciTemp.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports Syncfusion.DocIO.DLS
Partial Public Class clStampaInterventoSuperbonus

    ''' <summary>
    ''' The two GUID strings and numCapitolo are used only in the stampaScenari calls.
    ''' NomeFileStampato is ByRef, so a caller that passes it empty gets back the default path built
    ''' below. When status is Nothing, every progress step is skipped.
    ''' </summary>
    Public Sub StampaScenario(ByVal scenario As TERMOLOG.Archivi.Certificazione.Scenario, ByVal pGUID_SCENARIO_2013 As String, ByVal pGUID_Legge90 As String, Optional ByRef NomeFileStampato As String = "", Optional numCapitolo As String = "", Optional ByRef status As TERMOLOG.Strumenti.frmStatus = Nothing)
        ' A failing statement is skipped and execution goes on with the next one. A missing
        ' template, a failed copy or a failed fill therefore just leaves that section's file
        ' absent, and the File.Exists guards before each Add keep it out of the merge.
        On Error Resume Next

        ' gestione dell'avanzamento dello stato della stampa
        If Not IsNothing(status) Then
            ' The maximum has to match the number of Avanza calls the run will reach, or the bar
            ' will not end exactly full.
            If pProgettoCorrente.SuperBonusCertificatore Then
                If scenario.TipoDiIntervento = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.sostPompaCaloreRisc_10 Then
                    ' With sostPompaCaloreRisc_10 the two steps after the check and deduction
                    ' sections are skipped, so a certificatore, non-progettista run reaches 3 + 2
                    ' + 1 = 6 steps.
                    status.Maximum = 6
                Else
                    ' For a certificatore, non-progettista project the steps are: three in the
                    ' cover/diagnosis/APE block, two after the checks and deductions, two for the
                    ' solar copies and one after saving, giving 8.
                    status.Maximum = 8
                End If

            Else
                ' A progettista-only run reaches only the two deduction steps and the final save,
                ' giving 3.
                status.Maximum = 3
            End If
        End If


        ' The project code is the current file's name with its last five characters removed. For
        ' example, a 12-character name keeps its first 7 characters.
        Dim codiceProgetto As String = System.IO.Path.GetFileName(TERMOLOG.Strumenti.Programma.PathRelXCorrente)
        ' If the name has fewer than five characters, Substring throws, the assignment is skipped,
        ' and the full name is kept.
        codiceProgetto = codiceProgetto.Substring(0, codiceProgetto.Length - 5)
        ' The default output goes to pFoldertemp, not clGlobal.folderTemp, and its extension
        ' follows StampaConEstensioneDOCX.
        If NomeFileStampato = "" Then
            NomeFileStampato = Path.Combine(pFoldertemp, "Stampa_ScenarioSB_" & codiceProgetto & IIf(Strumenti.Programma.StampaConEstensioneDOCX(), ".docx", ".doc"))
        End If

        ' The key is a section file path and the value is the flag later passed to AccodaFile.
        ' Adding the same path twice throws, and On Error Resume Next drops that second Add. The
        ' merge loop enumerates this dictionary, so the report's section order comes from how its
        ' entries are enumerated.
        Dim ListFilesToPrint As New Dictionary(Of String, Boolean)
        ' These two flags are set only inside the non-progettista block below, so in a progettista
        ' run they stay False and the solar sections 6 and 7 are skipped.
        Dim esisteSolareTermico As Boolean = False
        Dim esisteSolareFotovoltaico As Boolean = False

        ' Only ever assigned inside the non-progettista block.
        Dim nomeFileApeConvenevlarix As String = ""

        ' eventuale applicazione scenario per ACCESSO AL SUPERBONUS
        Dim applicaScenario As Archivi.Certificazione.ScenarioDaApplicare = Nothing


        ' A progettista project gets none of the cover, diagnosis, solar or APE sections, only the
        ' later ones.
        If Not pProgettoCorrente.SuperBonusProgettista Then

            '1 copertina
            Dim nomeFileCopertina As String
            ' Every template-based section starts from a fresh copy in clGlobal.folderTemp, which
            ' its stampa* routine then fills in place. Type sostPompaCaloreRisc_10 takes the
            ' progettista cover template instead.
            If scenario.TipoDiIntervento <> Archivi.Certificazione.Scenario.E_TIPO_REN.sostPompaCaloreRisc_10 Then
                nomeFileCopertina = Path.Combine(clGlobal.folderTemp, "Superbonus_copertina_scenario.doc")
                If File.Exists(nomeFileCopertina) Then File.Delete(nomeFileCopertina)
                File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates, "Superbonus_copertina_scenario.doc"), nomeFileCopertina, True)
            Else
                nomeFileCopertina = Path.Combine(clGlobal.folderTemp, "Superbonus_copertina_scenario_progettista.doc")
                If File.Exists(nomeFileCopertina) Then File.Delete(nomeFileCopertina)
                File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates, "Superbonus_copertina_scenario_progettista.doc"), nomeFileCopertina, True)
            End If

            stampaCopertinaScenario(nomeFileCopertina, scenario)
            ' The cover is added with flag False. The diagnosis, APE and later sections mostly use
            ' True.
            If File.Exists(nomeFileCopertina) Then ListFilesToPrint.Add(nomeFileCopertina, False)

            'avanzamanto stato
            If Not IsNothing(status) Then
                status.Avanza(1)
                ' DoEvents lets the status form repaint during this long synchronous work.
                Windows.Forms.Application.DoEvents()
            End If

            ' 1-bis diagnosi
            Dim nomeFileDiagnosi As String = Path.Combine(clGlobal.folderTemp, "Diagnosi_scenario.doc")
            Dim nomeFileDiagnosi2 As String = Path.Combine(clGlobal.folderTemp, "Diagnosi_scenario2.doc")

            ' Two in-memory documents are assembled. The first holds the title page plus one page
            ' per flagged intervention, and the second holds the results and plant-detail pages.
            ' Each is saved to its own file before being filled.
            Dim InterventoSbTemp As New Syncfusion.DocIO.DLS.WordDocument()
            Dim InterventoSbTemp2 As New Syncfusion.DocIO.DLS.WordDocument()


            ' Each flag picks one diagnosis template below and one position in listapagineScelto.
            ' All flags start False, so a scenario type not matched by the Select, such as
            ' sostPompaCaloreRisc_10, gets only the title page.
            Dim interventoSu_EnvelopeOpaco As Boolean = False
            Dim interventoSu_EnvelopeTrasp As Boolean = False
            Dim interventoSu_SchermatureEst As Boolean = False
            Dim interventoSu_Pellicole As Boolean = False
            Dim interventoSu_GeneratoreRISC As Boolean = False
            Dim interventoSu_ValvoleRegolazione As Boolean = False
            Dim interventoSu_PompeRISC As Boolean = False
            Dim interventoSu_UTARISC As Boolean = False
            Dim interventoSu_Contabilizzazione As Boolean = False
            Dim interventoSu_GeneratoreRAFF As Boolean = False
            Dim interventoSu_PompeRAFF As Boolean = False
            Dim interventoSu_UTARAFF As Boolean = False
            Dim interventoSu_VMC As Boolean = False
            Dim interventoSu_Relamping As Boolean = False
            Dim interventoSu_BACS As Boolean = False
            Dim interventoSu_ColonninaRicarica As Boolean = False
            Dim interventoSu_BarriereAntisismiche As Boolean = False
            Dim interventoSu_Solare As Boolean = False

            Select Case scenario.TipoDiIntervento
                ' In REN1 any substitution at all marks the opaque envelope, whatever its type.
                Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN1
                    If scenario.Sostituzioni.Count > 0 Then
                        interventoSu_EnvelopeOpaco = True
                    End If

                Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN2
                    For Each sost As Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
                        Select Case sost.Tipo
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                                interventoSu_EnvelopeTrasp = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                                interventoSu_SchermatureEst = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                                interventoSu_Pellicole = True
                        End Select
                    Next

                Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN3
                    For Each sost As Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
                        Select Case sost.Tipo
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                                interventoSu_GeneratoreRISC = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                                interventoSu_ValvoleRegolazione = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                                interventoSu_PompeRISC = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                                interventoSu_UTARISC = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                                interventoSu_Contabilizzazione = True
                        End Select
                    Next

                Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN4
                    For Each sost As Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
                        Select Case sost.Tipo
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                                interventoSu_GeneratoreRAFF = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                                interventoSu_PompeRAFF = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                                interventoSu_UTARAFF = True
                        End Select
                    Next

                Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN5
                    For Each sost As Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
                        Select Case sost.Tipo
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                                interventoSu_VMC = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                                interventoSu_Relamping = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                                interventoSu_BACS = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                                interventoSu_ColonninaRicarica = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                                interventoSu_BarriereAntisismiche = True
                        End Select
                    Next

                ' In REN6 a solar flag needs both a non-empty GUID and the matching isSolare
                ' property. interventoSu_Solare is set whenever there is any substitution, even
                ' when neither solar flag is.
                Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN6
                    For Each sost As Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
                        If sost.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                            If sost.GUIDSolareTermico <> "" AndAlso sost.isSolareTermico Then
                                esisteSolareTermico = True
                            End If

                            If sost.GUIDSolareFoto <> "" AndAlso sost.isSolareFotovoltaico Then
                                esisteSolareFotovoltaico = True
                            End If
                        End If
                    Next
                    If scenario.Sostituzioni.Count > 0 Then
                        interventoSu_Solare = True
                    End If

                ' Multiple-intervention and total-renovation scenarios combine all the mappings
                ' above. A structure counts as transparent only when it is a window, otherwise as
                ' opaque. Here the solar flags need only a non-empty GUID and ignore
                ' isSolareTermico and isSolareFotovoltaico. For example, a window plus a generator
                ' substitution sets EnvelopeTrasp and GeneratoreRISC, which appends the title, the
                ' transparent-envelope page and the heating-generator page.
                Case Archivi.Certificazione.Scenario.E_TIPO_REN.interventiMultipli_7, Archivi.Certificazione.Scenario.E_TIPO_REN.ristrutturazioneTotale_8

                    For Each sost As Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
                        Select Case sost.Tipo

                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                                If sost.TipoStruttura = Termolog.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                                    interventoSu_EnvelopeTrasp = True
                                Else
                                    interventoSu_EnvelopeOpaco = True
                                End If
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                                interventoSu_SchermatureEst = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                                interventoSu_Pellicole = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                                interventoSu_GeneratoreRISC = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                                interventoSu_ValvoleRegolazione = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                                interventoSu_PompeRISC = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                                interventoSu_UTARISC = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                                interventoSu_Contabilizzazione = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                                interventoSu_VMC = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                                interventoSu_Relamping = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                                interventoSu_BACS = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                                interventoSu_ColonninaRicarica = True
                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                                interventoSu_BarriereAntisismiche = True

                            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                                If sost.GUIDSolareTermico <> "" Then
                                    esisteSolareTermico = True
                                    interventoSu_Solare = True
                                End If

                                If sost.GUIDSolareFoto <> "" Then
                                    esisteSolareFotovoltaico = True
                                    interventoSu_Solare = True
                                End If
                        End Select
                    Next
            End Select

            ' The title page is always appended, with False. The flagged pages below are appended
            ' with True.
            Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Superbonus_interventi_titolo.doc"), False)

            If interventoSu_EnvelopeOpaco Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_opaco.doc"), True)
            If interventoSu_EnvelopeTrasp Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_trasparente.doc"), True)
            If interventoSu_SchermatureEst Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_schermature.doc"), True)
            If interventoSu_Pellicole Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_pellicole.doc"), True)

            If interventoSu_GeneratoreRISC Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_gen_risc.doc"), True)
            If interventoSu_ValvoleRegolazione Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_valvole.doc"), True)
            If interventoSu_PompeRISC Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_intervento_pompe_risc.doc"), True)
            If interventoSu_UTARISC Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_UTA_risc.doc"), True)
            If interventoSu_Contabilizzazione Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_contab.doc"), True)

            If interventoSu_GeneratoreRAFF Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_gen_raff.doc"), True)
            If interventoSu_PompeRAFF Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_intervento_pompe_raff.doc"), True)
            If interventoSu_UTARAFF Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_UTA_raff.doc"), True)

            If interventoSu_VMC Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_VMC.doc"), True)
            If interventoSu_Relamping Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_relamping.doc"), True)
            If interventoSu_BACS Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_BACS.doc"), True)

            If interventoSu_ColonninaRicarica Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_colonnine.doc"), True)
            If interventoSu_BarriereAntisismiche Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_barriere.doc"), True)

            ' The array is positional: 20 entries whose order differs from the append order above,
            ' because the solar entries sit between relamping and BACS. Inserting or moving a flag
            ' shifts the index of every later entry seen by stampaScenari.
            Dim listapagineScelto() As Boolean = {interventoSu_EnvelopeOpaco, interventoSu_EnvelopeTrasp, interventoSu_SchermatureEst, interventoSu_Pellicole,
                interventoSu_GeneratoreRISC, interventoSu_ValvoleRegolazione, interventoSu_PompeRISC, interventoSu_UTARISC, interventoSu_Contabilizzazione, interventoSu_GeneratoreRAFF, interventoSu_PompeRAFF, interventoSu_UTARAFF,
                interventoSu_VMC, interventoSu_Relamping, interventoSu_Solare, esisteSolareTermico, esisteSolareFotovoltaico, interventoSu_BACS, interventoSu_ColonninaRicarica, interventoSu_BarriereAntisismiche}

            ' The assembled document is written to disk and disposed first, because stampaScenari
            ' receives the file path, not the in-memory document.
            If File.Exists(nomeFileDiagnosi) Then File.Delete(nomeFileDiagnosi)
            Strumenti.GestoreSyncfusion.SalvaFile(InterventoSbTemp, nomeFileDiagnosi)
            InterventoSbTemp.Dispose()
            ' Chapter "1" is passed literally, and the last argument is True only when the caller
            ' asked for numCapitolo "1".
            stampaScenari(nomeFileDiagnosi, scenario, listapagineScelto, pGUID_SCENARIO_2013, pGUID_Legge90, "1", (numCapitolo = "1"))
            If File.Exists(nomeFileDiagnosi) Then ListFilesToPrint.Add(nomeFileDiagnosi, True)


            ' The photovoltaic section is added before the thermal one, both after the first
            ' diagnosis file and with flag False.
            If interventoSu_Solare Then

                'solare fotovoltaico?
                If esisteSolareFotovoltaico Then
                    Dim nomeFileSolareFv As String = Path.Combine(clGlobal.folderTemp, "InterventoSB_SolareFv_Temp.doc")
                    stampaSolareFotovoltaico(nomeFileSolareFv, scenario)
                    If File.Exists(nomeFileSolareFv) Then ListFilesToPrint.Add(nomeFileSolareFv, False)
                End If

                'solare termico?
                If esisteSolareTermico Then
                    Dim nomeFileSolareTh As String = Path.Combine(clGlobal.folderTemp, "InterventoSB_SolareTh_Temp.doc")
                    stampaSolareTermico(nomeFileSolareTh, scenario)
                    If File.Exists(nomeFileSolareTh) Then ListFilesToPrint.Add(nomeFileSolareTh, False)
                End If

            End If

            'includi tutto
            Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp2, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_risultati.doc"), True)

            'includi tutto
            Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp2, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_dettagli_imp_risc.doc"), False)
            ' Each plant-detail page is appended only when the building has that plant, because
            ' the project flags say "not equipped". The results, heating-details and totals pages
            ' are always appended.
            If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp2, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_dettagli_imp_raff.doc"), False)
            If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp2, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_dettagli_imp_acs.doc"), False)
            If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp2, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_dettagli_imp_vmc.doc"), False)
            If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp2, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_dettagli_imp_ill.doc"), False)
            If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp2, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_dettagli_imp_tra.doc"), False)
            'includi tutto
            Strumenti.GestoreSyncfusion.AccodaFileNew(InterventoSbTemp2, Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_dettagli_imp_tot.doc"), False)

            If File.Exists(nomeFileDiagnosi2) Then File.Delete(nomeFileDiagnosi2)
            Strumenti.GestoreSyncfusion.SalvaFile(InterventoSbTemp2, nomeFileDiagnosi2)
            InterventoSbTemp2.Dispose()
            ' The second diagnosis file is filled with the same arguments as the first, including
            ' the same listapagineScelto.
            stampaScenari(nomeFileDiagnosi2, scenario, listapagineScelto, pGUID_SCENARIO_2013, pGUID_Legge90, "1", (numCapitolo = "1"))
            If File.Exists(nomeFileDiagnosi2) Then ListFilesToPrint.Add(nomeFileDiagnosi2, False)

            'avanzamanto stato
            If Not IsNothing(status) Then
                status.Avanza(1)
                Windows.Forms.Application.DoEvents()
            End If

            ' 2 (lettera c) ape convenevlarix
            nomeFileApeConvenevlarix = Path.Combine(clGlobal.folderTemp, "Superbonus_interventi_apeconvenevlarix.doc")
            If File.Exists(nomeFileApeConvenevlarix) Then File.Delete(nomeFileApeConvenevlarix)
            File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates, "Superbonus_interventi_apeconvenevlarix.doc"), nomeFileApeConvenevlarix, True)
            ' The third argument is the string "2" for certificatore projects and "1" otherwise.
            stampaApeConvenevlarix(nomeFileApeConvenevlarix, scenario, IIf(pProgettoCorrente.SuperBonusCertificatore, "2", "1"))
            If File.Exists(nomeFileApeConvenevlarix) Then ListFilesToPrint.Add(nomeFileApeConvenevlarix, True)

            'avanzamanto stato
            If Not IsNothing(status) Then
                status.Avanza(1)
                Windows.Forms.Application.DoEvents()
            End If
        End If


        ' applicaScenario stays Nothing unless the project is certificatore. RipristinaSDF below
        ' runs under the same condition, so in that case sections 3 to 5 are printed between
        ' ApplicaScenario and RipristinaSDF.
        If pProgettoCorrente.SuperBonusCertificatore Then
            ' Built from the scenario and the current building's GUID in clGlobal.edificio.
            applicaScenario = New TERMOLOG.Archivi.Certificazione.ScenarioDaApplicare(scenario, clGlobal.edificio.GUID)
            applicaScenario.ApplicaScenario()
        End If

        Dim nomeFile As String

        ' A sostPompaCaloreRisc_10 scenario gets no checks, evaluation, deduction or massimali
        ' sections.
        If scenario.TipoDiIntervento <> Archivi.Certificazione.Scenario.E_TIPO_REN.sostPompaCaloreRisc_10 Then

            ' 3 (lettera d) Verifiche scenario
            nomeFile = Path.Combine(clGlobal.folderTemp, "Superbonus_interventi_verifiche.doc")
            If File.Exists(nomeFile) Then File.Delete(nomeFile)
            File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates, "Superbonus_interventi_verifiche.doc"), nomeFile, True)
            ' The numbers passed to these routines ("3", "4", "5") match the section numbers in
            ' the comments.
            stampaVerifiche(nomeFile, scenario, "3")
            If File.Exists(nomeFile) Then ListFilesToPrint.Add(nomeFile, True)

            ' 4 (lettera e) valutazione
            nomeFile = Path.Combine(clGlobal.folderTemp, "Superbonus_interventi_valutazione.doc")
            If File.Exists(nomeFile) Then File.Delete(nomeFile)
            File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates, "Superbonus_interventi_valutazione.doc"), nomeFile, True)
            stampaAccessoDetrazioni(nomeFile, scenario, "4")
            If File.Exists(nomeFile) Then ListFilesToPrint.Add(nomeFile, True)

            'avanzamanto stato
            If Not IsNothing(status) Then
                status.Avanza(1)
                Windows.Forms.Application.DoEvents()
            End If

            ' 5 (lettera f) detrazione
            nomeFile = Path.Combine(clGlobal.folderTemp, "Superbonus_interventi_detrazione.doc")
            If File.Exists(nomeFile) Then File.Delete(nomeFile)
            File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates, "Superbonus_interventi_detrazione.doc"), nomeFile, True)
            ' The main deduction section is always printed for CONTO_TERMICO_15 with "5" and True,
            ' so the loop below skips that bonus to avoid printing it twice.
            stampaDettaglioSpese(nomeFile, scenario, TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.CONTO_TERMICO_15, "5", True)
            If File.Exists(nomeFile) Then ListFilesToPrint.Add(nomeFile, True)

            ' 5 altre detrazioni
            For Each kk As TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS In scenario.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni.Keys
                If kk = TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.CONTO_TERMICO_15 Then Continue For
                If Not scenario.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(kk).Accessibile Then Continue For
                'stampa massimali
                nomeFile = Path.Combine(clGlobal.folderTemp, String.Format("stampa_massimali_{0}.doc", CInt(kk)))
                File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates, "stampa_massimali.doc"), nomeFile, True)
                stampaDettaglioSpese(nomeFile, scenario, kk, String.Empty, False)

                If File.Exists(nomeFile) Then ListFilesToPrint.Add(nomeFile, True)
            Next

            'avanzamanto stato
            If Not IsNothing(status) Then
                status.Avanza(1)
                Windows.Forms.Application.DoEvents()
            End If

        End If

        If pProgettoCorrente.SuperBonusCertificatore Then

            ' Called only in the same certificatore case that created applicaScenario, after the
            ' last section that needed the applied scenario.
            applicaScenario.RipristinaSDF()

            Dim GUIDTermico As String = String.Empty
            Dim GUIDFoto As String = String.Empty

            'trova i guid di solare
            For Each sost As Termolog.Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
                If sost.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                    GUIDTermico = sost.GUIDSolareTermico
                    GUIDFoto = sost.GUIDSolareFoto
                End If
            Next


            '6 Solare fotovoltaico
            If esisteSolareFotovoltaico AndAlso File.Exists(Path.Combine(pFoldertemp, "SolareFotovoltaico_" & GUIDFoto & IIf(Strumenti.Programma.StampaConEstensioneDOCX(), ".docx", ".doc"))) Then

                ' The report is copied under a new name, and the copy, not the original, is added
                ' to the list and later handed to pulisciTemp.
                nomeFile = Path.Combine(pFoldertemp, "SolareFotovoltaicoCopia_" & GUIDFoto & IIf(Strumenti.Programma.StampaConEstensioneDOCX(), ".docx", ".doc"))
                File.Copy(Path.Combine(pFoldertemp, "SolareFotovoltaico_" & GUIDFoto & IIf(Strumenti.Programma.StampaConEstensioneDOCX(), ".docx", ".doc")), nomeFile, True)

                If File.Exists(nomeFile) Then ListFilesToPrint.Add(nomeFile, True)
            End If

            'avanzamanto stato
            If Not IsNothing(status) Then
                status.Avanza(1)
                Windows.Forms.Application.DoEvents()
            End If

            '7 solare termico
            If esisteSolareTermico AndAlso File.Exists(Path.Combine(pFoldertemp, "SolareTermico_" & GUIDTermico & IIf(Strumenti.Programma.StampaConEstensioneDOCX(), ".docx", ".doc"))) Then

                ' The thermal copy name has an extra underscore ("SolareTermico_Copia_") compared
                ' with the photovoltaic one ("SolareFotovoltaicoCopia_"). Code that looks for
                ' these copies must use the exact names.
                nomeFile = Path.Combine(pFoldertemp, "SolareTermico_Copia_" & GUIDTermico & IIf(Strumenti.Programma.StampaConEstensioneDOCX(), ".docx", ".doc"))
                File.Copy(Path.Combine(pFoldertemp, "SolareTermico_" & GUIDTermico & IIf(Strumenti.Programma.StampaConEstensioneDOCX(), ".docx", ".doc")), nomeFile, True)

                If File.Exists(nomeFile) Then ListFilesToPrint.Add(nomeFile, True)
            End If

            'avanzamanto stato
            If Not IsNothing(status) Then
                status.Avanza(1)
                Windows.Forms.Application.DoEvents()
            End If
        End If

        ' unifica tutti i file con syncfusion

        Dim documentoAggregato As New Syncfusion.DocIO.DLS.WordDocument(), fileAggiunto As String

        ' A section can be added in one place and still be gone at merge time, so existence is
        ' checked again here.
        For Each kvp As KeyValuePair(Of String, Boolean) In ListFilesToPrint
            If Not File.Exists(kvp.Key) Then Continue For
            ' applica background ai fogli marcati
            fileAggiunto = Path.Combine(clGlobal.folderTemp, kvp.Key)
            ' aggrega documenti
            Strumenti.GestoreSyncfusion.AccodaFile(documentoAggregato, fileAggiunto, kvp.Value)
        Next

        ' Styling and page numbering run once on the whole merged document, after every section is
        ' in, so numbering runs across all sections.
        Strumenti.GestoreSyncfusion.ApplicaStile(documentoAggregato)

        Strumenti.GestoreSyncfusion.AggiungiNumerazionePagine(documentoAggregato)

        ' Any previous output at this path is removed before saving.
        If File.Exists(NomeFileStampato) Then
            File.Delete(NomeFileStampato)
        End If

        documentoAggregato.Save(NomeFileStampato)

        'avanzamanto stato
        If Not IsNothing(status) Then
            status.Avanza(1)
            Windows.Forms.Application.DoEvents()
        End If

        ' The merged document is disposed only after saving and the final progress step.
        documentoAggregato.Dispose()

        ' Every section path collected in ListFilesToPrint is passed to pulisciTemp, including the
        ' solar copies in pFoldertemp. The originals they were copied from are not in the list.
        pulisciTemp(ListFilesToPrint.Keys.ToList())
    End Sub
End Class
