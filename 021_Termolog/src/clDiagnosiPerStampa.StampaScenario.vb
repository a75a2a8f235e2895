' Builds the printed energy-diagnosis report for one renovation scenario by filling several Word
' templates and merging them into one file. StampaScenario reads the scenario's intervention type
' and its substitutions to set a group of flags. Those flags choose which section templates are
' stacked into two composite documents, which the fill routines then complete. It also adds the
' cover, payback, 15459 and solar documents, recording every produced path in an ordered
' dictionary. At the end the listed files are appended into one Syncfusion document, saved to
' NomeFileStampato, and the temporary files are deleted. stampaCopertinaScenario fills the cover
' by mail merge, and accodaFile loads or appends files into a TX Text Control.
Imports System.IO
Imports TERMOLOG.Strumenti.GestoreSyncfusion
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports System.Data
Imports TXTextControl
Imports TXTextControl.Word
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Keyboard
Imports System.Windows.Forms
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.Settings


Partial Public Class clDiagnosiPerStampa
   'Riferimenti ai documenti esterni

   '######################################################################################################
   '# METODI DI STAMPA SCENARIO 2013
   '###########################################################################################################
   Public Sub StampaScenario(ByVal scenario As Archivi.Certificazione.Scenario, ByVal pGUID_SCENARIO_2013 As String, ByVal pGUID_Legge90 As String, Optional ByVal chiamatoDaRelazione As Boolean = False, Optional ByRef NomeFileStampato As String = "", Optional ByVal numCapitolo As String = "")
      ' With On Error Resume Next, any failing step below (a missing template, a failed copy, a
      ' duplicate dictionary key) is skipped and execution continues with the next statement, so
      ' the output simply lacks that part.
      On Error Resume Next

      Dim FileTemplateDiagnosi_Scenario As String

      'Costruisco radicale del file
      Dim filename = System.IO.Path.GetFileName(Programma.PathRelXCorrente)
      ' Drops the last five characters of the current project's file name to get the stem used in
      ' the output name; for a 12-character name the first 7 characters are kept.
      filename = filename.Substring(0, filename.Length - 5)

      'Costruisco il radicale
      If NomeFileStampato = "" Then
         ' The output path is built only when the caller passed none; the .docx extension is used
         ' only when the program setting asks for it and the print is not called from the report,
         ' otherwise .doc.
         NomeFileStampato = System.IO.Path.Combine(pFoldertemp, "Stampa_Diagnosi_" & filename & IIf(Programma.StampaConEstensioneDOCX And Not chiamatoDaRelazione = True, ".docx", ".doc"))
      End If

      ' Maps each produced temp file to the Boolean later passed to GestoreSyncfusion.AccodaFile;
      ' the order of insertion is the order of the final document, and the keys are also the list
      ' of files deleted at the end.
      Dim listaDocumenti_doc As New Dictionary(Of String, Boolean)

      '##########################
      '# COPERTINA
      '##########################

      '################################################
      '                  DIAGNOSI
      '###################################################
      If chiamatoDaRelazione = False Then
         'Stampo la copertina
         Dim fc As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_copertina_scenario.doc")
         ' The cover is a fresh copy of the template in the temp folder, so the mail merge never
         ' writes into the template folder.
         If System.IO.File.Exists(fc) Then System.IO.File.Delete(fc)
         System.IO.File.Copy(System.IO.Path.Combine(Programma.Folder_Templates(), "Diagnosi_copertina_scenario.doc"), fc, True)
         ' stampaCopertinaScenario rewrites fc in place, and its return value is not used here.
         Me.stampaCopertinaScenario(fc, scenario)
         If System.IO.File.Exists(fc) Then
            ' The cover is added only if the file still exists after the merge, and only in
            ' standalone prints, so it always comes first when present.
            listaDocumenti_doc.Add(fc, False)
         End If

      End If


      '#####################################################
      '# Stampa degli interventi proposti
      '# scelta dell'intervento da stampare
      '# banalmente identifico il tipo di intervento e lo copio
      '#####################################################

      FileTemplateDiagnosi_Scenario = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_scenario.doc")
      ' Second composite document (results and installation details), filled separately from the
      ' first.
      Dim FileTemplateDiagnosi_Interventi2 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_scenario2.doc") 'nuova aggiunta parte 2


      Dim wdd1 As New WordDocument
      Dim wdd2 As New WordDocument

      ' One flag per section template; each flag is set at most once, however many substitutions
      ' of that kind the scenario has.
      Dim flgIntervento_Opaco As Boolean = False
      Dim flgIntervento_Trasparente As Boolean = False
      Dim flgIntervento_Solare As Boolean = False
      Dim flgIntervento_SolareFV As Boolean = False
      Dim flgIntervento_SolareTh As Boolean = False
      Dim flgIntervento_Schermatura As Boolean = False
      Dim flgIntervento_Pellicole As Boolean = False
      Dim flgIntervento_GeneratoreCentralizzato_Risc As Boolean = False
      Dim flgIntervento_Valvole As Boolean = False
      Dim flgIntervento_PompeC As Boolean = False
      Dim flgIntervento_UTA_Risc As Boolean = False
      Dim flgIntervento_ManutContabilizzazione As Boolean = False
      Dim flgIntervento_GeneratoreCentralizzato_Raff As Boolean = False
      Dim flgIntervento_PompeC_Raff As Boolean = False
      Dim flgIntervento_UTA_Raff As Boolean = False
      Dim flgIntervento_VMC As Boolean = False
      Dim flgIntervento_Relamping As Boolean = False
      Dim flgIntervento_BACS As Boolean = False

      ' Only the substitution kinds that belong to the scenario's type are looked at; for example
      ' a REN4 scenario with a generator substitution sets the cooling generator flag, not the
      ' heating one.
      Select Case scenario.TipoDiIntervento
         Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN1
            ' REN1 sets the opaque section as soon as the scenario has any substitution, whatever
            ' its kind.
            If scenario.Sostituzioni.Count > 0 Then flgIntervento_Opaco = True
         Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN2
            For Each s As Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
               Select Case s.Tipo
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                     flgIntervento_Trasparente = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                     flgIntervento_Schermatura = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                     flgIntervento_Pellicole = True
               End Select
            Next
         Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN3 'AGGIUNGO UNO IN PIU' SUGLI IMPIANTI ELETTRICI
            For Each s As Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
               Select Case s.Tipo
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                     flgIntervento_GeneratoreCentralizzato_Risc = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                     flgIntervento_Valvole = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                     flgIntervento_PompeC = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                     flgIntervento_UTA_Risc = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                     flgIntervento_ManutContabilizzazione = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
               End Select
            Next

         Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN4
            For Each s As Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
               Select Case s.Tipo
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                     flgIntervento_GeneratoreCentralizzato_Raff = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                     flgIntervento_PompeC_Raff = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                     flgIntervento_UTA_Raff = True
               End Select
            Next
         Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN5
            For Each s As Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
               Select Case s.Tipo
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                     flgIntervento_VMC = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                     flgIntervento_Relamping = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                     flgIntervento_BACS = True
               End Select
            Next

         Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN6
            For Each s As Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
               ' A solar substitution enables the thermal or photovoltaic part only when its
               ' matching identifier is non-empty.
               If s.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                  If s.GUIDSolareTermico <> "" Then flgIntervento_SolareTh = True
                  If s.GUIDSolareFoto <> "" Then flgIntervento_SolareFV = True
               End If
            Next
            ' For REN6 the general solar flag depends only on there being at least one
            ' substitution, unlike the collective case, where it is set only together with a
            ' thermal or photovoltaic identifier.
            If scenario.Sostituzioni.Count > 0 Then flgIntervento_Solare = True
            'CASO DELL'INTERVENTO DI SOSTITUZIONE UNICO
         Case Archivi.Certificazione.Scenario.E_TIPO_REN.COLLETTIVO
            ' A collective scenario can mix every kind, so this branch merges the rules of the
            ' single-type cases.
            For Each s As Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
               Select Case s.Tipo
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                     ' Structures are split by kind: a window goes to the transparent section and
                     ' any other structure goes to the opaque one.
                     If s.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                        flgIntervento_Trasparente = True
                     Else
                        flgIntervento_Opaco = True
                     End If
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                     flgIntervento_Schermatura = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                     flgIntervento_Pellicole = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                     flgIntervento_GeneratoreCentralizzato_Risc = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                     flgIntervento_Valvole = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                     flgIntervento_PompeC = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                     flgIntervento_UTA_Risc = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                     flgIntervento_ManutContabilizzazione = True

                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                     flgIntervento_VMC = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                     flgIntervento_Relamping = True
                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                     flgIntervento_BACS = True

                  Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                     If s.GUIDSolareTermico <> "" Then
                        flgIntervento_SolareTh = True
                        flgIntervento_Solare = True
                     End If
                     If s.GUIDSolareFoto <> "" Then
                        flgIntervento_SolareFV = True
                        flgIntervento_Solare = True
                     End If
               End Select
            Next
      End Select


      ' The title template is always appended first; the sections that follow take the order of
      ' these lines, not the order of the substitutions.
      AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_titolo.doc"), False) 'Nuova aggiunta-> ce lo porto dietro

      If flgIntervento_Opaco Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_opaco.doc"), True)
      If flgIntervento_Trasparente Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_trasparente.doc"), True)
      If flgIntervento_Schermatura Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_schermature.doc"), True)
      If flgIntervento_Pellicole Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_pellicole.doc"), True)
      If flgIntervento_GeneratoreCentralizzato_Risc Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_gen_risc.doc"), True)
      If flgIntervento_Valvole Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_valvole.doc"), True)
      If flgIntervento_PompeC Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_intervento_pompe_risc.doc"), True)
      If flgIntervento_UTA_Risc Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_UTA_risc.doc"), True)
      If flgIntervento_ManutContabilizzazione Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_contab.doc"), True)
      If flgIntervento_GeneratoreCentralizzato_Raff Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_gen_raff.doc"), True)
      If flgIntervento_PompeC_Raff Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_intervento_pompe_raff.doc"), True)
      If flgIntervento_UTA_Raff Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_UTA_raff.doc"), True)
      If flgIntervento_VMC Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_VMC.doc"), True)
      If flgIntervento_Relamping Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_relamping.doc"), True)
      If flgIntervento_BACS Then AccodaFileNew(wdd1, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_BACS.doc"), True)


      ' The array's positions matter to stampaScenari: zero-based, 0 to 13 follow the append order
      ' above, then 14 is solar, 15 solar thermal, 16 photovoltaic and 17 BACS. Reordering it
      ' would change which flag the consumer reads.
      Dim FlagTipiInterventi As Boolean() = {flgIntervento_Opaco, flgIntervento_Trasparente, flgIntervento_Schermatura, flgIntervento_Pellicole, flgIntervento_GeneratoreCentralizzato_Risc, flgIntervento_Valvole, flgIntervento_PompeC, flgIntervento_UTA_Risc, flgIntervento_ManutContabilizzazione, flgIntervento_GeneratoreCentralizzato_Raff, flgIntervento_PompeC_Raff, flgIntervento_UTA_Raff, flgIntervento_VMC, flgIntervento_Relamping, flgIntervento_Solare, flgIntervento_SolareTh, flgIntervento_SolareFV, flgIntervento_BACS}

      'se il file esiste già allora lo cancello
      If File.Exists(FileTemplateDiagnosi_Scenario) Then File.Delete(FileTemplateDiagnosi_Scenario)
      ' The composite is saved to disk before it is filled, because stampaScenari works on a file
      ' path.
      SalvaFile(wdd1, FileTemplateDiagnosi_Scenario)
      ' After disposal, stampaScenari fills the saved file. Its chapter number is "8." followed by
      ' numCapitolo when called from the report (numCapitolo "3" gives "8.3"), otherwise "1". Its
      ' last argument is true only when numCapitolo equals "1".
      wdd1.Dispose()


      'FUNZIONE PER STAMPARI CAPPOTTO 
      stampaScenari(FileTemplateDiagnosi_Scenario, scenario, FlagTipiInterventi, pGUID_SCENARIO_2013, pGUID_Legge90, pProgettoCorrente.IsLombardia, IIf(chiamatoDaRelazione, "8." & numCapitolo, "1"), numCapitolo = "1")

      If File.Exists(FileTemplateDiagnosi_Scenario) Then
         ' The file is listed only if it survived the fill step.
         listaDocumenti_doc.Add(FileTemplateDiagnosi_Scenario, True)
      End If

      '******************SUPPORTO PER SOLARE**********************************
      If flgIntervento_Solare Then
         ' Each solar part is printed to its own fixed temp file and follows the first composite
         ' in the final order.
         If flgIntervento_SolareFV Then
            'Faccio in modo di stampare su txText1 il fv
            Dim fSc2_FotoVoltaico As String = System.IO.Path.Combine(ClGlobal.folderTemp, "InterventoSB_SolareFv_Temp.doc")
            stampaSolareFotovoltaico(fSc2_FotoVoltaico, scenario)

            If System.IO.File.Exists(fSc2_FotoVoltaico) Then
               listaDocumenti_doc.Add(fSc2_FotoVoltaico, False)
            End If

         End If


         If flgIntervento_SolareTh Then
            Dim fSt2_Termico As String = System.IO.Path.Combine(ClGlobal.folderTemp, "InterventoSB_SolareTh_Temp.doc")
            stampaSolareTermico(fSt2_Termico, scenario)

            If System.IO.File.Exists(fSt2_Termico) Then
               listaDocumenti_doc.Add(fSt2_Termico, False)
            End If

         End If
      End If


      '##############################################################
      'stampo ora il secondo file
      '##############################################################

      AccodaFileNew(wdd2, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_risultati.doc"), True)
      ' The heating details are always included; the installations that follow are added only when
      ' the project does not mark the building as lacking them.
      AccodaFileNew(wdd2, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_dettagli_imp_risc.doc"), False)

      If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then AccodaFileNew(wdd2, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_dettagli_imp_raff.doc"), False)
      If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then AccodaFileNew(wdd2, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_dettagli_imp_acs.doc"), False)
      If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then AccodaFileNew(wdd2, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_dettagli_imp_vmc.doc"), False)
      If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then AccodaFileNew(wdd2, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_dettagli_imp_ill.doc"), False)
      If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then AccodaFileNew(wdd2, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_dettagli_imp_tra.doc"), False)
      ' The totals section always closes the second composite.
      AccodaFileNew(wdd2, Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_dettagli_imp_tot.doc"), False)

      'se il file esiste già allora lo cancello
      If File.Exists(FileTemplateDiagnosi_Interventi2) Then File.Delete(FileTemplateDiagnosi_Interventi2)
      ' Saved before the fill call below, which again uses chapter "8."+numCapitolo or "1".
      SalvaFile(wdd2, FileTemplateDiagnosi_Interventi2)
      wdd2.Dispose()

      '##################################################################
      'FUNZIONE PER STAMPARI CAPPOTTO 2
      stampaScenari(FileTemplateDiagnosi_Interventi2, scenario, FlagTipiInterventi, pGUID_SCENARIO_2013, pGUID_Legge90, pProgettoCorrente.IsLombardia, IIf(chiamatoDaRelazione, "8." & numCapitolo, "1"), numCapitolo = "1")
      ' This path is checked after the second fill, so a document that failed to be produced is
      ' left out.
      If File.Exists(FileTemplateDiagnosi_Interventi2) Then
         listaDocumenti_doc.Add(FileTemplateDiagnosi_Interventi2, False)
      End If

      '##################################################################

      'stampo il ritorno del singolo intervento
      Dim FileTemplateDiagnosi_Ritorno As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_interventi_t.ritorno.doc")

      ' The payback template is copied fresh on every run, so values from a previous print are
      ' never reused.
      If System.IO.File.Exists(FileTemplateDiagnosi_Ritorno) Then System.IO.File.Delete(FileTemplateDiagnosi_Ritorno)
      System.IO.File.Copy(System.IO.Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_t.ritorno.doc"), FileTemplateDiagnosi_Ritorno, True)

      ' The payback chapter is numCapitolo with suffix "a" under "8." in the report (numCapitolo
      ' "3" gives "8.3a"), otherwise "2".
      stampaTempoRitornoSemplice(FileTemplateDiagnosi_Ritorno, scenario, IIf(chiamatoDaRelazione, "8." & numCapitolo & "a", "2"))
      If System.IO.File.Exists(FileTemplateDiagnosi_Ritorno) Then
         listaDocumenti_doc.Add(FileTemplateDiagnosi_Ritorno, True)
      End If

      '##############################################
      '# stampo il documento per il CALCOLO DTERMICO 1365/1459
      FileTemplateDiagnosi_Ritorno = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_interventi_15459.doc")
      'se il file esiste già allora lo cancello
      If System.IO.File.Exists(FileTemplateDiagnosi_Ritorno) Then System.IO.File.Delete(FileTemplateDiagnosi_Ritorno)
      ' The same temp variable is reused for the 15459 document; the previous path is already
      ' stored in the dictionary, so overwriting it loses nothing.
      System.IO.File.Copy(System.IO.Path.Combine(Programma.Folder_Templates(), "Diagnosi_interventi_15459.doc"), FileTemplateDiagnosi_Ritorno, True)

      ' The chapter is "8."+numCapitolo+"b" from the report (for example "8.3b"), otherwise "3".
      stampa15459(FileTemplateDiagnosi_Ritorno, scenario, IIf(chiamatoDaRelazione, "8." & numCapitolo & "b", "3"))
      If System.IO.File.Exists(FileTemplateDiagnosi_Ritorno) Then
         listaDocumenti_doc.Add(FileTemplateDiagnosi_Ritorno, True)
      End If

      'Accodo le stampe del solare termico e fotovoltaico
      If chiamatoDaRelazione = False Then
         ' When several solar substitutions exist, the loop keeps overwriting, so the identifiers
         ' of the last one win; a scenario with two solar substitutions uses only the second's
         ' identifiers.
         Dim lastIdTermico = String.Empty
         Dim lastIdFoto = String.Empty
         For Each s As Certificazione.Sostituzione In scenario.Sostituzioni
            If s.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
               lastIdTermico = s.GUIDSolareTermico
               lastIdFoto = s.GUIDSolareFoto
            End If
         Next
         If flgIntervento_SolareFV Then
            ' The source file is looked up in pFoldertemp under the current extension setting; if
            ' it does not exist, nothing is added for that part.
            If System.IO.File.Exists(System.IO.Path.Combine(pFoldertemp, "SolareFotovoltaico_" & lastIdFoto & IIf(Programma.StampaConEstensioneDOCX(), ".docx", ".doc"))) Then
               FileTemplateDiagnosi_Ritorno = System.IO.Path.Combine(pFoldertemp, "SolareFotovoltaicoCopia_" & lastIdFoto & IIf(Programma.StampaConEstensioneDOCX(), ".docx", ".doc"))
               ' Copying under a "Copia" name means the cleanup at the end deletes only the copy
               ' and leaves the source file in place.
               System.IO.File.Copy(System.IO.Path.Combine(pFoldertemp, "SolareFotovoltaico_" & lastIdFoto & IIf(Programma.StampaConEstensioneDOCX(), ".docx", ".doc")), FileTemplateDiagnosi_Ritorno, True)

               If System.IO.File.Exists(FileTemplateDiagnosi_Ritorno) Then
                  listaDocumenti_doc.Add(FileTemplateDiagnosi_Ritorno, True)
               End If
            End If
         End If

         If flgIntervento_SolareTh Then
            If System.IO.File.Exists(System.IO.Path.Combine(pFoldertemp, "SolareTermico_" & lastIdTermico & IIf(Programma.StampaConEstensioneDOCX(), ".docx", ".doc"))) Then
               FileTemplateDiagnosi_Ritorno = System.IO.Path.Combine(pFoldertemp, "SolareTermico_Copia_" & lastIdTermico & IIf(Programma.StampaConEstensioneDOCX(), ".docx", ".doc"))
               System.IO.File.Copy(System.IO.Path.Combine(pFoldertemp, "SolareTermico_" & lastIdTermico & IIf(Programma.StampaConEstensioneDOCX(), ".docx", ".doc")), FileTemplateDiagnosi_Ritorno, True)

               If System.IO.File.Exists(FileTemplateDiagnosi_Ritorno) Then
                  listaDocumenti_doc.Add(FileTemplateDiagnosi_Ritorno, True)
               End If

            End If
         End If
      End If

      '############################################
      'ESEGUO LA STAMPA
      '############################################
      'codice che stampa
      Dim tmpWS As New WordDocument()
      ' Entries come out in the order they were added (cover, scenario sections, solar, results,
      ' payback, 15459, solar copies), since a Dictionary with no removals enumerates in insertion
      ' order.
      For Each file As KeyValuePair(Of String, Boolean) In listaDocumenti_doc
         ' Every key here is already a full path, and Path.Combine returns the second argument
         ' unchanged when it is rooted, so the temp-folder prefix has no effect.
         If System.IO.File.Exists(file.Key) Then GestoreSyncfusion.AccodaFile(tmpWS, System.IO.Path.Combine(ClGlobal.folderTemp, file.Key), file.Value)
      Next

      'applico gli stili anche qui
      ApplicaStile(tmpWS)

      'Aggiungo numerazione pagine solo se si tratta di stampa senza la relazione
      If chiamatoDaRelazione = False Then
         ' Page numbers are added only to standalone prints; inside the report they are left to
         ' the report itself.
         AggiungiNumerazionePagine(tmpWS)
      End If

      ' An existing output file is deleted first, so the save always replaces it.
      If System.IO.File.Exists(NomeFileStampato) Then System.IO.File.Delete(NomeFileStampato)
      tmpWS.Save(NomeFileStampato)

      ' After disposal, every listed temp file is deleted; the output file is not in the list, so
      ' it is kept.
      tmpWS.Dispose()
      'pulisco i file temporanei che ho creato
      pulisciTemp(listaDocumenti_doc.Keys.ToList)

   End Sub

   ''' <summary>
   ''' Hands the collected paths to Programma.EliminaFiles as an array.
   ''' </summary>
   Private Sub pulisciTemp(ByVal listaDocumenti As List(Of String))
      Programma.EliminaFiles(listaDocumenti.ToArray)
   End Sub


   ''' <summary>
   ''' Deletes the file only when it exists, so a missing path is not an error.
   ''' </summary>
   Private Sub eliminaFile(ByVal file As String)
      If System.IO.File.Exists(file) Then
         System.IO.File.Delete(file)
      End If
   End Sub


   '###############################################################################################
   'LE STAMPE DI COPERTINA ETC ETC
   '################################################################################################
   Private Function stampaCopertinaScenario(ByVal template As String, ByVal pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario) As String
      ' Any failure in the merge is skipped; the result of this routine is the template file
      ' rewritten in place, not the function's return value.
      On Error Resume Next

      'apro il template
      Dim doc As New WordDocument()

      'carica l'intero documento dentro SfDT
      doc.Open(template, FormatType.Doc)

      'Abilita la rimozione delle righe di testo vuote
      doc.MailMerge.RemoveEmptyGroup = True
      ' Empty paragraphs left by blank fields are removed, and fields with no data are cleared
      ' instead of being left as merge-field codes.
      doc.MailMerge.RemoveEmptyParagraphs = True
      doc.MailMerge.ClearFields = True

      'Azzera la mappatura dei campi
      doc.MailMerge.MappedFields.Clear()

      ' The group list names one region, "copertina", which must match a merge region of that name
      ' in the template and the table name in the DataSet.
      Dim InsideTable As ArrayList = New ArrayList
      Dim InsideGroup As DictionaryEntry

      Dim ds As New DataSet

      ' The column names must match the merge field names in the cover template, or those fields
      ' are cleared.
      ds.Tables.Add("copertina")
      ds.Tables("copertina").Columns.Add("diagnosticatore", GetType(String))
      ds.Tables("copertina").Columns.Add("committente", GetType(String))
      ds.Tables("copertina").Columns.Add("DescrizioneEdificio", GetType(String))
      ds.Tables("copertina").Columns.Add("indirizzoEdificio", GetType(String))
      ds.Tables("copertina").Columns.Add("Comune", GetType(String))
      ds.Tables("copertina").Columns.Add("Provincia", GetType(String))
      ds.Tables("copertina").Columns.Add("intervento", GetType(String))
      ds.Tables("copertina").Columns.Add("Data", GetType(String))

      InsideTable.Clear()
      InsideGroup = New DictionaryEntry("copertina", String.Empty)
      InsideTable.Add(InsideGroup)

      ' Only the client record is loaded from the database, using the project's client ID; the
      ' diagnostician record is used as created.
      Dim opDiag As New Archivi.Elementi.clAnagrafica
      Dim opComm As New Archivi.Elementi.clAnagrafica
      opComm.RetrieveFromDbSqlce(ClGlobal.prog.IDCommittente, False)

      ' The values are given in the column order declared above; the address joins the street and
      ' house number with a space, and the date is today's short date in the current culture.
      ds.Tables("copertina").Rows.Add(opDiag.Titolo_Nome_e_Cognome, opComm.Titolo_Nome_e_Cognome, ClGlobal.prog.Descrizione, ClGlobal.prog.Indirizzo & " " & ClGlobal.prog.NCivico, ClGlobal.prog.istanzaComune.Nome, ClGlobal.prog.istanzaComune.Provincia, pScenarioSelezionatoDallUtente.Descrizione, Date.Now.ToShortDateString)

      ' Runs the nested merge, writing the single cover row into the "copertina" region.
      doc.MailMerge.ExecuteNestedGroup(ds, InsideTable)

      ' Saving over the template path lets the caller find the filled cover at the same path it
      ' passed in.
      doc.Save(template)

      'rilascio le risorse 
      doc.Close()

   End Function

   ''' <summary>
   ''' The first existing file is loaded into the control and the ByRef flag is cleared, so later
   ''' calls by the same caller append instead. A missing file is skipped without using up the flag.
   ''' </summary>
   Private Sub accodaFile(ByVal txText As TXTextControl.TextControl, ByVal nomeFile As String, ByRef primotemplate As Boolean)
      If File.Exists(nomeFile) Then
         If primotemplate Then
            'carico il primo controllo nel layer puro
            GestoreTxtControl.CaricaFile(txText, nomeFile, False)
            primotemplate = False
         Else
            'Accodo nel layer testo
            GestoreTxtControl.AccodaFile(txText, nomeFile, True)
         End If
      End If
   End Sub

End Class
