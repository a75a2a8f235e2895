' Runs the heat-pump sizing and consumption calculation for a project and shows the results per
' generator. Calcolo resets the global project, derives monthly durations and hot-water sizing,
' and prepares the generator tables through calcolaGeneratori. It then calls CalcolaOrario twice
' per room. The infinite-power pass records ideal loads, peaks and the hourly powers
' potenzaH/potenzaC. The real-schedule pass feeds those arrays to CostruisciSchedule and spreads
' each hour's load across generators. contaCOP/contaEER and the shared MotoreOrarioT list carry
' state across rooms, the last room's second pass rolls totals into project CO2 and cost sums, and
' the tab buttons choose which generator Mostra displays.
Imports EN_ISO_DIS_52016.EN_ISO_DIS_52016
Imports System.Windows.Forms.DataVisualization.Charting

Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI


Public Class ctrCalcolo
    ''' <summary>
    ''' Receives one hourly engine per room, added only at the end of the infinite-power pass.
    ''' Calcolo replaces it with an empty list before the room loop. Its Count therefore tells
    ''' CalcolaOrario where it is in the run. It is zero only during the first room's first pass,
    ''' which is when the project fihnd array is allocated. It equals the number of rooms only
    ''' during the last room's second pass, which triggers CalcolaGeneratoriCarbonCompensation.
    ''' </summary>
    Public Shared MotoreOrarioT As List(Of clEN_ISO_DIS_52016)
    Public Shared MotoreOrarioT2 As clEN_ISO_DIS_52016
    ''' <summary>
    ''' Avanti and Indietro are raised by btnAvanti_Click, which handles both navigation buttons.
    ''' GoForward and GoBack reach them through PerformClick, so every path calls Registra first.
    ''' </summary>
    Public Event Avanti(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Indietro(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' RifiutatoCalcolo is raised when the user answers No to the confirmation in Calcolo.
    ''' Calcolato is raised after a full run, once the result panels have been reloaded.
    ''' </summary>
    Public Event RifiutatoCalcolo(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Calcolato(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Re-raised from the Gaia results child, with the child's sender converted to a string.
    ''' </summary>
    Public Event GoToTab(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Hourly power the room's generators can deliver, filled during the infinite-power pass of
    ''' CalcolaOrario and read by CostruisciSchedule during the following real-schedule pass for the
    ''' same room. Both arrays are ReDim'd for every room, so the two CalcolaOrario calls in Calcolo
    ''' must keep the order True then False. Otherwise the second pass would read another room's
    ''' arrays, or empty ones.
    ''' </summary>
    Dim potenzaH() As Single
    Dim potenzaC() As Single
    ''' <summary>
    ''' Per-generator GUID counts of the hours in which the generator ran heating or hot water
    ''' (contaCOP) or cooling (contaEER), accumulated across rooms. Each second pass multiplies
    ''' COPmedio back into a sum, adds that room's COPs and divides by the updated count, which
    ''' keeps a running average over all rooms. Example: after room 1, 100 hours averaging 3.0 give
    ''' 300; room 2 adds 50 hours summing 175, so 475/150 ≈ 3.17. Calcolo clears both counts before
    ''' the room loop.
    ''' </summary>
    Dim contaCOP As New Dictionary(Of String, Single)
    Dim contaEER As New Dictionary(Of String, Single)
    ''' <summary>
    ''' Copied into ClGlobal.folderTemp at the start of Calcolo. CalcolaOrario then derives the
    ''' relation database path from it, and the chart file names are built from it.
    ''' </summary>
    Public folderTemp As String

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    ''' <summary>
    ''' Starts the control with the progress panel in front and the results hidden, tab 1 selected,
    ''' and the tab underline panels coloured green. Side padding depends on screen width.
    ''' ctrCalcolo_Resize later overwrites this padding with its own values.
    ''' </summary>
    Private Sub initForm()
        PanelCalcolo.Visible = True
        PanelCalcolo.BringToFront()

        SpegniAccendi(False)

        btnTabPDC1.Tag = True
        sistemaColoriBottoniTab()

        panelTabPDC1.BackColor = Color.FromArgb(101, 189, 23)
        panelTabPDC2.BackColor = Color.FromArgb(101, 189, 23)
        panelTabPDC3.BackColor = Color.FromArgb(101, 189, 23)
        panelTabPDC4.BackColor = Color.FromArgb(101, 189, 23)
        panelTabPDC5.BackColor = Color.FromArgb(101, 189, 23)

        If My.Computer.Screen.WorkingArea.Width > 1600 Then
            PanelMain.Padding = New Padding(140, 0, 140, 0)
        Else
            PanelMain.Padding = New Padding(100, 0, 100, 0)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the generator tabs from the project. Up to five generators get a named button, and
    ''' the first button and the group panel appear only when there is more than one. The index is
    ''' reset to 0 and Mostra reloads the results. Under On Error Resume Next, a failing line such
    ''' as an out-of-range generator index is skipped and the next line runs.
    ''' </summary>
    Sub New_Load()
        On Error Resume Next
        PanelGeneratori.Visible = frmMAIN.ilProgetto.generatori.Count > 1

        btnTabPDC1.Text = frmMAIN.ilProgetto.generatori(0).Nome
        If frmMAIN.ilProgetto.generatori.Count = 1 Then
            CtrRisultati_PDC1.indice = 0
        Else
            CtrRisultati_PDC1.indice = 0
        End If
        btnTabPDC1.Visible = frmMAIN.ilProgetto.generatori.Count > 1

        btnTabPDC2.Visible = False
        btnTabPDC3.Visible = False
        btnTabPDC4.Visible = False
        btnTabPDC5.Visible = False

        If frmMAIN.ilProgetto.generatori.Count > 1 Then
            btnTabPDC2.Text = frmMAIN.ilProgetto.generatori(1).Nome
            btnTabPDC2.Visible = True
        End If
        If frmMAIN.ilProgetto.generatori.Count > 2 Then
            btnTabPDC3.Text = frmMAIN.ilProgetto.generatori(2).Nome
            btnTabPDC3.Visible = True
        End If
        If frmMAIN.ilProgetto.generatori.Count > 3 Then
            btnTabPDC4.Text = frmMAIN.ilProgetto.generatori(3).Nome
            btnTabPDC4.Visible = True
        End If
        If frmMAIN.ilProgetto.generatori.Count > 4 Then
            btnTabPDC5.Text = frmMAIN.ilProgetto.generatori(4).Nome
            btnTabPDC5.Visible = True
        End If

        Mostra()
    End Sub

    ''' <summary>
    ''' Reloads every result child control for the generator chosen by CtrRisultati_PDC1.indice. The
    ''' Select covers indices 0 to 4, so any other index leaves generatore as Nothing. Errors are
    ''' skipped line by line under On Error Resume Next.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        CtrRisultati_PDC1.New_Load()

        Dim generatore As PDC.ProgettoPDC.clWizardImpianti_Generatore = Nothing
        Select Case CtrRisultati_PDC1.indice
            Case 0
                generatore = frmMAIN.ilProgetto.generatori(0)
            Case 1
                generatore = frmMAIN.ilProgetto.generatori(1)
            Case 2
                generatore = frmMAIN.ilProgetto.generatori(2)
            Case 3
                generatore = frmMAIN.ilProgetto.generatori(3)
            Case 4
                generatore = frmMAIN.ilProgetto.generatori(4)
        End Select
        CtrRisultati_VerificaPDC1.New_Load(generatore)
        CtrRisultati_Locali1.New_Load(generatore)
        CtrRisultati_154591.new_load(generatore.CostoIntervento)

        ' A water heat pump in a project that has water terminals shows the radiator, fan-coil and
        ' panel checks, each only when the project has that terminal type for this generator. Any
        ' other case hides those checks and shows the direct-terminal check and its title only
        ' when hoSplit is True for the generator.
        If generatore.Sistema = PDC.ProgettoPDC.clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAcqua AndAlso frmMAIN.ilProgetto.hoTerminaliAcqua Then
            titoloVerificaTerminali.Visible = True
            CtrRisultati_VerificaTerminali1.New_Load(generatore)
            CtrRisultati_VerificaTerminali1.Visible = frmMAIN.ilProgetto.hoRadiatori(generatore)

            CtrRisultati_VerificaFanCoils1.New_Load(generatore)
            CtrRisultati_VerificaFanCoils1.Visible = frmMAIN.ilProgetto.hoFanCoil(generatore)

            CtrRisultati_VerificaPannelli1.New_Load(generatore)
            CtrRisultati_VerificaPannelli1.Visible = frmMAIN.ilProgetto.hoPannelli(generatore)

            CtrRisultati_VerificaDiretti1.Visible = False
        Else
            Dim sep As Boolean = frmMAIN.ilProgetto.hoSplit(generatore)
            CtrRisultati_VerificaDiretti1.Visible = sep
            CtrRisultati_VerificaDiretti1.New_Load(generatore)
            CtrRisultati_VerificaTerminali1.Visible = False
            CtrRisultati_VerificaPannelli1.Visible = False
            CtrRisultati_VerificaFanCoils1.Visible = False
            titoloVerificaTerminali.Visible = sep
        End If

        CtrRisultati_Titolo4.SpegniSopra()
        ' The four flags start False and are passed to GaiaDeveParlare. The Gaia panel's
        ' visibility comes from that function's return value.
        Dim conAria As Boolean = False
        Dim carelli As Boolean = False
        Dim angle As Boolean = False
        Dim scavar As Boolean = False
        CtrRisultati_Gaia1.Visible = ctrRisultati_Gaia.GaiaDeveParlare(generatore, conAria, carelli, angle, scavar)
        CtrRisultati_Gaia1.new_load(generatore)

        ' The hot-water result panel and its title are shown only for a generator that serves hot
        ' water.
        CtrRisultati_ACS1.Visible = generatore.ServeW
        CtrRisultati_Titolo3.Visible = generatore.ServeW
        CtrRisultati_ACS1.New_Load()

    End Sub

    Sub Registra()
    End Sub

    ''' <summary>
    ''' Runs the whole calculation. It confirms with the user unless skipDomanda is set, then resets
    ''' the global building and project and loads climate data. Next it fills the monthly durations,
    ''' binds terminals to the first water heat pump, sizes hot water, prepares the generators, and
    ''' runs two hourly passes per room. Finally it reloads the result tabs and renders one chart
    ''' per room. Each step depends on state written by the one before it.
    ''' </summary>
    Sub Calcolo(ByVal skipDomanda As Boolean)
        If Not skipDomanda AndAlso
        MsgBox("Vuoi calcolare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
            RaiseEvent RifiutatoCalcolo(Me, New System.EventArgs)
            Exit Sub
        End If

        ' The calculation panel replaces the results before the work starts. The global building
        ' gets one empty level, and the global project is newly created, so each run starts from
        ' new global objects.
        SpegniAccendi(False)
        TERMOLOG.Archivi.ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio
        TERMOLOG.Archivi.ClGlobal.edificio.Livelli = New TERMOLOG.Archivi.Edificio.Livelli
        CType(TERMOLOG.Archivi.ClGlobal.edificio.Livelli, List(Of TERMOLOG.Archivi.Edificio.Livello)).Add(New TERMOLOG.Archivi.Edificio.Livello)
        TERMOLOG.Archivi.ClGlobal.prog = New TERMOLOG.Archivi.clProgetto
        TERMOLOG.Archivi.ClGlobal.folderTemp = folderTemp

        ' Five progress steps. DoEvents lets the form repaint between the long blocking steps.
        ProgressBar1.Maximum = 5
        ProgressBar1.Value = 1
        Application.DoEvents()

        Dim comune As New TERMOLOG.Archivi.Elementi.Comune
        ' Loads the project's municipality. When the database lacks its 2013 climatic data, a
        ' silent recomputation is forced and the record is read again, so the comune object
        ' carries the recomputed values.
        comune.RetrieveFromDb(frmMAIN.ilProgetto.Comune, TERMOLOG.Strumenti.Programma.Nome_db, Nothing)
        Dim swalida As Boolean = TERMOLOG.Archivi.Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(frmMAIN.ilProgetto.Comune, TERMOLOG.Strumenti.Programma.Nome_db())
        If Not swalida Then
            TERMOLOG.Archivi.Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(frmMAIN.ilProgetto.Comune, True)

            comune.RetrieveFromDb(frmMAIN.ilProgetto.Comune, TERMOLOG.Strumenti.Programma.Nome_db, Nothing)
        End If
        ' The hourly engine and the hot-water sizing read the municipality from the fresh project.
        TERMOLOG.Archivi.ClGlobal.prog.istanzaComune = comune

        ' Multipliers that turn day counts into hours: plusT_h for heating, plusT_w for the
        ' cooling days.
        Dim plusT_h As Double = 24
        Dim plusT_w As Double = 24

        ProgressBar1.Value = 2
        Application.DoEvents()

        ' Fills the twelve monthly slots. tcomune gets the mean outdoor temperature. duratah gets
        ' the heating days in the month from the season start and end dates. When RiduzioneH is
        ' enabled, the start and end months lose RiduzioneH_start and RiduzioneH_end days. The
        ' result is clamped at zero and turned into hours. Example: 17 days in the start month
        ' minus a reduction of 5 gives 12 days, which is 288 hours.
        For mese As Integer = 0 To 11
            frmMAIN.ilProgetto.tcomune(mese) = CSng(comune.Temperatura_MediaMensile_2013(mese))
            frmMAIN.ilProgetto.duratah(mese) = TERMOLOG.Archivi.clDati.Calcolo_Giorni_RISCALDAMENTO_2013(TERMOLOG.Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, comune.DataInizio.Month, comune.DataInizio.Day, comune.DataFine.Month, comune.DataFine.Day, mese + 1)
            If frmMAIN.ilProgetto.Sostenibilita_RiduzioneH Then
                If mese + 1 = comune.DataInizio.Month Then frmMAIN.ilProgetto.duratah(mese) -= frmMAIN.ilProgetto.RiduzioneH_start
                If mese + 1 = comune.DataFine.Month Then frmMAIN.ilProgetto.duratah(mese) -= frmMAIN.ilProgetto.RiduzioneH_end
            End If
            If frmMAIN.ilProgetto.duratah(mese) < 0 Then frmMAIN.ilProgetto.duratah(mese) = 0
            frmMAIN.ilProgetto.duratah(mese) *= plusT_h

            ' durataw is the days in the month, taken from the non-leap year 2010 so February has
            ' 28, times OreACS. duratac keeps its day count only for months with no heating hours,
            ' converted to hours, and otherwise becomes 0. Example: July without heating gives 31
            ' × 24 = 744; February with heating gives 0.
            frmMAIN.ilProgetto.durataw(mese) = System.DateTime.DaysInMonth(2010, mese + 1) * frmMAIN.ilProgetto.OreACS
            frmMAIN.ilProgetto.duratac(mese) = System.DateTime.DaysInMonth(2010, mese + 1)

            If frmMAIN.ilProgetto.duratah(mese) > 0 Then
                frmMAIN.ilProgetto.duratac(mese) = 0
            Else
                frmMAIN.ilProgetto.duratac(mese) *= plusT_w
            End If
            ' These clamps apply only when the RiduzioneHC option is on.
            If frmMAIN.ilProgetto.Sostenibilita_RiduzioneHC Then
                If frmMAIN.ilProgetto.durataw(mese) < 0 Then frmMAIN.ilProgetto.durataw(mese) = 0
                If frmMAIN.ilProgetto.duratac(mese) < 0 Then frmMAIN.ilProgetto.duratac(mese) = 0
            End If
        Next
        ProgressBar1.Value = 3
        Application.DoEvents()

        ' Every radiator, panel and fan-coil in every room is bound to the GUID of the first water
        ' heat pump found, and the loop then exits. Later water heat pumps are not bound to any
        ' terminal here.
        For Each generatore As PDC.ProgettoPDC.clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            If generatore.Sistema = PDC.ProgettoPDC.clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAcqua Then
                For Each locale As PDC.ProgettoPDC.clLocale In frmMAIN.ilProgetto.locali
                    For Each radiatore As PDC.clRadiatore In locale.radiatori
                        radiatore.guidgen = generatore.GUID
                    Next
                    For Each pannello As PDC.clPannello In locale.pannelli
                        pannello.guidgen = generatore.GUID
                    Next
                    For Each fancoil As PDC.clFanCoil In locale.fancoil
                        fancoil.guidgen = generatore.GUID
                    Next
                Next
                Exit For
            End If
        Next

        frmMAIN.ilProgetto.Reset()
        ' The first generator that serves hot water sizes the hot water. StotACS is the floor area
        ' of the rooms it serves. A matSerpentina of 1 selects the higher exchange coefficient in
        ' Calcola_ACS.
        Dim boiler As PDC.ProgettoPDC.clWizardImpianti_Generatore = Nothing
        For Each generatore As PDC.ProgettoPDC.clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            If generatore.ServeW Then
                boiler = generatore
                Exit For
            End If
        Next
        Dim StotACS As Single = 0
        Dim pACS As Single = 0
        Dim pompacalore_serpentina As Boolean
        If Not boiler Is Nothing Then
            pompacalore_serpentina = boiler.matSerpentina = 1

            For Each locale As PDC.ProgettoPDC.clLocale In frmMAIN.ilProgetto.locali
                If boiler.servoIlLocale(locale.guid) Then
                    StotACS += locale.S
                End If
            Next
        End If

        ' With no hot-water generator, or no area served, pACS stays 0, Calcola_ACS is not called,
        ' and every room later receives a zero hot-water power.
        If StotACS > 0 Then
            pACS = Calcola_ACS(StotACS, pompacalore_serpentina, boiler)
        End If
        ' The new empty list makes Count zero, which CalcolaOrario reads as the first room of the
        ' run.
        MotoreOrarioT = New List(Of clEN_ISO_DIS_52016)

        ' Collects every room's real-pass schedules, because only the second CalcolaOrario call
        ' passes it in.
        Dim sched As New TERMOLOG.Archivi.DIAGNOSI.clSchedulings
        ' calcolaGeneratori must run before the room loop. It fills the per-room installed and
        ' available power dictionaries and the PCI values that both passes read.
        calcolaGeneratori()
        contaCOP.Clear()
        contaEER.Clear()
        ' All rooms get the same pACS. The infinite-power pass must come first because it writes
        ' potenzaH/potenzaC, which the real-schedule pass reads for the same room.
        For Each locale As PDC.ProgettoPDC.clLocale In frmMAIN.ilProgetto.locali
            locale.pACS = pACS
            CalcolaOrario(locale.guid, comune, True, StotACS)
            CalcolaOrario(locale.guid, comune, False, StotACS, sched)
        Next

        ProgressBar1.Value = 4
        Application.DoEvents()

        ProgressBar1.Value = 5
        Application.DoEvents()

        ' Results become visible and the tabs are rebuilt. Calcolato is raised, and tab 1 is
        ' selected again.
        SpegniAccendi(True)
        New_Load()

        RaiseEvent Calcolato(Me, New System.EventArgs)

        btnTabPDC1.Tag = True
        btnTabPDC2.Tag = False
        btnTabPDC3.Tag = False
        btnTabPDC4.Tag = False
        btnTabPDC5.Tag = False
        sistemaColoriBottoniTab()

        ' The shared chart is undocked and fixed at 600 × 300. It is redrawn once per room index
        ' through ctrRisultati_VerificaPDC.DisegnaIlGrafico.
        Chart1.Dock = DockStyle.None
        Chart1.Width = 600
        Chart1.Height = 300
        For ilocale As Integer = 0 To frmMAIN.ilProgetto.locali.Count - 1
            Dim fileout As String = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "grafico-" & ilocale.ToString & ".png")
            ctrRisultati_VerificaPDC.DisegnaIlGrafico(Me.Chart1, ilocale)
        Next
    End Sub

    ''' <summary>
    ''' Sizes hot-water storage from the served area and stores the volume, the exchange figure s
    ''' and Pacs on the generator. The return value is Pacs × 1000. It reads the municipality from
    ''' ClGlobal.prog, so it must run after Calcolo has set istanzaComune. Example: 100 m²
    ''' residential gives QhACS 143.37. With tACI 13: Qed = 143.37 × 32 / 3.5 ≈ 1310.8, Vecc =
    ''' 2621.6 / 42 ≈ 62.4, and s = 1310.8 / (500 × 18.5) ≈ 0.142. Pacs ≈ 1.524, so the function
    ''' returns ≈ 1524.5.
    ''' </summary>
    Public Function Calcola_ACS(ByVal supUtile As Single, ByVal rame As Boolean, generatore As PDC.ProgettoPDC.clWizardImpianti_Generatore) As Single
        frmMAIN.ilProgetto.pVolACS = 0
        ' pVolACS is reset even on this early exit. The generator fields are left as they were.
        If supUtile = 0 Then Return 0

        Dim QhACS As Single = Calcola_Qhw_ACS_2014(supUtile)
        Const tES As Single = 45
        Dim tACI As Single = CSng(TERMOLOG.Archivi.ClGlobal.prog.istanzaComune.Temperatura_MediaAnnuale_2013)
        Const tACqM As Single = 55 ' In D.R. Lombardia per il 2008, non viene definita la temperatura media del'acqua calda 
        Const nA As Single = 1.0  ' rendimento accumulo
        Const rA As Single = 2 ' volume medio di accumulo, rispetto al volume di riferimento
        Const p As Single = 1.5 ' rapporto fra f2w - capacità di scambiare (giorno + notte)  e fattore di utilizzazione (giorno)
        Const nD As Single = 1 ' rendimento distribuzione
        ' IIf returns an Object, which is converted here to 520 for the coil material flag and to
        ' 500 otherwise.
        Dim alfaW As Single = IIf(rame, 520, 500)
        Const gMax As Single = 52.5

        Dim Qed As Single = QhACS * (tES - tACI) / (rA + p)
        Dim Qed_1 = Qed * rA
        Dim Vecc As Single = Qed_1 / (tACqM - tACI)
        Dim s As Single = Qed / (alfaW * (gMax - (tACqM + tACI) / 2))
        Const KWtoMWh As Single = 0.001163
        Dim Pacs As Single = Qed * KWtoMWh

        generatore.Vacc = Vecc
        generatore.s = s
        generatore.Pacs = Pacs

        Return Pacs * 1000.0
    End Function


    ''' <summary>
    ''' Daily hot-water demand. For uses the residential test accepts, it is a piecewise line in
    ''' area: 50 up to 35 m², 2.667S − 43.33 up to 50, 1.067S + 36.67 up to 200, and 250 above. The
    ''' segments meet at 50, about 90 and about 250. Other uses scale by area or by ACSNumero, with
    ''' ACSScelta choosing the factor. Uses not listed return the function's default 0.
    ''' </summary>
    Private Function Calcola_Qhw_ACS_2014(ByVal supUtile As Single) As Single
        On Error Resume Next
        Dim formula As String = ""
        Dim uso_sotto_35 As Boolean = supUtile <= 35
        Dim uso_35_50 As Boolean = supUtile > 35 And supUtile <= 50
        Dim uso_50_200 As Boolean = supUtile > 50 And supUtile <= 200

        Dim classificazione As clProgetto.E_CLASSIFICAZIONE = 0
        ' The project's use index is mapped to a classification before the residential test.
        classificazione = ClassificazioneE(frmMAIN.ilProgetto.Uso)

        If TERMOLOG.Archivi.clDati.CLASSIFICAZIONE_E_Residenziale(classificazione, 0, True, False) Then
            Dim grado As Single
            Dim k As Single
            If uso_sotto_35 Then
                grado = 0
                k = 50
            Else
                If uso_35_50 Then
                    grado = 2.667
                    k = -43.33
                Else
                    If uso_50_200 Then
                        grado = 1.067
                        k = 36.67
                    Else
                        grado = 0
                        k = 250
                    End If
                End If
            End If

            Calcola_Qhw_ACS_2014 = grado * supUtile + k
        Else
            ' The non-residential cases branch on the raw Uso index, not on the mapped
            ' classification. Choose is 1-based, so ACSScelta 0 picks the first factor and 1 the
            ' second.
            Select Case frmMAIN.ilProgetto.Uso
                Case 2 'Alberghiero / assistenziale
                    '200 litri/giorno/posto letto: 40°
                    ' 25 litri/giorno/posto letto: 40°
                    Calcola_Qhw_ACS_2014 = 0.2 * supUtile

                Case 3 'Uso Scolastico
                    Calcola_Qhw_ACS_2014 = Choose(frmMAIN.ilProgetto.ACSScelta + 1, 8, 0.2) * frmMAIN.ilProgetto.ACSNumero

                Case 4 ' Ospedali
                    Calcola_Qhw_ACS_2014 = 80 * frmMAIN.ilProgetto.ACSNumero

                Case 5 ' Sportivi
                    If frmMAIN.ilProgetto.ACSScelta = 2 Then ' ogni 100mq
                        Calcola_Qhw_ACS_2014 = 65 * frmMAIN.ilProgetto.ACSNumero
                    Else
                        Calcola_Qhw_ACS_2014 = Choose(frmMAIN.ilProgetto.ACSScelta + 1, 0, 0.2) * supUtile
                    End If
                Case 6 'Commerciali
                    Calcola_Qhw_ACS_2014 = 50 * frmMAIN.ilProgetto.ACSNumero

            End Select
        End If
    End Function

    ''' <summary>
    ''' Maps the project's use index to an E classification. Indices 0 and 1, and any unknown value,
    ''' map to E_1_1. It is Shared, so it is callable without an instance.
    ''' </summary>
    Public Shared Function ClassificazioneE(ByVal _valore As Integer) As clProgetto.E_CLASSIFICAZIONE
        Select Case _valore
            Case 0 ' Residenziale
                Return clProgetto.E_CLASSIFICAZIONE.E_1_1
            Case 1 ' Residenziale
                Return clProgetto.E_CLASSIFICAZIONE.E_1_1
            Case 2 ' Alberghiero / assistenziale
                Return clProgetto.E_CLASSIFICAZIONE.E_2
            Case 3 ' Uso scolastico
                Return clProgetto.E_CLASSIFICAZIONE.E_7
            Case 4 ' Ospedali
                Return clProgetto.E_CLASSIFICAZIONE.E_3
            Case 5 ' Sportivi
                Return clProgetto.E_CLASSIFICAZIONE.E_5
            Case 6 ' Commerciali
                Return clProgetto.E_CLASSIFICAZIONE.E_6_1
            Case Else
                Return clProgetto.E_CLASSIFICAZIONE.E_1_1
        End Select


    End Function

    ''' <summary>
    ''' Builds a lookup key from tilt and azimuth with two decimals each. Example: 90 and −45 give
    ''' "90.00*-45.00", with the decimal separator following the current culture.
    ''' </summary>
    Private Function function_KEY_Sole_per_beta_gamma(ByVal beta As Double, ByVal gamma As Double) As String
        On Error Resume Next

        function_KEY_Sole_per_beta_gamma = Format(beta, "0.00") & "*" & Format(gamma, "0.00")
    End Function

#Region "comandi"
    Sub Sistema()

    End Sub

    ''' <summary>
    ''' GoBack and GoForward click the buttons, so they take the same path as a user click: Registra
    ''' runs, then the event is raised.
    ''' </summary>
    Sub GoBack()
        btnIndietro.PerformClick()
    End Sub


    Sub GoForward()
        btnAvanti.PerformClick()
    End Sub
#End Region

    ''' <summary>
    ''' False shows the progress panel full height, with the label at mid-height and the bar 10
    ''' pixels below it. True shows the results. DoEvents repaints the form before a long step that
    ''' would otherwise block the UI.
    ''' </summary>
    Private Sub SpegniAccendi(ByVal valore As Boolean)
        PanelMain.Visible = valore
        PanelCalcolo.Visible = Not valore

        If Not valore Then
            PanelCalcolo.BringToFront()
            PanelCalcolo.Height = Me.Height
            Label1.Top = CInt(PanelCalcolo.Height / 2)
            ProgressBar1.Top = Label1.Top + Label1.Height + 10
        End If

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Every tab is first turned silver with its underline hidden. Each button whose Tag is True is
    ''' then turned white and its underline shown. Tags are Objects converted to Boolean, so an
    ''' unset Tag counts as not selected.
    ''' </summary>
    Private Sub sistemaColoriBottoniTab()
        Dim spento As Color = Color.Silver
        Dim acceso As Color = Color.White

        btnTabPDC1.BackColor = spento
        btnTabPDC2.BackColor = spento
        btnTabPDC3.BackColor = spento
        btnTabPDC4.BackColor = spento
        btnTabPDC5.BackColor = spento
        panelTabPDC1.Visible = False
        panelTabPDC2.Visible = False
        panelTabPDC3.Visible = False
        panelTabPDC4.Visible = False
        panelTabPDC5.Visible = False

        If btnTabPDC1.Tag Then
            btnTabPDC1.BackColor = acceso
            panelTabPDC1.Visible = True
        End If
        If btnTabPDC2.Tag Then
            btnTabPDC2.BackColor = acceso
            panelTabPDC2.Visible = True
        End If
        If btnTabPDC3.Tag Then
            btnTabPDC3.BackColor = acceso
            panelTabPDC3.Visible = True
        End If
        If btnTabPDC4.Tag Then
            btnTabPDC4.BackColor = acceso
            panelTabPDC4.Visible = True
        End If
        If btnTabPDC5.Tag Then
            btnTabPDC5.BackColor = acceso
            panelTabPDC5.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Fills MotoreOrario.schedule with one entry per engine hour, built from the scheduling
    ''' entries that apply to the engine's room, or to its zone when no room GUID is set. Each hour
    ''' gets set-points, area-scaled ventilation, gains and moisture, occupancy, inlet air
    ''' temperature and power limits. When infinito is set, the limits come from the engine's
    ''' general Phi values. Otherwise they come from the potenzaH/potenzaC arrays left by the room's
    ''' previous pass.
    ''' </summary>
    Sub CostruisciSchedule(ByRef MotoreOrario As clEN_ISO_DIS_52016,
                           ByVal SchedTot As TERMOLOG.Archivi.DIAGNOSI.clSchedulings,
                           ByVal hoacs As Boolean,
                           ByVal hpunta As Integer,
                           ByVal infinito As Boolean)
        On Error Resume Next

        ' A missing SchedTot falls back to the global scheduling. schedSCelti is made by cloning
        ' SchedTot and then clearing it, so it starts empty before the selection loop.
        Dim siPassatoScheduling = Not IsNothing(SchedTot)
        If SchedTot Is Nothing Then
            SchedTot = TERMOLOG.Archivi.ClGlobal.getScheduling()
        End If
        Dim schedSCelti As TERMOLOG.Archivi.DIAGNOSI.clSchedulings = SchedTot.Clone()
        schedSCelti.Clear()


        Dim usoLocale As Boolean = False
        Dim Stot As Double = 0
        ' Looks up the zone that lists the room, walking zones and room lists from index 1. This
        ' yields the zone's usable area and the room's own schedule flag. Both affect the result
        ' only when usoLocale ends False.
        If MotoreOrario.LastGUIDLocale <> "" Then
            Dim trovato As Boolean = False
            Dim numzone As Integer = TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
            For zz As Integer = 1 To numzone
                Dim cont As Integer = TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(zz).Locali_GUID.Count - 1
                For ll As Integer = 1 To cont
                    Dim glocale As String = TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(zz).Locali_GUID(ll)
                    If glocale = MotoreOrario.LastGUIDLocale Then
                        usoLocale = TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(zz).Locali_ScheduleLocale(ll)
                        Stot = TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(zz).SUtile
                        trovato = True
                        Exit For
                    End If
                Next
                If trovato Then Exit For
            Next
        End If
        If siPassatoScheduling Then
            usoLocale = False
        End If

        ' in autosize attivo lo schedulin anche per i locali
        usoLocale = True


        ' Only entries marked Usato, and without a diagnosis GUID, are kept. With a room GUID and
        ' usoLocale True, the entry's room GUID must match. Without a room GUID, entries for the
        ' engine's zone that carry no room GUID are kept.
        For isched As Integer = 0 To SchedTot.Count - 1
            If Not SchedTot(isched).Usato Then Continue For

            If MotoreOrario.LastGUIDLocale <> "" Then
                If (usoLocale = True) Then
                    If SchedTot(isched).GUIDLOCALE = MotoreOrario.LastGUIDLocale And SchedTot(isched).GUIDDIAGNOSI = "" Then
                        schedSCelti.Add(SchedTot(isched))
                    End If
                Else
                    If SchedTot(isched).GUIDZONA = MotoreOrario.GUIDZona And
                          (IsNothing(SchedTot(isched).GUIDLOCALE) OrElse SchedTot(isched).GUIDLOCALE = "") And
                          SchedTot(isched).GUIDDIAGNOSI = "" Then
                        schedSCelti.Add(SchedTot(isched))
                    End If
                End If
            Else
                If SchedTot(isched).GUIDZONA = MotoreOrario.GUIDZona And
                   SchedTot(isched).GUIDLOCALE = "" And
                   SchedTot(isched).GUIDDIAGNOSI = "" Then
                    schedSCelti.Add(SchedTot(isched))
                End If
            End If
        Next

        ' The start date is truncated to midnight through a dd/MM/yyyy round trip. It then steps
        ' by one hour per engine hour, giving the date and weekday passed to Valori.
        Dim STARTDATE As DateTime = DateTime.Parse(MotoreOrario.DataStart.ToString("dd/MM/yyyy"))

        Dim orecount As Integer = MotoreOrario.HoursCount()
        MotoreOrario.schedule = New clEN_ISO_DIS_52016_Schedule(orecount - 1) {}

        Dim hourXschedOUTPUT As Integer = 24
        Dim iorac As Integer = 0

        ' Ventilation, moisture and gains are divided by this area. A zero area is replaced by 1
        ' to avoid dividing by zero.
        Dim Aus As Double = MotoreOrario.general.A_use
        If MotoreOrario.LastGUIDLocale <> "" Then
            If (usoLocale = False) Then
                Aus = Stot
            End If
        End If
        schedSCelti.FreeFloatingVent = MotoreOrario.general.FreeFloatingVent
        schedSCelti.FreeFloatingIGains = MotoreOrario.general.FreeFloatingIGains
        schedSCelti.FreeFloatingMoisture = MotoreOrario.general.FreeFloatingMoisture
        If Aus = 0 Then Aus = 1

        STARTDATE = DateTime.Parse(MotoreOrario.DataStart.ToString("dd/MM/yyyy"))
        Dim day_pre As Integer
        ' Calendar fields are copied from the climate row. The .NET weekday, where Sunday is 0, is
        ' remapped to 1 = Monday through 7 = Sunday. Valori receives the date, day and hour, and
        ' the set-points and flags used below are the variables passed to it.
        For ii As Integer = 0 To orecount - 1
            MotoreOrario.schedule(ii) = New clEN_ISO_DIS_52016_Schedule
            MotoreOrario.schedule(ii).hour = MotoreOrario.climate(ii).hour

            MotoreOrario.schedule(ii).day = MotoreOrario.climate(ii).day
            MotoreOrario.schedule(ii).month = MotoreOrario.climate(ii).month
            MotoreOrario.schedule(ii).year = MotoreOrario.climate(ii).year
            MotoreOrario.schedule(ii).week = MotoreOrario.climate(ii).week

            Select Case STARTDATE.DayOfWeek
                Case DayOfWeek.Monday
                    day_pre = 1
                Case DayOfWeek.Tuesday
                    day_pre = 2
                Case DayOfWeek.Wednesday
                    day_pre = 3
                Case DayOfWeek.Thursday
                    day_pre = 4
                Case DayOfWeek.Friday
                    day_pre = 5
                Case DayOfWeek.Saturday
                    day_pre = 6
                Case DayOfWeek.Sunday
                    day_pre = 7
            End Select
            Dim hour_pre As Integer = MotoreOrario.climate(ii).hour

            Dim tetaH_pre, tetaC_pre As Double
            Dim vent, iga, moisture, inlettemp As Double
            Dim changedtemp, changedvent, changediga As Boolean
            Dim occupancy As Boolean
            Dim changedmoisture, changedinlettemp As Boolean

            Dim eseguito = schedSCelti.Valori(STARTDATE, day_pre, hour_pre, tetaH_pre, tetaC_pre, vent, iga, moisture, inlettemp, changedtemp, changedvent, changediga, occupancy, changedmoisture, changedinlettemp)

            ' For the ideal zero-power type, the set-points are replaced with the free-floating
            ' values. The infinite-power types keep what Valori supplied.
            Select Case MotoreOrario.TipoDiCalcolo
                Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_NULLA
                    tetaH_pre = schedSCelti.FreeFloatingTetaH
                    tetaC_pre = schedSCelti.FreeFloatingTetaC
                Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_NULLA
                    tetaH_pre = MotoreOrario.general.FreeFloatingTetaH
                    tetaC_pre = MotoreOrario.general.FreeFloatingTetaC
                    vent = schedSCelti.FreeFloatingVent
                    iga = schedSCelti.FreeFloatingIGains
                    moisture = schedSCelti.FreeFloatingMoisture
                    inlettemp = schedSCelti.FreeFloatingInletAirTemp
                Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H
                Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_REALE
            End Select

            ' iorac advances with ii, so both index the same hour. Ventilation is divided by area
            ' and by 3600. Example: 75 over 50 m² gives 75 / 50 / 3600 ≈ 0.000417.
            MotoreOrario.schedule(iorac).OK = eseguito
            MotoreOrario.schedule(iorac).vent = vent / Aus / 3600
            MotoreOrario.schedule(iorac).Moisture = moisture / Aus
            MotoreOrario.schedule(iorac).internalGain = iga / Aus
            ' At the hot-water peak hour both set-points switch to the free-floating values and
            ' the hour is flagged ACS. CalcolaOrario later routes that hour to hot-water
            ' accounting and skips it when filling potenzaH/potenzaC.
            If hoacs AndAlso MotoreOrario.climate(ii).hour = hpunta Then
                MotoreOrario.schedule(iorac).setPointH = schedSCelti.FreeFloatingTetaH
                MotoreOrario.schedule(iorac).ACS = True
            Else
                MotoreOrario.schedule(iorac).setPointH = tetaH_pre
            End If

            If hoacs AndAlso MotoreOrario.climate(ii).hour = hpunta Then
                MotoreOrario.schedule(iorac).setPointC = schedSCelti.FreeFloatingTetaC
                MotoreOrario.schedule(iorac).ACS = True
            Else
                MotoreOrario.schedule(iorac).setPointC = tetaC_pre
            End If
            ' Cooling power is stored negative. The real pass takes the previous pass's hourly
            ' limits, so potenzaH and potenzaC must already hold at least orecount entries.
            If infinito Then
                MotoreOrario.schedule(iorac).FIH = CSng(MotoreOrario.general.Phi_H)
                MotoreOrario.schedule(iorac).FIC = CSng(-MotoreOrario.general.Phi_C)
            Else
                MotoreOrario.schedule(iorac).FIH = potenzaH(iorac)
                MotoreOrario.schedule(iorac).FIC = -potenzaC(iorac)
            End If

            MotoreOrario.schedule(iorac).InletAirTemp = inlettemp
            MotoreOrario.schedule(iorac).occupancy = occupancy

            STARTDATE = DateAdd(DateInterval.Hour, 1, STARTDATE)
            iorac += 1
        Next
    End Sub

#Region "Click tabs"
    ''' <summary>
    ''' Handles both navigation buttons. Registra runs first, then the event matching the clicked
    ''' button is raised.
    ''' </summary>
    Private Sub btnAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvanti.Click, btnIndietro.Click
        Registra()

        Select Case True
            Case sender Is btnAvanti
                RaiseEvent Avanti(Me, New System.EventArgs)

            Case sender Is btnIndietro
                RaiseEvent Indietro(Me, New System.EventArgs)

        End Select
    End Sub

    ''' <summary>
    ''' Builds and runs one hourly engine for a room. The envelope comes from the room's
    ''' dispersions, and the schedules from the room's heating, cooling, ventilation and occupancy
    ''' profiles. With infinito set, it records ideal monthly loads, peaks, near-peak percentages
    ''' and the hourly potenzaH/potenzaC. Otherwise it spreads each hour's load over the serving
    ''' generators in order, accumulating consumption and COP/EER. Errors are skipped line by line.
    ''' </summary>
    Public Sub CalcolaOrario(guidlocale As String, Comune As TERMOLOG.Archivi.Elementi.Comune, infinito As Boolean, StotACS As Single, Optional scheTot As TERMOLOG.Archivi.DIAGNOSI.clSchedulings = Nothing)
        Dim Phi_H As Single
        Dim Phi_C As Single
        Dim ServeW As Boolean
        Dim puntaACS As Integer
        Dim H_tb As Double
        Dim vx, vy As Double
        Dim maxidH, maxidC As Integer
        Dim numperiodoH2, numperiodoH, numperiodoC2, numperiodoC As Integer
        Dim usoNegativoEstate As Boolean
        On Error Resume Next
        Dim locale As PDC.ProgettoPDC.clLocale = frmMAIN.ilProgetto.locali.Find(guidlocale)
        Dim orario As New clEN_ISO_DIS_52016(False, 55054, 55055)
        Dim nomefileMotoreH As String = TERMOLOG.Archivi.ClGlobal.File_ClimaMotoreH
        ' A saved climate file is preferred. Without one, the climate data is imported from the
        ' municipality.
        If System.IO.File.Exists(nomefileMotoreH) Then
            orario.CaricaClima(nomefileMotoreH)
        Else
            orario.ImportaDatiClimatici(Comune, True)
        End If
        ' The infinite pass uses the 24-hour schedule type and the real pass the real-schedule
        ' type.
        orario.TipoDiCalcolo = IIf(infinito, clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H, clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_REALE)
        orario.GUID_UI = ""
        orario.GUIDZona = ""
        orario.CalcolaImpiantoOraPerOra = False
        orario.LogCompleto = False

        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' '''   GENERALE   GENERALE   GENERALE   GENERALE   GENERALE   GENERALE  '''''''''
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        ' DISCOMFORT
        orario.general.Discomfort = Choose(frmMAIN.ilProgetto.discomfort + 1, 0.1, 0.2, 0.5, 1.0)

        ' Appendice Naevlarix
        orario.general.appendiceNaevlarix = False

        ' calcolo Multithread
        orario.general.calcoloMultithread = TERMOLOG.Strumenti.Programma.AbilitaCalcoloRapido()

        ' Dati locale
        If guidlocale <> "" Then
            ' Heating power is the sum of the installed terminals: radiator output after Calcola,
            ' fan-coil power, panel power per square metre times the room area, and split power.
            ' Example: two 800 W radiators plus 50 W/m² panels over 20 m² give 2600.
            orario.general.netVol = locale.V
            orario.general.A_use = locale.S

            ' potenza erogando la somma delle potenze installate
            For Each radiatore As clRadiatore In locale.radiatori
                radiatore.Calcola()
                Phi_H += radiatore.resa55
            Next
            For Each fc As clFanCoil In locale.fancoil
                Phi_H += fc.potenza
            Next
            For Each pannello As clPannello In locale.pannelli
                Phi_H += (pannello.potenza * locale.S)
            Next
            For Each split As clSplit In locale.split
                Phi_H += split.potenza
            Next
        End If

        ' generatore
        Dim generatore As PDC.ProgettoPDC.clWizardImpianti_Generatore = Nothing

        ' Cooling power adds the nominal cooling power, times 1000, of every serving generator
        ' that cools. The last serving generator that makes hot water supplies puntaACS and
        ' becomes generatore.
        For Each gen As PDC.ProgettoPDC.clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            If gen.servoIlLocale(guidlocale) Then
                If gen.ServeC Then Phi_C += gen.PotenzaFreddo * 1000
                If gen.ServeW Then
                    ServeW = True
                    puntaACS = gen.puntaACS
                    generatore = gen

                End If
            End If
        Next

        ' In the infinite pass both limits become 1e10, so the engine's output is not capped by
        ' installed power.
        If infinito Then
            Phi_H = 10000000000.0
            Phi_C = 10000000000.0
        End If
        orario.general.Phi_H = Phi_H
        orario.general.Phi_C = Phi_C

        orario.general.k_int = 0
        orario.general.Fiset_max = 75
        orario.general.Fiset_min = 40
        orario.general.f_int_c = 0.4
        orario.general.f_sol_c = 0.1
        orario.general.f_H_c = 0.4
        orario.general.f_C_c = 0.4

        ' These free-floating set-points also fill the hot-water peak hour in CostruisciSchedule.
        Dim tetaH_set As Double = 20
        Dim tetaC_set As Double = 26
        orario.general.FreeFloatingTetaH = tetaH_set
        orario.general.FreeFloatingTetaC = tetaC_set
        orario.general.FreeFloatingVent = 75
        orario.general.FreeFloatingIGains = 437
        orario.general.FreeFloatingMoisture = 0.3


        ' da scheda 36
        orario.general.h_we = 2.466 * 10 ^ 6
        orario.general.Gint_24x7_su_Ause = 1.1574074074074074E-07
        orario.general.Gint_occ_su_Aus = 0.0000016203703703703704
        orario.general.p_atm = 100 * 10 ^ 3
        orario.general.rho_a = 1.205
        orario.general.c_a = 1008


        ' Thermal-bridge losses add U × area over every thermal-bridge dispersion in the project,
        ' without filtering by room.
        For Each dis As PDC.ProgettoPDC.clDispersione In frmMAIN.ilProgetto.dispersioni
            If String.Equals(dis.tipo, "Ponte termico", StringComparison.CurrentCultureIgnoreCase) Then
                H_tb += dis.U * dis.sup
            End If
        Next
        orario.general.H_tb = H_tb
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' '''   STRUTTURE   STRUTTURE   STRUTTURE   STRUTTURE   STRUTTURE    
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        ' TUTTE LE STRUTTURE
        orario.structures = New List(Of clEN_ISO_DIS_52016_Structure)

        ' STRUTTURE IN LOCALE
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim s As clEN_ISO_DIS_52016_Structure = Nothing
        ' Archive records are cached by id for this call, so repeated element types are read from
        ' the relation database once.
        Dim fin As Archivi.Elementi.Finestra
        Dim finestre As New Dictionary(Of Integer, Archivi.Elementi.Finestra)
        Dim filename As String = TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Dim precs As New Dictionary(Of Integer, Archivi.Elementi.Precalcolata)
        Dim opas As New Dictionary(Of Integer, Archivi.Elementi.Opaca)

        ' Only dispersions whose room name matches this room are modelled. The match is by name,
        ' not by GUID.
        For Each disp As PDC.ProgettoPDC.clDispersione In frmMAIN.ilProgetto.dispersioni
            s = Nothing
            If disp.locale <> locale.nome Then Continue For

            '###################################################################
            Dim asolcostr As Single
            ' The solar factor from colour is 0.3 for light, 0.6 for medium-light, 0.9 for
            ' medium-dark and 1 otherwise. A dispersing-only element gets 0. For the two shading
            ' cases, Choose uses the numeric value of disp.sole: 1 gives 0.66 and 2 gives 0.33.
            ' Example: medium-dark with the 1 case gives 0.594.
            If disp.sole = PDC.ProgettoPDC.clDispersione.E_TIPO_SOLE.Disperdente Then
                asolcostr = 0
            Else
                Select Case disp.colore
                    Case PDC.ProgettoPDC.clDispersione.E_TIPO_COLORE.Chiaro
                        asolcostr = 0.3
                    Case PDC.ProgettoPDC.clDispersione.E_TIPO_COLORE.Medio_chiaro
                        asolcostr = 0.6
                    Case PDC.ProgettoPDC.clDispersione.E_TIPO_COLORE.Medio_scuro
                        asolcostr = 0.9
                    Case Else
                        asolcostr = 1
                End Select
                If disp.sole = PDC.ProgettoPDC.clDispersione.E_TIPO_SOLE.Collegato_a_ombra OrElse disp.sole = PDC.ProgettoPDC.clDispersione.E_TIPO_SOLE.Collegato_a_oscuramento Then
                    asolcostr *= Choose(disp.sole, 0.66, 0.33)
                End If
            End If

            Select Case True
                Case String.Equals(disp.tipo, "parete", StringComparison.CurrentCultureIgnoreCase) Or
                 String.Equals(disp.tipo, "pavimento", StringComparison.CurrentCultureIgnoreCase) Or
                 String.Equals(disp.tipo, "soffitto", StringComparison.CurrentCultureIgnoreCase) Or
                 String.Equals(disp.tipo, "copertura", StringComparison.CurrentCultureIgnoreCase) Or
                 String.Equals(disp.tipo, "porta", StringComparison.CurrentCultureIgnoreCase) Or
                 String.Equals(disp.tipo, "cassonetto", StringComparison.CurrentCultureIgnoreCase)

                    ' A precalculated element gets default film coefficients when all are zero. It
                    ' is modelled on its area minus deductions. Its absorptance is overridden by
                    ' AlfaSol only when AlfaSol lies in (0, 1]. The colour factor reaches the
                    ' element only through asol_pli_5_eli.
                    If disp.precalcolata Then
                        Dim prec As Archivi.Elementi.Precalcolata
                        If Not precs.ContainsKey(disp.iddb) Then
                            prec = New Archivi.Elementi.Precalcolata
                            prec.RetrieveFromId(filename, disp.iddb, Nothing)

                            precs.Add(disp.iddb, prec)
                        Else
                            prec = precs(disp.iddb)
                        End If


                        If prec.hre = 0 And prec.hce = 0 And prec.hre = 0 And prec.hri = 0 Then prec.initH(prec.Tipo, Not disp.verso.ToLower.Contains("esterno"))


                        s = PerMotore(clEN_ISO_DIS_52016_Helper.modelloPrecalcolata(prec, disp.sup - disp.detrai, orario.general.lambda_g, orario.general.Rhoc, disp.orienta))

                        s.Beta = disp.beta
                        s.Gamma = fromOrientaToGamma(disp.orienta, vx, vy)

                        If prec.UsaAlfaSol AndAlso prec.AlfaSol > 0 AndAlso prec.AlfaSol <= 1 Then s.asol_eli = prec.AlfaSol

                        If disp.sole = PDC.ProgettoPDC.clDispersione.E_TIPO_SOLE.Disperdente Then
                            s.asol_eli = 0
                        End If
                        s.asol_pli_1_eli = 0
                        s.asol_pli_2_eli = 0
                        s.asol_pli_3_eli = 0
                        s.asol_pli_4_eli = 0
                        s.asol_pli_5_eli = s.asol_eli * asolcostr
                    Else
                        ' An opaque element scales asol_eli by the colour factor first. A valid
                        ' AlfaSol then replaces it, and asol_pli_5_eli copies the final value.
                        ' This differs from the precalculated branch.
                        Dim prete As Archivi.Elementi.Opaca
                        If Not opas.ContainsKey(disp.iddb) Then
                            prete = New Archivi.Elementi.Opaca
                            prete.RetrieveFromId(filename, disp.iddb, False, Nothing)
                            opas.Add(disp.iddb, prete)
                        Else
                            prete = opas(disp.iddb)
                        End If
                        If prete.hre = 0 And prete.hce = 0 And prete.hre = 0 And prete.hri = 0 Then prete.initH(prete.Tipo)
                        s = PerMotore(clEN_ISO_DIS_52016_Helper.modelloOpaca(prete, disp.sup - disp.detrai, orario.general.lambda_g, orario.general.Rhoc, disp.orienta, Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INDETERMINATO, disp.verso))

                        s.Beta = disp.beta
                        s.Gamma = fromOrientaToGamma(disp.orienta, vx, vy)
                        s.asol_eli *= asolcostr
                        If prete.UsaAlfaSol AndAlso prete.AlfaSol > 0 AndAlso prete.AlfaSol <= 1 Then s.asol_eli = prete.AlfaSol

                        If disp.sole = PDC.ProgettoPDC.clDispersione.E_TIPO_SOLE.Disperdente Then s.asol_eli = 0
                        s.asol_pli_1_eli = 0
                        s.asol_pli_2_eli = 0
                        s.asol_pli_3_eli = 0
                        s.asol_pli_4_eli = 0
                        s.asol_pli_5_eli = s.asol_eli

                    End If

                ' A window is modelled on its full area with no deduction. Its solar transmittance
                ' is zeroed for dispersing-only exposure, scaled by the same shading factor
                ' otherwise, and copied into asol_pli_5_eli.
                Case String.Equals(disp.tipo, "finestra", StringComparison.CurrentCultureIgnoreCase)

                    If Not finestre.ContainsKey(disp.iddb) Then
                        fin = New Archivi.Elementi.Finestra
                        fin.RetrieveFromId(filename, disp.iddb, Nothing)
                    Else
                        fin = finestre(disp.iddb)
                    End If

                    s = PerMotore(clEN_ISO_DIS_52016_Helper.modelloSerramento(fin, disp.sup, disp.orienta, True))
                    s.Beta = disp.beta
                    s.Gamma = fromOrientaToGamma(disp.orienta, vx, vy)

                    If disp.sole = PDC.ProgettoPDC.clDispersione.E_TIPO_SOLE.Disperdente Then
                        s.gw_eli = 0
                    Else
                        If disp.sole = PDC.ProgettoPDC.clDispersione.E_TIPO_SOLE.Collegato_a_ombra OrElse disp.sole = PDC.ProgettoPDC.clDispersione.E_TIPO_SOLE.Collegato_a_oscuramento Then
                            s.gw_eli *= Choose(disp.sole, 0.66, 0.33)
                        End If

                    End If

                    s.asol_pli_1_eli = 0
                    s.asol_pli_2_eli = 0
                    s.asol_pli_3_eli = 0
                    s.asol_pli_4_eli = 0
                    s.asol_pli_5_eli = s.gw_eli

                    '###################################################################
                    s.Sonda = False
                    s.Codice = ""
                    s.xBari = 0
                    s.yBari = 0
                    s.zBari = 0

                ' Thermal bridges produce no structure here, because they are already summed into
                ' H_tb.
                Case String.Equals(disp.tipo, "ponte termico", StringComparison.CurrentCultureIgnoreCase)
            End Select

            ' Zero-area structures are written to the console and not added. vx and vy hold the
            ' orientation vector from the last fromOrientaToGamma call.
            If s Is Nothing Then Continue For
            If s.Aeli = 0 Then
                Console.Write(s.Name)
            Else
                s.Vx = vx
                s.Vy = vy
                s.Livello = 0

                If s.Aeli > 0 Then orario.structures.Add(s)
            End If
        Next


        ' SCHEDULE

        orario.LastGUIDLocale = guidlocale
        Dim sched As New TERMOLOG.Archivi.DIAGNOSI.clSchedulings
        ' Heating profile: hours where schedH exceeds 1 are on, and hours with schedH of 0 are
        ' later forced to −999 as setback. Keys are 1-based "day-hour". Example: Monday 07:00 with
        ' value 2 sets "1-8" on; value 1 leaves it neither on nor forced.
        Dim schedChiaramate As New TERMOLOG.Archivi.DIAGNOSI.clScheduling(TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)
        schedChiaramate.Crea(locale.TinvSetPoint, locale.TinvSetBack, locale.Test, 999,
                             0, 0, 0, 0, 0, 0, 0, 0)
        Dim hspace As New Dictionary(Of String, Boolean)
        Dim h_setback As New Dictionary(Of String, Double)

        For g = 0 To 6
            For o = 0 To 23
                Dim key As String = (g + 1).ToString & "-" & (o + 1).ToString
                hspace.Add(key, locale.schedH(g)(o) > 1)
                If locale.schedH(g)(o) = 0 Then h_setback.Add(key, 999)
            Next
        Next
        schedChiaramate.ListaCalcolo(0) = New TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo
        schedChiaramate.ListaCalcolo(0).CreaH(locale.TinvSetPoint, locale.TinvSetBack, hspace)

        For Each schep As TERMOLOG.Archivi.DIAGNOSI.clSchedulingPresenza In schedChiaramate.ListaCalcolo(0).Presenze
            Dim keyy As String = schep.Giorno.ToString & "-" & schep.Ora.ToString
            If h_setback.ContainsKey(keyy) Then schep.Valore = -999
        Next

        ' Removing index 1 five times keeps only the first calculation list. This needs at least
        ' six lists after construction.
        For c = 1 To 5
            schedChiaramate.ListaCalcolo.RemoveAt(1)
        Next
        ' The heating season crosses the new year, so it is split into two copies with the same
        ' profile. One runs from the season start to 31 December 2010, the other from 1 January to
        ' the season end.
        schedChiaramate.Dal = New DateTime(2010, Comune.MeseINIZIALE_RISC, Comune.GiornoINIZIALE_RISC)
        schedChiaramate.Al = New DateTime(2010, 12, 31)
        schedChiaramate.GUIDLOCALE = guidlocale
        schedChiaramate.Usato = True

        sched.Add(schedChiaramate)

        schedChiaramate = schedChiaramate.Clone
        schedChiaramate.GUIDLOCALE = guidlocale
        schedChiaramate.Usato = True
        schedChiaramate.Dal = New DateTime(2010, 1, 1)
        schedChiaramate.Al = New DateTime(2010, Comune.MeseFINALE_RISC, Comune.GiornoFINALE_RISC)
        sched.Add(schedChiaramate)

        '' RAFFREDDAMENTO
        schedChiaramate = New TERMOLOG.Archivi.DIAGNOSI.clScheduling(TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)
        ' Cooling profile: hours where schedC exceeds 0 are on, fixed to May through September.
        For c = 1 To 5
            schedChiaramate.ListaCalcolo.RemoveAt(1)
        Next
        hspace = New Dictionary(Of String, Boolean)

        For g = 0 To 6
            For o = 0 To 23
                Dim key As String = (g + 1).ToString & "-" & (o + 1).ToString
                hspace.Add(key, locale.schedC(g)(o) > 0)
            Next
        Next
        schedChiaramate.ListaCalcolo(0) = New TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo
        schedChiaramate.ListaCalcolo(0).CreaC(locale.Test, 999, hspace)
        schedChiaramate.Dal = New DateTime(2010, 5, 1)
        schedChiaramate.Al = New DateTime(2010, 9, 30)
        schedChiaramate.GUIDLOCALE = guidlocale
        schedChiaramate.Usato = True

        sched.Add(schedChiaramate)

        '' VENTILAZIONE
        schedChiaramate = New TERMOLOG.Archivi.DIAGNOSI.clScheduling(TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)
        ' Ventilation: setback flow is half the room volume. The maximum is the room's flow when
        ' ventilation is enabled, and the setback value otherwise. Example: 60 m³ gives 30.
        hspace = New Dictionary(Of String, Boolean)
        For g = 0 To 6
            For o = 0 To 23
                Dim key As String = (g + 1).ToString & "-" & (o + 1).ToString
                hspace.Add(key, locale.schedV(g)(o) > 0)
            Next
        Next
        For c = 1 To 5
            schedChiaramate.ListaCalcolo.RemoveAt(1)
        Next
        Dim portata_minima_setback As Single = locale.V * 0.5
        Dim portata_massima As Single
        If locale.ventilazione Then portata_massima = locale.portata Else portata_massima = portata_minima_setback
        schedChiaramate.ListaCalcolo(0) = New TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo
        schedChiaramate.ListaCalcolo(0).CreaVentilation(portata_massima, portata_minima_setback, hspace)

        schedChiaramate.Dal = New DateTime(2010, 1, 1)
        schedChiaramate.Al = New DateTime(2010, 12, 31)
        schedChiaramate.GUIDLOCALE = guidlocale
        schedChiaramate.Usato = True
        sched.Add(schedChiaramate)

        ' INTERNAL GAIN
        schedChiaramate = New TERMOLOG.Archivi.DIAGNOSI.clScheduling(TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)
        ' Internal gains equal occupancy density times area in the hours where schedP exceeds 0,
        ' and 0 elsewhere.
        hspace = New Dictionary(Of String, Boolean)
        For g = 0 To 6
            For o = 0 To 23
                Dim key As String = (g + 1).ToString & "-" & (o + 1).ToString
                hspace.Add(key, locale.schedP(g)(o) > 0)
            Next
        Next
        schedChiaramate.ListaCalcolo(0) = New TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo
        schedChiaramate.ListaCalcolo(0).CreaInternalGain(locale.persone * locale.S, 0, hspace)
        For c = 1 To 5
            schedChiaramate.ListaCalcolo.RemoveAt(1)
        Next

        schedChiaramate.Dal = New DateTime(2010, 1, 1)
        schedChiaramate.Al = New DateTime(2010, 12, 31)
        schedChiaramate.GUIDLOCALE = guidlocale
        schedChiaramate.Usato = True
        sched.Add(schedChiaramate)

        ' Only the real pass receives scheTot, so the collected schedules are the real-pass ones.
        CostruisciSchedule(orario, sched, ServeW, puntaACS, infinito)

        If Not scheTot Is Nothing Then
            scheTot.AddRange(sched.ToArray)
        End If

        orario.evaluate()
        orario.chiudi()

        ' Both trackers start at the lowest double and keep the largest Max among heating and
        ' cooling statistics.
        Dim heatMax As Double = [Double].MinValue
        Dim coolMin As Double = [Double].MinValue

        Dim physeason As String

        ' Hours from the first output month are skipped until a different month appears. The
        ' marker then becomes −1 and nothing else is skipped. Example: if output starts in month
        ' 12, those leading hours are dropped and later December hours count.
        Dim inizio_ciclo_annuale As Integer = orario.output_t(0).month
        Dim genera As New List(Of PDC.ProgettoPDC.clWizardImpianti_Generatore)

        Dim puntaByCurriculum As PDC.ProgettoPDC.clWizardImpianti_Generatore = Nothing
        Dim puntaByCurriculumCooling As PDC.ProgettoPDC.clWizardImpianti_Generatore = Nothing

        ' A water heat pump serving the room is moved to the front, and other serving generators
        ' follow in project order. When several water heat pumps serve the room, only the last one
        ' found is inserted.
        For Each gen As PDC.ProgettoPDC.clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            puntaByCurriculumCooling = gen
            If Not gen.servoIlLocale(guidlocale) Then Continue For

            If gen.Sistema = PDC.ProgettoPDC.clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAcqua Then
                puntaByCurriculum = gen
            Else
                genera.Add(gen)
            End If
        Next

        If puntaByCurriculum IsNot Nothing Then genera.Insert(0, puntaByCurriculum)

        ' Infinite pass. Per-room monthly arrays are recreated. The project-wide hourly fihnd is
        ' allocated only for the first room, so later rooms add into it. The project month array
        ' is recreated for every room.
        If infinito Then
            locale.qhnd = New Single(11) {}
            locale.qwnd = New Single(11) {}
            locale.qcnd = New Single(11) {}
            locale.mese = New Integer(0 To orario.output_t.Length - 1) {}
            locale.fihnd = New Single(0 To orario.output_t.Length - 1) {}

            If MotoreOrarioT.Count = 0 Then frmMAIN.ilProgetto.fihnd = New Single(0 To orario.output_t.Length - 1) {}
            frmMAIN.ilProgetto.mese = New Integer(0 To orario.output_t.Length - 1) {}
            For ii As Integer = 0 To orario.output_t.Length - 1
                If orario.output_t(ii).month = inizio_ciclo_annuale Then Continue For


                inizio_ciclo_annuale = -1

                ' A positive hourly load adds to heating energy and a negative one to cooling
                ' energy, both divided by 1000. A zero load in an ACS hour adds the hot-water
                ' power instead.
                frmMAIN.ilProgetto.fihnd(ii) += orario.output_t(ii).FiHC_nd
                locale.fihnd(ii) = orario.output_t(ii).FiHC_nd
                If orario.output_t(ii).FiHC_nd > 0 Then
                    ' Q H
                    frmMAIN.ilProgetto.qhnd(orario.output_t(ii).month - 1) += orario.output_t(ii).FiHC_nd / 1000
                    locale.qhnd(orario.output_t(ii).month - 1) += orario.output_t(ii).FiHC_nd / 1000
                ElseIf orario.output_t(ii).FiHC_nd < 0 Then
                    ' Q C
                    frmMAIN.ilProgetto.qcnd(orario.output_t(ii).month - 1) += orario.output_t(ii).FiHC_nd / 1000
                    locale.qcnd(orario.output_t(ii).month - 1) += orario.output_t(ii).FiHC_nd / 1000
                ElseIf orario.schedule(ii).ACS Then
                    ' Q W
                    locale.qwnd(orario.output_t(ii).month - 1) += locale.pACS
                End If

                frmMAIN.ilProgetto.mese(ii) = orario.output_t(ii).month
                locale.mese(ii) = orario.output_t(ii).month
            Next

            ' The peak heating and cooling values and their hour indices are taken from the
            ' monthly statistics.
            For ist As Integer = 0 To orario.Statistiche.Count - 1
                physeason = MonthName(orario.Statistiche(ist).Mese, True)

                If orario.Statistiche(ist).tipo = clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.HEATING Then
                    If (heatMax < orario.Statistiche(ist).Max) Then
                        heatMax = orario.Statistiche(ist).Max
                        maxidH = orario.Statistiche(ist).idMax
                    End If
                End If

                If orario.Statistiche(ist).tipo = clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.COOLING Then
                    If (coolMin < orario.Statistiche(ist).Max) Then
                        coolMin = orario.Statistiche(ist).Max
                        maxidC = orario.Statistiche(ist).idMax
                    End If
                End If

            Next

            ' The near-peak thresholds lie 500 from each peak. Hours in the schedule's first month
            ' are excluded while usoNegativoEstate is False. Example: a heating peak of 3000
            ' counts hours of at least 2500, and 50 of 1000 heating hours gives 5.
            Dim Hmax2 As Single = heatMax - 500
            Dim Hmin2 As Single = -coolMin + 500
            Dim mese2 As Integer = orario.schedule(0).month

            Dim rapp As Single = 0
            For o = 0 To orario.output_t.Length - 1
                If orario.schedule(o).month = mese2 And Not usoNegativoEstate Then Continue For
                If orario.output_t(o).FiHC_nd = 0 Then Continue For

                If orario.output_t(o).FiHC_nd >= 0 Then
                    numperiodoH += 1
                    If orario.output_t(o).FiHC_nd >= Hmax2 Then numperiodoH2 += 1
                Else
                    numperiodoC += 1
                    If orario.output_t(o).FiHC_nd <= Hmin2 Then numperiodoC2 += 1
                End If

            Next
            If numperiodoH > 0 Then rapp = numperiodoH2 / numperiodoH
            rapp *= 100
            locale.percmaxh = rapp
            If numperiodoC > 0 Then rapp = numperiodoC2 / numperiodoC
            rapp *= 100
            locale.percmaxc = rapp

            locale.maxh = heatMax
            locale.maxc = coolMin

            locale.idmaxh = maxidH
            ' The peak dates come from the climate row at each peak's index.
            locale.datamaxh = orario.climate(maxidH).Data.ToString("dd/MM HH:mm")
            locale.idmaxc = maxidC
            locale.datamaxc = orario.climate(maxidC).Data.ToString("dd/MM HH:mm")

            ' Hourly deliverable power for the next pass. ACS hours stay at 0. Heating sums, over
            ' heating generators, the lesser of the room's installed power and the curve output
            ' times the room's power share. Example: 8 kW at this outdoor and fluid temperature
            ' times a 0.25 share gives 2000, capped by the installed power. Cooling sums the
            ' lesser of installed and available power.
            ReDim potenzaH(0 To orario.output_t.Length - 1)
            ReDim potenzaC(0 To orario.output_t.Length - 1)
            For o = 0 To orario.output_t.Length - 1
                If orario.schedule(o).ACS Then Continue For

                Dim overH As Single = orario.output_t(o).FiHC_nd
                Dim pInst As Single
                If overH > 0 Then
                    For pp As Integer = 0 To genera.Count - 1
                        puntaByCurriculum = genera(pp)
                        If Not puntaByCurriculum.ServeH Then Continue For

                        ' serve il riscaldamento e permette carichi fuori curva. Attendersi buoni livelli di comfort a patto che il produttore lo richieda.
                        ' il carico deve essere commisurato alla potenza al contrario

                        If Not puntaByCurriculum.Carico.ContainsKey(guidlocale) Then puntaByCurriculum.Carico.Add(guidlocale, 0)
                        ' Carico keeps the largest heating load seen for this room.
                        puntaByCurriculum.Carico(guidlocale) = Math.Max(overH, puntaByCurriculum.Carico(guidlocale))

                        Dim temperatutaFluidico As Single = puntaByCurriculum.getTemperaturaFluido()
                        Dim pAnt As Single = 1000 * puntaByCurriculum.calcolaPotenzaH(orario.climate(o).tetae_air, temperatutaFluidico)

                        pInst = Math.Min(puntaByCurriculum.potInstH(guidlocale), pAnt * puntaByCurriculum.potDispH2(guidlocale))
                        potenzaH(o) += pInst

                    Next

                ElseIf overH < 0 Then
                    overH = Math.Abs(overH)

                    For pp As Integer = 0 To genera.Count - 1
                        puntaByCurriculum = genera(pp)
                        If puntaByCurriculum.ServeC Then
                            ' serve il riscaldamento e permette carichi fuori curva. Attendersi buoni livelli di comfort a patto che il produttore lo richieda.
                            ' il carico deve essere commisurato alla potenza al contrario

                            If Not puntaByCurriculum.CaricoC.ContainsKey(guidlocale) Then puntaByCurriculum.CaricoC.Add(guidlocale, 0)
                            puntaByCurriculum.CaricoC(guidlocale) = Math.Max(overH, puntaByCurriculum.CaricoC(guidlocale))

                            pInst = Math.Min(puntaByCurriculum.potInstC(guidlocale), puntaByCurriculum.potDispC(guidlocale))
                            potenzaC(o) += pInst
                        End If
                    Next
                End If
            Next

        Else
            ' Real pass: each hour's load is met by the generators in order, and consumption is
            ' accumulated.
            Dim overH As Single
            Dim pCalcolata As Single
            Dim pInst As Single
            Dim Auu As Single

            Dim rapid As Single

            Dim potenza_temporanea As New Dictionary(Of String, Single)
            Dim potenza_temporanea_c As New Dictionary(Of String, Single)

            ' COPmedio and EERmedio hold averages from earlier rooms. Multiplying by the stored
            ' counts turns them back into sums before this room's values are added.
            For Each g As PDC.ProgettoPDC.clWizardImpianti_Generatore In genera
                If contaCOP.ContainsKey(g.GUID) Then g.COPmedio *= contaCOP(g.GUID)
                If contaEER.ContainsKey(g.GUID) Then g.EERmedio *= contaEER(g.GUID)
            Next

            For o = 0 To orario.output_t.Length - 1
                If orario.output_t(o).month = inizio_ciclo_annuale Then Continue For
                inizio_ciclo_annuale = -1

                overH = orario.output_t(o).FiHC_nd
                physeason = CStr(orario.output_t(o).month - 1)

                ' Cascade: each heating generator takes up to its deliverable power and passes the
                ' rest to the next, stopping once the load is covered. Example: 3000 against 2000
                ' and 1500 gives 2 kW then 1 kW. Load left after the last generator is not
                ' counted.
                If overH > 0 Then
                    numperiodoH += 1

                    Dim containedgenerator As Boolean = False

                    For pp As Integer = 0 To genera.Count - 1
                        puntaByCurriculum = genera(pp)
                        If Not puntaByCurriculum.ServeH Then Continue For

                        Dim temperatutaFluidico As Single = puntaByCurriculum.getTemperaturaFluido()
                        pCalcolata = 1000 * puntaByCurriculum.calcolaPotenzaH(orario.climate(o).tetae_air, temperatutaFluidico)
                        pInst = Math.Min(puntaByCurriculum.potInstH(guidlocale), pCalcolata * puntaByCurriculum.potDispH2(guidlocale))
                        Auu = overH - pInst
                        If Auu <= 0 Then
                            rapid = overH
                            containedgenerator = True
                        Else
                            rapid = pInst
                            overH = Auu
                        End If
                        rapid /= 1000

                        ' carica generatore  usodelgeneratore consumo
                        Dim COP As Single = puntaByCurriculum.CalcolaCOP(orario.climate(o).tetae_air, temperatutaFluidico)
                        ' Consumption is the energy divided by terminal efficiency × distribution
                        ' efficiency × COP × PCI. Example: 2 kW at 0.95 × 0.9 × 3 × 1 ≈ 0.78. The
                        ' old-fuel equivalent divides the same energy by 0.7695 × the old PCI.
                        Dim potenzaAssorbita_kWh As Single = rapid / (puntaByCurriculum.RendimentoTerminali * puntaByCurriculum.RendimentoDistribuzione * COP * puntaByCurriculum.PCI)
                        puntaByCurriculum.Consumo += potenzaAssorbita_kWh
                        ' carica tariffa generatore (da tradurre in litri l/h)
                        potenzaAssorbita_kWh = 0.7695 * puntaByCurriculum.PCIVecchioCombustibile
                        puntaByCurriculum.ConsumoVirtuale += rapid / potenzaAssorbita_kWh
                        'carica media sul periodo
                        puntaByCurriculum.COPmedio += COP

                        ' Hours counted per generator here set the divisor for the COP average.
                        If Not potenza_temporanea.ContainsKey(puntaByCurriculum.GUID) Then potenza_temporanea.Add(puntaByCurriculum.GUID, 0)
                        potenza_temporanea(puntaByCurriculum.GUID) += 1

                        If containedgenerator Then Exit For
                    Next
                ElseIf overH < 0 Then
                    numperiodoC += 1
                    overH = Math.Abs(overH)

                    Dim containedgenerator As Boolean = False

                    ' The cooling cascade caps each generator at the lesser of installed and
                    ' available power. EER depends on the load taken that hour.
                    For pp As Integer = 0 To genera.Count - 1
                        puntaByCurriculum = genera(pp)
                        If Not puntaByCurriculum.ServeC Then Continue For

                        pInst = Math.Min(puntaByCurriculum.potInstC(guidlocale), puntaByCurriculum.potDispC(guidlocale))
                        Auu = overH - pInst
                        If Auu <= 0 Then
                            rapid = overH
                            containedgenerator = True
                        Else
                            rapid = pInst
                            overH = Auu
                        End If
                        rapid /= 1000
                        ' carica generatore  usodelgeneratore consumo
                        Dim EER As Single = puntaByCurriculum.calcolaEER(rapid)
                        puntaByCurriculum.Consumo += rapid / (puntaByCurriculum.RendimentoTerminali * puntaByCurriculum.RendimentoDistribuzione * EER * puntaByCurriculum.PCI)
                        'carica media sul periodo
                        puntaByCurriculum.EERmedio += EER


                        If Not potenza_temporanea_c.ContainsKey(puntaByCurriculum.GUID) Then potenza_temporanea_c.Add(puntaByCurriculum.GUID, 0)
                        potenza_temporanea_c(puntaByCurriculum.GUID) += 1

                        If containedgenerator Then Exit For

                    Next

                ElseIf orario.schedule(o).ACS And Not generatore Is Nothing Then
                    ' A hot-water hour takes the room's area share of pACS. Example: 20 of 100 m²
                    ' with 1524.5 gives 304.9, about 0.305 kW. COP is evaluated at a fixed 55
                    ' fluid temperature, and the old-fuel equivalent divides by the old PCI alone.
                    Auu = locale.pACS * locale.S / StotACS
                    Auu /= 1000
                    Dim COP As Single = generatore.CalcolaCOP(orario.climate(o).tetae_air, 55)
                    Dim potenzaAssorbita_kWh As Single = Auu / (COP * generatore.PCI)

                    generatore.Consumo += potenzaAssorbita_kWh
                    ' carica tariffa generatore (da tradurre in litri l/h)
                    potenzaAssorbita_kWh = generatore.PCIVecchioCombustibile
                    generatore.ConsumoVirtuale += Auu / potenzaAssorbita_kWh
                    'carica media sul periodo
                    generatore.COPmedio += COP

                    If Not potenza_temporanea.ContainsKey(generatore.GUID) Then potenza_temporanea.Add(generatore.GUID, 0)
                    potenza_temporanea(generatore.GUID) += 1
                End If

                ' The month arrays are rewritten in this pass as well.
                frmMAIN.ilProgetto.mese(o) = orario.output_t(o).month
                locale.mese(o) = orario.output_t(o).month
            Next

            ' This room's hour counts are added to contaCOP/contaEER, and the sums are divided
            ' back into running averages.
            For iGEN As Integer = 0 To genera.Count - 1
                Dim gid As String = genera(iGEN).GUID
                If potenza_temporanea.ContainsKey(gid) Then
                    If Not contaCOP.ContainsKey(gid) Then contaCOP.Add(gid, 0)
                    contaCOP(gid) += potenza_temporanea(gid)
                End If
                If potenza_temporanea_c.ContainsKey(gid) Then
                    If Not contaEER.ContainsKey(gid) Then contaEER.Add(gid, 0)
                    contaEER(gid) += potenza_temporanea_c(gid)
                End If
                If genera(iGEN).COPmedio > 0 AndAlso contaCOP.ContainsKey(gid) Then
                    genera(iGEN).COPmedio /= contaCOP(gid)
                End If
                If genera(iGEN).EERmedio > 0 AndAlso contaEER.ContainsKey(gid) Then
                    genera(iGEN).EERmedio /= contaEER(gid)
                End If
            Next

            ' Overheating hours are divided by the cooling-hour count and underheating hours by
            ' the heating-hour count, then added to the room's totals.
            For st As Integer = 0 To orario.StatisticheUnderOverHeating.Count - 1
                physeason = MonthName(orario.StatisticheUnderOverHeating(st).Mese, True)

                If numperiodoC > 0 Then locale.oreoverh += orario.StatisticheUnderOverHeating(st).hourOverH / numperiodoC

                If numperiodoH > 0 Then locale.oreunderh += orario.StatisticheUnderOverHeating(st).hourUnderH / numperiodoH
            Next

            ' This runs after the last room's second pass and adds every generator's
            ' running totals to the project sums once.
            If MotoreOrarioT.Count = frmMAIN.ilProgetto.locali.Count Then CalcolaGeneratoriCarbonCompensation()
        End If


        ' Adding the engine last keeps MotoreOrarioT.Count equal to the number of rooms finished
        ' before this one throughout both passes.
        If infinito Then MotoreOrarioT.Add(orario)
    End Sub

    ''' <summary>
    ''' Turns each generator's accumulated consumption into CO2, old-fuel CO2 and trees. Trees are
    ''' fuel plus auxiliary CO2 divided by the factor for the chosen tree type. Results are added
    ''' into the project totals with +=, so this must run once per calculation. Example: consumption
    ''' 1000 × 0.46 × 1 gives 460, and with 40 auxiliary and type 0 that is 500 / 20 = 25.
    ''' </summary>
    Private Sub CalcolaGeneratoriCarbonCompensation()
        On Error Resume Next

        Dim dpiante As Single
        Select Case frmMAIN.ilProgetto.Albero
            Case 0
                dpiante = 20

            Case 1
                dpiante = 85
            Case 2
                dpiante = 140

            Case 3
                dpiante = 155
            Case 4
                dpiante = 190
            Case Else
                dpiante = 20
        End Select

        For Each generatore As PDC.ProgettoPDC.clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori

            generatore.CO2Combustibile = generatore.Consumo * generatore.fattoreco2Combustibile * generatore.PCI
            generatore.CO2CombustibileVirtuale = generatore.ConsumoVirtuale * generatore.fattoreco2CombustibileVirtuale * generatore.PCIVecchioCombustibile
            generatore.Alberi = (generatore.CO2Combustibile + generatore.Co2EnergiaElettricaAux) / dpiante
            frmMAIN.ilProgetto.Consumo_Alberi += generatore.Alberi

            frmMAIN.ilProgetto.Consumo_Co2Comb += generatore.CO2Combustibile
            ' Fuel CO2 is bucketed by lowercase fuel name. Electricity's CO2 and consumption go
            ' into the same electric totals that also receive auxiliary values.
            Select Case generatore.Combustibile.ToLower
                Case "metano"
                    frmMAIN.ilProgetto.Consumo_Co2Comb_gas += generatore.CO2Combustibile
                Case "gpl"
                    frmMAIN.ilProgetto.Consumo_Co2Comb_gpl += generatore.CO2Combustibile
                Case "gasolio"
                    frmMAIN.ilProgetto.Consumo_Co2Comb_gasoli += generatore.CO2Combustibile
                Case "biomassa"
                    frmMAIN.ilProgetto.Consumo_Co2Comb_bio += generatore.CO2Combustibile
                Case "energia elettrica"
                    frmMAIN.ilProgetto.Consumo_Co2Enel += generatore.CO2Combustibile
            End Select

            frmMAIN.ilProgetto.Consumo_Co2Enel += generatore.Co2EnergiaElettricaAux
            frmMAIN.ilProgetto.Consumo_EnEl += generatore.EnergiaElettricaAux
            Select Case generatore.Combustibile.ToLower
                Case "metano"
                    frmMAIN.ilProgetto.Consumo_Metano += generatore.Consumo
                Case "gpl"
                    frmMAIN.ilProgetto.Consumo_GPL += generatore.Consumo
                Case "gasolio"
                    frmMAIN.ilProgetto.Consumo_Gasolio += generatore.Consumo
                Case "biomassa"
                    frmMAIN.ilProgetto.Consumo_Biomassa += generatore.Consumo
                Case "energia elettrica"
                    frmMAIN.ilProgetto.Consumo_EnEl += generatore.Consumo
            End Select

            frmMAIN.ilProgetto.Consumo_MetanoVirtuale += generatore.ConsumoVirtuale
            frmMAIN.ilProgetto.Consumo_Co2Comb_gasVirtuale += generatore.CO2CombustibileVirtuale

            ' Costs are consumption times the unit costs, which calcolaGeneratori defaulted to 0.2
            ' and 0.89 when zero.
            frmMAIN.ilProgetto.costocombustibile += generatore.Consumo * frmMAIN.ilProgetto.costocombustibileUnitario
            frmMAIN.ilProgetto.costocombustibileVirtuale += generatore.ConsumoVirtuale * frmMAIN.ilProgetto.costocombustibileVirtualeUnitario
            frmMAIN.ilProgetto.CostoIntervento += generatore.CostoIntervento
        Next
    End Sub

    ''' <summary>
    ''' Prepares every generator before the hourly passes. Project costs are reset. Each generator
    ''' gets its fuel name, performance tables, nominal COP, EER and cooling power from its archive
    ''' record. It then gets fuel constants, efficiencies, and per-room installed and available
    ''' power. The per-room dictionaries are filled with Add, and errors are skipped line by line.
    ''' </summary>
    Private Sub calcolaGeneratori()
        On Error Resume Next
        frmMAIN.ilProgetto.costocombustibile = 0
        frmMAIN.ilProgetto.costocombustibileVirtuale = 0
        frmMAIN.ilProgetto.CostoIntervento = 0

        If frmMAIN.ilProgetto.costocombustibileUnitario = 0 Then frmMAIN.ilProgetto.costocombustibileUnitario = 0.2
        If frmMAIN.ilProgetto.costocombustibileVirtualeUnitario = 0 Then frmMAIN.ilProgetto.costocombustibileVirtualeUnitario = 0.89
        Dim gen As Archivi.Elementi.Generatore

        For Each generatore As PDC.ProgettoPDC.clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            gen = New Archivi.Elementi.Generatore
            gen.RetrieveFromId(Strumenti.Programma.Nome_db, generatore.idArchivio)
            Select Case gen.Combustibile
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.energia_elettrica
                    generatore.Combustibile = "Energia elettrica"
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.metano
                    generatore.Combustibile = "Metano"
                Case Else
                    ' Other fuel names come from the enum name with underscores turned into
                    ' spaces. They must match the lowercase strings tested later and in
                    ' CalcolaGeneratoriCarbonCompensation.
                    generatore.Combustibile = gen.Combustibile.ToString.Replace("_", " ")

            End Select

            Dim PompaDiCalore As New TERMOLOG.Archivi.clPompaDiCalore("", "", TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
            PompaDiCalore.FromXMLNew(gen.PompaCalore)
            generatore.CopGue = New Double(PompaDiCalore.TFredda.Count, PompaDiCalore.TCalda.Count) {}
            generatore.PTU = New Double(PompaDiCalore.TFredda.Count, PompaDiCalore.TCalda.Count) {}
            generatore.TFredda = PompaDiCalore.TFredda
            generatore.TCalda = PompaDiCalore.TCalda
            generatore.CopGue = PompaDiCalore.CopGue
            generatore.PTU = PompaDiCalore.PUtile
            generatore.COPsingolo = PompaDiCalore.CopGueNominale
            generatore.EERsingolo = PompaDiCalore.RAFF_EER(0)
            For ieer As Integer = 0 To 3
                generatore.RAFF_EER(ieer) = PompaDiCalore.RAFF_EER(ieer)
            Next
            generatore.PotenzaFreddo = PompaDiCalore.RAFF_PotNom

        Next

        Dim totV As Single = frmMAIN.ilProgetto.locali.Vtot
        Dim totS As Single = frmMAIN.ilProgetto.locali.Stot

        For Each generatore As PDC.ProgettoPDC.clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            ' Old-fuel constants are set only for types 0 to 2. Other types leave the generator's
            ' values as they were.
            Select Case frmMAIN.ilProgetto.tipologiaCombustibile
                Case 0 ' metano
                    generatore.PCIVecchioCombustibile = 9.45 'kWh/m3
                    generatore.fattoreco2CombustibileVirtuale = 0.21 'kgCO2/kWh
                Case 1 ' gpl
                    generatore.PCIVecchioCombustibile = 12.806
                    generatore.fattoreco2CombustibileVirtuale = 0.24 'kgCO2/kWh
                Case 2 ' gasolio
                    generatore.PCIVecchioCombustibile = 11.86
                    generatore.fattoreco2CombustibileVirtuale = 0.28 'kgCO2/kWh
            End Select

            ' Overall efficiency is terminals × 0.9 × nominal COP. Example: 0.95 × 0.9 × 3.5 ≈
            ' 2.99.
            generatore.RendimentoTerminali = generatore.rendimentoEmissione
            generatore.RendimentoDistribuzione = 0.9
            generatore.RendimentoGenerazione = generatore.COPsingolo
            generatore.RendimentoGenerazioneFreddo = generatore.EERsingolo
            generatore.wpompe = 0
            generatore.waux = 0
            generatore.RendimentoComplessivo = generatore.RendimentoTerminali *
                generatore.RendimentoDistribuzione * generatore.RendimentoGenerazione

            Select Case generatore.Combustibile.ToLower
                Case "metano"
                    generatore.PCI = 9.45
                    generatore.fattoreco2Combustibile = 0.1969
                Case "gpl"
                    generatore.PCI = 24.44
                    generatore.fattoreco2Combustibile = 0.2284 'per autotrazione          kgCO2/kWh
                Case "gasolio"

                    generatore.PCI = 11.86
                    generatore.fattoreco2Combustibile = 0.2642 'per autotrazione          kgCO2/kWh
                Case "biomassa"
                    generatore.PCI = 11.86
                    generatore.fattoreco2Combustibile = 0.0412 'per autotrazione          kgCO2/kWh
                Case "energia elettrica"
                    generatore.PCI = 1
                    generatore.fattoreco2Combustibile = 0.46 'per autotrazione          kgCO2/kWh
                Case Else
            End Select

            totV = 0
            For Each locale As PDC.ProgettoPDC.clLocale In frmMAIN.ilProgetto.locali
                If generatore.servoIlLocale(locale.guid) Then
                    totV += locale.V
                End If
            Next
            ' For each served room: air heat pumps use the room's direct power for this generator
            ' name, and others use the room's total installed power. Hot water uses the room's
            ' share of the area of all project rooms, not only the rooms served.
            For Each locale As PDC.ProgettoPDC.clLocale In frmMAIN.ilProgetto.locali
                If generatore.servoIlLocale(locale.guid) Then
                    generatore.sservita += locale.S
                    ' Potenza
                    '-------------
                    If generatore.ServeH Then
                        If generatore.Sistema = PDC.ProgettoPDC.clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAria Then
                            generatore.potInstH.Add(locale.guid, locale.potenzaDirettaInstallata(generatore.Nome))
                        Else
                            generatore.potInstH.Add(locale.guid, locale.potenzaInstallata())
                        End If
                        generatore.potDispH.Add(locale.guid, generatore.potInstH(locale.guid))
                        generatore.poth += generatore.potInstH(locale.guid)
                        locale.poth += generatore.potInstH(locale.guid)
                    End If

                    If generatore.ServeW Then
                        generatore.potInstW.Add(locale.guid, locale.S / totS)
                        generatore.potw += generatore.potInstW(locale.guid)
                        locale.potw += generatore.potInstW(locale.guid)

                        generatore.potDispW.Add(locale.guid, generatore.potInstW(locale.guid))
                    End If
                    If generatore.ServeC Then 'RAFFRESCAMENTO
                        If generatore.Sistema = PDC.ProgettoPDC.clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAria Then
                            generatore.potInstC.Add(locale.guid, locale.potenzaDirettaInstallata(generatore.Nome))
                        Else
                            generatore.potInstC.Add(locale.guid, locale.potenzaInstallata())
                        End If
                        generatore.potc += generatore.potInstC(locale.guid)
                        locale.potc += generatore.potInstC(locale.guid)
                        generatore.potDispC.Add(locale.guid, generatore.potInstC(locale.guid))
                    End If

                End If
            Next
            ' Each room's power is divided by the generator total, kept as a share in potDispH2,
            ' then scaled to 1000 × nominal power. Example: 2600 of 10400 gives 0.25, and 0.25 ×
            ' 8000 = 2000. Cooling scales by the cooling power.
            For Each locale As PDC.ProgettoPDC.clLocale In frmMAIN.ilProgetto.locali
                If generatore.poth > 0 Then
                    If generatore.potDispH.ContainsKey(locale.guid) Then
                        generatore.potDispH(locale.guid) /= generatore.poth
                        generatore.potDispH2.Add(locale.guid, generatore.potDispH(locale.guid))
                        generatore.potDispH(locale.guid) *= 1000 * generatore.Potenza
                    End If
                End If
                If generatore.potw > 0 Then
                    If generatore.potDispW.ContainsKey(locale.guid) Then
                        generatore.potDispW(locale.guid) /= generatore.potw
                        generatore.potDispW(locale.guid) *= 1000 * generatore.Potenza
                    End If
                End If
                If generatore.potc > 0 Then
                    If generatore.potDispC.ContainsKey(locale.guid) Then
                        generatore.potDispC(locale.guid) /= generatore.potc
                        generatore.potDispC(locale.guid) *= 1000 * generatore.PotenzaFreddo
                    End If
                End If
            Next
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Maps a compass label to an azimuth with south 0, west 90, east −90 and north 180. It also
    ''' writes a direction vector using 0.707 on the diagonals. Unknown labels fall back to south.
    ''' </summary>
    Private Function fromOrientaToGamma(ByVal orienta As String, ByRef vx As Double, ByRef vy As Double) As Double
        Select Case orienta
            Case "N"
                fromOrientaToGamma = 180
                vx = 0
                vy = -1

            Case "NE"
                fromOrientaToGamma = -135
                vx = -0.707
                vy = -0.707

            Case "NW"
                fromOrientaToGamma = 135
                vx = -0.707
                vy = 0.707
            Case "E"
                fromOrientaToGamma = -90
                vx = -1
                vy = 0
            Case "W"
                fromOrientaToGamma = 90
                vx = 1
                vy = 0
            Case "S"
                fromOrientaToGamma = 0
                vx = 0
                vy = 1
            Case "SE"
                fromOrientaToGamma = -45
                vx = 0.707
                vy = -0.707
            Case "SW"
                fromOrientaToGamma = 45
                vx = 0.707
                vy = 0.707


            Case Else
                fromOrientaToGamma = 0
                vx = 0
                vy = 1
        End Select
    End Function

    ''' <summary>
    ''' Selects the clicked tab, recolours the tabs, and sets the result index from whichever Tag is
    ''' True. Mostra then reloads the results for that generator.
    ''' </summary>
    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTabPDC1.Click, btnTabPDC2.Click, btnTabPDC3.Click, btnTabPDC4.Click, btnTabPDC5.Click
        On Error Resume Next
        btnTabPDC1.Tag = False
        btnTabPDC2.Tag = False
        btnTabPDC3.Tag = False
        btnTabPDC4.Tag = False
        btnTabPDC5.Tag = False
        sender.Tag = True
        sistemaColoriBottoniTab()

        If btnTabPDC1.Tag Then CtrRisultati_PDC1.indice = 0
        If btnTabPDC2.Tag Then CtrRisultati_PDC1.indice = 1
        If btnTabPDC3.Tag Then CtrRisultati_PDC1.indice = 2
        If btnTabPDC4.Tag Then CtrRisultati_PDC1.indice = 3
        If btnTabPDC5.Tag Then CtrRisultati_PDC1.indice = 4

        Mostra()
    End Sub

    ''' <summary>
    ''' Hover only affects unselected tabs: they turn light grey and show their underline.
    ''' </summary>
    Private Sub btnTabTerminali_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTabPDC1.MouseEnter, btnTabPDC2.MouseEnter, btnTabPDC3.MouseEnter, btnTabPDC4.MouseEnter, btnTabPDC5.MouseEnter
        On Error Resume Next
        If sender.tag Then Exit Sub

        sender.BackColor = Color.FromArgb(238, 238, 238)
        Select Case True
            Case sender Is btnTabPDC1
                panelTabPDC1.Visible = True
            Case sender Is btnTabPDC2
                panelTabPDC2.Visible = True
            Case sender Is btnTabPDC3
                panelTabPDC3.Visible = True
            Case sender Is btnTabPDC4
                panelTabPDC4.Visible = True
            Case sender Is btnTabPDC5
                panelTabPDC5.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Leaving an unselected tab restores silver and hides its underline.
    ''' </summary>
    Private Sub btnTabTerminali_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTabPDC1.MouseLeave, btnTabPDC2.MouseLeave, btnTabPDC3.MouseLeave, btnTabPDC4.MouseLeave, btnTabPDC5.MouseLeave
        On Error Resume Next
        If sender.tag Then Exit Sub

        sender.BackColor = Color.Silver
        Select Case True
            Case sender Is btnTabPDC1
                panelTabPDC1.Visible = False
            Case sender Is btnTabPDC2
                panelTabPDC2.Visible = False
            Case sender Is btnTabPDC3
                panelTabPDC3.Visible = False
            Case sender Is btnTabPDC4
                panelTabPDC4.Visible = False
            Case sender Is btnTabPDC5
                panelTabPDC5.Visible = False
        End Select
    End Sub
    ''' <summary>
    ''' Padding is 250 on screens wider than 1600 and 100 otherwise. The calculation panel also gets
    ''' 50 at the top.
    ''' </summary>
    Private Sub ctrCalcolo_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next

        Dim spazio As Integer = 250
        If My.Computer.Screen.WorkingArea.Width > 1600 Then
            spazio = 250
        Else
            spazio = 100
        End If
        PanelMain.Padding = New Padding(spazio, 0, spazio, 0)
        PanelCalcolo.Padding = New Padding(spazio, 50, spazio, 0)
    End Sub

    ''' <summary>
    ''' The Gaia child's request is forwarded with its sender converted to a string, so listeners
    ''' receive that text as the sender.
    ''' </summary>
    Private Sub CtrRisultati_Gaia1_GoToTab(sender As Object, e As EventArgs) Handles CtrRisultati_Gaia1.GoToTab
        RaiseEvent GoToTab(sender.ToString, e)
    End Sub

End Class
