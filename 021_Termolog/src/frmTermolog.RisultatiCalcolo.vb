' Runs the form's calculations and shows their results; every path gated by a licence or a prompt
' stops early when that check fails. Each calculation pass follows one order: build a calculator
' over pEdificio, progettoCorrente and FolderTemp, attach the progress controls, compute an
' envelope, hand that envelope to the calculator, call CaricamentoDati_CalcoloIMPIANTO, then
' release it. All result file paths are FolderTemp joined with a fixed file name. The shared
' helpers at the end build the building result files, and the Legge90 sequence calls them for
' Superbonus projects.
Imports DevComponents.DotNetBar
Imports System.Math
Imports System.Data.SqlServerCe
Imports RensaTra

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm


    ''' <summary>
    ''' Opens the envelope results for GUID after the demo, licence and engine checks, refreshing
    ''' dispersions first so the results view is built after AggiornaDispersioni(False) has run.
    ''' </summary>
    Public Sub Calcolo_Risultati_Involucro(ByVal GUID As String, ByVal QuantoCalcolo As Archivi.ClGlobal.E_QUANTO_CALCOLO)
        ' Any runtime error continues at the next statement, so the cursor is still set back to
        ' Arrow at the end even if building the results view fails.
        On Error Resume Next
        If Strumenti.Programma.VersioneDEMO = True Then
            Strumenti.Programma.MessaggioDEMO()
            Exit Sub
        End If

        ' The method stops only when both checks return False. AndAlso means the module check,
        ' which by its name also shows a message, runs only when AbilitatoCerOPro(True) is False.
        If Strumenti.Abilitazione.AbilitatoCerOPro(True) = False AndAlso Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.Progettista) = False Then Exit Sub

        Generale_controllaChiaveNelProgramma()

        ' Projects calculated with the CENED2 engine get an informational box; only when
        ' isLogicalInterno is True does the method carry on past it.
        If progettoCorrente.IsCalcolatoMotoreCENED2 Then
            Using f As New Controlli.LogicalMsgBox("I dettagli sono disponibili solo scegliendo il Motore TERMOLOG con normativa naevlarix")
                f.SoloOk()
                f.ShowDialog(Me)
            End Using

            If Not Strumenti.Programma.isLogicalInterno Then Exit Sub
        End If

        AggiornaDispersioni(False)

        Me.Cursor = Cursors.WaitCursor
        Dim ist_involucro As clInvolucro = Nothing
        ' ist_involucro goes in as Nothing and is cleared right after the call; nothing else in
        ' this method reads it.
        mdRisultati11300.VisualizzaRisultati_Involucro(GUID, QuantoCalcolo, pEdificio, progettoCorrente, FolderTemp, ist_involucro)
        ist_involucro = Nothing

        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Path of the grid file inside FolderTemp; the file is rebuilt whenever FolderTemp changes.
    ''' </summary>
    Public ReadOnly Property fileRisultati_Griglia90_XML() As String
        Get
            Return IO.Path.Combine(FolderTemp, "Griglia_90.xml")
        End Get
    End Property

    ''' <summary>
    ''' regionale picks the regional file name, e.g. True gives FolderTemp combined with
    ''' GrigliaRisultati_90_regionale.xml and False gives GrigliaRisultati_90.xml.
    ''' </summary>
    Public ReadOnly Property fileRisultati_GrigliaCalcolo_XML(Optional ByVal regionale As Boolean = False) As String
        Get
            If regionale Then
                Return IO.Path.Combine(FolderTemp, "GrigliaRisultati_90_regionale.xml")
            Else
                Return IO.Path.Combine(FolderTemp, "GrigliaRisultati_90.xml")
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same pair of names as the XML property, with the .json extension.
    ''' </summary>
    Public ReadOnly Property fileRisultati_GrigliaCalcolo_JSON(Optional ByVal regionale As Boolean = False) As String
        Get
            If regionale Then
                Return IO.Path.Combine(FolderTemp, "GrigliaRisultati_90_regionale.json")
            Else
                Return IO.Path.Combine(FolderTemp, "GrigliaRisultati_90.json")
            End If
        End Get
    End Property
    ''' <summary>
    ''' Single-pass calculation: the frmRendimentiConsip dialog must return OK, otherwise the last
    ''' stored calculation is reloaded into CtrHOME_Risultati1 and nothing is computed.
    ''' </summary>
    Private Sub CtrHOME_Risultati_Calcolo_DiagnosiConsip(ByVal lblTitolo As Label, ByVal progressBar As Object, ByVal lblStato As Label)
        On Error Resume Next

        Using f As New frmRendimentiConsip
            f.Owner = Me
            If f.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                CtrHOME_Risultati1.Consip_Carica_Ultimo_Calcolo_Effettuato()
                Exit Sub
            End If
        End Using

        If CtrHOME_Risultati1 IsNot Nothing Then CtrHOME_Risultati1.getlblTitolo.Visible = True

        Dim NonCalcolare As Boolean = False
        If NonCalcolare = True Then

            Strumenti.LogWriter.Contatore.Restart()

        End If

        ' The envelope is computed separately by CalcolaInvolucro_DiagnosiConsip with the same
        ' progress controls, then assigned to istanzaINVOLUCRO before
        ' CaricamentoDati_CalcoloIMPIANTO is called.
        Dim cll As New cl11300_Consip("", pEdificio, progettoCorrente, FolderTemp)
        If Not IsNothing(lblTitolo) Then lblTitolo.Text = My.Resources.Calcolo_STATO_DI_FATTO
        cll.MostraStato = True
        cll.progressBar = progressBar
        cll.lblStato = lblStato
        Dim ist_involucro As clInvolucro_Consip = CalcolaInvolucro_DiagnosiConsip(progressBar, lblStato)

        ' DoEvents lets the form repaint the progress label and bar between long steps.
        Application.DoEvents()
        cll.istanzaINVOLUCRO = ist_involucro
        cll.CaricamentoDati_CalcoloIMPIANTO()
        cll = Nothing

        If NonCalcolare = True Then
            Strumenti.LogWriter.Log.WriteTiming("Calcolo STATO DI FATTO")
            Strumenti.LogWriter.Contatore.Stop()
        End If


        Application.DoEvents()
        ist_involucro = Nothing

        ' Records which decree the stored results were produced with.
        progettoCorrente.DecretoUltimoCalcolo = progettoCorrente.Decreto
    End Sub
    ''' <summary>
    ''' Runs up to six steps in a fixed order: certification reference building, state of fact,
    ''' project reference building, DLgs 199 reference building, Trento state of fact, and
    ''' Superbonus results. The last three run only when their conditions below hold.
    ''' modalitaLombardia chooses CalcolaInvolucro_Lombardia or CalcolaInvolucro_Legge90 and is
    ''' copied into each calculator. Under On Error Resume Next a failing step moves on to the next
    ''' statement.
    ''' </summary>
    Private Sub CtrHOME_Risultati_Calcolo_2014_Legge90(ByVal lblTitolo As Label, ByVal progressBar As Object, ByVal lblStato As Label, ByVal modalitaLombardia As Boolean, ByVal regionale As Boolean)
        On Error Resume Next

        Dim GUID_RendimentiConsip As String = ""

        ' With regionale set, every pass is tagged with the "VERIFICHE" scenario. Otherwise the
        ' scenario is an empty string.
        If regionale Then GUID_RendimentiConsip = "VERIFICHE"

        If CtrHOME_Risultati1 IsNot Nothing Then CtrHOME_Risultati1.getlblTitolo.Visible = True

        Dim NonCalcolare As Boolean = False
        If NonCalcolare = True Then

            Strumenti.LogWriter.Contatore.Restart()

        End If

        ' Every cl11300_2017 here differs only in its E_COSA_CALCOLO value, which selects the
        ' building being calculated.
        Dim cll As New cl11300_2017("", pEdificio, progettoCorrente, FolderTemp, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE, "STATODIFATTO", "STATODIFATTO", True)
        cll.GUID_SCENARIO_2013 = GUID_RendimentiConsip
        If Not IsNothing(lblTitolo) Then lblTitolo.Text = My.Resources.Calcolo_EDIFICIO_DI_RIFERIMENT
        cll.MostraStato = True
        cll.progressBar = progressBar
        cll.lblStato = lblStato

        Dim ist_involucro As clInvolucro_2017
        ' The RIFERIMENTO envelope is the one kept and handed to the calculator. The EFFETTIVO
        ' call below is made for its effect and its return value is discarded.
        If modalitaLombardia Then
            ist_involucro = CalcolaInvolucro_Lombardia(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, progressBar, lblStato)
        Else
            ist_involucro = CalcolaInvolucro_Legge90(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, progressBar, lblStato)
        End If
        ' When EdificioNonDotatoDiImpianto_VENT_2013 is set, CopiaInvolucro_EffettivoRiferimento
        ' is called instead of a second envelope computation.
        If Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            CopiaInvolucro_EffettivoRiferimento(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE)
        Else
            If modalitaLombardia Then
                CalcolaInvolucro_Lombardia(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, progressBar, lblStato)
            Else
                CalcolaInvolucro_Legge90(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, progressBar, lblStato)
            End If
        End If

        Application.DoEvents()
        ' SkipControlli is set on the reference-building passes; the state-of-fact pass below does
        ' not set it.
        cll.SkipControlli = True
        cll.istanzaINVOLUCRO = ist_involucro
        cll.StoCalcolando_LOMBARDIA = modalitaLombardia
        cll.CaricamentoDati_CalcoloIMPIANTO()
        ' DistruggiImmagini runs after each pass, before the calculator reference is dropped.
        cll.DistruggiImmagini()
        cll = Nothing

        If True AndAlso NonCalcolare = True Then
            Strumenti.LogWriter.Log.WriteTiming("Calcolo EDIFICIO DI RIFERIMENTO, CERTIFICAZIONE")
            Strumenti.LogWriter.Contatore.Stop()
        End If

        Application.DoEvents()

        If NonCalcolare = True Then
            Strumenti.LogWriter.Contatore.Start()
        End If

        ' The cll variable is reused, so each pass needs a fresh instance; the earlier one was set
        ' to Nothing above.
        cll = New cl11300_2017("", pEdificio, progettoCorrente, FolderTemp, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, "STATODIFATTO", "STATODIFATTO", True)
        cll.GUID_SCENARIO_2013 = GUID_RendimentiConsip
        If Not IsNothing(lblTitolo) Then lblTitolo.Text = My.Resources.Calcolo_STATO_DI_FATTO
        cll.MostraStato = True
        cll.progressBar = progressBar
        cll.lblStato = lblStato

        If modalitaLombardia Then
            ist_involucro = CalcolaInvolucro_Lombardia(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, progressBar, lblStato)
        Else
            ist_involucro = CalcolaInvolucro_Legge90(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, progressBar, lblStato)
        End If

        If Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            CopiaInvolucro_EffettivoRiferimento(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        Else
            If modalitaLombardia Then
                CalcolaInvolucro_Lombardia(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, progressBar, lblStato)
            Else
                CalcolaInvolucro_Legge90(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, progressBar, lblStato)
            End If
        End If

        ' Internal builds also run CalcolaInvolucro_Motore11300 after the state-of-fact envelope
        ' and before the plant calculation.
        If Strumenti.Programma.isLogicalInterno Then CalcolaInvolucro_Motore11300()

        Application.DoEvents()
        cll.istanzaINVOLUCRO = ist_involucro
        cll.StoCalcolando_LOMBARDIA = modalitaLombardia
        cll.CaricamentoDati_CalcoloIMPIANTO()
        cll.DistruggiImmagini()
        cll = Nothing

        If NonCalcolare = True Then
            Strumenti.LogWriter.Log.WriteTiming("Calcolo STATO DI FATTO")
            Strumenti.LogWriter.Contatore.Stop()
        End If


        Application.DoEvents()

        If NonCalcolare = True Then
            Strumenti.LogWriter.Contatore.Start()
        End If

        cll = New cl11300_2017("", pEdificio, progettoCorrente, FolderTemp, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, "STATODIFATTO", "STATODIFATTO", True)
        cll.GUID_SCENARIO_2013 = GUID_RendimentiConsip
        If Not IsNothing(lblTitolo) Then lblTitolo.Text = My.Resources.Calcolo_EDIFICIO_DI_RIFERIMENT0
        cll.MostraStato = True
        cll.progressBar = progressBar
        cll.lblStato = lblStato

        If modalitaLombardia Then
            ist_involucro = CalcolaInvolucro_Lombardia(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, progressBar, lblStato)
        Else
            ist_involucro = CalcolaInvolucro_Legge90(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, progressBar, lblStato)
        End If
        ' The effective envelope is computed only when the project is not certification-only or is
        ' Superbonus. For example, SoloCERTIFICAZIONE True with SuperBonus False skips it and
        ' keeps only the reference envelope.
        If Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE OrElse Archivi.ClGlobal.prog.SuperBonus Then
            If Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                CopiaInvolucro_EffettivoRiferimento(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO)
            Else
                If modalitaLombardia Then
                    CalcolaInvolucro_Lombardia(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, progressBar, lblStato)
                Else
                    CalcolaInvolucro_Legge90(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, progressBar, lblStato)
                End If
            End If
        End If

        Application.DoEvents()
        cll.SkipControlli = True
        cll.istanzaINVOLUCRO = ist_involucro
        cll.StoCalcolando_LOMBARDIA = modalitaLombardia
        cll.CaricamentoDati_CalcoloIMPIANTO()
        cll.DistruggiImmagini()
        cll = Nothing

        If True AndAlso NonCalcolare = True Then
            Strumenti.LogWriter.Log.WriteTiming("Calcolo EDIFICIO DI RIFERIMENTO, PROGETTO")
            Strumenti.LogWriter.Contatore.Stop()
        End If
        Application.DoEvents()

        ' The DLgs 199 pass computes no envelope of its own and reuses ist_involucro from the
        ' project reference pass, so it must stay after that pass.
        If Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE AndAlso Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199 = True Then

            If NonCalcolare = True Then
                Strumenti.LogWriter.Contatore.Start()
            End If

            cll = New cl11300_2017("", pEdificio, progettoCorrente, FolderTemp, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199, "STATODIFATTO", "STATODIFATTO", True)
            cll.GUID_SCENARIO_2013 = GUID_RendimentiConsip
            If Not IsNothing(lblTitolo) Then lblTitolo.Text = My.Resources.Calcolo_EDIFICIO_DI_RIFERIMENT0
            cll.MostraStato = True
            cll.progressBar = progressBar
            cll.lblStato = lblStato

            cll.SkipControlli = True
            cll.istanzaINVOLUCRO = ist_involucro
            cll.StoCalcolando_LOMBARDIA = modalitaLombardia
            cll.CaricamentoDati_CalcoloIMPIANTO()
            cll.DistruggiImmagini()
            cll = Nothing

            If True AndAlso NonCalcolare = True Then
                Strumenti.LogWriter.Log.WriteTiming("Calcolo EDIFICIO DI RIFERIMENTO, DLgs 199")
                Strumenti.LogWriter.Contatore.Stop()
            End If

            Application.DoEvents()
        End If

        If progettoCorrente.IsTrento Then
            If NonCalcolare = True Then
                Strumenti.LogWriter.Contatore.Start()
            End If

            cll = New cl11300_2017("", pEdificio, progettoCorrente, FolderTemp, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, "STATODIFATTO", "STATODIFATTO", True)
            cll.GUID_SCENARIO_2013 = GUID_RendimentiConsip
            ' PushFileBIN here and PopFileBIN at the end of this block bracket the Trento pass and
            ' must stay paired.
            Archivi.clPompaDiCalore.PushFileBIN(FolderTemp)
            lblTitolo.Text = My.Resources.Calcolo_STATO_DI_FATTO_a_TRENT
            cll.MostraStato = True
            cll.progressBar = progressBar
            cll.lblStato = lblStato
            ' Trento uses a plain clInvolucro from CalcolaInvolucro_Trento, and modalitaLombardia
            ' is not applied to this pass.
            cll.StoCalcolandoConComuneTRENTO = True

            Dim ist_involucro_TRENTO As clInvolucro = CalcolaInvolucro_Trento(Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, progressBar, lblStato)

            If Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE OrElse Archivi.ClGlobal.prog.SuperBonus Then
                If Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                    ' This overload of CopiaInvolucro_EffettivoRiferimento receives explicit
                    ' options, with E_QUANTO_CALCOLO.TUTTO and an empty scenario.
                    CopiaInvolucro_EffettivoRiferimento(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, Archivi.ClGlobal.E_QUANTO_CALCOLO.TUTTO, "", False, True, False, False, "", False)
                Else
                    CalcolaInvolucro_Trento(Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, progressBar, lblStato)
                End If
            End If

            Application.DoEvents()
            cll.istanzaINVOLUCRO = ist_involucro_TRENTO
            cll.CaricamentoDati_CalcoloIMPIANTO()
            cll.DistruggiImmagini()
            cll = Nothing
            ist_involucro_TRENTO = Nothing

            If NonCalcolare = True Then
                Strumenti.LogWriter.Log.WriteTiming("Calcolo STATO DI FATTO a TRENTO")
                Strumenti.LogWriter.Contatore.Stop()
            End If

            Application.DoEvents()
            ' After the Trento pass, the climatic data for progettoCorrente.Comune is reloaded
            ' into progettoCorrente before later steps run.
            Archivi.clDati.Aggiorna_ProgettoCorrente_Comune_DatiClimaticiCalcolo(progettoCorrente.Comune, Nothing, progettoCorrente)

            Archivi.clPompaDiCalore.PopFileBIN(FolderTemp)
        End If

        ' Superbonus projects get building results from CreaRisultatiEdificioSDF with the same
        ' regionale flag, then the results control shows its certificate view.
        If progettoCorrente.SuperBonus Then
            If NonCalcolare = True Then
                Strumenti.LogWriter.Contatore.Start()
            End If

            lblTitolo.Text = "Calcolo edificio per accesso al Superbonus"
            CreaRisultatiEdificioSDF(regionale)
            If NonCalcolare = True Then
                Strumenti.LogWriter.Log.WriteTiming("Crea Risultati Edificio per Superbonus")
                Strumenti.LogWriter.Contatore.Stop()
            End If
            Application.DoEvents()

            CtrHOME_Risultati1.MostraAPEConvenevlarix()
        End If

        ' Clears the title label once all passes have finished.
        lblTitolo.Text = String.Empty

        ist_involucro = Nothing

        ' Lombardy projects record the fixed value 21 instead of progettoCorrente.Decreto.
        If progettoCorrente.IsLombardia = False Then
            progettoCorrente.DecretoUltimoCalcolo = progettoCorrente.Decreto
        Else
            progettoCorrente.DecretoUltimoCalcolo = 21
        End If
    End Sub

    ''' <summary>
    ''' The regional path makes one CreaRisultatiEdificio call on the "VERIFICHE" scenario and
    ''' returns. Otherwise it ends with CreaRisultatiEdificio(True), preceded for Superbonus
    ''' designers without regional calculation by a default CreaRisultatiEdificio call and by
    ''' copying files into the "VERIFICHE" scenario.
    ''' </summary>
    Public Shared Sub CreaRisultatiEdificioSDF(Optional ByVal regionale As Boolean = False)
        On Error Resume Next

        If regionale Then
            CreaRisultatiEdificio(False, False, "VERIFICHE")
            Exit Sub
        End If

        If Archivi.ClGlobal.prog.SuperBonusProgettista AndAlso Not Archivi.ClGlobal.prog.Permetto_CalcoloRegionale Then
            CreaRisultatiEdificio()

            ' RecuperaNomeXML gives the same result file under two scenarios, empty and
            ' "VERIFICHE", so the copy below gives the verification scenario the state-of-fact
            ' results.
            Dim fileRis As String = Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.edificio.GUID, False, False, False, False, "", Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
            Dim fileRis90 As String = Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.edificio.GUID, False, False, False, False, "VERIFICHE", Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

            ' A missing source file is skipped, and an existing target is overwritten.
            If IO.File.Exists(fileRis) Then IO.File.Copy(fileRis, fileRis90, True)

            ' The same copy for the DLgs 199 reference-building results.
            fileRis = Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.edificio.GUID, False, False, False, False, "", Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199)
            fileRis90 = Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.edificio.GUID, False, False, False, False, "VERIFICHE", Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199)

            If IO.File.Exists(fileRis) Then IO.File.Copy(fileRis, fileRis90, True)
        End If

        CreaRisultatiEdificio(True)
    End Sub
    ''' <summary>
    ''' Builds building results for the scenario GUID passed in, with both flags True.
    ''' </summary>
    Public Shared Sub CreaRisultatiEdificioINT(ByVal _GUID_SCENARIO_ As String)
        On Error Resume Next

        CreaRisultatiEdificio(True, True, _GUID_SCENARIO_)
    End Sub
End Class
