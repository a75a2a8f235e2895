' Builds the diagnosis report by copying Word templates from the templates folder into the temp
' folder, filling each copy with a section routine, and queuing the path of each file that still
' exists afterwards. The chosen chapter keys ("0" to "9") come from capitoliDaStampare, and
' attachment keys come from listaAllegati and listaAllegatiAgg. pChiamatoDa picks between the
' static and dynamic templates and sets the output name. The blocks run in a fixed order, and that
' order becomes the order of sections in the final document. The queued files are then merged with
' Syncfusion DocIO into one .doc or .docx file, which is paginated, styled and returned through
' NomeFileStampato, and the temp files are handed to pulisciTemp.
Imports System.Data.SqlServerCe
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.GridHelperClasses
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Strumenti

Partial Public Class clDiagnosiPerStampa


#Region "Variabili"

    '******************************
    ' Variabili PRIVATE
    '******************************


#End Region


#Region "Routines"
    '******************************
    ' Routine PUBLIC
    '******************************
    Public Sub StampaRelazioneDiagnosi(ByVal capitoliDaStampare As List(Of String), ByRef NomeFileStampato As String, ByVal progress As System.Windows.Forms.ProgressBar, Optional fontModificato As Boolean = False, Optional font As Font = Nothing, Optional color As Drawing.Color = Nothing)

        ' With this in force, a statement that throws is skipped and the next one runs. A failed
        ' copy or fill therefore only drops that section, because every queue step first checks
        ' that the file exists.
        On Error Resume Next
        Dim lista1 As New Dictionary(Of String, String)


        ' The project name is the file name of the current project path, which later becomes part
        ' of the output file name.
        Dim progettoCorrente = System.IO.Path.GetFileName(Strumenti.Programma.PathRelXCorrente) '// nome del progetto
        ' Drops the last five characters, so a 12-character file name keeps its first 7. If the
        ' name is shorter than five characters, Substring throws, the assignment is skipped, and
        ' the full file name is kept.
        progettoCorrente = progettoCorrente.Substring(0, progettoCorrente.Length - 5)   '// esclude l'estensione

        ' The output path is built in pFoldertemp with the .doc or .docx extension. If pChiamatoDa
        ' matches neither mode, NomeFileStampato keeps whatever value the caller passed by
        ' reference.
        If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
            NomeFileStampato = System.IO.Path.Combine(pFoldertemp, "Stampa_Relazione_Diagnosi_" & progettoCorrente & IIf(Strumenti.Programma.StampaConEstensioneDOCX, ".docx", ".doc"))
        Else
            If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI_DINAMICA Then
                NomeFileStampato = System.IO.Path.Combine(pFoldertemp, "Stampa_Relazione_Diagnosi_Dinamica_" & progettoCorrente & IIf(Strumenti.Programma.StampaConEstensioneDOCX, ".docx", ".doc"))
            End If
        End If

        If Not IsNothing(progress) Then
            ' Counts one step per chapter key, one per attachment key, and one more if any extra
            ' attachment exists. For example, 3 chapters, 2 attachment keys and 4 extra files give
            ' a maximum of 3+2+1=6.
            progress.Maximum = capitoliDaStampare.Count + listaAllegati.Count + IIf(listaAllegatiAgg.Count >= 1, 1, 0)
            progress.Step = 1
            progress.Visible = True
            progress.Refresh()
            ' Repaints the bar and pumps messages so it shows before the long document work
            ' starts.
            Application.DoEvents()
        End If
        ' Called once, before any chapter or attachment is generated.
        Archivi.clDati.AggiornaStruttureUtilizzate_ProprietaProgetto_QualiAllegatiStampare(Me.pFoldertemp, pProgettoCorrente)
        ' Marks the first existing queued file: that one is loaded as the base document and every
        ' later file is appended to it.
        Dim prima As Boolean = True
        ' Paths are added in the order of the blocks below, and the merge keeps that order. This
        ' holds whatever the order of the keys in capitoliDaStampare.
        Dim listaDocDaAccodare As New List(Of String)
        ' creazione del contenuto del documento


        If capitoliDaStampare.Contains("0") Then
            ' Key "0" is the synthesis report, so it comes first when chosen. The progress step
            ' happens even when pChiamatoDa matches neither mode and nothing is produced.
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa relazione di sintesi")
            End If
            ' Static and dynamic diagnoses use different templates but the same fill routine.
            If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then

                Dim cap0 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_sintesi_1.doc")

                ' Removing the old copy first means that if the copy below fails, the existence
                ' check is false and no file from a previous run is queued.
                If System.IO.File.Exists(cap0) Then
                    System.IO.File.Delete(cap0)
                End If

                ' The template itself is never edited. Only its copy in the temp folder is filled.
                System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_sintesi_1.doc"), cap0, True) ' copiamo in temp e lavoriamo sulla copia

                If System.IO.File.Exists(cap0) Then
                    stampaRelazioneSintetica(cap0)
                End If
                ' Checked again after filling, so only a file still present is queued.
                If System.IO.File.Exists(cap0) Then
                    listaDocDaAccodare.Add(cap0)
                End If

            ElseIf pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI_DINAMICA Then

                Dim cap0 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "DiagnosiDin_sintesi_1.doc")

                If System.IO.File.Exists(cap0) Then
                    System.IO.File.Delete(cap0)
                End If

                System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "DiagnosiDin_sintesi_1.doc"), cap0, True) ' copiamo in temp e lavoriamo sulla copia

                If System.IO.File.Exists(cap0) Then
                    stampaRelazioneSintetica(cap0)
                End If
                If System.IO.File.Exists(cap0) Then
                    listaDocDaAccodare.Add(cap0)
                End If
            End If

            ' Log lines are written only when isLogical returns true, which is the same guard used
            ' after every section.
            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa relazione di sintesi")
            End If

        End If
        '
        ' capitolo 0 (frontespizio)
        '
        If capitoliDaStampare.Contains("1") Then
            ' Chapter keys are shifted by one: "1" is the cover, "2" is chapter 1, and so on up to
            ' "9" for chapter 8.
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa copertina")
            End If
            ' The cover follows the same delete, copy, fill and queue steps as the synthesis
            ' report.
            If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
                Dim cap0 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_copertina.doc")

                If System.IO.File.Exists(cap0) Then
                    System.IO.File.Delete(cap0)
                End If

                System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_copertina.doc"), cap0, True) ' copiamo in temp e lavoriamo sulla copia

                If System.IO.File.Exists(cap0) Then
                    stampaCopertinaRelazione(cap0)
                End If
                If System.IO.File.Exists(cap0) Then
                    listaDocDaAccodare.Add(cap0)
                End If

            ElseIf pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI_DINAMICA Then
                Dim cap0 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "DiagnosiDin_copertina.doc")

                If System.IO.File.Exists(cap0) Then
                    System.IO.File.Delete(cap0)
                End If

                System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "DiagnosiDin_copertina.doc"), cap0, True) ' copiamo in temp e lavoriamo sulla copia

                If System.IO.File.Exists(cap0) Then
                    stampaCopertinaRelazione(cap0)
                End If
                If System.IO.File.Exists(cap0) Then
                    listaDocDaAccodare.Add(cap0)
                End If
            End If

            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa copertina")
            End If


        End If


        ' capitolo 1

        If capitoliDaStampare.Contains("2") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa capitolo 1")
            End If


            ' Chapter 1 uses the same template in both static and dynamic mode.
            Dim cap1 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_Cap01.doc")

            If System.IO.File.Exists(cap1) Then
                System.IO.File.Delete(cap1)
            End If

            System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_Cap01.doc"), cap1, True) ' copiamo in temp e lavoriamo sulla copia
            If System.IO.File.Exists(cap1) Then
                stampaCap1Relazione(cap1)
            End If
            If System.IO.File.Exists(cap1) Then
                listaDocDaAccodare.Add(cap1)
            End If

            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa capitolo 1")
            End If
        End If
        '
        ' capitolo 2
        '
        If capitoliDaStampare.Contains("3") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa capitolo 2")
            End If

            ' Chapter 2, like chapters 1 and 3, does not depend on pChiamatoDa.
            Dim cap2 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_Cap02.doc")

            If System.IO.File.Exists(cap2) Then
                System.IO.File.Delete(cap2)
            End If

            System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_Cap02.doc"), cap2, True) ' copiamo in temp e lavoriamo sulla copia
            If System.IO.File.Exists(cap2) Then
                stampaCap2Relazione(cap2)
            End If
            If System.IO.File.Exists(cap2) Then
                listaDocDaAccodare.Add(cap2)
            End If

            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa capitolo 2")
            End If
        End If
        '
        ' capitolo 3
        '
        If capitoliDaStampare.Contains("4") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa capitolo 3")
            End If

            Dim cap3 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_Cap03.doc")

            If System.IO.File.Exists(cap3) Then
                System.IO.File.Delete(cap3)
            End If

            System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_Cap03.doc"), cap3, True) ' copiamo in temp e lavoriamo sulla copia
            If System.IO.File.Exists(cap3) Then
                stampaCap3Relazione(cap3)
            End If
            If System.IO.File.Exists(cap3) Then
                listaDocDaAccodare.Add(cap3)
            End If

            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa capitolo 3")
            End If
        End If

        '
        ' capitolo 4
        '
        If capitoliDaStampare.Contains("5") Then

            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa capitolo 4")
            End If

            ' The path is picked by mode. If pChiamatoDa matches neither, neither copy below runs,
            ' so there is no file to fill or queue.
            Dim cap4 As String = String.Empty
            If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
                cap4 = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_Cap04.doc")
            Else
                If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI_DINAMICA Then
                    cap4 = System.IO.Path.Combine(ClGlobal.folderTemp, "DiagnosiDin_Cap04.doc")
                End If
            End If

            If System.IO.File.Exists(cap4) Then
                System.IO.File.Delete(cap4)
            End If
            ' Selects the template with the same condition as the path above, so each mode's copy
            ' lands on its own name.
            If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
                System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_Cap04.doc"), cap4, True) ' copiamo in temp e lavoriamo sulla copia
            Else
                If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI_DINAMICA Then
                    System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "DiagnosiDin_Cap04.doc"), cap4, True)
                End If
            End If

            If System.IO.File.Exists(cap4) Then
                stampaCap4Relazione(cap4)
            End If
            If System.IO.File.Exists(cap4) Then
                listaDocDaAccodare.Add(cap4)
            End If
            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa capitolo 4")
            End If

        End If

        '
        ' capitolo 5
        '
        If capitoliDaStampare.Contains("6") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa capitolo 5")
            End If
            ' Chapter 5 copies two templates. Only the first is deleted beforehand, passed to
            ' stampaCap5Relazione and queued.
            Dim cap5 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_Cap05_2.doc")

            Dim cap5_2 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_Cap05_2b.doc")

            If System.IO.File.Exists(cap5) Then
                System.IO.File.Delete(cap5)

            End If

            System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_Cap05_2.doc"), cap5, True) ' copiamo in temp e lavoriamo sulla copia
            ' The second template is copied with overwrite enabled; it is not passed to the fill
            ' routine or queued here.
            System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_Cap05_2b.doc"), cap5_2, True) ' copiamo in temp e lavoriamo sulla copia

            If System.IO.File.Exists(cap5) Then
                stampaCap5Relazione(cap5)
            End If
            If System.IO.File.Exists(cap5) Then
                listaDocDaAccodare.Add(cap5)
            End If
            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa capitolo 5")
            End If
        End If
        '
        ' capitolo 6
        '
        If capitoliDaStampare.Contains("7") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa capitolo 6")
            End If
            ' In static mode, chapter 6 comes from one template.
            If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
                Dim cap6 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_Cap06.doc")

                If System.IO.File.Exists(cap6) Then
                    System.IO.File.Delete(cap6)
                End If

                System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_Cap06.doc"), cap6, True) ' copiamo in temp e lavoriamo sulla copia
                If System.IO.File.Exists(cap6) Then
                    stampaCap6Relazione(cap6)
                End If
                If System.IO.File.Exists(cap6) Then
                    listaDocDaAccodare.Add(cap6)
                End If

            ElseIf pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI_DINAMICA Then

                ' In dynamic mode, chapter 6 is made of three files queued in this order: real
                ' climate data, usage profiles, then other services. Each goes through the same
                ' delete, copy, fill and queue steps, reusing cap6.
                Dim cap6 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "DiagnosiDin_Cap06_1.doc")

                If System.IO.File.Exists(cap6) Then
                    System.IO.File.Delete(cap6)
                End If

                System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "DiagnosiDin_Cap06_1.doc"), cap6, True) ' copiamo in temp e lavoriamo sulla copia
                If System.IO.File.Exists(cap6) Then
                    stampaDatiClimaticiReali(cap6)
                End If
                If System.IO.File.Exists(cap6) Then
                    listaDocDaAccodare.Add(cap6)
                End If

                ' cap6 is reassigned to the second dynamic template only after the first file has
                ' been queued, so the queued path is not overwritten.
                cap6 = System.IO.Path.Combine(ClGlobal.folderTemp, "DiagnosiDin_Cap06_2x.doc")

                If System.IO.File.Exists(cap6) Then
                    System.IO.File.Delete(cap6)
                End If

                System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "DiagnosiDin_Cap06_2x.doc"), cap6, True) ' copiamo in temp e lavoriamo sulla copia
                If System.IO.File.Exists(cap6) Then
                    stampaProfiliUso(cap6)
                End If
                If System.IO.File.Exists(cap6) Then
                    listaDocDaAccodare.Add(cap6)
                End If


                cap6 = System.IO.Path.Combine(ClGlobal.folderTemp, "DiagnosiDin_Cap06_3.doc")

                If System.IO.File.Exists(cap6) Then
                    System.IO.File.Delete(cap6)
                End If

                System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "DiagnosiDin_Cap06_3.doc"), cap6, True) ' copiamo in temp e lavoriamo sulla copia
                If System.IO.File.Exists(cap6) Then
                    stampaAltriServizi(cap6)
                End If
                If System.IO.File.Exists(cap6) Then
                    listaDocDaAccodare.Add(cap6)
                End If
            End If

            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa capitolo 6")
            End If


            '
            ' capitolo 7
            '
        End If
        ' Key "8" produces chapter 7, which uses one template for both modes.
        If capitoliDaStampare.Contains("8") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa capitolo 7")
            End If

            Dim cap7 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_Cap07_2.doc")

            If System.IO.File.Exists(cap7) Then
                System.IO.File.Delete(cap7)
            End If

            System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_Cap07_2.doc"), cap7, True) ' copiamo in temp e lavoriamo sulla copia
            If System.IO.File.Exists(cap7) Then
                stampaCap7Relazione(cap7)
            End If
            If System.IO.File.Exists(cap7) Then
                listaDocDaAccodare.Add(cap7)
            End If
            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa capitolo 7")
            End If
        End If
        '
        ' capitolo 8
        '
        If capitoliDaStampare.Contains("9") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa capitolo 8")
            End If


            ' Chapter 8 has no template copy: stampaCap8Relazione gets the target path directly,
            ' and the file is queued only if it exists after the call.
            Dim cap8 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_tuttiGliScenari.doc")

            stampaCap8Relazione(cap8)
            If System.IO.File.Exists(cap8) Then
                listaDocDaAccodare.Add(cap8)
            End If
            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa capitolo 8")
            End If
        End If
        ' Lets the UI process pending messages before the database read and the attachments.
        Application.DoEvents()
        ' The thermal bridges are read once in natural order. The same collection is shared by the
        ' thermal bridge attachment and the FEM attachment further down.
        Dim listaPontiTermici As New TERMOLOG.Archivi.Elementi.clCollezionePontiTermici
        listaPontiTermici.RetrieveFromDB(ClGlobal.File_DB, TERMOLOG.Archivi.Elementi.clCollezionePontiTermici.E_ORDINA_PONTI.naturale, "", False, False, False)
        caricaMigliorate()
        ' Attachment keys are strings in listaAllegati. Key "0" is the insulation detail, whose
        ' routine gets its output path explicitly.
        If listaAllegati.Contains("0") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa dettaglio isolamento")
            End If
            Dim fileIsolamento As String = System.IO.Path.Combine(ClGlobal.folderTemp, "AllegatoIsolamento.doc")

            allegatoIsolamento(fileIsolamento)
            If System.IO.File.Exists(fileIsolamento) Then
                listaDocDaAccodare.Add(fileIsolamento)
            End If
            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa allegato dettaglio isolamento")
            End If

        End If

        If listaAllegati.Contains("1") Then

        End If

        ' Paired keys choose the same attachment. For example, "2" alone sets the flag false,
        ' while "8", or both keys together, sets it true. The flag is set before the routine runs,
        ' and only one progress step is taken per pair.
        If listaAllegati.Contains("2") OrElse listaAllegati.Contains("8") Then

            ClGlobal.prog.L10_stampa_StruttureOpacheInt = listaAllegati.Contains("8")
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa strutture opache")
            End If
            Dim fileStruttureOpache As String = System.IO.Path.Combine(ClGlobal.folderTemp, "AllegatoStrutture.doc")

            ' No path is passed here. The file is queued only if it exists at the fixed temp path
            ' above after the call returns.
            allegatoStruttureOpache()
            If System.IO.File.Exists(fileStruttureOpache) Then
                listaDocDaAccodare.Add(fileStruttureOpache)
            End If
            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa allegato strutture opache")
            End If
        End If


        ' Windows follow the same pairing: "3" alone gives false, and "9" present gives true in
        ' L10_stampa_FinestreInt.
        If listaAllegati.Contains("3") OrElse listaAllegati.Contains("9") Then
            ClGlobal.prog.L10_stampa_FinestreInt = listaAllegati.Contains("9")
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa serramenti")
            End If
            Dim allegatoFinestre As String = System.IO.Path.Combine(ClGlobal.folderTemp, "AllegatoFinestre.doc")


            allegatoSerramenti()
            If System.IO.File.Exists(allegatoFinestre) Then
                listaDocDaAccodare.Add(allegatoFinestre)
            End If
            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa allegato serramenti")
            End If
        End If


        ' Glass follows the same pairing: "4" alone gives false, and "10" present gives true.
        If listaAllegati.Contains("4") OrElse listaAllegati.Contains("10") Then
            ClGlobal.prog.L10_stampa_VetriInt = listaAllegati.Contains("10")
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa vetri")
            End If
            Dim fileVetri As String = System.IO.Path.Combine(ClGlobal.folderTemp, "AllegatoVetri.doc")


            allegatoVetri()
            If System.IO.File.Exists(fileVetri) Then
                listaDocDaAccodare.Add(fileVetri)
            End If
            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa allegato vetri")
            End If
        End If


        ' Ground-facing structures follow the same pairing: "5" alone gives false, and "11"
        ' present gives true.
        If listaAllegati.Contains("5") OrElse listaAllegati.Contains("11") Then
            ClGlobal.prog.L10_stampa_PavimentiSuTerrenoInt = listaAllegati.Contains("11")
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa strutture verso terreno")
            End If
            Dim allegatoPavimentiSuTerreno As String = System.IO.Path.Combine(ClGlobal.folderTemp, "AllegatoStruTer.doc")

            allegatoStruttVerTer()
            If System.IO.File.Exists(allegatoPavimentiSuTerreno) Then
                listaDocDaAccodare.Add(allegatoPavimentiSuTerreno)
            End If
            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa allegato strutture verso terreno")
            End If
        End If


        ' Thermal bridges follow the same pairing with "6" and "12". Here the routine also
        ' receives the bridge collection loaded above.
        If listaAllegati.Contains("6") OrElse listaAllegati.Contains("12") Then
            ClGlobal.prog.L10_stampa_PontiInt = listaAllegati.Contains("12")
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa ponti termici")
            End If
            Dim filePontiTermici As String = System.IO.Path.Combine(ClGlobal.folderTemp, "AllegatoPontiTermici.doc")

            allegatoPontiTermici(listaPontiTermici)
            If System.IO.File.Exists(filePontiTermici) Then
                listaDocDaAccodare.Add(filePontiTermici)
            End If
            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa allegato ponti termici")
            End If
        End If

        ' Key "7" gathers the solar plant documents per scenario. These are not generated here;
        ' they are taken from files already present in pFoldertemp.
        If listaAllegati.Contains("7") Then
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa dettaglio impianto solare")
            End If
            For Each sc In Me.pScenari
                ' The first term simplifies to a non-dynamic project with a dynamic scenario, so a
                ' scenario is kept only when sc.Dinamico equals isDinamico. For example,
                ' isDinamico True with sc.Dinamico False makes the second term true, and the
                ' scenario is skipped.
                If Not (TERMOLOG.Archivi.ClGlobal.prog.isDinamico OrElse Not sc.Dinamico) OrElse (TERMOLOG.Archivi.ClGlobal.prog.isDinamico AndAlso Not sc.Dinamico) Then  'Diagnosi dinamica: solo scenari dinamici / diagnosi NON dinamica: solo scenari non dinamici
                    Continue For
                End If
                ' Only scenarios whose GUID is in listaGUIDScenariSelezionati contribute
                ' documents.
                If listaGUIDScenariSelezionati.Contains(sc.GUID) Then
                    Dim guidT As String = String.Empty
                    Dim guidP As String = String.Empty

                    ' If a scenario has more than one solar substitution, the GUIDs of the last
                    ' one win.
                    For Each so As TERMOLOG.Archivi.Certificazione.Sostituzione In sc.Sostituzioni
                        If so.Tipo = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                            guidT = so.GUIDSolareTermico
                            guidP = so.GUIDSolareFoto
                        End If
                    Next

                    ' The photovoltaic document for a scenario is queued before its solar thermal
                    ' one. Each is copied to a TMP-prefixed name, and the copy is what gets
                    ' queued.
                    If guidP <> "" Then

                        ' Nothing is queued for a GUID whose source document does not exist in
                        ' pFoldertemp.
                        If System.IO.File.Exists(System.IO.Path.Combine(pFoldertemp, "SolareFotovoltaico_" & guidP & ".doc")) Then
                            Dim allegatoImpiantoSolare1 As String = System.IO.Path.Combine(pFoldertemp, "SolareFotovoltaicoTMP_" & guidP & ".doc")

                            If System.IO.File.Exists(allegatoImpiantoSolare1) Then
                                System.IO.File.Delete(allegatoImpiantoSolare1)
                            End If

                            System.IO.File.Copy(System.IO.Path.Combine(pFoldertemp, "SolareFotovoltaico_" & guidP & ".doc"), allegatoImpiantoSolare1, True) ' copiamo in temp e lavoriamo sulla copia


                            If System.IO.File.Exists(allegatoImpiantoSolare1) Then
                                listaDocDaAccodare.Add(allegatoImpiantoSolare1)
                            End If
                        End If
                    End If

                    If guidT <> "" Then
                        If System.IO.File.Exists(System.IO.Path.Combine(pFoldertemp, "SolareTermico_" & guidT & ".doc")) Then
                            Dim allegatoImpiantoSolare2 As String = System.IO.Path.Combine(pFoldertemp, "SolareTermicoTMP_" & guidT & ".doc")

                            If System.IO.File.Exists(allegatoImpiantoSolare2) Then
                                System.IO.File.Delete(allegatoImpiantoSolare2)
                            End If

                            System.IO.File.Copy(System.IO.Path.Combine(pFoldertemp, "SolareTermico_" & guidT & ".doc"), allegatoImpiantoSolare2, True) ' copiamo in temp e lavoriamo sulla copia


                            If System.IO.File.Exists(allegatoImpiantoSolare2) Then
                                listaDocDaAccodare.Add(allegatoImpiantoSolare2)
                            End If
                        End If

                    End If
                End If
            Next
            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa allegato dettaglio impianto solare")
            End If
        End If


        ' FEM thermal bridges pair "13" and "14". The flag is true whenever "14" is present.
        If listaAllegati.Contains("13") OrElse listaAllegati.Contains("14") Then


            ClGlobal.prog.L10_stampa_PontiFEMInt = listaAllegati.Contains("14")
            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa ponti termici FEM")
            End If

            ' The output name contains a space. The old file is deleted first so that only a
            ' freshly written report can be queued.
            Dim allegatoPontiTermiciFEM As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Relazione_ponte_termico complessiva.doc")

            If System.IO.File.Exists(allegatoPontiTermiciFEM) Then
                System.IO.File.Delete(allegatoPontiTermiciFEM)
            End If
            ' Receives the output path, the FEM flag and the shared bridge collection. The file is
            ' queued only if it was written.
            PonteTermicoFEM_Stampa.StampaComplessiva(allegatoPontiTermiciFEM, ClGlobal.prog.L10_stampa_PontiFEMInt, Nothing, Nothing, listaPontiTermici)
            If System.IO.File.Exists(allegatoPontiTermiciFEM) Then listaDocDaAccodare.Add(allegatoPontiTermiciFEM)
            If Strumenti.Programma.isLogical() Then
                scriviLogStampa("Fine stampa allegato ponti termici FEM")
            End If

        End If



        ' Extra attachments take a single progress step in total. They are queued as given, with
        ' no copy, after every other section.
        If listaAllegatiAgg.Count > 0 Then

            If Not IsNothing(progress) Then
                progress.PerformStep()
                progress.Refresh()
                Me.testoProgress(progress, "Stampa altri allegati")
            End If

            For Each percorso As String In listaAllegatiAgg
                listaDocDaAccodare.Add(percorso)
            Next
        End If

        ' The merge reads the queue in order. Paths that no longer exist are skipped, so the first
        ' surviving file becomes the base even if earlier entries vanished.
        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        For Each d In listaDocDaAccodare
            If Not System.IO.File.Exists(d) Then Continue For
            If prima Then
                ' When d is a rooted path, as those built above with Path.Combine are when their
                ' folder is rooted, Path.Combine returns d unchanged. A relative extra-attachment
                ' path would resolve under folderTemp.
                GestoreSyncfusion.CaricaFile(doc, System.IO.Path.Combine(ClGlobal.folderTemp, d))
                prima = False
            Else
                GestoreSyncfusion.AccodaFile(doc, System.IO.Path.Combine(ClGlobal.folderTemp, d), True)
            End If
        Next


        ' Page numbers are added only after every file is appended, so they run across the whole
        ' merged document.
        GestoreSyncfusion.AggiungiNumerazionePagine(doc)

        ' salviamo il doc e restituiamolo alla chiamata in modo che lo stampi
        If System.IO.File.Exists(NomeFileStampato) Then
            ' Removes a previous output with the same name before saving.
            System.IO.File.Delete(NomeFileStampato)
        End If
        ' The save format follows the same StampaConEstensioneDOCX setting as the extension chosen
        ' for NomeFileStampato, so the two always agree.
        doc.Save(NomeFileStampato, IIf(Strumenti.Programma.StampaConEstensioneDOCX, Syncfusion.DocIO.FormatType.Docx, Syncfusion.DocIO.FormatType.Doc))
        doc.Close()

        ' The document is saved, closed and disposed before the next steps, which receive only the
        ' file path.
        doc.Dispose()
        If Strumenti.Programma.isLogical() Then
            scriviLogStampa("Fine assemblaggio doc finale")
        End If

        ' Styling works on the saved output file by path, so it must run after Save.
        GestoreSyncfusion.ApplicaStile(NomeFileStampato)
        ' pulisciTemp gets the same list that fed the merge, including the extra attachment paths.
        pulisciTemp(listaDocDaAccodare)

    End Sub

#End Region


#Region "Functions"
    '******************************
    ' Function PUBLIC
    '******************************

#End Region


End Class
