' Builds and runs the envelope calculations (clInvolucro and its subclasses) and the plant
' calculations (cl11300 and its subclasses) for the current building. The runs cover the Legge 90
' check, the Lombardia and Trento variants, a diagnosis variant and the hourly engine. Each entry
' point creates a calculation object, wires an optional progress bar and status label, calls its
' load-and-compute method and returns the object. Plant entry points take a finished envelope
' instance and copy its Trento and Lombardia flags from it, so the envelope is computed first; the
' hourly wrappers chain envelope then plant, either for the whole year or for one timestep. Each
' Sub and Function here runs under On Error Resume Next, so a failure yields a partly built or
' empty result rather than an exception.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal


Imports System.IO
Imports RensaTra
Imports System.Reflection
Imports System.Diagnostics
Imports System.Xml

Module mdRisultati11300

    ''' <summary>
    ''' When True, Calcola_Legge90_Orario stops the shared counter after its runs and logs the
    ''' elapsed time under the calculation title; while False, nothing is written.
    ''' </summary>
    Private Const SCRIVI_TIMING As Boolean = False

    ' The status form CalcolaInvolucro shows when one is open (the form's default instance in the original).
    Private frmStatus As frmStatus

    ''' <summary>
    ''' Runs the effective-envelope, stato di fatto Legge 90 calculation with StoCalcolandoSoloBtrx
    ''' set, keyed by the building's own GUID rather than one passed in. The progress display is
    ''' wired only when both the bar and the label are given; with either one missing the
    ''' calculation runs silently.
    ''' </summary>
    Public Function CalcolaInvolucro_Btrx(ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal progettoCorrente As TERMOLOG.Archivi.clProgetto, ByVal folderTemp As String, ByVal progressbar As Object, ByVal label As Windows.Forms.Label) As clInvolucro_2017

        ' With errors skipped, a constructor failure leaves istanza as Nothing, the following
        ' statements fail silently in turn, and Nothing is returned; a failure inside the
        ' calculation returns the instance as far as it got.
        On Error Resume Next

        Dim istanza As clInvolucro_2017
        Dim CosaCalcolo As E_COSA_CALCOLO
        Dim Involucro As E_COME_CALCOLO_INVOLUCRO

        CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
        Involucro = E_COME_CALCOLO_INVOLUCRO.EFFETTIVO

        istanza = New clInvolucro_2017(Edificio, progettoCorrente, folderTemp, Edificio.GUID, E_QUANTO_CALCOLO.LEGGE_90, CosaCalcolo, Involucro)

        istanza.StoCalcolandoSoloBtrx = True

        If (Not progressbar Is Nothing) AndAlso (Not label Is Nothing) Then
            istanza.MostraStato = True
            istanza.progressBar = progressbar
            istanza.lblStato = label
        End If
        istanza.CaricaDati_e_Calcola()

        Return istanza

    End Function

    ''' <summary>
    ''' General envelope entry with the same fixed stato di fatto and effective-envelope choice, but
    ''' the caller picks the GUID and the calculation scope, and the clInvolucro_2017 instance is
    ''' returned through its base type.
    ''' </summary>
    Public Function CalcolaInvolucro(ByVal GUID As String, ByVal QuantoCalcolo As E_QUANTO_CALCOLO, ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal progettoCorrente As TERMOLOG.Archivi.clProgetto, ByVal folderTemp As String, ByVal progressbar As Object, ByVal label As Windows.Forms.Label) As clInvolucro

        On Error Resume Next

        Dim istanza As clInvolucro
        Dim CosaCalcolo As E_COSA_CALCOLO
        Dim Involucro As E_COME_CALCOLO_INVOLUCRO

        CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
        Involucro = E_COME_CALCOLO_INVOLUCRO.EFFETTIVO


        istanza = New clInvolucro_2017(Edificio, progettoCorrente, folderTemp, GUID, QuantoCalcolo, CosaCalcolo, Involucro)


        If (Not progressbar Is Nothing) AndAlso (Not label Is Nothing) Then
            istanza.MostraStato = True
            istanza.progressBar = progressbar
            istanza.lblStato = label
        End If
        istanza.CaricaDati_e_Calcola()

        Return istanza

    End Function

    Public Function CalcolaInvolucro(ByVal GUID As String, ByVal QuantoCalcolo As E_QUANTO_CALCOLO, ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal progettoCorrente As TERMOLOG.Archivi.clProgetto, ByVal folderTemp As String) As clInvolucro

        On Error Resume Next
        Dim Oggetto As Object
        ' With no status form held, this falls back to the overload that shows no progress.
        ' Otherwise the form is shown on top and DoEvents lets it paint before the blocking
        ' calculation, then it is closed and disposed once the result is back.
        If (frmStatus Is Nothing) Then
            Return CalcolaInvolucro(GUID, QuantoCalcolo, Edificio, progettoCorrente, folderTemp, Nothing, Nothing)
        Else

            frmStatus.StatoVisibile = True
            frmStatus.TopMost = True
            frmStatus.Show()
            frmStatus.Refresh()
            Application.DoEvents()

            Oggetto = CalcolaInvolucro(GUID, QuantoCalcolo, Edificio, progettoCorrente, folderTemp, frmStatus.GetProgressBar, frmStatus.GetLabelStato)

            frmStatus.Close()
            frmStatus.Dispose()
            Application.DoEvents()

            Return CType(Oggetto, clInvolucro)

        End If


    End Function

    ''' <summary>
    ''' Computes through the status-form overload and stores the instance in the ByRef argument
    ''' before showing the modal print form, so the caller keeps the result after the dialog closes.
    ''' </summary>
    Public Sub VisualizzaRisultati_Involucro(ByVal GUID As String, ByVal QuantoCalcolo As E_QUANTO_CALCOLO, ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal progettoCorrente As TERMOLOG.Archivi.clProgetto, ByVal foldertemp As String, Optional ByRef IstanzaInvolucro As clInvolucro = Nothing)

        On Error Resume Next

        IstanzaInvolucro = CalcolaInvolucro(GUID, QuantoCalcolo, Edificio, progettoCorrente, foldertemp)

        Dim frmStampa As New frmStampa_Involucro(IstanzaInvolucro, Edificio, foldertemp)
        frmStampa.ShowDialog()
        frmStampa.Dispose()
        frmStampa = Nothing

    End Sub

    ''' <summary>
    ''' Legge 90 envelope run on the shared building, project and temp folder, with an empty GUID
    ''' and LEGGE_90 scope; the stato and the envelope mode come from the caller.
    ''' </summary>
    Public Function CalcolaInvolucro_Legge90(ByVal CosaCalcolo As E_COSA_CALCOLO, ByVal CosaCalcoloInvolucro As E_COME_CALCOLO_INVOLUCRO, Optional ByVal progressBar As Object = Nothing, Optional ByVal lblStato As Label = Nothing) As clInvolucro

        On Error Resume Next

        ' Snapshot of the project's monthly heating days, twelve entries indexed 0 to 11, taken
        ' before the calculation and written back after it. Whatever the run stores there, the
        ' project ends with the values it had; a month holding 31 before the run holds 31 again
        ' after it.
        Dim GG(11) As Integer

        For i = 0 To 11
            GG(i) = prog.ggMeseRiscaldamento(i)
        Next

        Dim VV As New clInvolucro_2017(TERMOLOG.Archivi.ClGlobal.edificio, prog, folderTemp, String.Empty, E_QUANTO_CALCOLO.LEGGE_90, CosaCalcolo, CosaCalcoloInvolucro)
        ' Progress is shown only when both the bar and the label are supplied.
        VV.MostraStato = (progressBar IsNot Nothing) AndAlso (lblStato IsNot Nothing)

        VV.progressBar = progressBar
        VV.lblStato = lblStato

        ' Processes pending UI messages so the status controls repaint before the long calculation
        ' blocks the thread.
        Application.DoEvents()
        VV.CaricaDati_e_Calcola()

        For i = 0 To 11
            prog.ggMeseRiscaldamento(i) = GG(i)
        Next

        CalcolaInvolucro_Legge90 = VV

    End Function

    ''' <summary>
    ''' Same as CalcolaInvolucro_Legge90, including the save and restore of the monthly heating
    ''' days, but with StoCalcolando_LOMBARDIA set before the calculation starts.
    ''' </summary>
    Public Function CalcolaInvolucro_Lombardia(ByVal CosaCalcolo As E_COSA_CALCOLO, ByVal CosaCalcoloInvolucro As E_COME_CALCOLO_INVOLUCRO, Optional ByVal progressBar As Object = Nothing, Optional ByVal lblStato As Label = Nothing) As clInvolucro

        On Error Resume Next

        Dim GG(11) As Integer

        For i = 0 To 11
            GG(i) = prog.ggMeseRiscaldamento(i)
        Next

        Dim VV As New clInvolucro_2017(TERMOLOG.Archivi.ClGlobal.edificio, prog, folderTemp, String.Empty, E_QUANTO_CALCOLO.LEGGE_90, CosaCalcolo, CosaCalcoloInvolucro)
        VV.MostraStato = (progressBar IsNot Nothing) AndAlso (lblStato IsNot Nothing)

        VV.progressBar = progressBar
        VV.lblStato = lblStato

        Application.DoEvents()
        ' Set before CaricaDati_e_Calcola so the run sees it; CalcolaImpianto_Legge90 and the
        ' other plant calls copy this flag from the envelope into the plant calculation.
        VV.StoCalcolando_LOMBARDIA = True
        VV.CaricaDati_e_Calcola()

        For i = 0 To 11
            prog.ggMeseRiscaldamento(i) = GG(i)
        Next

        CalcolaInvolucro_Lombardia = VV


    End Function

    ''' <summary>
    ''' Trento variant: stato di fatto is fixed and only the envelope mode is chosen.
    ''' StoCalcolandoConComuneTRENTO is set before the run, and the monthly heating days are
    ''' restored afterwards as in the Legge 90 version.
    ''' </summary>
    Public Function CalcolaInvolucro_Trento(ByVal CosaCalcoloInvolucro As E_COME_CALCOLO_INVOLUCRO, Optional ByVal progressBar As Object = Nothing, Optional ByVal lblStato As Label = Nothing) As clInvolucro

        On Error Resume Next

        Dim GG(11) As Integer

        For i = 0 To 11
            GG(i) = prog.ggMeseRiscaldamento(i)
        Next

        Dim VV As New clInvolucro_2017(TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, String.Empty, E_QUANTO_CALCOLO.LEGGE_90, E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, CosaCalcoloInvolucro)
        VV.MostraStato = (progressBar IsNot Nothing) AndAlso (lblStato IsNot Nothing)

        VV.progressBar = progressBar
        VV.lblStato = lblStato

        Application.DoEvents()
        VV.StoCalcolandoConComuneTRENTO = True
        VV.CaricaDati_e_Calcola()

        For i = 0 To 11
            TERMOLOG.Archivi.ClGlobal.prog.ggMeseRiscaldamento(i) = GG(i)
        Next

        CalcolaInvolucro_Trento = VV

    End Function

    ''' <summary>
    ''' Year-long hourly envelope run driven by the given hourly engine, with an empty zone GUID; no
    ''' monthly heating days are saved or restored here.
    ''' </summary>
    Public Function CalcolaInvolucro_Orario(ByRef MotoreOrario As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016, Optional ByVal progressBar As Object = Nothing, Optional ByVal lblStato As Label = Nothing) As clInvolucro

        On Error Resume Next

        Dim VV As New clInvolucro_Orario(TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, MotoreOrario, "")

        VV.MostraStato = (progressBar IsNot Nothing) AndAlso (lblStato IsNot Nothing)

        VV.progressBar = progressBar
        VV.lblStato = lblStato

        Application.DoEvents()

        VV.CaricaDati_e_Calcola()

        CalcolaInvolucro_Orario = VV

    End Function
    ''' <summary>
    ''' Envelope for one hourly timestep of the zone whose GUID the engine holds in GUIDZona. The
    ''' envelope passed in, if any, is handed on to CaricaDati_e_Calcola; Calcola_Legge90_OrarioOra
    ''' forwards its own involucroOrario argument here.
    ''' </summary>
    Public Function CalcolaInvolucro_OrarioOra(ByRef MotoreOrario As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016, ByVal timestep As Integer, Optional ByVal involucrooOrario As clInvolucro = Nothing, Optional ByVal progressBar As Object = Nothing, Optional ByVal lblStato As Label = Nothing) As clInvolucro

        On Error Resume Next

        Dim VV As New clInvolucro_Orario(TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, MotoreOrario, MotoreOrario.GUIDZona)

        ' Marks the run as a single step at StepDiCalcolo; both values are set before
        ' CaricaDati_e_Calcola runs.
        VV.singoloStep = True
        VV.StepDiCalcolo = timestep
        VV.MostraStato = (progressBar IsNot Nothing) AndAlso (lblStato IsNot Nothing)

        VV.progressBar = progressBar
        VV.lblStato = lblStato

        Application.DoEvents()
        VV.CaricaDati_e_Calcola(involucrooOrario)

        CalcolaInvolucro_OrarioOra = VV

    End Function

    ''' <summary>
    ''' Diagnosis envelope run with clInvolucro_Consip on the shared building, project and temp
    ''' folder, with an empty GUID and no stato or envelope-mode choice.
    ''' </summary>
    Public Function CalcolaInvolucro_DiagnosiConsip(Optional ByVal progressBar As Object = Nothing, Optional ByVal lblStato As Label = Nothing) As clInvolucro

        On Error Resume Next

        Dim VV As New clInvolucro_Consip(TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, String.Empty)

        VV.MostraStato = (progressBar IsNot Nothing) AndAlso (lblStato IsNot Nothing)

        VV.progressBar = progressBar
        VV.lblStato = lblStato

        Application.DoEvents()

        VV.CaricaDati_e_Calcola()

        Return VV

    End Function

    Public Sub CopiaInvolucro_EffettivoRiferimento(ByVal CosaCalcolo As E_COSA_CALCOLO)

        On Error Resume Next

        ' Shorthand for the full overload with LEGGE_90 scope, an empty GUID and scenario GUID,
        ' and every flag False.
        CopiaInvolucro_EffettivoRiferimento(CosaCalcolo, E_QUANTO_CALCOLO.LEGGE_90, String.Empty, False, False, False, False, String.Empty, False)

    End Sub

    ''' <summary>
    ''' Copies the effective envelope's XML onto the reference file name, built from the same
    ''' arguments except the envelope mode, or the reference one onto the effective one where that is
    ''' the one written last (the plant calculation computes only the reference envelope of a building
    ''' without ventilation plant, the hourly engine only the effective one). If the source file is
    ''' missing, nothing is copied. An existing destination is overwritten.
    ''' </summary>
    Public Sub CopiaInvolucro_EffettivoRiferimento(ByVal CosaCalcolo As E_COSA_CALCOLO, ByVal QuantoCalcolo As E_QUANTO_CALCOLO, ByVal GUID As String, ByVal StoCalcolandoConComuneTORINO As Boolean, ByVal StoCalcolandoConComuneTRENTO As Boolean, ByVal StoCalcolandoScenarioMigliorato As Boolean, ByVal StoCalcolandoDiagnosi As Boolean, ByVal GUID_SCENARIO As String, Optional tailored2 As Boolean = False)

        On Error Resume Next

        Dim PathOriginale As String
        Dim PathDestinazione As String

        PathOriginale = clSalvataggio_Involucro_2013.RecuperaNomeXML(QuantoCalcolo, CosaCalcolo, E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, folderTemp, GUID, StoCalcolandoConComuneTORINO, StoCalcolandoConComuneTRENTO, StoCalcolandoScenarioMigliorato, StoCalcolandoDiagnosi, GUID_SCENARIO, tailored2)
        PathDestinazione = clSalvataggio_Involucro_2013.RecuperaNomeXML(QuantoCalcolo, CosaCalcolo, E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, folderTemp, GUID, StoCalcolandoConComuneTORINO, StoCalcolandoConComuneTRENTO, StoCalcolandoScenarioMigliorato, StoCalcolandoDiagnosi, GUID_SCENARIO, tailored2)
        ' In .NET a missing file reports the earliest file time, so an existing file always counts
        ' as newer. If only the reference file exists, the paths swap and that file is copied onto
        ' the effective name.
        If File.GetLastWriteTimeUtc(PathDestinazione) > File.GetLastWriteTimeUtc(PathOriginale) Then
            Dim p As String = PathOriginale : PathOriginale = PathDestinazione : PathDestinazione = p
        End If

        If File.Exists(PathOriginale) Then
            File.Copy(PathOriginale, PathDestinazione, True)
        End If

    End Sub

    ''' <summary>
    ''' Runs up to three plant calculations in order: a DIAGNOSI one, the stato di fatto one for
    ''' StatoIMPIANTO, and the Legge 90 reference building. The first and third run only when
    ''' neither solar flag is set, so the solar callers get just the stato di fatto run with their
    ''' GUID attached. Only the stato di fatto instance is returned, and each run shows its own
    ''' status form, which is closed and disposed after it.
    ''' </summary>
    Public Function CalcolaImpianto_Ritorna_SDF_Legge90(Optional ByVal frmStatus As frmStatus = Nothing, Optional ByVal CalcoloChiamatoDaSolareTermico As Boolean = False, Optional ByVal CalcoloChiamatoDaSolareFotovoltaico As Boolean = False, Optional ByVal StatoIMPIANTO As String = "STATODIFATTO", Optional ByVal GUID_SolareTermico_2013 As String = "", Optional ByVal GUID_SolareFotovoltaico_2013 As String = "") As cl11300

        On Error Resume Next

        Dim v As cl11300
        Dim v_Rit As cl11300

        Dim frmStatus_APPOGGIO As New frmStatus           'se lo faccio in caso di solare e poi lo chiudo arriva anche la calcolatrice in primo piano..
        ' True only when the call comes from neither the solar thermal path nor the photovoltaic
        ' path.
        If (Not CalcoloChiamatoDaSolareFotovoltaico) And (Not CalcoloChiamatoDaSolareTermico) Then
            v = New cl11300_2017(String.Empty, TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, E_COSA_CALCOLO.DIAGNOSI, "STATODIFATTO", "STATODIFATTO", True)
            frmStatus_APPOGGIO.Text = My.Resources.Calcolo_EDIFICIO_DI_RIFERIMENT
            frmStatus_APPOGGIO.StatoVisibile = True
            v.MostraStato = True
            v.progressBar = frmStatus_APPOGGIO.GetProgressBar
            v.lblStato = frmStatus_APPOGGIO.GetLabelStato
            frmStatus_APPOGGIO.Show()
            frmStatus_APPOGGIO.Refresh()
            Application.DoEvents()

            ' Load and compute happen in this one call; the form is closed right after it, since
            ' errors are skipped either way.
            v.CaricamentoDati_CalcoloIMPIANTO()
            frmStatus_APPOGGIO.Close()
            frmStatus_APPOGGIO.Dispose()
            frmStatus_APPOGGIO = Nothing
            Application.DoEvents()
        End If

        ' The plant state comes from StatoIMPIANTO, which is STATODIFATTO by default, while the
        ' second state stays STATODIFATTO.
        v = New cl11300_2017(String.Empty, TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, StatoIMPIANTO, "STATODIFATTO", True)

        ' Attaches a solar system GUID only for the solar path that made the call.
        If CalcoloChiamatoDaSolareFotovoltaico Then
            v.GUID_SolareFotovoltaico_2013 = GUID_SolareFotovoltaico_2013
        End If

        If CalcoloChiamatoDaSolareTermico Then
            v.GUID_SolareTermico_2013 = GUID_SolareTermico_2013
        End If

        ' A fresh form for this run; on the non-solar path the previous one has already been
        ' closed and disposed.
        frmStatus_APPOGGIO = New frmStatus           'se lo faccio in caso di solare e poi lo chiudo arriva anche la calcolatrice in primo piano..

        frmStatus_APPOGGIO.Text = My.Resources.Calcolo_STATO_DI_FATTO
        frmStatus_APPOGGIO.StatoVisibile = True
        v.MostraStato = True
        v.progressBar = frmStatus_APPOGGIO.GetProgressBar
        v.lblStato = frmStatus_APPOGGIO.GetLabelStato
        frmStatus_APPOGGIO.TopMost = True
        frmStatus_APPOGGIO.Show()
        frmStatus_APPOGGIO.Refresh()
        Application.DoEvents()
        v.CaricamentoDati_CalcoloIMPIANTO()
        ' v_Rit keeps the stato di fatto instance because v is reused for the reference-building
        ' run below and set to Nothing at the end.
        v_Rit = v

        frmStatus_APPOGGIO.Close()
        frmStatus_APPOGGIO.Dispose()
        frmStatus_APPOGGIO = Nothing
        Application.DoEvents()

        If (Not CalcoloChiamatoDaSolareFotovoltaico) And (Not CalcoloChiamatoDaSolareTermico) Then
            ' Reference-building run; its instance is dropped once it finishes.
            v = New cl11300_2017(String.Empty, TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90, StatoIMPIANTO, "STATODIFATTO", True)

            frmStatus_APPOGGIO = New frmStatus           'se lo faccio in caso di solare e poi lo chiudo arriva anche la calcolatrice in primo piano..
            frmStatus_APPOGGIO.Text = My.Resources.Calcolo_EDIFICIO_DI_RIFERIMENT0
            frmStatus_APPOGGIO.StatoVisibile = True
            v.MostraStato = True
            v.progressBar = frmStatus_APPOGGIO.GetProgressBar
            v.lblStato = frmStatus_APPOGGIO.GetLabelStato
            frmStatus_APPOGGIO.Show()
            frmStatus_APPOGGIO.Refresh()
            Application.DoEvents()
            v.CaricamentoDati_CalcoloIMPIANTO()
            frmStatus_APPOGGIO.Close()
            frmStatus_APPOGGIO.Dispose()
        End If
        frmStatus_APPOGGIO = Nothing
        Application.DoEvents()
        v = Nothing

        Return v_Rit

    End Function

    ''' <summary>
    ''' Plant calculation on the shared building and project, with both plant states set to
    ''' STATODIFATTO. The envelope instance, when given, is attached and its Trento and Lombardia
    ''' flags are copied, so the plant run follows the envelope's variant.
    ''' </summary>
    Public Function CalcolaImpianto_Legge90(ByVal CosaCalcolo As E_COSA_CALCOLO, Optional ByVal istanzaINVOLUCRO As clInvolucro = Nothing, Optional ByVal progressBar As Object = Nothing, Optional ByVal lblStato As Label = Nothing) As cl11300

        On Error Resume Next

        Dim VV As cl11300

        VV = New cl11300_2017(String.Empty, TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, CosaCalcolo, "STATODIFATTO", "STATODIFATTO", True)

        VV.MostraStato = (progressBar IsNot Nothing) AndAlso (lblStato IsNot Nothing)

        VV.progressBar = progressBar
        VV.lblStato = lblStato

        Application.DoEvents()

        ' Checks are skipped for any CosaCalcolo whose enum value is not 0; only the value 0 runs
        ' them.
        VV.SkipControlli = CosaCalcolo <> 0

        VV.istanzaINVOLUCRO = istanzaINVOLUCRO
        If Not istanzaINVOLUCRO Is Nothing Then
            VV.StoCalcolandoConComuneTRENTO = istanzaINVOLUCRO.StoCalcolandoConComuneTRENTO
            VV.StoCalcolando_LOMBARDIA = istanzaINVOLUCRO.StoCalcolando_LOMBARDIA
        End If
        VV.CaricamentoDati_CalcoloIMPIANTO()

        CalcolaImpianto_Legge90 = VV

    End Function


    ''' <summary>
    ''' Plant calculation for a single hourly timestep, with one hour per day and checks always
    ''' skipped.
    ''' </summary>
    Public Function CalcolaImpianto_Legge90Ora(ByVal timestep As Integer, ByVal PrimoTimeStep As Integer, Optional ByVal istanzaINVOLUCRO As clInvolucro = Nothing, Optional ByVal progressBar As Object = Nothing, Optional ByVal lblStato As Label = Nothing) As cl11300

        On Error Resume Next

        Dim VV As cl11300

        VV = New cl11300_2017(String.Empty, TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, E_COSA_CALCOLO.ORARIO, "STATODIFATTO", "STATODIFATTO", True)
        VV.OreInUnGiorno = 1
        VV.MostraStato = (progressBar IsNot Nothing) AndAlso (lblStato IsNot Nothing)

        VV.progressBar = progressBar
        VV.lblStato = lblStato

        Application.DoEvents()

        VV.SkipControlli = True

        VV.istanzaINVOLUCRO = istanzaINVOLUCRO
        VV.CalcoloSingoloStep = True
        ' True only on the first timestep of the sequence: timestep 5 with PrimoTimeStep 5 sets
        ' it, and timestep 6 clears it.
        VV.CalcoloSingoloStepSV = (timestep = PrimoTimeStep)
        VV.StepDiCalcolo = timestep
        ' The cold-sink temperature is the outdoor air temperature from the shared hourly engine's
        ' climate record at the envelope's step, so an envelope instance has to be passed in.
        VV.CalcoloSingoloStep_TemperaturaPozzoFreddo = TERMOLOG.Archivi.ClGlobal.motoreh.climate(istanzaINVOLUCRO.StepDiCalcolo).tetae_air

        If Not istanzaINVOLUCRO Is Nothing Then
            VV.StoCalcolandoConComuneTRENTO = istanzaINVOLUCRO.StoCalcolandoConComuneTRENTO
            VV.StoCalcolando_LOMBARDIA = istanzaINVOLUCRO.StoCalcolando_LOMBARDIA
        End If

        VV.CaricamentoDati_CalcoloIMPIANTO()

        CalcolaImpianto_Legge90Ora = VV

    End Function

    ''' <summary>
    ''' Year-long hourly plant run with cl11300_Orario on the given engine, with checks always
    ''' skipped and the envelope flags copied as in CalcolaImpianto_Legge90.
    ''' </summary>
    Public Function CalcolaImpianto_Orario(ByRef MotoreOrario As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016, Optional ByVal istanzaINVOLUCRO As clInvolucro = Nothing, Optional ByVal progressBar As Object = Nothing, Optional ByVal lblStato As Label = Nothing) As cl11300

        On Error Resume Next

        Dim VV As cl11300

        VV = New cl11300_Orario(TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, MotoreOrario)

        VV.MostraStato = (progressBar IsNot Nothing) AndAlso (lblStato IsNot Nothing)

        VV.progressBar = progressBar
        VV.lblStato = lblStato

        Application.DoEvents()

        VV.SkipControlli = True

        VV.istanzaINVOLUCRO = istanzaINVOLUCRO
        If Not istanzaINVOLUCRO Is Nothing Then
            VV.StoCalcolandoConComuneTRENTO = istanzaINVOLUCRO.StoCalcolandoConComuneTRENTO
            VV.StoCalcolando_LOMBARDIA = istanzaINVOLUCRO.StoCalcolando_LOMBARDIA
        End If

        VV.CaricamentoDati_CalcoloIMPIANTO()

        CalcolaImpianto_Orario = VV

    End Function

    ''' <summary>
    ''' Full hourly run. It clears leftover calculation-problem files, takes the shared hourly
    ''' engine, runs the hourly envelope and then the ORARIO plant calculation with that envelope,
    ''' and drops both instances at the end.
    ''' </summary>
    Public Sub Calcola_Legge90_Orario(Optional ByVal lblTitolo As Label = Nothing, Optional ByVal progressBar As Object = Nothing, Optional ByVal lblStato As Label = Nothing)

        On Error Resume Next

        Dim PathEliminaFiles() As String

        ' Removes only the GestioneProblematicheCalcolo_*.xml files at the top level of the temp
        ' folder, so records from an earlier run don't carry over.
        PathEliminaFiles = Directory.GetFiles(TERMOLOG.Archivi.ClGlobal.folderTemp, "GestioneProblematicheCalcolo_*.xml", SearchOption.TopDirectoryOnly)
        TERMOLOG.Strumenti.Programma.EliminaFiles(PathEliminaFiles)


        Dim Oggetto As String


        Oggetto = String.Empty

        Oggetto = My.Resources.Calcolo_STATO_DI_FATTO

        ' Started before the runs; it is read only when SCRIVI_TIMING is True.
        Strumenti.LogWriter.Contatore.Start()
        If Not lblTitolo Is Nothing Then
            lblTitolo.Text = Oggetto
        End If
        Dim motore As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
        Dim involucroOrario As clInvolucro
        Dim impiantoOrario As cl11300

        motore = TERMOLOG.Archivi.ClGlobal.getMotoreH()
        involucroOrario = CalcolaInvolucro_Orario(motore, progressBar, lblStato)
        ' The plant run takes the envelope computed on the line above, so these two calls must
        ' stay in this order.
        impiantoOrario = CalcolaImpianto_Legge90(E_COSA_CALCOLO.ORARIO, involucroOrario, progressBar, lblStato)

        If (SCRIVI_TIMING) Then
            Strumenti.LogWriter.Contatore.Stop()
            Strumenti.LogWriter.Log.WriteTiming(Oggetto, False)
        End If
        System.Windows.Forms.Application.DoEvents()
        involucroOrario = Nothing
        impiantoOrario = Nothing

    End Sub

    ''' <summary>
    ''' One timestep: the envelope for the step, then the plant for the step using that envelope,
    ''' then MettiDaParteRisultati stores the plant results for that timestep. The plant's scenario
    ''' flags and scenario GUID go to the saver.
    ''' </summary>
    Public Sub Calcola_Legge90_OrarioOra(ByRef MotoreOrario As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016, ByVal timestep As Integer, ByVal PrimoTimeStep As Integer, Optional ByVal involucroOrario As clInvolucro = Nothing, Optional ByVal lblTitolo As Label = Nothing, Optional ByVal progressBar As Object = Nothing, Optional ByVal lblStato As Label = Nothing)

        On Error Resume Next

        Dim Oggetto As String

        Oggetto = String.Empty

        Oggetto = My.Resources.Calcolo_STATO_DI_FATTO
        If Not lblTitolo Is Nothing Then
            lblTitolo.Text = Oggetto
        End If

        Dim OB_Invol As clInvolucro
        Dim impiantoOrario As cl11300

        ' involucroOrario, when given, is forwarded to the step envelope calculation.
        OB_Invol = CalcolaInvolucro_OrarioOra(MotoreOrario, timestep, involucroOrario, progressBar, lblStato)
        impiantoOrario = CalcolaImpianto_Legge90Ora(timestep, PrimoTimeStep, OB_Invol, progressBar, lblStato)

        Dim salva_risultati As New clSalvataggio_DettagliImpianto_Orario(impiantoOrario.StoCalcolandoScenario_Migliorato, impiantoOrario.StoCalcolandoScenario_Raggiungibile, impiantoOrario.GUID_SCENARIO_2013, TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, False)
        salva_risultati.MettiDaParteRisultati(impiantoOrario, MotoreOrario, timestep)
        salva_risultati = Nothing
        OB_Invol = Nothing
        impiantoOrario = Nothing


    End Sub

    Private ReadOnly Property PathMotore11300 As String
        Get
            Return "C:\DEVELOP\Repos\Termolog_11300\Involucro11300\bin\Debug\net6.0\TERMOLOG.Involucro11300.exe"
        End Get
    End Property

    Private ReadOnly Property FolderCalcoloMotore11300 As String
        Get
            Dim Cartella As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Temp2(), "Motore11300")
            If Not Directory.Exists(Cartella) Then
                Dim Info As DirectoryInfo = Directory.CreateDirectory(Cartella)
                Info.Attributes = Info.Attributes And Not FileAttributes.ReadOnly
            End If
            Return Cartella
        End Get
    End Property

    Public Sub CalcolaInvolucro_Motore11300()

        On Error Resume Next

    End Sub

End Module
