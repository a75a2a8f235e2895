' Builds the renewable-energy report for a building as one Word document. It merges a cover page,
' a verification sheet (one for the whole building or one per property unit) and an energy-balance
' sheet, each filled from a template's application fields. The constructor loads the plant results
' from XML and starts two background threads. One sums monthly renewable production, self-used,
' exported and grid electricity, and primary energy into ten six-slot lists. The other sums
' delivered energy per fuel into DictCombustibili, and SostituisciCampiBilancio joins both threads
' before reading these. In every list, slot 0 is heating and slot 1 hot water (per the file's own
' section comments), slot 2 is cooling, and slots 3, 4 and 5 follow the L, V and T calculation
' units and the ILL, VENT and TRA project flags.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Edificio.Pareti
Imports TERMOLOG.Archivi.Daughters
Imports TERMOLOG.Archivi

Namespace Elementi
Public Class Rinnovabili
    ''' <summary>
    ''' Building whose CENTRALIZZATO_* flags decide, service by service, whether the threads read
    ''' the centralized calculation unit or sum every property unit, and whose units drive the
    ''' per-unit verification sheets.
    ''' </summary>
    Private ed As Edificio
    Private prg As clProgetto
    ''' <summary>
    ''' Folder handed to every results loader and used for the final merged report; the intermediate
    ''' section files go to the system temp folder instead.
    ''' </summary>
    Private folderTemp As String
    ''' <summary>
    ''' Plant results loaded once in the constructor and then read concurrently by both calculation
    ''' threads; nothing in this class writes to it after loading.
    ''' </summary>
    Private DettagliImpianto As clSalvataggio_DettagliImpianto_2013

    ''' <summary>
    ''' Runs Calcola_Bilancio_Thread, which adds six zero slots to each list below and then
    ''' accumulates into them, so no list may be indexed before this thread has been joined or has
    ''' set bilancio_Calcolato.
    ''' </summary>
    Private ThreadBilancio As Threading.Thread
    ''' <summary>
    ''' Each of these ten lists ends up with six slots indexed by service, each slot being a sum
    ''' over 12 months (and over units where applicable) divided by 3.6.
    ''' </summary>
    Private ProdTermico As List(Of Double)
    Private ProdFoto As List(Of Double)
    Private ProdCoge As List(Of Double)
    Private ProdPompe As List(Of Double)
    Private EleImm As List(Of Double)
    Private EleExp As List(Of Double)
    Private EleRete As List(Of Double)
    Private EPren As List(Of Double)
    Private EPnren As List(Of Double)
    Private EPtot As List(Of Double)
    ''' <summary>
    ''' Set to True as the last statement of Calcola_Bilancio_Thread; SostituisciCampiBilancio skips
    ''' the Join only when it is already True.
    ''' </summary>
    Private bilancio_Calcolato As Boolean

    ''' <summary>
    ''' Runs Calcola_Nearby_Thread, which fills DictCombustibili; SostituisciCampiBilancio joins it
    ''' before building the fuel table.
    ''' </summary>
    Private ThreadNearby As Threading.Thread
    ''' <summary>
    ''' Maps a fuel name to six per-service delivered-energy totals; after the thread ends, only
    ''' fuels with at least one positive slot remain, and the number of keys sets the fuel table's
    ''' row count.
    ''' </summary>
    Private DictCombustibili As Dictionary(Of String, List(Of Double))
    Private nearby_Calcolato As Boolean

    Public Sub New(Edificio As Edificio, progettoCorrente As clProgetto, folder As String)
        ' With On Error Resume Next, a failing load only skips the failing statement, so the
        ' threads are still started even if DettagliImpianto is incomplete.
        On Error Resume Next
        ed = Edificio
        prg = progettoCorrente
        folderTemp = folder
        Dim motore As ClGlobal.E_COSA_CALCOLO
        ' motore is handed to OutputXML_IMPIANTO_ParametriDefault and then passed as the
        ' calculation kind of the plant details, the same pattern the verification sheets use for
        ' their results.
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(motore)
        DettagliImpianto = New clSalvataggio_DettagliImpianto_2013(motore, False, False, "", ed, prg, folderTemp, False)
        ' Loading must finish before either thread starts, because both threads read
        ' DettagliImpianto from their first month on.
        DettagliImpianto.CaricaDaXML()
        bilancio_Calcolato = False
        ' The lists are created here, before ThreadBilancio starts, so the thread's Add calls find
        ' existing instances; the thread only appends and sums, it never replaces them.
        ProdTermico = New List(Of Double)
        ProdFoto = New List(Of Double)
        ProdCoge = New List(Of Double)
        ProdPompe = New List(Of Double)
        EleImm = New List(Of Double)
        EleExp = New List(Of Double)
        EleRete = New List(Of Double)
        EPren = New List(Of Double)
        EPnren = New List(Of Double)
        EPtot = New List(Of Double)
        If ThreadBilancio IsNot Nothing Then ThreadBilancio.Abort()
        ' The balance is computed in the background from construction onward, so the cover and
        ' verification sheets can be produced while it runs; only the balance sheet waits for it.
        ThreadBilancio = New Threading.Thread(New Threading.ThreadStart(AddressOf Calcola_Bilancio_Thread))
        ThreadBilancio.Start()

        nearby_Calcolato = False
        ' Created before ThreadNearby starts, for the same reason as the lists above: the thread
        ' adds keys to this exact instance.
        DictCombustibili = New Dictionary(Of String, List(Of Double))
        If ThreadNearby IsNot Nothing Then ThreadNearby.Abort()
        ThreadNearby = New Threading.Thread(New Threading.ThreadStart(AddressOf Calcola_Nearby_Thread))
        ThreadNearby.Start()
    End Sub

    ''' <summary>
    ''' Returns True when the user cancels at any of the checkpoints, False when the run reaches the
    ''' end, which also happens when saving failed, because errors are resumed rather than raised.
    ''' </summary>
    Public Function Stampa_RelazioneRinnovabili() As Boolean
        On Error Resume Next

        Using frmStato = New frmStatus

            frmStato.Text = "Relazione fonti rinnovabili"
            frmStato.StatoVisibile = True
            frmStato.AnnullaAbilitato = True
            ' One progress step each for cover, balance and save, plus one per verification sheet.
            ' Four units with non-centralized heating gives 3 + 4 = 7; centralized heating gives 3
            ' + 1 = 4.
            frmStato.Maximum = 3 + IIf(Not ed.CENTRALIZZATO_Riscaldamento, ed.UnitàImmobiliari.Count, 1)
            frmStato.Show()
            '/////////////////////////////////////////////////////////////////
            'Stampa Copertina Intestazione con nome edificio e data
            '/////////////////////////////////////////////////////////////////
            Dim lstFile = New List(Of String)
            Dim nomeDOC As String
            frmStato.Stato = "Dati generali"
            ' Each Stampa_* call returns a temp file path or an empty string on failure; empty
            ' entries stay in the list and are skipped during the merge.
            lstFile.Add(Stampa_Copertina())
            '/////////////////////////////////////////////////////////////////
            frmStato.Avanza(1)
            ' Returning on cancel leaves already-written section files in the temp folder, because
            ' the clean-up further down is never reached.
            If frmStato.Annullato Then Return True
            '/////////////////////////////////////////////////////////////////
            'Stampa Verifiche centralizzato o edificio
            '/////////////////////////////////////////////////////////////////
            frmStato.Stato = "Verifiche"
            ' Whether there is one sheet or one per unit follows only the heating centralization
            ' flag, even though hot water and cooling have their own flags.
            If ed.CENTRALIZZATO_Riscaldamento Then
                'Un sola scheda di verifica
                lstFile.Add(Stampa_VerificheEdificio())
                '/////////////////////////////////////////////////////////////////
                frmStato.Avanza(1)
                If frmStato.Annullato Then Return True
            Else
                'una scheda per ogni UI
                For i As Integer = 0 To ed.UnitàImmobiliari.Count - 1
                    ' Each unit's sheet gets its own file, named with the unit's GUID, so the
                    ' files added to lstFile do not overwrite each other.
                    lstFile.Add(Stampa_VerificheUI(ed.UnitàImmobiliari(i)))
                    frmStato.Avanza(1)
                    If frmStato.Annullato Then Return True
                Next
            End If
            '/////////////////////////////////////////////////////////////////
            'Stampa Bilancio Energetico
            '/////////////////////////////////////////////////////////////////
            frmStato.Stato = "Bilancio energetico"
            ' This call blocks until both calculation threads have finished, because
            ' SostituisciCampiBilancio joins them.
            lstFile.Add(Stampa_BilancioEnergetico())
            '/////////////////////////////////////////////////////////////////
            frmStato.Avanza(1)
            If frmStato.Annullato Then Return True
            '/////////////////////////////////////////////////////////////////
            'Salvataggio
            '/////////////////////////////////////////////////////////////////
            frmStato.Stato = "Salvataggio"
            ' The final name is fixed, so each run replaces the previous report in folderTemp; the
            ' existing file is deleted just before saving.
            nomeDOC = IO.Path.Combine(folderTemp, "Scheda_rinnovabili.doc")
            Using txTextControl = New TXTextControl.TextControl
                txTextControl.CreateControl()
                ' Sections are merged in list order: cover, verification sheets, then balance.
                For i As Integer = 0 To lstFile.Count - 1
                    ' Empty entries are failed or template-less sections, and are simply left out
                    ' of the report.
                    If String.IsNullOrEmpty(lstFile(i)) Then Continue For
                    ' Only the entry at index 0 is loaded as the starting document; every other
                    ' non-empty entry is appended to it.
                    If i = 0 Then
                        GestoreTxtControl.CaricaFile_conSEZIONI(txTextControl, lstFile(i), False)
                    Else
                        ' The last argument is True only for the final list entry, so the
                        ' appending call can tell when it is adding the last section.
                        GestoreTxtControl.AccodaFile_conSEZIONI(txTextControl, lstFile(i), False, (i = lstFile.Count - 1))
                    End If
                Next
                ' Empty pages are removed only after all sections are joined, since a page can
                ' become empty only once its neighbours are known.
                GestoreTxtControl.RemoveEmptyPages(txTextControl)
                ' Clearing here means Err.Description below reflects only errors from the delete
                ' and save that follow, not earlier resumed ones.
                Err.Clear()
                If IO.File.Exists(nomeDOC) Then IO.File.Delete(nomeDOC)
                GestoreTxtControl.SalvaFile(txTextControl, nomeDOC)
                ' Under On Error Resume Next, a save failure shows up only as a non-empty
                ' Err.Description; it is always logged.
                If Err.Description <> "" Then
                    LogWriter.Log.WriteMessage(Err.Description, TraceEventType.Error)
                    ' The PDF fallback is offered only for errors that ErroreSalvataggio
                    ' recognizes; any other save error is logged and the run goes on without a
                    ' file.
                    If GestoreTxtControl.ErroreSalvataggio(Err.Description) Then
                        Err.Clear()
                        If MsgBox("Sto riscontrando difficoltà a salvare il documento." + vbNewLine +
                                  "Vuoi provare a salvarlo in formato pdf?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione") = MsgBoxResult.Yes Then
                            ' Only the extension changes, e.g. folderTemp\Scheda_rinnovabili.doc
                            ' becomes folderTemp\Scheda_rinnovabili.pdf, so the check further down
                            ' tests the PDF path.
                            nomeDOC = IO.Path.Combine(IO.Path.GetDirectoryName(nomeDOC), IO.Path.GetFileNameWithoutExtension(nomeDOC) + ".pdf")
                            If IO.File.Exists(nomeDOC) Then IO.File.Delete(nomeDOC)
                            GestoreTxtControl.SalvaFile(txTextControl, nomeDOC)
                        End If
                    End If
                End If
            End Using
            frmStato.Avanza(1)
            ' Section files are deleted only when the final document (doc or pdf) exists; if
            ' saving failed, they stay in the temp folder.
            If IO.File.Exists(nomeDOC) Then
                'CANCELLA GLI ALTRI FILE _TEMP
                For i As Integer = 0 To lstFile.Count - 1
                    If IO.File.Exists(lstFile(i)) Then IO.File.Delete(lstFile(i))
                Next
            End If
            '/////////////////////////////////////////////////////////////////
            frmStato.Close()
        End Using
        ' Reached also after a failed save, so False means "not cancelled", not "saved".
        Return False
    End Function

    ''' <summary>
    ''' Produces the cover section: loads the header template, replaces its general-data fields and
    ''' saves the result to a fixed temp path, returning that path or an empty string.
    ''' </summary>
    Private Function Stampa_Copertina() As String
        On Error Resume Next
        Dim template As String = IO.Path.Combine(Programma.Folder_Templates, "Scheda_rinnovabili_Intestazione.doc")
        ' A missing template makes the cover silently absent from the report, because the caller
        ' skips empty paths.
        If Not IO.File.Exists(template) Then Return String.Empty
        ' Saved in the system temp folder under a fixed name, so each run overwrites the previous
        ' cover.
        Dim nomeDOC As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Scheda_rinnovabili_Intestazione.doc")
        Using txText As New TXTextControl.TextControl
            txText.CreateControl()
            GestoreTxtControl.CaricaFile(txText, template, False)
            ' The Legge10 print mode is passed to the general-data filler, which writes into
            ' txText; it must run before the save below.
            Dim datiGenerali As New DatiGeneraliPerStampa(frmTermolog.E_QUALE_STAMPA.Legge10, ed, prg, txText, folderTemp)
            datiGenerali.SostituisciCampiDatiGenerali()
            datiGenerali = Nothing
            ' Deleting first makes the Exists check after the save reflect this save only: if
            ' saving fails, no stale file remains and an empty string is returned.
            If IO.File.Exists(nomeDOC) Then IO.File.Delete(nomeDOC)
            GestoreTxtControl.SalvaFile(txText, nomeDOC)
        End Using
        If IO.File.Exists(nomeDOC) Then
            Return nomeDOC
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Builds the single verification sheet used when heating is centralized, reading both result
    ''' sets under the building GUID.
    ''' </summary>
    Private Function Stampa_VerificheEdificio() As String
        On Error Resume Next
        ' Uses the same template as the per-unit sheets; only the output name differs, and the
        ' Nome_UI field receives "Intero edificio".
        Dim template As String = IO.Path.Combine(Programma.Folder_Templates, "Scheda_rinnovabili_UI.doc")
        If Not IO.File.Exists(template) Then Return String.Empty
        Dim nomeDOC As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Scheda_rinnovabili_EI.doc")
        Dim motore As ClGlobal.E_COSA_CALCOLO
        Using txText As New TXTextControl.TextControl
            txText.CreateControl()
            GestoreTxtControl.CaricaFile(txText, template, False)
            ClGlobal.OutputXML_IMPIANTO_ParametriDefault(motore)
            ' Project results for the default calculation kind, keyed by the building GUID;
            ' CaricaDaXML must run before SostituisciCampiVerifica reads them.
            Dim risultati_2013 As New clCertificazione_OUTPUT("", folderTemp, ed.GUID, False, False, False, False, "", motore, False)
            risultati_2013.CaricaDaXML()
            ' The reference-building results for Dlgs 199 are loaded separately, because the Dlgs
            ' 199 branch of SostituisciCampiVerifica takes its EP limit from them.
            Dim risultati_Dlgs199 As New clCertificazione_OUTPUT("", folderTemp, ed.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199, False)
            risultati_Dlgs199.CaricaDaXML()
            SostituisciCampiVerifica(txText, risultati_2013, risultati_Dlgs199, "Intero edificio")
            If IO.File.Exists(nomeDOC) Then IO.File.Delete(nomeDOC)
            GestoreTxtControl.SalvaFile(txText, nomeDOC)
        End Using
        If IO.File.Exists(nomeDOC) Then
            Return nomeDOC
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Builds the verification sheet for one property unit; it loads both result sets under the
    ''' unit's GUID and labels the sheet with the unit's name.
    ''' </summary>
    Private Function Stampa_VerificheUI(UI As UnitàImmobiliare) As String
        On Error Resume Next
        Dim template As String = IO.Path.Combine(Programma.Folder_Templates, "Scheda_rinnovabili_UI.doc")
        If Not IO.File.Exists(template) Then Return String.Empty
        ' The unit GUID in the file name keeps sheets of different units apart; the same unit
        ' always maps to the same file.
        Dim nomeDOC As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Scheda_rinnovabili_UI_" + UI.GUID + ".doc")
        Dim motore As ClGlobal.E_COSA_CALCOLO
        Using txText As New TXTextControl.TextControl
            txText.CreateControl()
            GestoreTxtControl.CaricaFile(txText, template, False)
            ClGlobal.OutputXML_IMPIANTO_ParametriDefault(motore)
            Dim risultati_2013, risultati_Dlgs199 As clCertificazione_OUTPUT
            ' When SuperBonusProgettista is set, both loaders receive "VERIFICHE" in place of an
            ' empty string as their eighth argument. Everything else in the two calls stays the
            ' same.
            If ClGlobal.prog.SuperBonusProgettista Then
                risultati_2013 = New clCertificazione_OUTPUT("", folderTemp, UI.GUID, False, False, False, False, "VERIFICHE", motore, False)
                risultati_Dlgs199 = New clCertificazione_OUTPUT("", folderTemp, UI.GUID, False, False, False, False, "VERIFICHE", ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199, False)
            Else
                risultati_2013 = New clCertificazione_OUTPUT("", folderTemp, UI.GUID, False, False, False, False, "", motore, False)
                risultati_Dlgs199 = New clCertificazione_OUTPUT("", folderTemp, UI.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199, False)
            End If
            risultati_2013.CaricaDaXML()
            risultati_Dlgs199.CaricaDaXML()
            ' The unit's name goes into the Nome_UI field, while all values come from the unit's
            ' own result sets.
            SostituisciCampiVerifica(txText, risultati_2013, risultati_Dlgs199, UI.Nome)
            If IO.File.Exists(nomeDOC) Then IO.File.Delete(nomeDOC)
            GestoreTxtControl.SalvaFile(txText, nomeDOC)
        End Using
        If IO.File.Exists(nomeDOC) Then
            Return nomeDOC
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Computes the renewable-quota, photovoltaic and primary-energy values and their limits once,
    ''' then writes them into the matching application fields of txText. Fields it does not
    ''' recognize are left untouched.
    ''' </summary>
    Private Sub SostituisciCampiVerifica(txText As TXTextControl.TextControl,
                                         risultati_2013 As clCertificazione_OUTPUT,
                                         risultati_Dlgs199 As clCertificazione_OUTPUT,
                                         nomeUI As String)
        On Error Resume Next
        Dim fotovoltaici As cl_CollezioneSolareFotovoltaico = ed.SolariFotovoltaici
        Dim potenzaPHV, fabbisognoPHV, superficiePHV As Double
        Dim pMinPHV, qrW, qrW_lim, qrGL, qrGL_lim, epGL, epGL_lim As Double
        Dim flagPHV As Boolean = False
        ' potenzaPHV, superficiePHV, fabbisognoPHV and flagPHV are passed to this call and read
        ' afterwards, so their values come from it. The sixth argument is True only when the
        ' results belong to the whole building, because their GUID equals the building's.
        fotovoltaici.PHVpotenzaEffettiva_PHVsLorda_PHVfabbisognoAnnuo(potenzaPHV, superficiePHV, fabbisognoPHV, flagPHV, risultati_2013.GUID_Certificazione, risultati_2013.GUID_Certificazione = ed.GUID, folderTemp)
        ' The minimum photovoltaic power is derived from the surface returned just above, so the
        ' call order matters.
        pMinPHV = md_VerificheDiLegge.LIMITE_Legge90_PotenzaMinima_PHV(superficiePHV, risultati_2013.GUID_Certificazione)
        ' The quota is taken from the CENED2 fields only when the project is verified with that
        ' engine, the same choice as for qrGL below.
        qrW = IIf(prg.IsVerificatoMotoreCENED2, risultati_2013.QrW_CENED2, risultati_2013.QrW)
        qrW_lim = md_VerificheDiLegge.LIMITE_QrW_Minima
        qrGL = IIf(prg.IsVerificatoMotoreCENED2, risultati_2013.Qrgl_CENED2, risultati_2013.Qrgl)
        qrGL_lim = md_VerificheDiLegge.LIMITE_QrGL_Minima
        ' Both start at zero so that, if the limit call in either branch fails and is resumed, the
        ' sheet shows 0 instead of an undefined value.
        epGL = 0
        epGL_lim = 0
        ' If the last verified decree is the Lombardy one, or DataDIA_DLgs199 is False, the total
        ' EP and the DLgs 28 limit are used. Otherwise the non-renewable EP is summed and compared
        ' with the Dlgs 199 limit.
        If prg.DecretoUltimaVerifica = clProgetto.eDECRETO.Legge90_LOMBARDIA OrElse Not prg.DataDIA_DLgs199 Then
            epGL = risultati_2013.Ep_gl_tot
            epGL_lim = md_VerificheDiLegge.LIMITE_Legge90_DLgs28_EpLimiteCorrettoFonteRinnovabile(risultati_2013.Qrgl, potenzaPHV, superficiePHV, risultati_2013.Ep_gl_Limite_tot_PRO)
        Else
            ' Only heating, hot water and cooling count here. Example: Ep_H_nren 40 + Ep_W_nren 15
            ' + Ep_C_nren 5 gives epGL = 60.
            epGL = risultati_2013.Ep_H_nren + risultati_2013.Ep_W_nren + risultati_2013.Ep_C_nren
            epGL_lim = md_VerificheDiLegge.LIMITE_Legge90_DLgs199_EpLimiteCorrettoFonteRinnovabile(risultati_Dlgs199)
        End If

        ' Matching compares Parameters(0) and the literal both upper-cased, so template field
        ' names are case-insensitive. Each field is handled by at most one Case.
        For Each singleField As TXTextControl.ApplicationField In txText.ApplicationFields
            Select Case singleField.Parameters(0).ToUpper
                Case "Nome_UI".ToUpper
                    singleField.Text = nomeUI
                Case "normafer".ToUpper
                    singleField.Text = clDati.DECRETO_FER_Da_Enum_a_String(prg.DecretoUltimaVerifica, prg.DataDIA_DLgs199)
                Case "verifica_alternativa".ToUpper
                    Dim testo As String = "La presente verifica è richiesta soltanto nei casi di impossibilità tecnica di ottemperare, in tutto o in parte, agli obblighi di integrazione di cui "
                    ' The cited rule follows the same decree condition as the EP calculation
                    ' above, so the text always matches the limit being used.
                    testo &= IIf(prg.DecretoUltimaVerifica = clProgetto.eDECRETO.Legge90_LOMBARDIA OrElse Not prg.DataDIA_DLgs199, "al punto 6.14, lettera c) della Dduo 2456/2017", "all’Allegato III del Decreto 199/2021")
                    testo &= ", opportunamente evidenziata dal progettista nella relazione tecnica"
                    singleField.Text = testo
                Case "QrW".ToUpper
                    singleField.Text = Format(qrW, "#,##0.0")
                Case "Qrw_lim".ToUpper
                    singleField.Text = Format(qrW_lim, "#,##0.0")
                Case "QrW_Verifica".ToUpper
                    ' Uses >=, so a quota exactly at the limit passes: with qrW 50.0 and a limit
                    ' of 50.0 the field reads "Verificato".
                    If qrW >= qrW_lim Then
                        singleField.Text = "Verificato"
                    Else
                        singleField.Text = "Non verificato"
                    End If
                Case "Qrw_h_c".ToUpper
                    singleField.Text = Format(qrGL, "#,##0.0")
                Case "Qr_w_h_c_lim".ToUpper
                    singleField.Text = Format(qrGL_lim, "#,##0.0")
                Case "Qr_Verifica".ToUpper
                    If qrGL >= qrGL_lim Then
                        singleField.Text = "Verificato"
                    Else
                        singleField.Text = "Non verificato"
                    End If
                Case "PFoto".ToUpper
                    singleField.Text = Format(potenzaPHV, "#,##0.00")
                Case "Sfotovolt".ToUpper
                    singleField.Text = Format(superficiePHV, "#,##0.00")
                Case "PFotomin".ToUpper
                    ' Without any photovoltaic system the field shows 0 formatted with N2,
                    ' whatever pMinPHV returned.
                    If ed.SolariFotovoltaici.Count > 0 Then
                        singleField.Text = Format(pMinPHV, "#,##0.00")
                    Else
                        singleField.Text = 0.ToString("N2")
                    End If
                Case "VerificaPFoto".ToUpper
                    singleField.Text = ""
                    ' The field stays blank when no power is installed. The comparison is strict,
                    ' so power equal to the minimum reads "Non Verificato".
                    If potenzaPHV > 0 Then
                        If potenzaPHV > pMinPHV Then
                            singleField.Text = "Verificato"
                        Else
                            singleField.Text = "Non Verificato"
                        End If
                    End If
                Case "EPglTOT".ToUpper
                    singleField.Text = "-"
                    ' For energy requalification and second-level major renovation, all three EP
                    ' fields show "-"; the same test is repeated in each EP Case.
                    If prg.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.riqualificazione_energetica AndAlso Not (prg.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.RistrutturazioneImportante_2Livello) Then
                        singleField.Text = Format(epGL, "#,##0.00")
                    End If
                Case "EPglTOT_lim".ToUpper
                    singleField.Text = "-"
                    If prg.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.riqualificazione_energetica AndAlso Not (prg.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.RistrutturazioneImportante_2Livello) Then
                        singleField.Text = Format(epGL_lim, "#,##0.00")
                    End If
                Case "VerEPgltot".ToUpper
                    singleField.Text = "-"
                    If prg.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.riqualificazione_energetica AndAlso Not (prg.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.RistrutturazioneImportante_2Livello) Then
                        ' The comparison is strict: epGL equal to epGL_lim reads "Non Verificato",
                        ' unlike the >= used for the renewable quotas.
                        singleField.Text = IIf(epGL < epGL_lim, "Verificato", "Non Verificato")
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Builds the energy-balance section from its template, filling it via
    ''' SostituisciCampiBilancio; like the other builders, it returns the temp path or an empty
    ''' string.
    ''' </summary>
    Private Function Stampa_BilancioEnergetico() As String
        On Error Resume Next
        Dim template As String = IO.Path.Combine(Programma.Folder_Templates, "Scheda_rinnovabili_bilancio.doc")
        If Not IO.File.Exists(template) Then Return String.Empty
        Dim nomeDOC As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Scheda_rinnovabili_bilancio.doc")
        Using txText As New TXTextControl.TextControl
            txText.CreateControl()
            GestoreTxtControl.CaricaFile(txText, template, False)
            SostituisciCampiBilancio(txText)
            If IO.File.Exists(nomeDOC) Then IO.File.Delete(nomeDOC)
            GestoreTxtControl.SalvaFile(txText, nomeDOC)
        End Using
        If IO.File.Exists(nomeDOC) Then
            Return nomeDOC
        Else
            Return String.Empty
        End If
    End Function

    Private Sub SostituisciCampiBilancio(txText As TXTextControl.TextControl)
        On Error Resume Next
        ' Joins both calculation threads so that none of the lists or the dictionary is read while
        ' still being filled; after the joins every list has six slots.
        If Not bilancio_Calcolato Then ThreadBilancio.Join()
        If Not nearby_Calcolato Then ThreadNearby.Join()

        ' Every balance field maps to one list and one service slot; fields the template lacks are
        ' simply never written.
        For Each singleField As TXTextControl.ApplicationField In txText.ApplicationFields
            Select Case singleField.Parameters(0).ToUpper
                ' Heating and hot-water fields are always filled, while the other services first
                ' receive 0 and are overwritten only when the project does not mark the building
                ' as lacking that system.
                Case "TermicoH".ToUpper
                    singleField.Text = ProdTermico(0).ToString("N2")
                Case "TermicoW".ToUpper
                    singleField.Text = ProdTermico(1).ToString("N2")
                Case "TermicoC".ToUpper
                    ' Presetting 0.00 means the field still shows zero if the flag is set or the
                    ' slot read fails and is resumed.
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        singleField.Text = ProdTermico(2).ToString("N2")
                    End If
                Case "FotoH".ToUpper
                    singleField.Text = ProdFoto(0).ToString("N2")
                Case "FotoW".ToUpper
                    singleField.Text = ProdFoto(1).ToString("N2")
                Case "FotoC".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        singleField.Text = ProdFoto(2).ToString("N2")
                    End If
                ' Field letters and slots do not share the same order: V reads slot 4, L slot 3
                ' and T slot 5, matching how Calcola_Bilancio_Thread fills them.
                Case "FotoV".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_VENT_2013 Then
                        singleField.Text = ProdFoto(4).ToString("N2")
                    End If
                Case "FotoL".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_ILL_2013 Then
                        singleField.Text = ProdFoto(3).ToString("N2")
                    End If
                Case "FotoT".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_TRA_2013 Then
                        singleField.Text = ProdFoto(5).ToString("N2")
                    End If
                Case "CogeH".ToUpper
                    singleField.Text = ProdCoge(0).ToString("N2")
                Case "CogeW".ToUpper
                    singleField.Text = ProdCoge(1).ToString("N2")
                Case "CogeC".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        singleField.Text = ProdCoge(2).ToString("N2")
                    End If
                Case "CogeV".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_VENT_2013 Then
                        singleField.Text = ProdCoge(4).ToString("N2")
                    End If
                Case "CogeL".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_ILL_2013 Then
                        singleField.Text = ProdCoge(3).ToString("N2")
                    End If
                Case "CogeT".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_TRA_2013 Then
                        singleField.Text = ProdCoge(5).ToString("N2")
                    End If
                Case "PompaH".ToUpper
                    singleField.Text = ProdPompe(0).ToString("N2")
                Case "PompaW".ToUpper
                    singleField.Text = ProdPompe(1).ToString("N2")
                Case "PompaC".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        singleField.Text = ProdPompe(2).ToString("N2")
                    End If
                ' Self-used electricity per service, i.e. the sum of the photovoltaic and
                ' cogeneration values for the same slot.
                Case "EleH".ToUpper
                    singleField.Text = EleImm(0).ToString("N2")
                Case "EleW".ToUpper
                    singleField.Text = EleImm(1).ToString("N2")
                Case "EleC".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        singleField.Text = EleImm(2).ToString("N2")
                    End If
                Case "EleV".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_VENT_2013 Then
                        singleField.Text = EleImm(4).ToString("N2")
                    End If
                Case "EleL".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_ILL_2013 Then
                        singleField.Text = EleImm(3).ToString("N2")
                    End If
                Case "EleT".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_TRA_2013 Then
                        singleField.Text = EleImm(5).ToString("N2")
                    End If
                ' Exported electricity per service, from the photovoltaic and cogeneration
                ' surplus.
                Case "ExpH".ToUpper
                    singleField.Text = EleExp(0).ToString("N2")
                Case "ExpW".ToUpper
                    singleField.Text = EleExp(1).ToString("N2")
                Case "ExpC".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        singleField.Text = EleExp(2).ToString("N2")
                    End If
                Case "ExpV".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_VENT_2013 Then
                        singleField.Text = EleExp(4).ToString("N2")
                    End If
                Case "ExpL".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_ILL_2013 Then
                        singleField.Text = EleExp(3).ToString("N2")
                    End If
                Case "ExpT".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_TRA_2013 Then
                        singleField.Text = EleExp(5).ToString("N2")
                    End If
                ' Grid electricity per service; these values come from the same source as the
                ' "Energia elettrica" entry of the fuel table.
                Case "ReteH".ToUpper
                    singleField.Text = EleRete(0).ToString("N2")
                Case "ReteW".ToUpper
                    singleField.Text = EleRete(1).ToString("N2")
                Case "ReteC".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        singleField.Text = EleRete(2).ToString("N2")
                    End If
                Case "ReteV".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_VENT_2013 Then
                        singleField.Text = EleRete(4).ToString("N2")
                    End If
                Case "ReteL".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_ILL_2013 Then
                        singleField.Text = EleRete(3).ToString("N2")
                    End If
                Case "ReteT".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_TRA_2013 Then
                        singleField.Text = EleRete(5).ToString("N2")
                    End If
                ' The field text is cleared and replaced by rows in the table that contains the
                ' field, one block of six rows per fuel left in DictCombustibili.
                Case "Energia_distant".ToUpper
                    singleField.Text = ""
                    ' Moving the input position to the field lets Tables.GetItem() with no
                    ' argument return the table at that position, i.e. the one holding the field.
                    txText.InputPosition = New TXTextControl.InputPosition(singleField.Start)
                    Dim tableAppliedDefaultStyle As TXTextControl.Table = txText.Tables.GetItem()
                    ' Example: with Gas naturale and Energia elettrica left, rows = 2 × 6 = 12,
                    ' Rows.Add receives 11, and data go to rows 2 to 13. With no fuel left,
                    ' nothing is added or written.
                    Dim rows As Integer = DictCombustibili.Count * 6
                    If rows > 0 Then
                        tableAppliedDefaultStyle.Rows.Add(TXTextControl.TableAddPosition.After, rows - 1)
                    End If

                    ' Writing starts at row 2; row 1 of the table is not touched.
                    Dim CurrentRow As Integer = 2
                    For Each singlekey As String In DictCombustibili.Keys
                        ' The fuel name is written in column 1 of the first row of its six-row
                        ' block only, before the service rows are filled.
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tableAppliedDefaultStyle, CurrentRow, 1, singlekey)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                        ' The slot index i is passed as the service enum, so the row for slot i
                        ' shows the enum member with that value.
                        For i As Short = 0 To 5
                            CompilaTabellaCombustibili(txText, tableAppliedDefaultStyle, CurrentRow, i, DictCombustibili(singlekey)(i))
                            ' Moves to the next row after each service, so after a fuel CurrentRow
                            ' points to the first row of the next block.
                            Threading.Interlocked.Increment(CurrentRow)
                        Next
                    Next
                ' Renewable, non-renewable and total primary energy per service, following the
                ' same slot order and system-presence guards as the production fields.
                Case "EPHren".ToUpper
                    singleField.Text = EPren(0).ToString("N2")
                Case "EPWren".ToUpper
                    singleField.Text = EPren(1).ToString("N2")
                Case "EPCren".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        singleField.Text = EPren(2).ToString("N2")
                    End If
                Case "EPVren".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_VENT_2013 Then
                        singleField.Text = EPren(4).ToString("N2")
                    End If
                Case "EPLren".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_ILL_2013 Then
                        singleField.Text = EPren(3).ToString("N2")
                    End If
                Case "EPTren".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_TRA_2013 Then
                        singleField.Text = EPren(5).ToString("N2")
                    End If
                Case "EPHnren".ToUpper
                    singleField.Text = EPnren(0).ToString("N2")
                Case "EPWnren".ToUpper
                    singleField.Text = EPnren(1).ToString("N2")
                Case "EPCnren".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        singleField.Text = EPnren(2).ToString("N2")
                    End If
                Case "EPVnren".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_VENT_2013 Then
                        singleField.Text = EPnren(4).ToString("N2")
                    End If
                Case "EPLnren".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_ILL_2013 Then
                        singleField.Text = EPnren(3).ToString("N2")
                    End If
                Case "EPTnren".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_TRA_2013 Then
                        singleField.Text = EPnren(5).ToString("N2")
                    End If
                Case "EPHgl".ToUpper
                    singleField.Text = EPtot(0).ToString("N2")
                Case "EPWgl".ToUpper
                    singleField.Text = EPtot(1).ToString("N2")
                Case "EPCgl".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        singleField.Text = EPtot(2).ToString("N2")
                    End If
                Case "EPVgl".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_VENT_2013 Then
                        singleField.Text = EPtot(4).ToString("N2")
                    End If
                Case "EPLgl".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_ILL_2013 Then
                        singleField.Text = EPtot(3).ToString("N2")
                    End If
                Case "EPTgl".ToUpper
                    singleField.Text = 0.ToString("N2")
                    If Not prg.EdificioNonDotatoDiImpianto_TRA_2013 Then
                        singleField.Text = EPtot(5).ToString("N2")
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Fills columns 2 to 4 of one fuel-table row with the service name, the "kWh" unit and the
    ''' value. After each write, the alignment is applied to txText.Selection as that write left it.
    ''' </summary>
    Private Shared Sub CompilaTabellaCombustibili(ByVal txText As TXTextControl.TextControl,
                                      ByVal tabella As TXTextControl.Table,
                                      ByVal riga As Integer,
                                      ByVal servizio As ClDati.E_SINGOLO_SERVIZIO,
                                      ByVal valore As Double)
        On Error Resume Next
        ' The enum's ToString gives the member name for a defined value, or the number for an
        ' undefined one.
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, servizio.ToString)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Justify
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 3, "kWh")
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Justify
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 4, valore.ToString("N2"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
    End Sub

    ''' <summary>
    ''' Builds the energy balance. It appends six zero slots to each list, then for each of 12
    ''' months adds each service's values from the centralized unit or from every property unit.
    ''' Each value is divided by 3.6.
    ''' </summary>
    Private Sub Calcola_Bilancio_Thread()
        On Error Resume Next

        ' The slots must exist before the += below. Because the lists are only appended to,
        ' running this twice on the same instance would leave twelve slots.
        For i As Short = 0 To 5
            ProdTermico.Add(0)
            ProdFoto.Add(0)
            ProdCoge.Add(0)
            ProdPompe.Add(0)
            EleImm.Add(0)
            EleExp.Add(0)
            EleRete.Add(0)
            EPren.Add(0)
            EPnren.Add(0)
            EPtot.Add(0)
        Next

        ' The division by 3.6 matches the MJ-to-kWh factor, and the fuel table labels these values
        ' kWh. Example: 36 every month for 12 months gives 12 × 10 = 120.
        For i As Short = 0 To 11
            ' Lighting, ventilation and transport (slots 3, 4, 5) follow the heating
            ' centralization flag; hot water and cooling have their own flags below.
            If ed.CENTRALIZZATO_Riscaldamento Then
                '------------------------------------------- RISCALDAMENTO
                ProdTermico(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Q_sol_out(i) / 3.6
                ' Without the CENED2 engine, pump energy comes from the same unit as the service.
                ' With CENED2 it is added per property unit in the block near the end, so it is
                ' never counted twice.
                If Not prg.IsCalcolatoMotoreCENED2 Then
                    ProdPompe(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qos_POMPE(i) / 3.6
                End If
                EPren(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qp_ren(i) / 3.6
                EPnren(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qp_nren(i) / 3.6
                EPtot(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.QpTot(i) / 3.6
                ProdTermico(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Q_sol_out(i) / 3.6
                If Not prg.IsCalcolatoMotoreCENED2 Then
                    ProdPompe(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qos_POMPE(i) / 3.6
                End If
                EPren(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qp_ren(i) / 3.6
                EPnren(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qp_nren(i) / 3.6
                EPtot(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.QpTot(i) / 3.6
                ProdTermico(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Q_sol_out(i) / 3.6
                If Not prg.IsCalcolatoMotoreCENED2 Then
                    ProdPompe(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qos_POMPE(i) / 3.6
                End If
                EPren(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qp_ren(i) / 3.6
                EPnren(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qp_nren(i) / 3.6
                EPtot(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.QpTot(i) / 3.6
                ProdTermico(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Q_sol_out(i) / 3.6
                If Not prg.IsCalcolatoMotoreCENED2 Then
                    ProdPompe(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qos_POMPE(i) / 3.6
                End If
                EPren(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qp_ren(i) / 3.6
                EPnren(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qp_nren(i) / 3.6
                EPtot(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.QpTot(i) / 3.6
            Else
                '------------------------------------------- RISCALDAMENTO
                For Each ui In DettagliImpianto.UnitàImmobiliari
                    ProdTermico(0) += ui.out_UnitaCalcoloH_2013.Q_sol_out(i) / 3.6
                    If Not prg.IsCalcolatoMotoreCENED2 Then
                        ProdPompe(0) += ui.out_UnitaCalcoloH_2013.Qos_POMPE(i) / 3.6
                    End If
                    EPren(0) += ui.out_UnitaCalcoloH_2013.Qp_ren(i) / 3.6
                    EPnren(0) += ui.out_UnitaCalcoloH_2013.Qp_nren(i) / 3.6
                    EPtot(0) += ui.out_UnitaCalcoloH_2013.QpTot(i) / 3.6
                    ProdTermico(3) += ui.out_UnitaCalcoloL_2013.Q_sol_out(i) / 3.6
                    If Not prg.IsCalcolatoMotoreCENED2 Then
                        ProdPompe(3) += ui.out_UnitaCalcoloL_2013.Qos_POMPE(i) / 3.6
                    End If
                    EPren(3) += ui.out_UnitaCalcoloL_2013.Qp_ren(i) / 3.6
                    EPnren(3) += ui.out_UnitaCalcoloL_2013.Qp_nren(i) / 3.6
                    EPtot(3) += ui.out_UnitaCalcoloL_2013.QpTot(i) / 3.6
                    ProdTermico(4) += ui.out_UnitaCalcoloV_2013.Q_sol_out(i) / 3.6
                    If Not prg.IsCalcolatoMotoreCENED2 Then
                        ProdPompe(4) += ui.out_UnitaCalcoloV_2013.Qos_POMPE(i) / 3.6
                    End If
                    EPren(4) += ui.out_UnitaCalcoloV_2013.Qp_ren(i) / 3.6
                    EPnren(4) += ui.out_UnitaCalcoloV_2013.Qp_nren(i) / 3.6
                    EPtot(4) += ui.out_UnitaCalcoloV_2013.QpTot(i) / 3.6
                    ProdTermico(5) += ui.out_UnitaCalcoloT_2013.Q_sol_out(i) / 3.6
                    If Not prg.IsCalcolatoMotoreCENED2 Then
                        ProdPompe(5) += ui.out_UnitaCalcoloT_2013.Qos_POMPE(i) / 3.6
                    End If
                    EPren(5) += ui.out_UnitaCalcoloT_2013.Qp_ren(i) / 3.6
                    EPnren(5) += ui.out_UnitaCalcoloT_2013.Qp_nren(i) / 3.6
                    EPtot(5) += ui.out_UnitaCalcoloT_2013.QpTot(i) / 3.6
                Next
            End If
            ' Hot water (slot 1) uses the building's hot-water centralization flag independently
            ' of heating.
            If ed.CENTRALIZZATO_ACS Then
                '------------------------------------------------ACS
                ProdTermico(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Q_sol_out(i) / 3.6
                If Not prg.IsCalcolatoMotoreCENED2 Then
                    ProdPompe(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qos_POMPE(i) / 3.6
                End If
                EPren(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qp_ren(i) / 3.6
                EPnren(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qp_nren(i) / 3.6
                EPtot(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.QpTot(i) / 3.6
            Else
                For Each ui In DettagliImpianto.UnitàImmobiliari
                    ProdTermico(1) += ui.out_UnitaCalcoloW_2013.Q_sol_out(i) / 3.6
                    If Not prg.IsCalcolatoMotoreCENED2 Then
                        ProdPompe(1) += ui.out_UnitaCalcoloW_2013.Qos_POMPE(i) / 3.6
                    End If
                    EPren(1) += ui.out_UnitaCalcoloW_2013.Qp_ren(i) / 3.6
                    EPnren(1) += ui.out_UnitaCalcoloW_2013.Qp_nren(i) / 3.6
                    EPtot(1) += ui.out_UnitaCalcoloW_2013.QpTot(i) / 3.6
                Next
            End If
            ' Cooling (slot 2) uses its own centralization flag; the report shows it only when the
            ' project does not mark the building as without cooling.
            If ed.CENTRALIZZATO_Raffrescamento Then
                '------------------------------------------- RAFFRESCAMENTO
                ProdTermico(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Q_sol_out(i) / 3.6
                If Not prg.IsCalcolatoMotoreCENED2 Then
                    ProdPompe(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qos_POMPE(i) / 3.6
                End If
                EPren(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qp_ren(i) / 3.6
                EPnren(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qp_nren(i) / 3.6
                EPtot(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.QpTot(i) / 3.6
            Else
                For Each ui In DettagliImpianto.UnitàImmobiliari
                    ProdTermico(2) += ui.out_UnitaCalcoloC_2013.Q_sol_out(i) / 3.6
                    If Not prg.IsCalcolatoMotoreCENED2 Then
                        ProdPompe(2) += ui.out_UnitaCalcoloC_2013.Qos_POMPE(i) / 3.6
                    End If
                    EPren(2) += ui.out_UnitaCalcoloC_2013.Qp_ren(i) / 3.6
                    EPnren(2) += ui.out_UnitaCalcoloC_2013.Qp_nren(i) / 3.6
                    EPtot(2) += ui.out_UnitaCalcoloC_2013.QpTot(i) / 3.6
                Next
            End If
            '------------------------------------------- FOTOVOLTAICO, COGENERAZIONE E IMMOBILIARI
            For Each UI In DettagliImpianto.UnitàImmobiliari
                ProdFoto(0) += UI.outPhv_H_2013.Qel_CopertoDaPhv(i) / 3.6
                ProdFoto(1) += UI.outPhv_W_2013.Qel_CopertoDaPhv(i) / 3.6
                ProdFoto(2) += UI.outPhv_C_2013.Qel_CopertoDaPhv(i) / 3.6
                ProdFoto(3) += UI.outPhv_L_2013.Qel_CopertoDaPhv(i) / 3.6
                ProdFoto(4) += UI.outPhv_V_2013.Qel_CopertoDaPhv(i) / 3.6
                ProdFoto(5) += UI.outPhv_T_2013.Qel_CopertoDaPhv(i) / 3.6

                ProdCoge(0) += UI.outCG_H_2013.Qel_CopertoDaCG(i) / 3.6
                ProdCoge(1) += UI.outCG_W_2013.Qel_CopertoDaCG(i) / 3.6
                ProdCoge(2) += UI.outCG_C_2013.Qel_CopertoDaCG(i) / 3.6
                ProdCoge(3) += UI.outCG_L_2013.Qel_CopertoDaCG(i) / 3.6
                ProdCoge(4) += UI.outCG_V_2013.Qel_CopertoDaCG(i) / 3.6
                ProdCoge(5) += UI.outCG_T_2013.Qel_CopertoDaCG(i) / 3.6

                ' With the CENED2 engine, pump energy for all six services comes from the units'
                ' own calculation results, even when a service is centralized.
                If prg.IsCalcolatoMotoreCENED2 Then
                    ProdPompe(0) += UI.out_UnitaCalcoloH_2013.Qos_POMPE(i) / 3.6
                End If
                If prg.IsCalcolatoMotoreCENED2 Then
                    ProdPompe(1) += UI.out_UnitaCalcoloW_2013.Qos_POMPE(i) / 3.6
                End If
                If prg.IsCalcolatoMotoreCENED2 Then
                    ProdPompe(2) += UI.out_UnitaCalcoloC_2013.Qos_POMPE(i) / 3.6
                End If
                If prg.IsCalcolatoMotoreCENED2 Then
                    ProdPompe(3) += UI.out_UnitaCalcoloL_2013.Qos_POMPE(i) / 3.6
                End If
                If prg.IsCalcolatoMotoreCENED2 Then
                    ProdPompe(4) += UI.out_UnitaCalcoloV_2013.Qos_POMPE(i) / 3.6
                End If
                If prg.IsCalcolatoMotoreCENED2 Then
                    ProdPompe(5) += UI.out_UnitaCalcoloT_2013.Qos_POMPE(i) / 3.6
                End If

                ' Self-used electricity is photovoltaic-covered plus cogeneration-covered, so
                ' EleImm(k) equals ProdFoto(k) + ProdCoge(k). Example: 3.6 and 7.2 in a month add
                ' 1 + 2 = 3.
                EleImm(0) += (UI.outPhv_H_2013.Qel_CopertoDaPhv(i) + UI.outCG_H_2013.Qel_CopertoDaCG(i)) / 3.6
                EleImm(1) += (UI.outPhv_W_2013.Qel_CopertoDaPhv(i) + UI.outCG_W_2013.Qel_CopertoDaCG(i)) / 3.6
                EleImm(2) += (UI.outPhv_C_2013.Qel_CopertoDaPhv(i) + UI.outCG_C_2013.Qel_CopertoDaCG(i)) / 3.6
                EleImm(3) += (UI.outPhv_L_2013.Qel_CopertoDaPhv(i) + UI.outCG_L_2013.Qel_CopertoDaCG(i)) / 3.6
                EleImm(4) += (UI.outPhv_V_2013.Qel_CopertoDaPhv(i) + UI.outCG_V_2013.Qel_CopertoDaCG(i)) / 3.6
                EleImm(5) += (UI.outPhv_T_2013.Qel_CopertoDaPhv(i) + UI.outCG_T_2013.Qel_CopertoDaCG(i)) / 3.6

                ' Exported electricity is the photovoltaic surplus plus the cogeneration surplus
                ' for the same service and month.
                EleExp(0) += (UI.outPhv_H_2013.Qel_EccedenzaDaPhv(i) + UI.outCG_H_2013.Qel_EccedenzaDaCG(i)) / 3.6
                EleExp(1) += (UI.outPhv_W_2013.Qel_EccedenzaDaPhv(i) + UI.outCG_W_2013.Qel_EccedenzaDaCG(i)) / 3.6
                EleExp(2) += (UI.outPhv_C_2013.Qel_EccedenzaDaPhv(i) + UI.outCG_C_2013.Qel_EccedenzaDaCG(i)) / 3.6
                EleExp(3) += (UI.outPhv_L_2013.Qel_EccedenzaDaPhv(i) + UI.outCG_L_2013.Qel_EccedenzaDaCG(i)) / 3.6
                EleExp(4) += (UI.outPhv_V_2013.Qel_EccedenzaDaPhv(i) + UI.outCG_V_2013.Qel_EccedenzaDaCG(i)) / 3.6
                EleExp(5) += (UI.outPhv_T_2013.Qel_EccedenzaDaPhv(i) + UI.outCG_T_2013.Qel_EccedenzaDaCG(i)) / 3.6

                ' Grid electricity uses the energy not covered by cogeneration. The same values
                ' feed "Energia elettrica" in Calcola_Nearby_Thread, so the two report sections
                ' agree.
                EleRete(0) += UI.outCG_H_2013.Qel_ScopertoDaCG(i) / 3.6
                EleRete(1) += UI.outCG_W_2013.Qel_ScopertoDaCG(i) / 3.6
                EleRete(2) += UI.outCG_C_2013.Qel_ScopertoDaCG(i) / 3.6
                EleRete(3) += UI.outCG_L_2013.Qel_ScopertoDaCG(i) / 3.6
                EleRete(4) += UI.outCG_V_2013.Qel_ScopertoDaCG(i) / 3.6
                EleRete(5) += UI.outCG_T_2013.Qel_ScopertoDaCG(i) / 3.6
            Next
        Next
        ' Set only after all months are summed; a reader that sees True may index the lists
        ' without joining.
        bilancio_Calcolato = True
    End Sub


    ''' <summary>
    ''' Builds the delivered-energy table: eleven fuels get six zero slots each, and twelve months
    ''' of per-service delivered energy are summed into them. Fuels with no positive slot are then
    ''' dropped.
    ''' </summary>
    Private Sub Calcola_Nearby_Thread()
        On Error Resume Next
        ' The keys double as the names printed in column 1 of the fuel table. Their insertion
        ' order is the intended order of the blocks.
        DictCombustibili.Add("Gas naturale", New List(Of Double))
        DictCombustibili.Add("Gasolio", New List(Of Double))
        DictCombustibili.Add("GPL", New List(Of Double))
        DictCombustibili.Add("Olio Combustibile", New List(Of Double))
        DictCombustibili.Add("Biomassa solida", New List(Of Double))
        DictCombustibili.Add("Teleriscaldamento", New List(Of Double))
        DictCombustibili.Add("Carbone", New List(Of Double))
        DictCombustibili.Add("Biomassa liquida o gassosa", New List(Of Double))
        DictCombustibili.Add("Rifiuti solidi urbani", New List(Of Double))
        DictCombustibili.Add("Teleraffrescamento", New List(Of Double))
        DictCombustibili.Add("Energia elettrica", New List(Of Double))

        ' Six zero slots per fuel, one per service, so the indexed += below finds its slot.
        For Each singleList In DictCombustibili.Values
            For i As Short = 0 To 5
                singleList.Add(0)
            Next
        Next

        For i As Short = 0 To 11
            ' The heating-flag branch fills slots 0, 3, 4 and 5. Energia elettrica is not touched
            ' here; it is filled only from the cogeneration data at the end of each month.
            If ed.CENTRALIZZATO_Riscaldamento Then
                'Gas naturale
                DictCombustibili("Gas naturale")(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) / 3.6
                DictCombustibili("Gas naturale")(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) / 3.6
                DictCombustibili("Gas naturale")(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) / 3.6
                DictCombustibili("Gas naturale")(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) / 3.6
                'Gasolio
                DictCombustibili("Gasolio")(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GASOLIO(i) / 3.6
                DictCombustibili("Gasolio")(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GASOLIO(i) / 3.6
                DictCombustibili("Gasolio")(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GASOLIO(i) / 3.6
                DictCombustibili("Gasolio")(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_GASOLIO(i) / 3.6
                'GPL
                DictCombustibili("GPL")(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GPL(i) / 3.6
                DictCombustibili("GPL")(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GPL(i) / 3.6
                DictCombustibili("GPL")(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GPL(i) / 3.6
                DictCombustibili("GPL")(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_GPL(i) / 3.6
                'Olio Combustibile
                DictCombustibili("Olio Combustibile")(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) / 3.6
                DictCombustibili("Olio Combustibile")(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) / 3.6
                DictCombustibili("Olio Combustibile")(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) / 3.6
                DictCombustibili("Olio Combustibile")(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) / 3.6
                'Biomassa solida
                DictCombustibili("Biomassa solida")(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) / 3.6
                DictCombustibili("Biomassa solida")(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) / 3.6
                DictCombustibili("Biomassa solida")(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) / 3.6
                DictCombustibili("Biomassa solida")(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) / 3.6
                'Teleriscaldamento
                DictCombustibili("Teleriscaldamento")(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) / 3.6
                DictCombustibili("Teleriscaldamento")(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) / 3.6
                DictCombustibili("Teleriscaldamento")(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) / 3.6
                DictCombustibili("Teleriscaldamento")(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) / 3.6
                'Carbone
                DictCombustibili("Carbone")(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_CARBONE(i) / 3.6
                DictCombustibili("Carbone")(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_CARBONE(i) / 3.6
                DictCombustibili("Carbone")(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_CARBONE(i) / 3.6
                DictCombustibili("Carbone")(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_CARBONE(i) / 3.6
                'Biomassa liquida o gassosa
                DictCombustibili("Biomassa liquida o gassosa")(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) / 3.6
                DictCombustibili("Biomassa liquida o gassosa")(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) / 3.6
                DictCombustibili("Biomassa liquida o gassosa")(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) / 3.6
                DictCombustibili("Biomassa liquida o gassosa")(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) / 3.6
                'Rifiuti solidi urbani
                DictCombustibili("Rifiuti solidi urbani")(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) / 3.6
                DictCombustibili("Rifiuti solidi urbani")(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) / 3.6
                DictCombustibili("Rifiuti solidi urbani")(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) / 3.6
                DictCombustibili("Rifiuti solidi urbani")(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) / 3.6
                'Teleraffrescamento
                DictCombustibili("Teleraffrescamento")(0) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) / 3.6
                DictCombustibili("Teleraffrescamento")(3) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) / 3.6
                DictCombustibili("Teleraffrescamento")(4) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) / 3.6
                DictCombustibili("Teleraffrescamento")(5) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) / 3.6
            Else
                ' Non-centralized: each property unit's delivered energy for the month is added
                ' fuel by fuel.
                For Each ui In DettagliImpianto.UnitàImmobiliari
                    'Gas naturale
                    DictCombustibili("Gas naturale")(0) += ui.out_UnitaCalcoloH_2013.Qdel_i_GAS_NATURALE(i) / 3.6
                    DictCombustibili("Gas naturale")(3) += ui.out_UnitaCalcoloL_2013.Qdel_i_GAS_NATURALE(i) / 3.6
                    DictCombustibili("Gas naturale")(4) += ui.out_UnitaCalcoloV_2013.Qdel_i_GAS_NATURALE(i) / 3.6
                    DictCombustibili("Gas naturale")(5) += ui.out_UnitaCalcoloT_2013.Qdel_i_GAS_NATURALE(i) / 3.6
                    'Gasolio
                    DictCombustibili("Gasolio")(0) += ui.out_UnitaCalcoloH_2013.Qdel_i_GASOLIO(i) / 3.6
                    DictCombustibili("Gasolio")(3) += ui.out_UnitaCalcoloL_2013.Qdel_i_GASOLIO(i) / 3.6
                    DictCombustibili("Gasolio")(4) += ui.out_UnitaCalcoloV_2013.Qdel_i_GASOLIO(i) / 3.6
                    DictCombustibili("Gasolio")(5) += ui.out_UnitaCalcoloT_2013.Qdel_i_GASOLIO(i) / 3.6
                    'GPL
                    DictCombustibili("GPL")(0) += ui.out_UnitaCalcoloH_2013.Qdel_i_GPL(i) / 3.6
                    DictCombustibili("GPL")(3) += ui.out_UnitaCalcoloL_2013.Qdel_i_GPL(i) / 3.6
                    DictCombustibili("GPL")(4) += ui.out_UnitaCalcoloV_2013.Qdel_i_GPL(i) / 3.6
                    DictCombustibili("GPL")(5) += ui.out_UnitaCalcoloT_2013.Qdel_i_GPL(i) / 3.6
                    'Olio Combustibile
                    DictCombustibili("Olio Combustibile")(0) += ui.out_UnitaCalcoloH_2013.Qdel_i_OLIO_COMBUSTIBILE(i) / 3.6
                    DictCombustibili("Olio Combustibile")(3) += ui.out_UnitaCalcoloL_2013.Qdel_i_OLIO_COMBUSTIBILE(i) / 3.6
                    DictCombustibili("Olio Combustibile")(4) += ui.out_UnitaCalcoloV_2013.Qdel_i_OLIO_COMBUSTIBILE(i) / 3.6
                    DictCombustibili("Olio Combustibile")(5) += ui.out_UnitaCalcoloT_2013.Qdel_i_OLIO_COMBUSTIBILE(i) / 3.6
                    'Biomassa solida
                    DictCombustibili("Biomassa solida")(0) += ui.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_SOLIDA(i) / 3.6
                    DictCombustibili("Biomassa solida")(3) += ui.out_UnitaCalcoloL_2013.Qdel_i_BIOMASSA_SOLIDA(i) / 3.6
                    DictCombustibili("Biomassa solida")(4) += ui.out_UnitaCalcoloV_2013.Qdel_i_BIOMASSA_SOLIDA(i) / 3.6
                    DictCombustibili("Biomassa solida")(5) += ui.out_UnitaCalcoloT_2013.Qdel_i_BIOMASSA_SOLIDA(i) / 3.6
                    'Teleriscaldamento
                    DictCombustibili("Teleriscaldamento")(0) += ui.out_UnitaCalcoloH_2013.Qdel_i_TELERISCALDAMENTO(i) / 3.6
                    DictCombustibili("Teleriscaldamento")(3) += ui.out_UnitaCalcoloL_2013.Qdel_i_TELERISCALDAMENTO(i) / 3.6
                    DictCombustibili("Teleriscaldamento")(4) += ui.out_UnitaCalcoloV_2013.Qdel_i_TELERISCALDAMENTO(i) / 3.6
                    DictCombustibili("Teleriscaldamento")(5) += ui.out_UnitaCalcoloT_2013.Qdel_i_TELERISCALDAMENTO(i) / 3.6
                    'Carbone
                    DictCombustibili("Carbone")(0) += ui.out_UnitaCalcoloH_2013.Qdel_i_CARBONE(i) / 3.6
                    DictCombustibili("Carbone")(3) += ui.out_UnitaCalcoloL_2013.Qdel_i_CARBONE(i) / 3.6
                    DictCombustibili("Carbone")(4) += ui.out_UnitaCalcoloV_2013.Qdel_i_CARBONE(i) / 3.6
                    DictCombustibili("Carbone")(5) += ui.out_UnitaCalcoloT_2013.Qdel_i_CARBONE(i) / 3.6
                    'Biomassa liquida o gassosa
                    DictCombustibili("Biomassa liquida o gassosa")(0) += ui.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) / 3.6
                    DictCombustibili("Biomassa liquida o gassosa")(3) += ui.out_UnitaCalcoloL_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) / 3.6
                    DictCombustibili("Biomassa liquida o gassosa")(4) += ui.out_UnitaCalcoloV_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) / 3.6
                    DictCombustibili("Biomassa liquida o gassosa")(5) += ui.out_UnitaCalcoloT_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) / 3.6
                    'Rifiuti solidi urbani
                    DictCombustibili("Rifiuti solidi urbani")(0) += ui.out_UnitaCalcoloH_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) / 3.6
                    DictCombustibili("Rifiuti solidi urbani")(3) += ui.out_UnitaCalcoloL_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) / 3.6
                    DictCombustibili("Rifiuti solidi urbani")(4) += ui.out_UnitaCalcoloV_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) / 3.6
                    DictCombustibili("Rifiuti solidi urbani")(5) += ui.out_UnitaCalcoloT_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) / 3.6
                    'Teleraffrescamento
                    DictCombustibili("Teleraffrescamento")(0) += ui.out_UnitaCalcoloH_2013.Qdel_i_TELERAFFRESCAMENTO(i) / 3.6
                    DictCombustibili("Teleraffrescamento")(3) += ui.out_UnitaCalcoloL_2013.Qdel_i_TELERAFFRESCAMENTO(i) / 3.6
                    DictCombustibili("Teleraffrescamento")(4) += ui.out_UnitaCalcoloV_2013.Qdel_i_TELERAFFRESCAMENTO(i) / 3.6
                    DictCombustibili("Teleraffrescamento")(5) += ui.out_UnitaCalcoloT_2013.Qdel_i_TELERAFFRESCAMENTO(i) / 3.6
                Next
            End If

            ' Hot water (slot 1) is summed per fuel from the centralized unit or per property
            ' unit, by the hot-water flag.
            If ed.CENTRALIZZATO_ACS Then
                DictCombustibili("Gas naturale")(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) / 3.6
                DictCombustibili("Gasolio")(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GASOLIO(i) / 3.6
                DictCombustibili("GPL")(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GPL(i) / 3.6
                DictCombustibili("Olio Combustibile")(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) / 3.6
                DictCombustibili("Biomassa solida")(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) / 3.6
                DictCombustibili("Teleriscaldamento")(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) / 3.6
                DictCombustibili("Carbone")(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_CARBONE(i) / 3.6
                DictCombustibili("Biomassa liquida o gassosa")(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) / 3.6
                DictCombustibili("Rifiuti solidi urbani")(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) / 3.6
                DictCombustibili("Teleraffrescamento")(1) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) / 3.6
            Else
                For Each ui In DettagliImpianto.UnitàImmobiliari
                    DictCombustibili("Gas naturale")(1) += ui.out_UnitaCalcoloW_2013.Qdel_i_GAS_NATURALE(i) / 3.6
                    DictCombustibili("Gasolio")(1) += ui.out_UnitaCalcoloW_2013.Qdel_i_GASOLIO(i) / 3.6
                    DictCombustibili("GPL")(1) += ui.out_UnitaCalcoloW_2013.Qdel_i_GPL(i) / 3.6
                    DictCombustibili("Olio Combustibile")(1) += ui.out_UnitaCalcoloW_2013.Qdel_i_OLIO_COMBUSTIBILE(i) / 3.6
                    DictCombustibili("Biomassa solida")(1) += ui.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_SOLIDA(i) / 3.6
                    DictCombustibili("Teleriscaldamento")(1) += ui.out_UnitaCalcoloW_2013.Qdel_i_TELERISCALDAMENTO(i) / 3.6
                    DictCombustibili("Carbone")(1) += ui.out_UnitaCalcoloW_2013.Qdel_i_CARBONE(i) / 3.6
                    DictCombustibili("Biomassa liquida o gassosa")(1) += ui.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) / 3.6
                    DictCombustibili("Rifiuti solidi urbani")(1) += ui.out_UnitaCalcoloW_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) / 3.6
                    DictCombustibili("Teleraffrescamento")(1) += ui.out_UnitaCalcoloW_2013.Qdel_i_TELERAFFRESCAMENTO(i) / 3.6
                Next
            End If

            ' Cooling (slot 2) follows the same pattern under the cooling centralization flag.
            If ed.CENTRALIZZATO_Raffrescamento Then
                DictCombustibili("Gas naturale")(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) / 3.6
                DictCombustibili("Gasolio")(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GASOLIO(i) / 3.6
                DictCombustibili("GPL")(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GPL(i) / 3.6
                DictCombustibili("Olio Combustibile")(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) / 3.6
                DictCombustibili("Biomassa solida")(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) / 3.6
                DictCombustibili("Teleriscaldamento")(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) / 3.6
                DictCombustibili("Carbone")(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_CARBONE(i) / 3.6
                DictCombustibili("Biomassa liquida o gassosa")(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) / 3.6
                DictCombustibili("Rifiuti solidi urbani")(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) / 3.6
                DictCombustibili("Teleraffrescamento")(2) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) / 3.6
            Else
                For Each ui In DettagliImpianto.UnitàImmobiliari
                    DictCombustibili("Gas naturale")(2) += ui.out_UnitaCalcoloC_2013.Qdel_i_GAS_NATURALE(i) / 3.6
                    DictCombustibili("Gasolio")(2) += ui.out_UnitaCalcoloC_2013.Qdel_i_GASOLIO(i) / 3.6
                    DictCombustibili("GPL")(2) += ui.out_UnitaCalcoloC_2013.Qdel_i_GPL(i) / 3.6
                    DictCombustibili("Olio Combustibile")(2) += ui.out_UnitaCalcoloC_2013.Qdel_i_OLIO_COMBUSTIBILE(i) / 3.6
                    DictCombustibili("Biomassa solida")(2) += ui.out_UnitaCalcoloC_2013.Qdel_i_BIOMASSA_SOLIDA(i) / 3.6
                    DictCombustibili("Teleriscaldamento")(2) += ui.out_UnitaCalcoloC_2013.Qdel_i_TELERISCALDAMENTO(i) / 3.6
                    DictCombustibili("Carbone")(2) += ui.out_UnitaCalcoloC_2013.Qdel_i_CARBONE(i) / 3.6
                    DictCombustibili("Biomassa liquida o gassosa")(2) += ui.out_UnitaCalcoloC_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) / 3.6
                    DictCombustibili("Rifiuti solidi urbani")(2) += ui.out_UnitaCalcoloC_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) / 3.6
                    DictCombustibili("Teleraffrescamento")(2) += ui.out_UnitaCalcoloC_2013.Qdel_i_TELERAFFRESCAMENTO(i) / 3.6
                Next
            End If

            ' Electricity not covered by cogeneration, per unit and service; this matches EleRete
            ' of the balance thread.
            For Each ui In DettagliImpianto.UnitàImmobiliari
                DictCombustibili("Energia elettrica")(0) += ui.outCG_H_2013.Qel_ScopertoDaCG(i) / 3.6
                DictCombustibili("Energia elettrica")(1) += ui.outCG_W_2013.Qel_ScopertoDaCG(i) / 3.6
                DictCombustibili("Energia elettrica")(2) += ui.outCG_C_2013.Qel_ScopertoDaCG(i) / 3.6
                DictCombustibili("Energia elettrica")(3) += ui.outCG_L_2013.Qel_ScopertoDaCG(i) / 3.6
                DictCombustibili("Energia elettrica")(4) += ui.outCG_V_2013.Qel_ScopertoDaCG(i) / 3.6
                DictCombustibili("Energia elettrica")(5) += ui.outCG_T_2013.Qel_ScopertoDaCG(i) / 3.6
            Next

        Next

        ' Keys to drop are collected first and removed in a second loop, because removing from a
        ' Dictionary while enumerating its Keys throws an InvalidOperationException.
        Dim lstKey2remove As List(Of String) = New List(Of String)
        Dim [rem] As Boolean

        For Each singleKey As String In DictCombustibili.Keys
            [rem] = True
            For i As Int16 = 0 To 5
                ' A fuel is kept as soon as one slot is positive. Example: slots 0, 0, 12.5, 0, 0,
                ' 0 keep the fuel; all zeros, or only zero or negative values, remove it.
                If DictCombustibili(singleKey)(i) > 0 Then
                    [rem] = False
                    Exit For
                End If
            Next
            If [rem] Then lstKey2remove.Add(singleKey)
        Next

        For Each singlekey As String In lstKey2remove
            DictCombustibili.Remove(singlekey)
        Next

        ' Set after pruning, so a reader that sees True gets the final key set and a correct row
        ' count for the table.
        nearby_Calcolato = True
    End Sub

End Class
End Namespace
