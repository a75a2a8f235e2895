' Builds a printable document from one or more merge-field templates, fills it with data from the
' current project and shows the result in the form's print preview control. The templates are
' loaded into an off-screen text control and municipality fields are replaced first. Then,
' depending on the print kind, either the summer-load report objects fill the fields, or an
' editable HTML dialog and a layout dialog drive an Attestato object that fills them, sometimes
' starting a regional XML export on the way. The filled document is then saved as a watermarked
' facsimile PDF, a plain PDF, or the requested output file, and loaded into the viewer. The
' routine reads and writes shared form state (progettoCorrente, pEdificio, FolderTemp,
' GUIDCENEDUI, saltaPreformCENED) and the global ClGlobal.prog and edificio. Autosave is suspended
' before the work starts, and every exit after that point switches it back on.
Imports System.IO
Imports DevComponents.DotNetBar
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf.Parsing
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.UcRicercaAnagrafica
Imports Termolog.CENED20
Imports Termolog.Elementi
Imports File = System.IO.File

Partial Public Class frmTermolog
    Inherits RibbonForm

    ''' <summary>
    ''' nomiFilesInput holds the templates in order: the first is loaded and the rest are appended.
    ''' The lowercase text of nomeFileOutput is searched for "aqe", "annuncio immobiliare" and "ape"
    ''' to pick variants. An empty guidScenario means no scenario. facsim and pdf are output-format
    ''' flags that the dialogs below may switch on but never off.
    ''' </summary>
    Private Sub Stampa_Documento_ConCampi(ByVal cosaStampo As E_COSA_STAMPO, ByVal nomiFilesInput As List(Of String), ByVal nomeFileOutput As String, ByVal qualeStampa As E_QUALE_STAMPA, ByVal GUIDPerAPE As String, ByVal guidScenario As String, ByVal facsim As Boolean, ByVal pdf As Boolean)

        ' Any runtime error resumes at the next statement. The closing steps (disposing the
        ' control, reloading the viewer, re-enabling autosave) are still reached after a failing
        ' step.
        On Error Resume Next

        'gestione superbonus
        Dim saltaSceltaTippologiaCed As Boolean
        ' Starts True, and the later assignments also set True, so it is True every time it is
        ' passed to a dialog or stored in saltaPreformCENED.
        saltaSceltaTippologiaCed = True
        ' A real (non-facsimile) attestato print outside superbonus needs a project marked as
        ' certification-only, unless the output name contains "aqe". Otherwise the user is offered
        ' the conversion, and the print stops whatever the answer.
        If (qualeStampa = E_QUALE_STAMPA.ACE_APE_AQE) Then
            If facsim = False Then
                If Not TERMOLOG.Archivi.ClGlobal.prog.SuperBonus Then
                    If progettoCorrente.SoloCERTIFICAZIONE = False Then
                        If nomeFileOutput.ToLower.Contains("aqe") Then
                        Else
                            If MsgBox("Per stampare l'attestato di prestazione è necessario convertire il file da progetto a certificazione energetica. Vuoi convertire il file?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                                ' Runs the conversion button's click handler as if the user had
                                ' pressed it; the print is not retried afterwards.
                                Me.btnSuperTAB_Trasforma_APE.RaiseClick()
                            End If
                            ' Leaves before autosave is suspended, so there is nothing to restore.
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        ' In trial mode printing goes on only while NGP <= nrUIRisultati. For example, 2 and 3
        ' proceed, but 4 and 3 show the message and the sample prints instead.
        If Strumenti.Programma.IsProva() Then
            If Strumenti.Programma.NGP <= nrUIRisultati Then
            Else
                MsgBox(String.Format(My.Resources.Questa_funzione_non_è_disponib1, Strumenti.Programma.NomeProgramma2), MsgBoxStyle.Information, My.Resources.Attenzione)
                Strumenti.Programma.Prova_VisualizzaEsempiStampa()
                Exit Sub
            End If
        End If

        'REGION CREATE TEXTCONTROL()

        IO_AutoSave_InibisciTemporaneo(True)


        ' Blanks the preview before the new document is built.
        Me.ctrHOME_Stampa1.LoadURL("about:blank", False)

        ' The control never goes on a form; CreateControl forces its window handle to exist so it
        ' can load and edit documents off-screen.
        Dim TXTC As New TXTextControl.TextControl()
        TXTC.CreateControl()

        Dim impostazioniCaricamento As New TXTextControl.LoadSettings
        impostazioniCaricamento.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MergeFieldFormat

        'LOAD_2018

        For I = 0 To nomiFilesInput.Count - 1

            Dim fileProg As String = nomiFilesInput.Item(I)
            ' The first template is loaded with a flag that is True only when more files follow.
            ' Each later file is appended with lastLoad True only for the final one. With three
            ' files: CaricaFile(…, True), AccodaFile(…, False), AccodaFile(…, True). With one
            ' file: CaricaFile(…, False).
            If I = 0 Then
                Strumenti.GestoreTxtControl.CaricaFile(TXTC, fileProg, IIf(nomiFilesInput.Count > 1, True, False))
            Else
                Dim lastLoad As Boolean = (I = nomiFilesInput.Count - 1)
                GestoreTxtControl.AccodaFile(TXTC, fileProg, lastLoad)
            End If

        Next

        'LOAD_2018_FINE

        TXTC.Selection.Start = 0

        ' Removing a previous output means a file left from an earlier run is not what the viewer
        ' loads if a later save step fails.
        If File.Exists(nomeFileOutput) Then
            File.Delete(nomeFileOutput)
        End If

        'REGION CREATE TEXTCONTROL()

        Dim comuneStampa As New ComunePerStampa(Me.progettoCorrente.Comune, Strumenti.Programma.Nome_db)
        ' Municipality fields are replaced for every print kind, before any kind-specific filling.
        comuneStampa.SostituisciCampiComune(TXTC)
        comuneStampa = Nothing

        Select Case qualeStampa

            ' Summer-load report: general data fields are filled, and the detailed report is added
            ' only when the project has cooled zones.
            Case E_QUALE_STAMPA.Relazione_CarichiEstivi
                'DATI GENERALI PER STAMPA
                Dim datiGeneraliStampa As New DatiGeneraliPerStampa(qualeStampa, pEdificio, Me.progettoCorrente, TXTC, Me.FolderTemp)
                datiGeneraliStampa.SostituisciCampiDatiGenerali()
                datiGeneraliStampa = Nothing
                Me.ctrHOME_Stampa1.Init_ProgressBar()

                'CONTROLLO ZONE RAFFRESCATE 
                If clCalcolo_CarichiEstivi.Controllo_EsistonoZoneRaffrescate(progettoCorrente) Then
                    Dim relazioneCarichiEstivi As New clRelazione_CarichiEstivi(pEdificio, progettoCorrente, TXTC, Me.FolderTemp)
                    ' The report object's progress events drive the preview control's two progress
                    ' bars while it fills fields and adds the footer. The handlers are removed
                    ' afterwards so the preview control is no longer subscribed to the discarded
                    ' object.
                    AddHandler relazioneCarichiEstivi.Massimo, AddressOf Me.ctrHOME_Stampa1.Progress_Maximum
                    AddHandler relazioneCarichiEstivi.Avanzamento, AddressOf Me.ctrHOME_Stampa1.Progress_Avanzamento
                    AddHandler relazioneCarichiEstivi.Massimo2, AddressOf Me.ctrHOME_Stampa1.Progress_Maximum2
                    AddHandler relazioneCarichiEstivi.Avanzamento2, AddressOf Me.ctrHOME_Stampa1.Progress_Avanzamento2
                    relazioneCarichiEstivi.SostituisciCampiRelazione()
                    relazioneCarichiEstivi.AggiungiPieDiPagina()
                    Me.ctrHOME_Stampa1.Init_ProgressBar()
                    RemoveHandler relazioneCarichiEstivi.Massimo, AddressOf Me.ctrHOME_Stampa1.Progress_Maximum
                    RemoveHandler relazioneCarichiEstivi.Avanzamento, AddressOf Me.ctrHOME_Stampa1.Progress_Avanzamento
                    RemoveHandler relazioneCarichiEstivi.Massimo2, AddressOf Me.ctrHOME_Stampa1.Progress_Maximum2
                    RemoveHandler relazioneCarichiEstivi.Avanzamento2, AddressOf Me.ctrHOME_Stampa1.Progress_Avanzamento2
                    relazioneCarichiEstivi = Nothing
                Else
                    ' No cooled zones: nothing is saved or shown; the progress bar is reset and
                    ' autosave is restored before leaving.
                    Me.ctrHOME_Stampa1.Init_ProgressBar()
                    'setto false
                    IO_AutoSave_InibisciTemporaneo(False)

                    Exit Sub
                End If

            ' No filling beyond the municipality fields happens here for this print kind.
            Case E_QUALE_STAMPA.Legge10

            Case Else

                Me.ctrHOME_Stampa1.Init_ProgressBar()

                ' Values of cosaStampo other than the two cases below leave the document with only
                ' municipality fields replaced.
                Select Case cosaStampo

                    Case E_COSA_STAMPO.UI_Con_H_Centralizzato

                        Me.Cursor = Cursors.WaitCursor

                        ' The last-but-one argument marks a scenario print; it is True whenever
                        ' guidScenario is not empty.
                        Dim attestatoAPE As New Attestato(GUIDPerAPE, TXTC, Me.FolderTemp, qualeStampa, (Not guidScenario = ""), guidScenario, Nothing)

                        Dim frmApeHtml_ As frmApeHtml = Nothing

                        Dim datiGeneraliStampa As New DatiGeneraliPerStampa(qualeStampa, ClGlobal.edificio, ClGlobal.prog, TXTC, Me.FolderTemp)

                        Dim esciPerAnnullato = False

                        ' For every print except the real-estate announcement, the project data
                        ' becomes an HTML instance and the user edits it in a dialog. Lombardy
                        ' projects use the regional converter. The "aqe" test on the output name
                        ' selects the qualification variant.
                        If Not qualeStampa = E_QUALE_STAMPA.Annuncio_Immobiliare Then
                            If ClGlobal.prog.IsLombardia Then
                                frmApeHtml_ = New frmApeHtml(attestatoAPE.daRisultatiAIstanzaAPEHtmlCENED(datiGeneraliStampa), nomeFileOutput.ToLower.Contains("aqe"), GUIDPerAPE)
                            Else
                                Dim attestatoAQE = nomeFileOutput.ToLower.Contains("aqe")
                                frmApeHtml_ = New frmApeHtml(attestatoAPE.daRisultatiAIstanzaAPEHtml(datiGeneraliStampa, False, False, attestatoAQE), nomeFileOutput.ToLower.Contains("aqe"), GUIDPerAPE)
                            End If

                            Dim esito As DialogResult = frmApeHtml_.ShowDialog(Me)

                            ' nonSalvare means the user discarded the dialog, so nothing is
                            ' printed and the output name is cleared below.
                            If frmApeHtml_.nonSalvare Then
                                esciPerAnnullato = True
                            Else

                                ' In Lombardy a Yes answer is handled like OK, so it goes through
                                ' the export branch instead of the PDF-only one.
                                If ClGlobal.prog.IsLombardia And esito = DialogResult.Yes Then
                                    esito = DialogResult.OK
                                End If

                                Select Case esito

                                    ' OK means export. If the municipality's region (4 or 8) has a
                                    ' regional calculation method the project is not using, only a
                                    ' message is shown and the result becomes a PDF (a facsimile
                                    ' for region 4). Otherwise the edited instance is written back
                                    ' and the matching export handler runs.
                                    Case Is = DialogResult.OK

                                        If ClGlobal.prog.istanzaComune.IDRegione = 4 AndAlso ClGlobal.prog.IsLombardia = False Then
                                            Dim msgBoxForm As New RensaTra.Controlli.LogicalMsgBox("L’edificio è ubicato in Regione Lombardia. Non è possibile esportare il file XML in quanto il calcolo non è stato svolto con il motore regionale CENED+2.0" & vbCrLf &
                               "Torna nel menu Relazione, imposta la norma di calcolo di Regione Lombardia, riesegui i calcoli e poi rigenera il file XML per il CEER.", 0)
                                            msgBoxForm.SoloOk()
                                            msgBoxForm.ShowDialog()
                                            pdf = True
                                            facsim = True
                                        ElseIf ClGlobal.prog.istanzaComune.IDRegione = 8 AndAlso ClGlobal.prog.IsEmiliaRomagna = False Then
                                            Dim msgBoxForm As New RensaTra.Controlli.LogicalMsgBox("L’edificio è ubicato in Regione Emilia Romagna." & vbCrLf &
                           "Per esportare il file XML per SACE è necessario impostare nel menu Relazione la norma di calcolo di Regione Emilia Romagna, rieseguire i calcoli e poi rigenerare il file XML per il catasto SACE.", 0)
                                            msgBoxForm.SoloOk()
                                            msgBoxForm.ShowDialog()
                                            pdf = True

                                        Else
                                            If ClGlobal.prog.IsLombardia Then
                                                ' Lombardy: the edited instance is written back with
                                                ' the regional converter. The export dialog's result
                                                ' then picks one of two export handlers (OK or Yes),
                                                ' and any other result cancels the print.
                                                attestatoAPE.daIstanzaAPEHtmlARisultatiCENED(frmApeHtml_.istanzaAPE, datiGeneraliStampa)
                                                Dim form_ As New EsportaCENED()
                                                Dim esitoaltraForm = form_.ShowDialog()
                                                If esitoaltraForm = DialogResult.OK Then
                                                    Me.btnConfronta_Esportare_CEER_Click(Nothing, EventArgs.Empty)
                                                ElseIf esitoaltraForm = DialogResult.Yes Then
                                                    Me.btnConfronta_Esportare_CENED20_Click(Nothing, EventArgs.Empty)
                                                Else
                                                    esciPerAnnullato = True
                                                End If
                                                form_.Dispose()
                                            Else
                                                ' Outside Lombardy the export handler is chosen by
                                                ' the Emilia Romagna flag. GUIDPerAPE is passed as
                                                ' the handler's sender argument.
                                                attestatoAPE.daIstanzaAPEHtmlARisultati(frmApeHtml_.istanzaAPE, datiGeneraliStampa, nomeFileOutput.ToLower.Contains("aqe"))
                                                If ClGlobal.prog.IsEmiliaRomagna Then
                                                    btnCalcolo_Esportare_SACE_Click(GUIDPerAPE, EventArgs.Empty)
                                                Else
                                                    btnCalcolo_Esportare_Catasto_Click(GUIDPerAPE, EventArgs.Empty)
                                                End If

                                            End If

                                            ' After an export the document is output as a PDF,
                                            ' watermarked as a facsimile in Lombardy.
                                            pdf = True
                                            If (ClGlobal.prog.IsLombardia) Then
                                                facsim = True
                                            End If
                                        End If

                                    ' Yes outside Lombardy: no export, PDF output only, and a
                                    ' facsimile when the region is 4.
                                    Case Is = DialogResult.Yes
                                        pdf = True
                                        If (ClGlobal.prog.istanzaComune.IDRegione = 4) Then
                                            facsim = True
                                        End If

                                    ' Any other dialog result saves the user's edits back into the
                                    ' project but cancels the print.
                                    Case Else
                                        If (ClGlobal.prog.IsLombardia) Then
                                            attestatoAPE.daIstanzaAPEHtmlARisultatiCENED(frmApeHtml_.istanzaAPE, datiGeneraliStampa)
                                        Else

                                            attestatoAPE.daIstanzaAPEHtmlARisultati(frmApeHtml_.istanzaAPE, datiGeneraliStampa, nomeFileOutput.ToLower.Contains("aqe"))
                                        End If

                                        esciPerAnnullato = True

                                End Select
                            End If

                        End If
                        ' When not cancelled, the layout dialog decides how the attestato is
                        ' printed. A GUID that is empty or equal to the building's leaves its UI
                        ' property unset; any other GUID selects that unit.
                        If Not esciPerAnnullato Then

                            If nomeFileOutput.ToLower.Contains("annuncio immobiliare") Then
                                saltaSceltaTippologiaCed = True
                            End If

                            Using frm As New frmAPE2015_ComeStampoAPE(nomeFileOutput.ToLower.Contains("aqe"), False, saltaSceltaTippologiaCed)
                                If GUIDPerAPE <> "" Then
                                    If GUIDPerAPE <> pEdificio.GUID Then
                                        frm.UI = pEdificio.UnitàImmobiliari.Find(GUIDPerAPE)
                                    End If
                                End If
                                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then 'visualizza la form che permette di scegliere come stampare   
                                    ' For the announcement no HTML dialog was shown, so there is
                                    ' no edited instance to write back.
                                    If Not qualeStampa = E_QUALE_STAMPA.Annuncio_Immobiliare Then
                                        attestatoAPE.daIstanzaAPEHtmlARisultati(frmApeHtml_.istanzaAPE, datiGeneraliStampa, nomeFileOutput.ToLower.Contains("aqe"))
                                    End If
                                    attestatoAPE.Stampa_Singola_UI_2013(GUIDPerAPE)
                                Else
                                    ' Closing the layout dialog without OK abandons the print;
                                    ' progress bar, cursor and autosave are reset before leaving.
                                    Me.ctrHOME_Stampa1.Init_ProgressBar()
                                    Me.Cursor = Cursors.Arrow
                                    'setto false
                                    IO_AutoSave_InibisciTemporaneo(False)
                                    Exit Sub
                                End If

                            End Using
                        Else
                            ' An empty name skips the whole save block below, and the viewer is
                            ' then asked to load an empty name.
                            nomeFileOutput = ""
                        End If
                        attestatoAPE = Nothing

                        Me.Cursor = Cursors.Arrow

                        ' Lookups are refreshed whether the print went ahead or was cancelled.
                        GetRicercaLookup(True)
                        Me.ctrHOME_datiGenerali1.LookupCertificatore.RefreshDB()

                    Case E_COSA_STAMPO.CERTIFICAZIONE

                        Dim frmApeHtml_ As frmApeHtml = Nothing

                        Dim attestatoAPE As New Attestato(GUIDPerAPE, TXTC, Me.FolderTemp, qualeStampa, (Not guidScenario = ""), guidScenario, Nothing)

                        Dim datiGeneraliStampa As New DatiGeneraliPerStampa(qualeStampa, ClGlobal.edificio, ClGlobal.prog, TXTC, Me.FolderTemp)

                        Dim esciPerAnnullato = False

                        ' Superbonus projects skip the HTML dialog and go straight to a layout
                        ' dialog. Its first flag is True for "aqe" outputs and its second flag is
                        ' True otherwise.
                        If progettoCorrente.SuperBonus Then
                            If nomeFileOutput.ToLower.Contains("aqe") Then
                                Dim formSuperBonus As New frmAPE2015_ComeStampoAPE(True, False, False)
                                Using formSuperBonus
                                    If GUIDPerAPE <> "" Then
                                        If GUIDPerAPE <> pEdificio.GUID Then
                                            formSuperBonus.UI = pEdificio.UnitàImmobiliari.Find(GUIDPerAPE)
                                        End If
                                    End If
                                    ' Confirming prints the qualification variant; cancelling
                                    ' resets the UI and autosave and leaves.
                                    If formSuperBonus.ShowDialog = Windows.Forms.DialogResult.OK Then
                                        attestatoAPE.Stampa_CERTIFICAZIONE_QUALIFICAZIONE_2013(GUIDPerAPE, nomeFileOutput.ToLower.Contains("aqe"))
                                    Else
                                        Me.ctrHOME_Stampa1.Init_ProgressBar()
                                        Me.Cursor = Cursors.Arrow
                                        'setto false 
                                        IO_AutoSave_InibisciTemporaneo(False)
                                        Exit Sub 'fine stampa
                                    End If
                                End Using
                            Else
                                Dim FORM3 As New frmAPE2015_ComeStampoAPE(False, True, False)
                                Using FORM3
                                    If GUIDPerAPE <> "" Then
                                        If GUIDPerAPE <> pEdificio.GUID Then
                                            FORM3.UI = pEdificio.UnitàImmobiliari.Find(GUIDPerAPE)
                                        End If
                                    End If
                                    ' AndAlso short-circuits: if the verification check fails, the
                                    ' dialog is never shown and the flow is the same as a cancel.
                                    If ControllaCalcoloVerificheStampa() AndAlso FORM3.ShowDialog = Windows.Forms.DialogResult.OK Then
                                        ' The first argument is True unless the project is marked
                                        ' for the superbonus designer.
                                        attestatoAPE.Stampa_APE_Convenevlarix(Not progettoCorrente.SuperBonusProgettista, "")
                                    Else
                                        Me.ctrHOME_Stampa1.Init_ProgressBar()
                                        Me.Cursor = Cursors.Arrow
                                        'setto false 
                                        IO_AutoSave_InibisciTemporaneo(False)
                                        Exit Sub 'fine stampa
                                    End If
                                End Using
                            End If
                        Else
                            ' Non-superbonus certification repeats the HTML-dialog and export flow
                            ' of the branch above. One difference is that the Lombardy export runs
                            ' with saltaPreformCENED set.
                            If Not qualeStampa = E_QUALE_STAMPA.Annuncio_Immobiliare Then


                                If ClGlobal.prog.IsLombardia Then
                                    frmApeHtml_ = New frmApeHtml(attestatoAPE.daRisultatiAIstanzaAPEHtmlCENED(datiGeneraliStampa), nomeFileOutput.ToLower.Contains("aqe"), GUIDPerAPE)
                                Else
                                    Dim attestatoAQE = nomeFileOutput.ToLower.Contains("aqe")
                                    frmApeHtml_ = New frmApeHtml(attestatoAPE.daRisultatiAIstanzaAPEHtml(datiGeneraliStampa, False, False, attestatoAQE), nomeFileOutput.ToLower.Contains("aqe"), GUIDPerAPE)
                                End If

                                Dim esito As DialogResult = frmApeHtml_.ShowDialog(Me)

                                If frmApeHtml_.nonSalvare Then
                                    esciPerAnnullato = True
                                Else
                                    If ClGlobal.prog.IsLombardia And esito = DialogResult.Yes Then esito = DialogResult.OK

                                    Select Case esito

                                        Case Is = DialogResult.OK

                                            If ClGlobal.prog.istanzaComune.IDRegione = 4 AndAlso ClGlobal.prog.IsLombardia = False Then

                                                Dim msgBoxForm As New RensaTra.Controlli.LogicalMsgBox("L’edificio è ubicato in Regione Lombardia. Non è possibile esportare il file XML in quanto il calcolo non è stato svolto con il motore regionale CENED+2.0" & vbCrLf &
                                   "Torna nel menu Relazione, imposta la norma di calcolo di Regione Lombardia, riesegui i calcoli e poi rigenera il file XML per il CEER.", 0)
                                                msgBoxForm.SoloOk()
                                                msgBoxForm.ShowDialog()
                                                pdf = True
                                                facsim = True

                                            ElseIf ClGlobal.prog.istanzaComune.IDRegione = 8 AndAlso ClGlobal.prog.IsEmiliaRomagna = False Then

                                                Dim msgBoxForm As New RensaTra.Controlli.LogicalMsgBox("L’edificio è ubicato in Regione Emilia Romagna." & vbCrLf &
                               "Per esportare il file XML per SACE è necessario impostare nel menu Relazione la norma di calcolo di Regione Emilia Romagna, rieseguire i calcoli e poi rigenerare il file XML per il catasto SACE.", 0)
                                                msgBoxForm.SoloOk()
                                                msgBoxForm.ShowDialog()
                                                pdf = True

                                            Else
                                                If ClGlobal.prog.IsLombardia Then
                                                    attestatoAPE.daIstanzaAPEHtmlARisultatiCENED(frmApeHtml_.istanzaAPE, datiGeneraliStampa)
                                                    ' The flag is set on the form only for the duration
                                                    ' of the export handlers; it is put back to False
                                                    ' once the dialog flow ends.
                                                    Me.saltaPreformCENED = saltaSceltaTippologiaCed

                                                    Dim form_ As New EsportaCENED()
                                                    Dim esitoaltraForm = form_.ShowDialog()
                                                    If esitoaltraForm = DialogResult.OK Then
                                                        Me.btnConfronta_Esportare_CEER_Click(Nothing, EventArgs.Empty)
                                                    ElseIf esitoaltraForm = DialogResult.Yes Then
                                                        Me.btnConfronta_Esportare_CENED20_Click(Nothing, EventArgs.Empty)
                                                    Else
                                                        ' Unlike the other branch, the export dialog is not
                                                        ' disposed here.
                                                        esciPerAnnullato = True
                                                    End If
                                                Else
                                                    attestatoAPE.daIstanzaAPEHtmlARisultati(frmApeHtml_.istanzaAPE, datiGeneraliStampa, nomeFileOutput.ToLower.Contains("aqe"))
                                                    If ClGlobal.prog.IsEmiliaRomagna Then
                                                        btnCalcolo_Esportare_SACE_Click(GUIDPerAPE, EventArgs.Empty)
                                                    Else
                                                        btnCalcolo_Esportare_Catasto_Click(GUIDPerAPE, EventArgs.Empty)
                                                    End If


                                                End If
                                                pdf = True
                                                If ClGlobal.prog.IsLombardia Then
                                                    facsim = True
                                                End If

                                            End If

                                        Case Is = DialogResult.Yes
                                            pdf = True
                                            If ClGlobal.prog.istanzaComune.IDRegione = 4 Then
                                                facsim = True
                                            End If

                                        Case Else
                                            If ClGlobal.prog.IsLombardia Then
                                                attestatoAPE.daIstanzaAPEHtmlARisultatiCENED(frmApeHtml_.istanzaAPE, datiGeneraliStampa)
                                            Else
                                                attestatoAPE.daIstanzaAPEHtmlARisultati(frmApeHtml_.istanzaAPE, datiGeneraliStampa, nomeFileOutput.ToLower.Contains("aqe"))
                                            End If
                                            esciPerAnnullato = True

                                    End Select
                                End If

                            End If

                            ' Reset on every path that reaches this point, whether or not the HTML
                            ' dialog was shown.
                            Me.saltaPreformCENED = False

                            If Not esciPerAnnullato Then

                                ' Three printing routes follow. The Emilia Romagna decree with an
                                ' "aqe" output has its own dialog. If that dialog is not
                                ' confirmed, the method still goes on to save and show the
                                ' document as filled so far.
                                If progettoCorrente.Decreto = clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA AndAlso nomeFileOutput.ToLower.Contains("aqe") Then
                                    Dim FORM6 As New frmSACE_AQE(GUIDPerAPE, saltaSceltaTippologiaCed)
                                    Dim esitoInterno = FORM6.ShowDialog(Me)
                                    If (esitoInterno = DialogResult.OK) Then
                                        attestatoAPE.daIstanzaAPEHtmlARisultati(frmApeHtml_.istanzaAPE, datiGeneraliStampa, nomeFileOutput.ToLower.Contains("aqe"))
                                        attestatoAPE.Stampa_CERTIFICAZIONE_QUALIFICAZIONE_2013(GUIDPerAPE, nomeFileOutput.ToLower.Contains("aqe"))
                                    End If
                                ElseIf progettoCorrente.Decreto = clProgetto.eDECRETO.Legge90_LOMBARDIA Then

                                    ' The Lombardy decree prints for the form's GUIDCENEDUI rather
                                    ' than GUIDPerAPE, using the last GUID from the regional class
                                    ' when it is empty. A new Attestato without scenario replaces
                                    ' the one built above.
                                    If String.IsNullOrEmpty(Me.GUIDCENEDUI) Then
                                        Me.GUIDCENEDUI = ClCENED_Plus_2_0.GetLastGUID()
                                    End If

                                    attestatoAPE = New Attestato(Me.GUIDCENEDUI, TXTC, Me.FolderTemp, qualeStampa, False, "", Nothing)

                                    ' The HTML dialog is skipped for the announcement, so edits
                                    ' are written back only when it was shown.
                                    If Not IsNothing(frmApeHtml_) Then
                                        attestatoAPE.daIstanzaAPEHtmlARisultatiCENED(frmApeHtml_.istanzaAPE, datiGeneraliStampa)
                                    End If

                                    attestatoAPE.Stampa_CERTIFICAZIONE_QUALIFICAZIONE_2013_Cened(Me.GUIDCENEDUI)

                                Else

                                    ' Every other decree uses the general layout dialog, passing
                                    ' the superbonus flag, then prints the qualification variant.
                                    ' Cancelling resets the UI and autosave and leaves.
                                    If nomeFileOutput.ToLower.Contains("annuncio immobiliare") Then
                                        saltaSceltaTippologiaCed = True
                                    End If

                                    Using frm As New frmAPE2015_ComeStampoAPE(nomeFileOutput.ToLower.Contains("aqe"), progettoCorrente.SuperBonus, saltaSceltaTippologiaCed)

                                        If GUIDPerAPE <> "" Then
                                            If GUIDPerAPE <> pEdificio.GUID Then
                                                frm.UI = pEdificio.UnitàImmobiliari.Find(GUIDPerAPE)
                                            End If


                                        End If

                                        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then 'visualizza la form che permette di scegliere come stampare

                                            If Not IsNothing(frmApeHtml_) Then
                                                attestatoAPE.daIstanzaAPEHtmlARisultati(frmApeHtml_.istanzaAPE, datiGeneraliStampa, nomeFileOutput.ToLower.Contains("aqe"))
                                            End If
                                            attestatoAPE.Stampa_CERTIFICAZIONE_QUALIFICAZIONE_2013(GUIDPerAPE, nomeFileOutput.ToLower.Contains("aqe"))

                                        Else
                                            Me.ctrHOME_Stampa1.Init_ProgressBar()
                                            Me.Cursor = Cursors.Arrow
                                            'setto false 
                                            IO_AutoSave_InibisciTemporaneo(False)
                                            Exit Sub 'fine stampa
                                        End If


                                    End Using

                                End If

                            Else

                                ' Cancelled in the HTML dialog: the empty name skips saving, as in
                                ' the unit branch.
                                nomeFileOutput = ""

                            End If

                        End If

                        attestatoAPE = Nothing

                        GetRicercaLookup(True)
                        Me.ctrHOME_datiGenerali1.LookupCertificatore.RefreshDB()

                End Select


                ' The progress bar is reset again after the filling routines have driven it.
                Me.ctrHOME_Stampa1.Init_ProgressBar()

        End Select

        '#############

        'ALTRI TIPI DI STAMPA

        '#############


        If Not String.IsNullOrEmpty(nomeFileOutput) Then

            ' Facsimile output: the document is saved as a PDF under a fixed name in FolderTemp
            ' and reopened as a PDF. Each page gets a watermark, and the file is saved in place,
            ' closed and copied to the system temp folder.
            If facsim Then


                Dim pathDocOutput As String = Path.Combine(FolderTemp, "APE_facsimile.pdf")
                Dim nomeFileOutput_facsimile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "APE_facsimile_Temp.pdf")

                Strumenti.GestoreTxtControl.SalvaFile(TXTC, pathDocOutput)

                Dim loadedDocument1 As PdfLoadedDocument = New PdfLoadedDocument(pathDocOutput)

                'Create a new watermark to apply in loaded document.
                For Each page As PdfPageBase In loadedDocument1.Pages


                    'Create new graphics of the loaded page.
                    Dim graficaPagina As PdfGraphics = page.Graphics

                    ' The watermark is the resource text in 100-point Helvetica, dark gray, drawn
                    ' at 25% opacity after rotating the page graphics by -45 degrees.
                    Dim fontFiligrana As PdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 100)

                    Dim state As PdfGraphicsState = graficaPagina.Save()

                    graficaPagina.SetTransparency(0.25F)
                    graficaPagina.RotateTransform(-45)
                    'Draw the string in page graphics to create watermark.
                    graficaPagina.DrawString(My.Resources.Fac_simile, fontFiligrana, PdfPens.DarkGray, PdfBrushes.DarkGray, New PointF(-300, 470))

                Next page

                'Watermark applied in loaded document.

                loadedDocument1.Save()
                'Close the document.
                loadedDocument1.Close(True)

                loadedDocument1 = Nothing

                ' Overwrite is on, so repeated facsimile prints replace the earlier temp copy; the
                ' viewer then loads that copy.
                File.Copy(pathDocOutput, nomeFileOutput_facsimile, True)

                nomeFileOutput = nomeFileOutput_facsimile

            Else
                ' Plain PDF: the file name shown to the user depends on the municipality's region.
                If pdf Then

                    Dim nomePdfOutput As String

                    Select Case ClGlobal.prog.istanzaComune.IDRegione

                        Case 3

                            ' Region 3 names the file certificate_year_registration.pdf, using the
                            ' release year and the certifier's registration number. A certificate
                            ' number starting with "0720" and longer than six characters loses its
                            ' first six characters, so "0720AB1234" becomes "1234".
                            Dim nomeCertificato As String = ClGlobal.prog.NCertificato
                            If nomeCertificato.StartsWith("0720") AndAlso nomeCertificato.Length > 6 Then
                                nomeCertificato = nomeCertificato.Substring(6)
                            End If

                            nomePdfOutput = $"{nomeCertificato}_{ClGlobal.prog.DataRilascioCertificato.Year}_{ClGlobal.edificio.Anagrafica(ClGlobal.prog.IDTecnicoCertificatore).Niscrizionealbocertificatori}.pdf"

                        Case Else

                            ' Any other region keeps the output's base name: "Attestato.tx" gives
                            ' "Attestato.pdf".
                            nomePdfOutput = Path.GetFileNameWithoutExtension(nomeFileOutput) & ".pdf"

                    End Select

                    ' The working copy in FolderTemp always takes the output's base name, even for
                    ' region 3; only the copy in the system temp folder uses nomePdfOutput.
                    Dim pathPDFOutput As String = Path.Combine(FolderTemp, Path.GetFileNameWithoutExtension(nomeFileOutput) & ".pdf")

                    Dim nomeFileOutputPDF As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, nomePdfOutput)

                    Strumenti.GestoreTxtControl.SalvaFile(TXTC, pathPDFOutput)

                    FileCopy(pathPDFOutput, nomeFileOutputPDF)

                    ' From here on nomeFileOutput points at the PDF copy, which is what the viewer
                    ' loads.
                    nomeFileOutput = nomeFileOutputPDF
                Else
                    'salvo il file in fileTemp 
                    Strumenti.GestoreTxtControl.SalvaFile(TXTC, nomeFileOutput)
                End If

            End If

        End If

        ' Discards any error left by the resumed steps so it is not reported later.
        Err.Clear()

        'chiudo 
        TXTC.Dispose()

        ' The preview control is emptied and pending UI messages are processed so it repaints
        ' before the new document loads.
        Me.ctrHOME_Stampa1.TextControl1.Text = ""
        Me.ctrHOME_Stampa1.TextControl1.Refresh()
        System.Windows.Forms.Application.DoEvents()

        ' Loads whichever file was produced (facsimile copy, PDF copy or the output itself) and
        ' selects it by its file name.
        Me.ctrHOME_Stampa1.CaricaDocumento(nomeFileOutput)

        Me.ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(nomeFileOutput))

        Dim stampaRichiestaLombardia As Boolean = False

        ' An APE print for a Lombardy project, recognised by "ape" in the final file name, is
        ' treated like a trial print below.
        If (qualeStampa = E_QUALE_STAMPA.ACE_APE_AQE AndAlso progettoCorrente.IsLombardia AndAlso nomeFileOutput.ToLower.Contains("ape")) Then
            stampaRichiestaLombardia = True
        End If

        ' Trial prints within the limit and Lombardy APE prints, when not a facsimile and not for
        ' the superbonus designer, open read-only. Outside superbonus their file is deleted, so
        ' the result exists only in the viewer; every other case opens editable.
        If ((Strumenti.Programma.IsProva() And Strumenti.Programma.NGP <= nrUIRisultati) OrElse stampaRichiestaLombardia) AndAlso Not facsim AndAlso Not progettoCorrente.SuperBonusProgettista Then
            Me.ctrHOME_Stampa1.TextControl1.EditMode = TXTextControl.EditMode.ReadOnly
            If Not TERMOLOG.Archivi.ClGlobal.prog.SuperBonus Then
                File.Delete(nomeFileOutput)
            End If
        Else
            Me.ctrHOME_Stampa1.TextControl1.EditMode = TXTextControl.EditMode.Edit
        End If

        ' Cursor and autosave are restored on the normal end path, including the cancel paths that
        ' emptied the output name.
        Me.Cursor = Cursors.Arrow
        'setta false 
        IO_AutoSave_InibisciTemporaneo(False)

    End Sub

End Class
