Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.CanneFumarie
Imports TERMOLOG.Strumenti
Imports rensatra
Imports TXTextControl
Imports TERMOLOG.ArchiviUI
Imports Syncfusion.Grid.Windows
Imports Newtonsoft.Json

Imports System.Math

Namespace TERMOLOG.CanneFumarie
Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Returns Nothing when one of the input checks fails, because those branches only show a
    ''' message and the function then ends without a Return. Returns the still empty list when the
    ''' parallel air channel leaves no free area. Otherwise returns twelve snapshots, two per case
    ''' in case order, with the flue-pipe calculator's at even indices and the chimney calculator's
    ''' at odd ones.
    ''' </summary>
    Private Function calcolaCamino() As List(Of cl_calcola_risultati)
        ' Any statement that raises an error is skipped and execution resumes at the next one. A
        ' missing dictionary key, an index into an empty segment list or a missing generator
        ' therefore does not stop the method. The affected field keeps the value it already had,
        ' and every later step runs on that value.
        On Error Resume Next
        Dim clsCalcoloNG_TarMax_PresMax As cl_calcola = New cl_calcola
        ' Holds the connecting flue pipe (CanaleFumo) model in every case. The chimney calculator
        ' reads its results rom and wm and, in the parallel layout, its ro2 and w2, so within each
        ' case this one has to be computed before the chimney.
        Dim clsCalcoloNG_TarMin_PresMax As cl_calcola = New cl_calcola
        ' Holds the chimney (CaminoFumo) model. Each case starts it from an outlet temperature
        ' produced by the flue-pipe calculator, not from the generator temperature.
        Dim clsCalcoloNG_TarMin_PresMin As cl_calcola = New cl_calcola
        Dim clsCalcoloNG_FUMI As cl_calcola = New cl_calcola
        ' Configured only when the chimney is not of the parallel-pipe type and adduction is
        ' Canale_da_fumo_con_paratia_REI_120. Every PB call on it sits inside a non-parallel
        ' branch under that same adduction test, so it is never used before being set up.
        Dim clsCalcoloNG_FUMI_SUFFOCATA As cl_calcola = New cl_calcola
        Dim jsonFileContent As String
        ' Keyed by the fuel names used in the Select Case below. When the file is absent the
        ' dictionary stays empty and each Item lookup raises KeyNotFoundException. On Error Resume
        ' Next then skips the assignment, so combustibile keeps its constructed value.
        Dim combustibili As Dictionary(Of String, cl_Combustibile) = New Dictionary(Of String, cl_Combustibile)
        ' The only path that returns this list while it is still empty is the check on the
        ' parallel air channel's free area. Every run that completes appends exactly twelve
        ' entries before returning it.
        Dim listaRisultati As List(Of cl_calcola_risultati) = New List(Of cl_calcola_risultati)
        ' The whole JSON file is read into one string, and Json.NET turns it into a Dictionary(Of
        ' String, cl_Combustibile), using the type of the empty dictionary as the target type.
        If IO.File.Exists(FileCombustibili) Then
            Dim jsonReader As IO.StreamReader = New IO.StreamReader(FileCombustibili())
            jsonFileContent = jsonReader.ReadToEnd()
            ' DeserializeObject with a Type argument returns Object. The assignment relies on VB's
            ' implicit conversion back to the dictionary type, and it replaces the empty instance
            ' created above.
            combustibili = JsonConvert.DeserializeObject(jsonFileContent, combustibili.GetType())
            jsonReader.Close()
        End If
        ' The condensation flag and fuel enum go to the flue-pipe, chimney and FUMI calculators
        ' only. Every generator value in this method is read from Generatori(0), so any further
        ' generators of the project play no part here.
        clsCalcoloNG_TarMin_PresMax.condensazione = ilProgettoCanna.Generatori(0).Condensazione
        clsCalcoloNG_TarMin_PresMin.condensazione = ilProgettoCanna.Generatori(0).Condensazione
        clsCalcoloNG_FUMI.condensazione = ilProgettoCanna.Generatori(0).Condensazione
        clsCalcoloNG_TarMin_PresMax.nomeCombustibile = ilProgettoCanna.Generatori(0).Combustibile
        clsCalcoloNG_TarMin_PresMin.nomeCombustibile = ilProgettoCanna.Generatori(0).Combustibile
        clsCalcoloNG_FUMI.nomeCombustibile = ilProgettoCanna.Generatori(0).Combustibile
        ' The enum is read back from the flue-pipe calculator and mapped to a dictionary key. The
        ' key names do not follow the enum names: GASOLIO reads "cherosene", METANO reads
        ' "gas_naturale_L" and OLIO_1_S reads "RFO_1". Renaming a key in the JSON file therefore
        ' needs the matching change here. An enum value without a Case leaves combustibile
        ' unchanged on all three calculators.
        Select Case clsCalcoloNG_TarMin_PresMax.nomeCombustibile
            Case cl_calcola.E_COMBUSTIBILE.CARBONE_ANTRACITE
                clsCalcoloNG_TarMin_PresMax.combustibile = combustibili.Item("antracite")
                clsCalcoloNG_TarMin_PresMin.combustibile = combustibili.Item("antracite")
                clsCalcoloNG_FUMI.combustibile = combustibili.Item("antracite")
            Case cl_calcola.E_COMBUSTIBILE.CARBONE_COKE
                clsCalcoloNG_TarMin_PresMax.combustibile = combustibili.Item("coke")
                clsCalcoloNG_TarMin_PresMin.combustibile = combustibili.Item("coke")
                clsCalcoloNG_FUMI.combustibile = combustibili.Item("coke")
            Case cl_calcola.E_COMBUSTIBILE.GASOLIO
                clsCalcoloNG_TarMin_PresMax.combustibile = combustibili.Item("cherosene")
                clsCalcoloNG_TarMin_PresMin.combustibile = combustibili.Item("cherosene")
                clsCalcoloNG_FUMI.combustibile = combustibili.Item("cherosene")
            Case cl_calcola.E_COMBUSTIBILE.GPL
                clsCalcoloNG_TarMin_PresMax.combustibile = combustibili.Item("gas_liquido")
                clsCalcoloNG_TarMin_PresMin.combustibile = combustibili.Item("gas_liquido")
                clsCalcoloNG_FUMI.combustibile = combustibili.Item("gas_liquido")
            Case cl_calcola.E_COMBUSTIBILE.LEGNA_30
                clsCalcoloNG_TarMin_PresMax.combustibile = combustibili.Item("legno_30")
                clsCalcoloNG_TarMin_PresMin.combustibile = combustibili.Item("legno_30")
                clsCalcoloNG_FUMI.combustibile = combustibili.Item("legno_30")
            Case cl_calcola.E_COMBUSTIBILE.LEGNA_50
                clsCalcoloNG_TarMin_PresMax.combustibile = combustibili.Item("legno_50")
                clsCalcoloNG_TarMin_PresMin.combustibile = combustibili.Item("legno_50")
                clsCalcoloNG_FUMI.combustibile = combustibili.Item("legno_50")
            Case cl_calcola.E_COMBUSTIBILE.METANO
                clsCalcoloNG_TarMin_PresMax.combustibile = combustibili.Item("gas_naturale_L")
                clsCalcoloNG_TarMin_PresMin.combustibile = combustibili.Item("gas_naturale_L")
                clsCalcoloNG_FUMI.combustibile = combustibili.Item("gas_naturale_L")
            Case cl_calcola.E_COMBUSTIBILE.OLIO_1_S
                clsCalcoloNG_TarMin_PresMax.combustibile = combustibili.Item("RFO_1")
                clsCalcoloNG_TarMin_PresMin.combustibile = combustibili.Item("RFO_1")
                clsCalcoloNG_FUMI.combustibile = combustibili.Item("RFO_1")
            Case cl_calcola.E_COMBUSTIBILE.OLIO_2_S
                clsCalcoloNG_TarMin_PresMax.combustibile = combustibili.Item("RFO_2")
                clsCalcoloNG_TarMin_PresMin.combustibile = combustibili.Item("RFO_2")
                clsCalcoloNG_FUMI.combustibile = combustibili.Item("RFO_2")
            Case cl_calcola.E_COMBUSTIBILE.OLIO_4_S
                clsCalcoloNG_TarMin_PresMax.combustibile = combustibili.Item("RFO_4")
                clsCalcoloNG_TarMin_PresMin.combustibile = combustibili.Item("RFO_4")
                clsCalcoloNG_FUMI.combustibile = combustibili.Item("RFO_4")
            Case cl_calcola.E_COMBUSTIBILE.PELLETS
                clsCalcoloNG_TarMin_PresMax.combustibile = combustibili.Item("pellet")
                clsCalcoloNG_TarMin_PresMin.combustibile = combustibili.Item("pellet")
                clsCalcoloNG_FUMI.combustibile = combustibili.Item("pellet")
        End Select
        ' The checks run in order and only the first failure is reported: a non-positive maximum
        ' flow, then a zero flue-pipe perimeter, then a zero chimney perimeter. Each perimeter
        ' multiplies into every wall area computed below, so a zero perimeter would make all of
        ' those areas zero.
        If ilProgettoCanna.Generatori(0).mw_max <= 0 Then
            MsgBox("Inserisci i dati del generatore", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, cTxtAttenzione)
        ElseIf ilProgettoCanna.Generatori(0).CanaleFumo.Perimetro = 0 Then
            MsgBox("Inserisci i dati del canale da fumo", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, cTxtAttenzione)
        ElseIf ilProgettoCanna.Generatori(0).CaminoFumo.Perimetro = 0 Then
            MsgBox("Inserisci i dati del camino", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, cTxtAttenzione)
        Else
            ' These locals outlive the six cases. PwMax, the RND and SEmax outlet temperatures and
            ' the PB value are reassigned only in some branches, so a case can read what an
            ' earlier case left in them.
            Dim PG_Tari_pot_max_SEmax As Double
            Dim portataMassima As Double
            Dim portataMinima As Double
            Dim tirMinimoCaldaia As Double
            Dim tirMassimoCaldaia As Double
            Dim tirataGeneratoreMinima As Double
            Dim Tm_Tari_pot_max_RND As Double
            Dim To_Tari_pot_max_RND As Double
            Dim Tm_Tari_pot_max_SEmax As Double
            Dim To_Tari_pot_max_SEmax As Double
            Dim PHTari_pot_max_SEmax As Double
            Dim PB_Tari_pot_max_SEmax As Double
            Dim PF_Tari_pot_max_SEmax As Double
            Dim PwMax As Double
            Dim To_TarMin_PresMax As Double
            Dim TiniCaminettoC As Double
            Dim PH_TarrPgFumi_pot_max_SEmin As Double
            Dim PR_TarrPgFumi_pot_max_SEmin As Double
            Dim PLL_TarrPgFumi_pot_max_SEmin As Double
            Dim Tm_TarMin_PresMax As Double
            Dim To_Tari_pot_max_SEmin As Double
            Dim Tm_Tari_pot_max_SEmin As Double
            ' Case 1 starts here: maximum mass flow mw_max, generator temperature Tw_max,
            ' sCO2_max, ambient T1 and the draught constant SH_TirMin_PresMax.
            portataMassima = ilProgettoCanna.Generatori(0).mw_max
            ' Fixed at 90% of the maximum flow for the whole method, so mw_max 0.05 gives 0.045.
            ' It is only handed to calcolaTemperatureCoassiale, and the cases that switch
            ' portataMassima to mw_min do not recompute it.
            portataMinima = 0.9 * portataMassima
            ' tirMinimoCaldaia is the draught factor passed as the last argument to Tm and Too,
            ' while tirMassimoCaldaia goes to PF and PRR. Most cases reset both before computing.
            tirMinimoCaldaia = cl_calcola.SH_TirMin_PresMax
            tirMassimoCaldaia = cl_calcola.SE_Max
            ' For a Termoingegneria calculation, SE_Max is replaced by SE_tir_min_pneg. That call
            ' receives True only for condensing or sealed-chamber boilers and False for every
            ' other generator type.
            If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                tirMassimoCaldaia = cl_calcola.SE_tir_min_pneg(ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_A_Condensazione _
                    Or ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_Camera_Stagna)
            End If
            ' Sets up the auxiliary calculator for adduction through a REI 120 partition. It takes
            ' ambient T1 in kelvin, and the resistance sum Z, roughness, length and diameter from
            ' DatiAmbiente, with a circular section derived from the diameter.
            If ilProgettoCanna.TipoCamino <> ProgettoCannaFumaria.E_TIPO_CAMINO.Canna_a_tubi_paralleli Then
                If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                    ' Cases 2, 4 and 6 write T2 into this calculator under the same adduction
                    ' test, case 3 writes T1 back, and case 5 leaves T2 from case 4.
                    clsCalcoloNG_FUMI_SUFFOCATA.Taria = ilProgettoCanna.DatiAmbiente.T1 + 273.15
                    clsCalcoloNG_FUMI_SUFFOCATA.sommazeta = ilProgettoCanna.DatiAmbiente.Z
                    ' Roughness and diameter are stored divided by 1000, so a stored r of 1.5
                    ' becomes 0.0015 and a D of 200 becomes 0.2.
                    clsCalcoloNG_FUMI_SUFFOCATA.r = ilProgettoCanna.DatiAmbiente.r / 1000
                    clsCalcoloNG_FUMI_SUFFOCATA.Ltot = ilProgettoCanna.DatiAmbiente.L
                    clsCalcoloNG_FUMI_SUFFOCATA.Dh = ilProgettoCanna.DatiAmbiente.D / 1000
                    ' Circular section from the hydraulic diameter: with Dh 0.2, A = π·0.1² ≈
                    ' 0.0314 and U = π·0.2 ≈ 0.628.
                    clsCalcoloNG_FUMI_SUFFOCATA.A = PI * (clsCalcoloNG_FUMI_SUFFOCATA.Dh / 2) ^ 2
                    clsCalcoloNG_FUMI_SUFFOCATA.U = PI * clsCalcoloNG_FUMI_SUFFOCATA.Dh
                End If
            End If
            ' Segment lists filled by calcolaTemperatureCoassiale. The plain pair belongs to the
            ' flue-pipe calculator and the Tir pair to the chimney. The riscaldamento lists feed
            ' Tm, Te and Too, and the sanitaria lists feed TeB, ToB, TmB, PRB and PHB. The same
            ' four list objects are passed again in every later case.
            Dim risultatiNG_tubi_separati_riscaldamento As List(Of c_datiTratto) = New List(Of c_datiTratto)
            Dim risultatiTir_NG_tubi_separati_riscaldamento As List(Of c_datiTratto) = New List(Of c_datiTratto)
            Dim risultatiNG_tubi_separati_sanitaria As List(Of c_datiTratto) = New List(Of c_datiTratto)
            Dim risultatiTir_NG_tubi_separati_sanitaria As List(Of c_datiTratto) = New List(Of c_datiTratto)
            ' The generator type drives the flags: aperto is set only for Caldaia_Aperta, and
            ' ariasoffiata for either cogeneration type. ventilato is set False here and on the
            ' chimney, and nothing in this method sets it True.
            clsCalcoloNG_TarMin_PresMax.aperto = ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_Aperta
            clsCalcoloNG_TarMin_PresMax.ariasoffiata = ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_Cogenerativa_Aperta _
                Or ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_Cogenerativa_Chiusa
            clsCalcoloNG_TarMin_PresMax.ventilato = False
            clsCalcoloNG_TarMin_PresMax.condensazione = ilProgettoCanna.Generatori(0).Condensazione
            ' umido follows the chimney operating mode in DatiAmbiente. The condensation flag was
            ' already set above and is assigned again with the same value.
            clsCalcoloNG_TarMin_PresMax.umido = ilProgettoCanna.DatiAmbiente.FunzionamentoCamino = DatiAmbiente.E_TIPO_FUNZ_CAMINO.UMIDO
            ' Both calculators keep this flag True for the first five cases; only the sixth case
            ' clears it.
            clsCalcoloNG_TarMin_PresMax.tiraggioMinimo_MassimaPressione = True
            clsCalcoloNG_TarMin_PresMin.tiraggioMinimo_MassimaPressione = True
            ' Flue-pipe geometry: the resistance sum, effective height, perimeter and area come
            ' from CanaleFumo, while lf and h come from the generator record itself and are shared
            ' with the chimney.
            clsCalcoloNG_TarMin_PresMax.sommazeta = ilProgettoCanna.Generatori(0).CanaleFumo.Z
            clsCalcoloNG_TarMin_PresMax.lf = ilProgettoCanna.Generatori(0).L
            clsCalcoloNG_TarMin_PresMax.h = ilProgettoCanna.Generatori(0).H
            clsCalcoloNG_TarMin_PresMax.Heff = ilProgettoCanna.Generatori(0).CanaleFumo.H
            clsCalcoloNG_TarMin_PresMax.U = ilProgettoCanna.Generatori(0).CanaleFumo.Perimetro
            clsCalcoloNG_TarMin_PresMax.A = ilProgettoCanna.Generatori(0).CanaleFumo.Area
            ' Roughness is divided by 1000, as are the diameters read below, so 1 becomes 0.001.
            clsCalcoloNG_TarMin_PresMax.r = ilProgettoCanna.Generatori(0).CanaleFumo.r / 1000
            clsCalcoloNG_TarMin_PresMax.hslm = ilProgettoCanna.Città.Altitudine
            ' Ambient air in kelvin, so T1 = −5 gives 268.15. Later cases switch Taria between T1
            ' and T2, and the parallel blocks change it briefly around a PB call.
            clsCalcoloNG_TarMin_PresMax.Taria = ilProgettoCanna.DatiAmbiente.T1 + 273.15
            ' Conductance as the reciprocal of the stored thermal resistance, so Rt 0.25 gives
            ' Lambda 4. The cap branches below swap in the cap's value and then restore this one.
            clsCalcoloNG_TarMin_PresMax.Lambda = 1 / ilProgettoCanna.Generatori(0).CanaleFumo.Rt
            ' The wall area in each surrounding zone is its percentage of the run times length
            ' times perimeter, so PercCentrale 40, L 5 and perimeter 0.5 give Aub 1.0. For the
            ' flue pipe, Aub uses the length L while Auh, Aul and Auu use the height H.
            clsCalcoloNG_TarMin_PresMax.Aub = ilProgettoCanna.Generatori(0).CanaleFumo.PercCentrale / 100 * ilProgettoCanna.Generatori(0).CanaleFumo.L * ilProgettoCanna.Generatori(0).CanaleFumo.Perimetro
            clsCalcoloNG_TarMin_PresMax.Auh = ilProgettoCanna.Generatori(0).CanaleFumo.PercZR / 100 * ilProgettoCanna.Generatori(0).CanaleFumo.H * ilProgettoCanna.Generatori(0).CanaleFumo.Perimetro
            clsCalcoloNG_TarMin_PresMax.Aul = ilProgettoCanna.Generatori(0).CanaleFumo.PercEsterno / 100 * ilProgettoCanna.Generatori(0).CanaleFumo.H * ilProgettoCanna.Generatori(0).CanaleFumo.Perimetro
            clsCalcoloNG_TarMin_PresMax.Auu = ilProgettoCanna.Generatori(0).CanaleFumo.PercZNC / 100 * ilProgettoCanna.Generatori(0).CanaleFumo.H * ilProgettoCanna.Generatori(0).CanaleFumo.Perimetro
            ' Inner and outer hydraulic diameters divided by 1000, so 130 becomes 0.13.
            clsCalcoloNG_TarMin_PresMax.Dh = ilProgettoCanna.Generatori(0).CanaleFumo.diametroIdraulicoInterno / 1000
            clsCalcoloNG_TarMin_PresMax.Dha = ilProgettoCanna.Generatori(0).CanaleFumo.diametroIdraulicoEsterno / 1000
            ' Ltot, LtotV and LtotBV all start at the full flue-pipe length. ltotest is the
            ' outdoor share of that length, so L 10 with PercEsterno 30 gives 3.
            clsCalcoloNG_TarMin_PresMax.Ltot = ilProgettoCanna.Generatori(0).CanaleFumo.L
            clsCalcoloNG_TarMin_PresMax.ltotest = clsCalcoloNG_TarMin_PresMax.Ltot * ilProgettoCanna.Generatori(0).CanaleFumo.PercEsterno / 100
            clsCalcoloNG_TarMin_PresMax.LtotV = ilProgettoCanna.Generatori(0).CanaleFumo.L
            clsCalcoloNG_TarMin_PresMax.LtotBV = ilProgettoCanna.Generatori(0).CanaleFumo.L
            ' hNR is the larger of the outdoor length and the ZNC length: with L 10, PercEsterno
            ' 30 and PercZNC 50 it is max(3, 5) = 5.
            clsCalcoloNG_TarMin_PresMax.hNR = Max(clsCalcoloNG_TarMin_PresMax.ltotest, clsCalcoloNG_TarMin_PresMax.Ltot * ilProgettoCanna.Generatori(0).CanaleFumo.PercZNC / 100)
            ' Maximum-load CO2 and the generator's kf stay in force until cases 3, 4 and 6 replace
            ' sCO2 with sCO2_min.
            clsCalcoloNG_TarMin_PresMax.sCO2 = ilProgettoCanna.Generatori(0).sCO2_max
            clsCalcoloNG_TarMin_PresMax.Kt = ilProgettoCanna.Generatori(0).kf
            ' Despite its name, this holds the generator outlet temperature in kelvin, so Tw_max
            ' 120 gives 393.15. Te stores it back in Celsius as 120.
            tirataGeneratoreMinima = 273.15 + ilProgettoCanna.Generatori(0).Tw_max
            clsCalcoloNG_TarMin_PresMax.risultati.Te = tirataGeneratoreMinima - 273.15
            ' Parallel layout: only the air-channel inputs are set here. The temperatures for this
            ' layout come from calcolaTemperatureCoassiale further down instead of from Tm and
            ' Too.
            If ilProgettoCanna.TipoCamino = ProgettoCannaFumaria.E_TIPO_CAMINO.Canna_a_tubi_paralleli Then
                ' With tubiParalleli the air channel keeps its full area. Otherwise the flue pipe
                ' runs inside it and its outer circle is subtracted, so an area of 0.0314 with an
                ' outer diameter of 120 gives 0.0314 − π·0.06² ≈ 0.0201.
                If clsCalcoloNG_TarMin_PresMax.tubiParalleli Then
                    clsCalcoloNG_TarMin_PresMax.ABv = ilProgettoCanna.Generatori(0).CanaleAria.Area
                Else
                    clsCalcoloNG_TarMin_PresMax.ABv = ilProgettoCanna.Generatori(0).CanaleAria.Area - PI * (ilProgettoCanna.Generatori(0).CanaleFumo.diametroIdraulicoEsterno / 2000) ^ 2
                End If
                ' A free area of zero or less means the flue pipe does not fit inside the air
                ' channel. The user is told, and the method returns the still empty list before
                ' any case is computed.
                If clsCalcoloNG_TarMin_PresMax.ABv <= 0 Then
                    MsgBox("Controlla i diametri dei canali di aria e di fumo: area disponibile del canale d'aria è negativa", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "TERMOLOG")
                    Return listaRisultati
                End If
                ' Air-channel roughness, conductance and perimeters. Uav is the flue pipe's outer
                ' perimeter, π times its outer diameter divided by 1000, which is the surface it
                ' shares with the air channel. UibV is the air channel's own perimeter.
                clsCalcoloNG_TarMin_PresMax.rAria = ilProgettoCanna.Generatori(0).CanaleAria.r / 1000
                clsCalcoloNG_TarMin_PresMax.LambdaB = 1 / ilProgettoCanna.Generatori(0).CanaleAria.Rt
                clsCalcoloNG_TarMin_PresMax.Uav = PI * ilProgettoCanna.Generatori(0).CanaleFumo.diametroIdraulicoEsterno / 1000
                clsCalcoloNG_TarMin_PresMax.UibV = ilProgettoCanna.Generatori(0).CanaleAria.Perimetro
                clsCalcoloNG_TarMin_PresMax.DhaBV = ilProgettoCanna.Generatori(0).CanaleAria.diametroIdraulicoEsterno / 1000
            Else
                ' Two flue-pipe runs start from the generator temperature at maximum flow: one
                ' with draught factor 1 (the RND pair) and one with tirMinimoCaldaia (the SEmax
                ' pair). Too takes the mean temperature that Tm has just produced, so each Tm call
                ' must come before its Too.
                Tm_Tari_pot_max_RND = clsCalcoloNG_TarMin_PresMax.Tm(tirataGeneratoreMinima, portataMassima, 1, BackgroundWorker1)
                ' The RND outlet temperature is the starting temperature of the chimney's factor-1
                ' runs further down, with or without the cap.
                To_Tari_pot_max_RND = clsCalcoloNG_TarMin_PresMax.Too(tirataGeneratoreMinima, Tm_Tari_pot_max_RND, portataMassima, 1)
                Tm_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.Tm(tirataGeneratoreMinima, portataMassima, tirMinimoCaldaia, BackgroundWorker1)
                ' The SEmax outlet temperature starts the chimney's tirMinimoCaldaia run and is
                ' recorded as the chimney's Te.
                To_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.Too(tirataGeneratoreMinima, Tm_Tari_pot_max_SEmax, portataMassima, tirMinimoCaldaia)
                PHTari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PH(Tm_Tari_pot_max_SEmax)
                ' PwMax is the generator pressure used in the flue-pipe balances: PwMax for
                ' Termoingegneria, Pw0_max otherwise. The value set here is still in place when
                ' case 2 reads it.
                If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                    PwMax = ilProgettoCanna.Generatori(0).PwMax
                Else
                    PwMax = ilProgettoCanna.Generatori(0).Pw0_max
                End If
                ' PZVexcess records the flue pipe's own Pressione value alongside the computed
                ' terms, so the snapshot carries both.
                clsCalcoloNG_TarMin_PresMax.risultati.PZVexcess = ilProgettoCanna.Generatori(0).CanaleFumo.Pressione()
                ' Density and velocity are evaluated at the generator temperature, not at the
                ' mean, and stored in ro2 and w2 before PG and PF run.
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(tirataGeneratoreMinima)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(tirataGeneratoreMinima, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                ' PG is computed first because PF takes it as its last argument, together with the
                ' mean temperature, tirMassimoCaldaia and the flow.
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PG(Tm_Tari_pot_max_SEmax, portataMassima)
                PF_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PF(Tm_Tari_pot_max_SEmax, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                ' The REI 120 calculator stands in for the flue pipe when that adduction is
                ' chosen. Only this call gives PB 0.9 times the maximum flow, turning 0.05 into
                ' 0.045. Every later PB call in the method passes portataMassima unchanged.
                If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_FUMI_SUFFOCATA.PB(True, portataMassima * 0.9, 1.2, 0.9)
                Else
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PB(False, portataMassima * 0.9, 1.2, 0.9)
                End If
                ' Flue-pipe balances: PZE adds PF and PB to the generator pressure and PZOE
                ' subtracts them, so PwMax 50, PF 10 and PB 5 give 65 and 35. PZOEmin is the same
                ' subtraction starting from Pw0min_max.
                clsCalcoloNG_TarMin_PresMax.risultati.PZE = PwMax + PF_Tari_pot_max_SEmax + PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOE = PwMax - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOEmin = ilProgettoCanna.Generatori(0).Pw0min_max - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PWO = PwMax
            End If
            ' Chimney calculator setup, mirroring the flue pipe's but reading CaminoFumo. Here
            ' Aub, Auh, Aul and Auu all use the chimney length L.
            clsCalcoloNG_TarMin_PresMin.aperto = ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_Aperta
            clsCalcoloNG_TarMin_PresMin.ariasoffiata = ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_Cogenerativa_Aperta _
                Or ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_Cogenerativa_Chiusa
            clsCalcoloNG_TarMin_PresMin.ventilato = False
            clsCalcoloNG_TarMin_PresMin.umido = ilProgettoCanna.DatiAmbiente.FunzionamentoCamino = DatiAmbiente.E_TIPO_FUNZ_CAMINO.UMIDO
            clsCalcoloNG_TarMin_PresMin.condensazione = ilProgettoCanna.Generatori(0).Condensazione
            clsCalcoloNG_TarMin_PresMin.lf = ilProgettoCanna.Generatori(0).L
            clsCalcoloNG_TarMin_PresMin.h = ilProgettoCanna.Generatori(0).H
            clsCalcoloNG_TarMin_PresMin.sommazeta = ilProgettoCanna.Generatori(0).CaminoFumo.Z
            clsCalcoloNG_TarMin_PresMin.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H
            clsCalcoloNG_TarMin_PresMin.U = ilProgettoCanna.Generatori(0).CaminoFumo.Perimetro
            clsCalcoloNG_TarMin_PresMin.A = ilProgettoCanna.Generatori(0).CaminoFumo.Area
            clsCalcoloNG_TarMin_PresMin.r = ilProgettoCanna.Generatori(0).CaminoFumo.r / 1000
            clsCalcoloNG_TarMin_PresMin.hslm = ilProgettoCanna.Città.Altitudine
            clsCalcoloNG_TarMin_PresMin.Taria = ilProgettoCanna.DatiAmbiente.T1 + 273.15
            clsCalcoloNG_TarMin_PresMin.Lambda = 1 / ilProgettoCanna.Generatori(0).CaminoFumo.Rt
            clsCalcoloNG_TarMin_PresMin.Aub = ilProgettoCanna.Generatori(0).CaminoFumo.PercCentrale / 100 * ilProgettoCanna.Generatori(0).CaminoFumo.L * ilProgettoCanna.Generatori(0).CaminoFumo.Perimetro
            clsCalcoloNG_TarMin_PresMin.Auh = ilProgettoCanna.Generatori(0).CaminoFumo.PercZR / 100 * ilProgettoCanna.Generatori(0).CaminoFumo.L * ilProgettoCanna.Generatori(0).CaminoFumo.Perimetro
            clsCalcoloNG_TarMin_PresMin.Aul = ilProgettoCanna.Generatori(0).CaminoFumo.PercEsterno / 100 * ilProgettoCanna.Generatori(0).CaminoFumo.L * ilProgettoCanna.Generatori(0).CaminoFumo.Perimetro
            clsCalcoloNG_TarMin_PresMin.Auu = ilProgettoCanna.Generatori(0).CaminoFumo.PercZNC / 100 * ilProgettoCanna.Generatori(0).CaminoFumo.L * ilProgettoCanna.Generatori(0).CaminoFumo.Perimetro
            clsCalcoloNG_TarMin_PresMin.Dh = ilProgettoCanna.Generatori(0).CaminoFumo.diametroIdraulicoInterno / 1000
            clsCalcoloNG_TarMin_PresMin.Dha = ilProgettoCanna.Generatori(0).CaminoFumo.diametroIdraulicoEsterno / 1000
            ' Starts at the full chimney length. The cap branches below subtract the cap length
            ' from whatever Ltot holds, so they depend on it being the full length at that point.
            clsCalcoloNG_TarMin_PresMin.Ltot = ilProgettoCanna.Generatori(0).CaminoFumo.L
            clsCalcoloNG_TarMin_PresMin.ltotest = clsCalcoloNG_TarMin_PresMin.Ltot * ilProgettoCanna.Generatori(0).CaminoFumo.PercEsterno / 100
            clsCalcoloNG_TarMin_PresMin.LtotV = ilProgettoCanna.Generatori(0).CaminoFumo.L
            clsCalcoloNG_TarMin_PresMin.LtotBV = ilProgettoCanna.Generatori(0).CaminoFumo.L
            clsCalcoloNG_TarMin_PresMin.hNR = Max(clsCalcoloNG_TarMin_PresMin.ltotest, clsCalcoloNG_TarMin_PresMin.Ltot * ilProgettoCanna.Generatori(0).CaminoFumo.PercZNC / 100)
            clsCalcoloNG_TarMin_PresMin.sCO2 = ilProgettoCanna.Generatori(0).sCO2_max
            clsCalcoloNG_TarMin_PresMin.Kt = ilProgettoCanna.Generatori(0).kf
            ' Pressione and the minimum generator pressure go into the chimney results before any
            ' calculation, because the results object itself is what gets cloned at the end of the
            ' case.
            clsCalcoloNG_TarMin_PresMin.risultati.PZexcess = ilProgettoCanna.Generatori(0).CaminoFumo.Pressione
            clsCalcoloNG_TarMin_PresMin.risultati.PWOmin = ilProgettoCanna.Generatori(0).Pw0min_max
            ' Chimney Te in Celsius from the flue pipe's SEmax outlet. In the parallel layout that
            ' outlet is not computed, and Te is overwritten below from the first chimney segment.
            clsCalcoloNG_TarMin_PresMin.risultati.Te = To_Tari_pot_max_SEmax - 273.15
            ' Parallel layout for the chimney: air-channel data come from CaminoAria with the same
            ' area rule as for the flue pipe, plus the inner diameter DhiBV.
            If ilProgettoCanna.TipoCamino = ProgettoCannaFumaria.E_TIPO_CAMINO.Canna_a_tubi_paralleli Then
                If clsCalcoloNG_TarMin_PresMin.tubiParalleli Then
                    clsCalcoloNG_TarMin_PresMin.ABv = ilProgettoCanna.Generatori(0).CaminoAria.Area
                Else
                    clsCalcoloNG_TarMin_PresMin.ABv = ilProgettoCanna.Generatori(0).CaminoAria.Area - PI * (ilProgettoCanna.Generatori(0).CaminoFumo.diametroIdraulicoEsterno / 2000) ^ 2
                End If
                clsCalcoloNG_TarMin_PresMin.rAria = ilProgettoCanna.Generatori(0).CaminoAria.r / 1000
                clsCalcoloNG_TarMin_PresMin.LambdaB = 1 / ilProgettoCanna.Generatori(0).CaminoAria.Rt
                clsCalcoloNG_TarMin_PresMin.Uav = PI * ilProgettoCanna.Generatori(0).CaminoFumo.diametroIdraulicoEsterno / 1000
                clsCalcoloNG_TarMin_PresMin.UibV = ilProgettoCanna.Generatori(0).CaminoAria.Perimetro
                clsCalcoloNG_TarMin_PresMin.DhiBV = ilProgettoCanna.Generatori(0).CaminoAria.diametroIdraulicoInterno / 1000
                clsCalcoloNG_TarMin_PresMin.DhaBV = ilProgettoCanna.Generatori(0).CaminoAria.diametroIdraulicoEsterno / 1000
                clsCalcoloNG_TarMin_PresMin.risultati.PZexcess = ilProgettoCanna.Generatori(0).CaminoFumo.Pressione
                ' Fills the four segment lists using both calculators as configured above.
                ' Everything else in this branch is derived from those lists.
                calcolaTemperatureCoassiale(tirataGeneratoreMinima, portataMassima, portataMinima, clsCalcoloNG_TarMin_PresMax, clsCalcoloNG_TarMin_PresMin, risultatiNG_tubi_separati_riscaldamento, _
                                            risultatiTir_NG_tubi_separati_riscaldamento, risultatiNG_tubi_separati_sanitaria, risultatiTir_NG_tubi_separati_sanitaria)
                ' Accumulators for length-weighted means and for summed lengths and heights. Each
                ' case's parallel branch declares them again, so every case starts them at zero.
                Dim Tm_tarrParBMin_PresMin As Double = 0
                Dim Tm_tarrParBMinR As Double = 0
                Dim LtotBi_TarrParMin_PresMin As Double = 0
                Dim HeffBi_TarrParMin_PresMin As Double = 0
                Dim PBCR_TarrParMin_PresMin, tiraggioTermicoRB3, tiraggioTermicoRB4, tiraggioTermicoRB1, tiraggioTermicoRB2 As Double
                Dim LtotB_Rh As Double = 0
                Dim HeffBC As Double = 0
                Dim TotTirTrasversB1 As Double = 0
                Dim TotTirTrasversMB1 As Double = 0
                Dim TarinMediaBC, G_TarrParMin_PresMin As Double
                ' Length-weighted mean over the flue pipe's sanitaria segments: Tm 400 K over 2 m
                ' and 380 K over 3 m give (800 + 1140) / 5 = 388 K, which is 114.85 °C. Each pass
                ' also copies the segment's Heff, hNR, Ltot and ltotest into the calculator, so
                ' after the loop it holds the last segment's hNR and ltotest.
                For Each tratto As c_datiTratto In risultatiNG_tubi_separati_sanitaria
                    LtotB_Rh = LtotB_Rh + tratto.Ltot
                    HeffBC = HeffBC + tratto.Heff
                    TotTirTrasversB1 = TotTirTrasversB1 + tratto.Tm * tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMax.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.ltotest = tratto.ltotest
                Next
                ' If the list is empty, both sums are 0 and 0/0 on Doubles gives NaN rather than
                ' an error, so NaN then flows into TmB, PB and PH.
                TotTirTrasversB1 = TotTirTrasversB1 / LtotB_Rh
                ' TeB is the last segment's inlet and ToB the first segment's outlet. The order in
                ' which calcolaTemperatureCoassiale fills the list therefore decides which
                ' physical end each value describes.
                clsCalcoloNG_TarMin_PresMax.risultati.TeB = risultatiNG_tubi_separati_sanitaria(risultatiNG_tubi_separati_sanitaria.Count - 1).Tin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.ToB = risultatiNG_tubi_separati_sanitaria(0).Tout - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.TmB = TotTirTrasversB1 - 273.15
                ' Taria is replaced by the segment mean only for this PB call and restored right
                ' after it, so PH and the following cases see the ambient value again. Ltot and
                ' Heff are switched to the summed totals before PB runs.
                TarinMediaBC = clsCalcoloNG_TarMin_PresMax.Taria
                clsCalcoloNG_TarMin_PresMax.Taria = TotTirTrasversB1
                clsCalcoloNG_TarMin_PresMax.Ltot = LtotB_Rh
                clsCalcoloNG_TarMin_PresMax.Heff = HeffBC
                tiraggioTermicoRB1 = clsCalcoloNG_TarMin_PresMax.PB(True, portataMassima, 1.2, 0.9)
                clsCalcoloNG_TarMin_PresMax.Taria = TarinMediaBC
                tiraggioTermicoRB2 = clsCalcoloNG_TarMin_PresMax.PH(TotTirTrasversB1)
                clsCalcoloNG_TarMin_PresMax.risultati.PRB = tiraggioTermicoRB1
                clsCalcoloNG_TarMin_PresMax.risultati.PHB = tiraggioTermicoRB2
                ' The sums are reset for the chimney's sanitaria segments. TotTirTrasversMB1 is a
                ' separate accumulator that is still zero at this point.
                LtotB_Rh = 0
                HeffBC = 0
                For Each tratto As c_datiTratto In risultatiTir_NG_tubi_separati_sanitaria
                    LtotB_Rh = LtotB_Rh + tratto.Ltot
                    HeffBC = HeffBC + tratto.Heff
                    TotTirTrasversMB1 = TotTirTrasversMB1 + tratto.Tm * tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMin.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.ltotest = tratto.ltotest
                Next
                ' For the chimney, Taria is saved but not changed. PB runs while Ltot and Heff
                ' still hold the last segment's values, and the summed totals are written only
                ' after PB, for the PH call.
                TarinMediaBC = clsCalcoloNG_TarMin_PresMin.Taria
                TotTirTrasversMB1 = TotTirTrasversMB1 / LtotB_Rh
                clsCalcoloNG_TarMin_PresMin.risultati.TeB = risultatiTir_NG_tubi_separati_sanitaria(risultatiTir_NG_tubi_separati_sanitaria.Count - 1).Tin - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.ToB = risultatiTir_NG_tubi_separati_sanitaria(0).Tout - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.TmB = TotTirTrasversMB1 - 273.15
                tiraggioTermicoRB3 = clsCalcoloNG_TarMin_PresMin.PB(True, portataMassima, 1.2, 0.9)
                clsCalcoloNG_TarMin_PresMin.Taria = TarinMediaBC
                clsCalcoloNG_TarMin_PresMin.Ltot = LtotB_Rh
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBC
                tiraggioTermicoRB4 = clsCalcoloNG_TarMin_PresMin.PH(TotTirTrasversMB1)
                clsCalcoloNG_TarMin_PresMin.risultati.PRB = tiraggioTermicoRB3
                clsCalcoloNG_TarMin_PresMin.risultati.PHB = tiraggioTermicoRB4
                ' Density and velocity at the generator temperature. They are recomputed at the
                ' segment mean below, before PG is called.
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(tirataGeneratoreMinima)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(tirataGeneratoreMinima, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                G_TarrParMin_PresMin = 0
                LtotBi_TarrParMin_PresMin = 0
                HeffBi_TarrParMin_PresMin = 0
                ' The length-weighted mean over the flue pipe's riscaldamento segments gives Tm.
                ' Te comes from the first segment's inlet and Too from the last segment's outlet,
                ' the opposite ends from those used for the sanitaria list.
                For Each tratto As c_datiTratto In risultatiNG_tubi_separati_riscaldamento
                    Tm_tarrParBMin_PresMin = Tm_tarrParBMin_PresMin + tratto.Tm * tratto.Ltot
                    LtotBi_TarrParMin_PresMin = LtotBi_TarrParMin_PresMin + tratto.Ltot
                    HeffBi_TarrParMin_PresMin = HeffBi_TarrParMin_PresMin + tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMax.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.ltotest = tratto.ltotest
                Next
                Tm_tarrParBMin_PresMin = Tm_tarrParBMin_PresMin / LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.risultati.Tm = Tm_tarrParBMin_PresMin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.Te = risultatiNG_tubi_separati_riscaldamento(0).Tin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.Too = risultatiNG_tubi_separati_riscaldamento(risultatiNG_tubi_separati_riscaldamento.Count - 1).Tout - 273.15
                ' The totals replace the last segment's values so that PG and PF see the whole
                ' flue pipe, and ro2 and w2 are taken at the mean temperature.
                clsCalcoloNG_TarMin_PresMax.Ltot = LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.Heff = HeffBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(Tm_tarrParBMin_PresMin)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(Tm_tarrParBMin_PresMin, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PG(Tm_tarrParBMin_PresMin, portataMassima)
                PF_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PF(Tm_tarrParBMin_PresMin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                LtotBi_TarrParMin_PresMin = 0
                HeffBi_TarrParMin_PresMin = 0
                ' The chimney calculator receives the flue pipe's density and velocity before its
                ' own PG, PRR and PF calls.
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMax.ro2
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMax.w2
                ' The same length-weighted averaging over the chimney's riscaldamento segments
                ' gives the chimney's Tm, Te and Too.
                For Each tratto As c_datiTratto In risultatiTir_NG_tubi_separati_riscaldamento
                    HeffBi_TarrParMin_PresMin = HeffBi_TarrParMin_PresMin + tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMin.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.ltotest = tratto.ltotest
                    LtotBi_TarrParMin_PresMin = LtotBi_TarrParMin_PresMin + tratto.Ltot
                    Tm_tarrParBMinR = Tm_tarrParBMinR + tratto.Tm * tratto.Ltot
                Next
                Tm_tarrParBMinR = Tm_tarrParBMinR / LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMin.risultati.Tm = Tm_tarrParBMinR - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.Te = risultatiTir_NG_tubi_separati_riscaldamento(0).Tin - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.Too = risultatiTir_NG_tubi_separati_riscaldamento(risultatiTir_NG_tubi_separati_riscaldamento.Count - 1).Tout - 273.15
                clsCalcoloNG_TarMin_PresMin.Ltot = LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBi_TarrParMin_PresMin
                ' PG comes first because PRR and PF both take it as an argument. All three values
                ' are written into the chimney results.
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMin.PG(Tm_tarrParBMinR, portataMassima)
                PR_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PRR(Tm_tarrParBMinR, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                PBCR_TarrParMin_PresMin = clsCalcoloNG_TarMin_PresMin.PF(Tm_tarrParBMinR, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                clsCalcoloNG_TarMin_PresMin.risultati.PG = PG_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMin.risultati.PRR = PR_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PF = PBCR_TarrParMin_PresMin
                ' In this layout PB is the sum of the two PB terms and the two PH terms from the
                ' sanitaria segments, so 3 + 4 + 2 + 1 gives 10. The total is stored on the
                ' flue-pipe results.
                PB_Tari_pot_max_SEmax = tiraggioTermicoRB3 + tiraggioTermicoRB4 + tiraggioTermicoRB1 + tiraggioTermicoRB2
                clsCalcoloNG_TarMin_PresMax.risultati.PB = PB_Tari_pot_max_SEmax
                ' Tsp and TG are called without using a return value. Whatever they produce
                ' reaches the output only through the chimney calculator's state.
                clsCalcoloNG_TarMin_PresMin.Tsp()
                clsCalcoloNG_TarMin_PresMin.TG()
                ' This branch reads PwMax or Pw0_max in every case, including the cases run at
                ' mw_min.
                If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                    PwMax = ilProgettoCanna.Generatori(0).PwMax
                Else
                    PwMax = ilProgettoCanna.Generatori(0).Pw0_max
                End If
                ' The flue-pipe balances here use the four-term PB from the segments, with the
                ' same formulas as in the non-parallel layout.
                clsCalcoloNG_TarMin_PresMax.risultati.PZVexcess = ilProgettoCanna.Generatori(0).CanaleFumo.Pressione
                clsCalcoloNG_TarMin_PresMax.risultati.PZE = PwMax + PF_Tari_pot_max_SEmax + PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOE = PwMax - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOEmin = ilProgettoCanna.Generatori(0).Pw0min_max - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PWO = PwMax
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBi_TarrParMin_PresMin
                ' The chimney's PH is evaluated at the flue pipe's mean temperature, with the
                ' chimney's summed height in Heff.
                PH_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PH(Tm_tarrParBMin_PresMin)
                ' PLL receives the Pv value from DatiAmbiente. Both flags are False in every PLL
                ' call of this method.
                PLL_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PLL(False, False, ilProgettoCanna.DatiAmbiente.Pv)
                ' Chimney balance: PZ = PH − PRR − PLL, PZO is its negative, and PZOmin leaves PLL
                ' out. So PH 30, PRR 12 and PLL 5 give 13, −13 and −18.
                clsCalcoloNG_TarMin_PresMin.risultati.PZ = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin - PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZO = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin + PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZOmin = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin
            Else
                ' Non-parallel chimney with a cap. The first factor-1 run covers the chimney
                ' without the cap: Ltot is shortened by the cap length and Heff becomes the
                ' chimney height minus the cap height. The run starts from the flue pipe's RND
                ' outlet temperature.
                If ilProgettoCanna.Generatori(0).Comignolo.Comignolo Then
                    ' Subtracts from the current Ltot, which here is the full chimney length. It
                    ' is put back below so that the next case again subtracts from the full
                    ' length.
                    clsCalcoloNG_TarMin_PresMin.Ltot = clsCalcoloNG_TarMin_PresMin.Ltot - ilProgettoCanna.Generatori(0).Comignolo.L
                    clsCalcoloNG_TarMin_PresMin.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H - ilProgettoCanna.Generatori(0).Comignolo.H
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    If ilProgettoCanna.Generatori(0).CaminoFumo.PercEsterno / 100 * ilProgettoCanna.Generatori(0).CaminoFumo.L <= _
                        ilProgettoCanna.Generatori(0).Comignolo.H Then
                        Dim Tariacominignolo As Double = clsCalcoloNG_TarMin_PresMin.Taria
                        If ilProgettoCanna.Generatori(0).CaminoFumo.PercZNC > 0 Then
                            clsCalcoloNG_TarMin_PresMin.Taria = 288.15
                        Else
                            clsCalcoloNG_TarMin_PresMin.Taria = 293.15
                        End If
                        clsCalcoloNG_TarMin_PresMin.Taria = Tariacominignolo
                    End If
                    ' Tiob is computed from the outlet and mean temperatures of the capless run.
                    ' The value risultati.Tiob holds after the call is copied to Tirb before Tiob
                    ' is called again.
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                    clsCalcoloNG_TarMin_PresMin.risultati.Tirb = clsCalcoloNG_TarMin_PresMin.risultati.Tiob
                    ' Second run over the full chimney with the cap's conductance 1/Comignolo.Rt.
                    ' Lambda is then set back to the chimney's own value so that later calls and
                    ' cases use it.
                    clsCalcoloNG_TarMin_PresMin.Ltot = ilProgettoCanna.Generatori(0).CaminoFumo.L
                    clsCalcoloNG_TarMin_PresMin.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H
                    clsCalcoloNG_TarMin_PresMin.Lambda = 1 / ilProgettoCanna.Generatori(0).Comignolo.Rt
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                    clsCalcoloNG_TarMin_PresMin.Lambda = 1 / ilProgettoCanna.Generatori(0).CaminoFumo.Rt
                Else
                    ' Without a cap, a single factor-1 run over the full chimney supplies the
                    ' outlet and mean temperatures for Tiob.
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                End If
                ' Chimney run with tirMinimoCaldaia, starting from the flue pipe's SEmax outlet.
                ' Its mean temperature drives PH, PG and PRR.
                Tm_Tari_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_SEmax, portataMassima, tirMinimoCaldaia, BackgroundWorker1)
                To_Tari_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_SEmax, Tm_Tari_pot_max_SEmin, portataMassima, tirMinimoCaldaia)
                PH_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PH(Tm_Tari_pot_max_SEmin)
                ' ro2 and w2 are the flue pipe's state (its mean temperature and its own area A), which
                ' PG compares with the chimney's, as the parallel layout does by copying them.
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMin.ro_m(Tm_Tari_pot_max_SEmax)
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMin.wm(Tm_Tari_pot_max_SEmax, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                ' PG at the chimney mean temperature is passed into PRR here and into PF further
                ' below.
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMin.PG(Tm_Tari_pot_max_SEmin, portataMassima)
                PR_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PRR(Tm_Tari_pot_max_SEmin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                PLL_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PLL(False, False, ilProgettoCanna.DatiAmbiente.Pv)
                ' Same balance as in the parallel layout: PH 30, PRR 12 and PLL 5 give PZ 13, PZO
                ' −13 and PZOmin −18.
                clsCalcoloNG_TarMin_PresMin.risultati.PZ = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin - PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZO = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin + PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZOmin = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin
                If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_FUMI_SUFFOCATA.PB(True, portataMassima, 1.2, 0.9)
                Else
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PB(False, portataMassima, 1.2, 0.9)
                End If
                ' PF is called for its effect on the chimney calculator; its return value is not
                ' kept here.
                clsCalcoloNG_TarMin_PresMin.PF(Tm_Tari_pot_max_SEmin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
            End If
            ' End of case 1. The cloned results are kept and each calculator gets a new results
            ' object, so the next case writes into fresh objects rather than into the ones just
            ' kept.
            Dim risultati_modello_TarMin_PresMax As cl_calcola_risultati = clsCalcoloNG_TarMin_PresMax.risultati.Clone()
            Dim risultati_modello_TarMin_PresMin As cl_calcola_risultati = clsCalcoloNG_TarMin_PresMin.risultati.Clone()
            Dim risultati_modello_FUMI As cl_calcola_risultati = clsCalcoloNG_FUMI.risultati.Clone()
            clsCalcoloNG_TarMin_PresMax.risultati = New cl_calcola_risultati
            clsCalcoloNG_TarMin_PresMin.risultati = New cl_calcola_risultati
            ' The new flue-pipe results start with the PwMax left by case 1. The non-parallel
            ' branch of case 2 does not reassign PwMax.
            clsCalcoloNG_TarMin_PresMax.risultati.PWO = PwMax
            ' Case 2: flow, Tw_max and sCO2_max stay from case 1, while the ambient switches to T2
            ' and the draught factor to SH_TirMax_Presmin.
            clsCalcoloNG_TarMin_PresMax.Taria = ilProgettoCanna.DatiAmbiente.T2 + 273.15
            clsCalcoloNG_TarMin_PresMin.Taria = ilProgettoCanna.DatiAmbiente.T2 + 273.15
            If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                clsCalcoloNG_FUMI_SUFFOCATA.Taria = ilProgettoCanna.DatiAmbiente.T2 + 273.15
            End If
            ' Both calculators keep the flag True for this case; it is reasserted here because
            ' each case sets it explicitly.
            clsCalcoloNG_TarMin_PresMax.tiraggioMinimo_MassimaPressione = True
            clsCalcoloNG_TarMin_PresMin.tiraggioMinimo_MassimaPressione = True
            ' tirMassimoCaldaia is recomputed with the same Termoingegneria rule as in case 1.
            tirMinimoCaldaia = cl_calcola.SH_TirMax_Presmin
            tirMassimoCaldaia = cl_calcola.SE_Max
            If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                tirMassimoCaldaia = cl_calcola.SE_tir_min_pneg(ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_A_Condensazione _
                    Or ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_Camera_Stagna)
            End If
            clsCalcoloNG_TarMin_PresMax.risultati.Te = tirataGeneratoreMinima - 273.15
            ' Parallel layout for case 2: the same list-based procedure as in case 1, now with T2
            ' as Taria and SH_TirMax_Presmin as the draught constant.
            If ilProgettoCanna.TipoCamino = ProgettoCannaFumaria.E_TIPO_CAMINO.Canna_a_tubi_paralleli Then
                clsCalcoloNG_TarMin_PresMin.risultati.PZexcess = ilProgettoCanna.Generatori(0).CaminoFumo.Pressione
                calcolaTemperatureCoassiale(tirataGeneratoreMinima, portataMassima, portataMinima, clsCalcoloNG_TarMin_PresMax, clsCalcoloNG_TarMin_PresMin, risultatiNG_tubi_separati_riscaldamento, _
                                            risultatiTir_NG_tubi_separati_riscaldamento, risultatiNG_tubi_separati_sanitaria, risultatiTir_NG_tubi_separati_sanitaria)
                Dim Tm_tarrParBMin_PresMin As Double = 0
                Dim Tm_tarrParBMinR As Double = 0
                Dim LtotBi_TarrParMin_PresMin As Double = 0
                Dim HeffBi_TarrParMin_PresMin As Double = 0
                Dim PBCR_TarrParMin_PresMin, tiraggioTermicoRB3, tiraggioTermicoRB4, tiraggioTermicoRB1, tiraggioTermicoRB2 As Double
                Dim LtotB_Rh As Double = 0
                Dim HeffBC As Double = 0
                Dim TotTirTrasversB1 As Double = 0
                Dim TotTirTrasversMB1 As Double = 0
                Dim TarinMediaBC, G_TarrParMin_PresMin As Double
                ' Same weighting as in case 1, over the segments produced for T2; a 2 m segment at
                ' 390 K and a 3 m segment at 370 K give 378 K.
                For Each tratto As c_datiTratto In risultatiNG_tubi_separati_sanitaria
                    LtotB_Rh = LtotB_Rh + tratto.Ltot
                    HeffBC = HeffBC + tratto.Heff
                    TotTirTrasversB1 = TotTirTrasversB1 + tratto.Tm * tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMax.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.ltotest = tratto.ltotest
                Next
                TotTirTrasversB1 = TotTirTrasversB1 / LtotB_Rh
                clsCalcoloNG_TarMin_PresMax.risultati.TeB = risultatiNG_tubi_separati_sanitaria(risultatiNG_tubi_separati_sanitaria.Count - 1).Tin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.ToB = risultatiNG_tubi_separati_sanitaria(0).Tout - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.TmB = TotTirTrasversB1 - 273.15
                TarinMediaBC = clsCalcoloNG_TarMin_PresMax.Taria
                clsCalcoloNG_TarMin_PresMax.Taria = TotTirTrasversB1
                clsCalcoloNG_TarMin_PresMax.Ltot = LtotB_Rh
                clsCalcoloNG_TarMin_PresMax.Heff = HeffBC
                tiraggioTermicoRB1 = clsCalcoloNG_TarMin_PresMax.PB(True, portataMassima, 1.2, 0.9)
                clsCalcoloNG_TarMin_PresMax.Taria = TarinMediaBC
                tiraggioTermicoRB2 = clsCalcoloNG_TarMin_PresMax.PH(TotTirTrasversB1)
                clsCalcoloNG_TarMin_PresMax.risultati.PRB = tiraggioTermicoRB1
                clsCalcoloNG_TarMin_PresMax.risultati.PHB = tiraggioTermicoRB2
                LtotB_Rh = 0
                HeffBC = 0
                For Each tratto As c_datiTratto In risultatiTir_NG_tubi_separati_sanitaria
                    LtotB_Rh = LtotB_Rh + tratto.Ltot
                    HeffBC = HeffBC + tratto.Heff
                    TotTirTrasversMB1 = TotTirTrasversMB1 + tratto.Tm * tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMin.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.ltotest = tratto.ltotest
                Next
                TarinMediaBC = clsCalcoloNG_TarMin_PresMin.Taria
                TotTirTrasversMB1 = TotTirTrasversMB1 / LtotB_Rh
                clsCalcoloNG_TarMin_PresMin.risultati.TeB = risultatiTir_NG_tubi_separati_sanitaria(risultatiTir_NG_tubi_separati_sanitaria.Count - 1).Tin - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.ToB = risultatiTir_NG_tubi_separati_sanitaria(0).Tout - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.TmB = TotTirTrasversMB1 - 273.15
                tiraggioTermicoRB3 = clsCalcoloNG_TarMin_PresMin.PB(True, portataMassima, 1.2, 0.9)
                clsCalcoloNG_TarMin_PresMin.Taria = TarinMediaBC
                clsCalcoloNG_TarMin_PresMin.Ltot = LtotB_Rh
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBC
                tiraggioTermicoRB4 = clsCalcoloNG_TarMin_PresMin.PH(TotTirTrasversMB1)
                clsCalcoloNG_TarMin_PresMin.risultati.PRB = tiraggioTermicoRB3
                clsCalcoloNG_TarMin_PresMin.risultati.PHB = tiraggioTermicoRB4
                ' Density and velocity at Tw_max again, since the generator temperature is
                ' unchanged in this case.
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(tirataGeneratoreMinima)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(tirataGeneratoreMinima, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                G_TarrParMin_PresMin = 0
                LtotBi_TarrParMin_PresMin = 0
                HeffBi_TarrParMin_PresMin = 0
                For Each tratto As c_datiTratto In risultatiNG_tubi_separati_riscaldamento
                    Tm_tarrParBMin_PresMin = Tm_tarrParBMin_PresMin + tratto.Tm * tratto.Ltot
                    LtotBi_TarrParMin_PresMin = LtotBi_TarrParMin_PresMin + tratto.Ltot
                    HeffBi_TarrParMin_PresMin = HeffBi_TarrParMin_PresMin + tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMax.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.ltotest = tratto.ltotest
                Next
                Tm_tarrParBMin_PresMin = Tm_tarrParBMin_PresMin / LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.risultati.Tm = Tm_tarrParBMin_PresMin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.Te = risultatiNG_tubi_separati_riscaldamento(0).Tin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.Too = risultatiNG_tubi_separati_riscaldamento(risultatiNG_tubi_separati_riscaldamento.Count - 1).Tout - 273.15
                clsCalcoloNG_TarMin_PresMax.Ltot = LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.Heff = HeffBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(Tm_tarrParBMin_PresMin)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(Tm_tarrParBMin_PresMin, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PG(Tm_tarrParBMin_PresMin, portataMassima)
                PF_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PF(Tm_tarrParBMin_PresMin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                LtotBi_TarrParMin_PresMin = 0
                HeffBi_TarrParMin_PresMin = 0
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMax.ro2
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMax.w2
                For Each tratto As c_datiTratto In risultatiTir_NG_tubi_separati_riscaldamento
                    HeffBi_TarrParMin_PresMin = HeffBi_TarrParMin_PresMin + tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMin.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.ltotest = tratto.ltotest
                    LtotBi_TarrParMin_PresMin = LtotBi_TarrParMin_PresMin + tratto.Ltot
                    Tm_tarrParBMinR = Tm_tarrParBMinR + tratto.Tm * tratto.Ltot
                Next
                Tm_tarrParBMinR = Tm_tarrParBMinR / LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMin.risultati.Tm = Tm_tarrParBMinR - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.Te = risultatiTir_NG_tubi_separati_riscaldamento(0).Tin - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.Too = risultatiTir_NG_tubi_separati_riscaldamento(risultatiTir_NG_tubi_separati_riscaldamento.Count - 1).Tout - 273.15
                clsCalcoloNG_TarMin_PresMin.Ltot = LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBi_TarrParMin_PresMin
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMin.PG(Tm_tarrParBMinR, portataMassima)
                PR_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PRR(Tm_tarrParBMinR, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                PBCR_TarrParMin_PresMin = clsCalcoloNG_TarMin_PresMin.PF(Tm_tarrParBMinR, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                clsCalcoloNG_TarMin_PresMin.risultati.PG = PG_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMin.risultati.PRR = PR_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PF = PBCR_TarrParMin_PresMin
                ' The four-term PB sum is rebuilt from this case's segment values.
                PB_Tari_pot_max_SEmax = tiraggioTermicoRB3 + tiraggioTermicoRB4 + tiraggioTermicoRB1 + tiraggioTermicoRB2
                clsCalcoloNG_TarMin_PresMax.risultati.PB = PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMin.Tsp()
                clsCalcoloNG_TarMin_PresMin.TG()
                ' Still the maximum-pressure fields, as in case 1.
                If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                    PwMax = ilProgettoCanna.Generatori(0).PwMax
                Else
                    PwMax = ilProgettoCanna.Generatori(0).Pw0_max
                End If
                clsCalcoloNG_TarMin_PresMax.risultati.PZVexcess = ilProgettoCanna.Generatori(0).CanaleFumo.Pressione
                clsCalcoloNG_TarMin_PresMax.risultati.PZE = PwMax + PF_Tari_pot_max_SEmax + PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOE = PwMax - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOEmin = ilProgettoCanna.Generatori(0).Pw0min_max - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PWO = PwMax
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBi_TarrParMin_PresMin
                PH_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PH(Tm_tarrParBMin_PresMin)
                PLL_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PLL(False, False, ilProgettoCanna.DatiAmbiente.Pv)
                clsCalcoloNG_TarMin_PresMin.risultati.PZ = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin - PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZO = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin + PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZOmin = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin
            Else
                ' Non-parallel case 2: the flue pipe is recomputed at the new ambient and draught
                ' factor. PwMax, PZOEmin and the flue pipe's PH are not updated in this case.
                Tm_Tari_pot_max_RND = clsCalcoloNG_TarMin_PresMax.Tm(tirataGeneratoreMinima, portataMassima, 1, BackgroundWorker1)
                To_Tari_pot_max_RND = clsCalcoloNG_TarMin_PresMax.Too(tirataGeneratoreMinima, Tm_Tari_pot_max_RND, portataMassima, 1)
                Tm_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.Tm(tirataGeneratoreMinima, portataMassima, tirMinimoCaldaia, BackgroundWorker1)
                To_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.Too(tirataGeneratoreMinima, Tm_Tari_pot_max_SEmax, portataMassima, tirMinimoCaldaia)
                clsCalcoloNG_TarMin_PresMax.risultati.PZVexcess = ilProgettoCanna.Generatori(0).CanaleFumo.Pressione()
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(tirataGeneratoreMinima)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(tirataGeneratoreMinima, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PG(Tm_Tari_pot_max_SEmax, portataMassima)
                PF_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PF(Tm_Tari_pot_max_SEmax, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                ' From here on, PB receives the full flow in every case.
                If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_FUMI_SUFFOCATA.PB(True, portataMassima, 1.2, 0.9)
                Else
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PB(False, portataMassima, 1.2, 0.9)
                End If
                clsCalcoloNG_TarMin_PresMax.risultati.PZE = PwMax + PF_Tari_pot_max_SEmax + PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOE = PwMax - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                ' The chimney first takes its density and velocity from the flue-pipe results rom
                ' and wm. They are replaced at the SEmax temperature just before PG.
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMax.risultati.rom
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMax.risultati.wm
                ' Te comes from this case's SEmax outlet, converted to Celsius.
                clsCalcoloNG_TarMin_PresMin.risultati.Te = To_Tari_pot_max_SEmax - 273.15
                If ilProgettoCanna.Generatori(0).Comignolo.Comignolo Then
                    clsCalcoloNG_TarMin_PresMin.Ltot = clsCalcoloNG_TarMin_PresMin.Ltot - ilProgettoCanna.Generatori(0).Comignolo.L
                    clsCalcoloNG_TarMin_PresMin.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H - ilProgettoCanna.Generatori(0).Comignolo.H
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    If ilProgettoCanna.Generatori(0).CaminoFumo.PercEsterno / 100 * ilProgettoCanna.Generatori(0).CaminoFumo.L <= _
                        ilProgettoCanna.Generatori(0).Comignolo.H Then
                        Dim Tariacominignolo As Double = clsCalcoloNG_TarMin_PresMin.Taria
                        If ilProgettoCanna.Generatori(0).CaminoFumo.PercZNC > 0 Then
                            clsCalcoloNG_TarMin_PresMin.Taria = 288.15
                        Else
                            clsCalcoloNG_TarMin_PresMin.Taria = 293.15
                        End If
                        clsCalcoloNG_TarMin_PresMin.Taria = Tariacominignolo
                    End If
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                    clsCalcoloNG_TarMin_PresMin.risultati.Tirb = clsCalcoloNG_TarMin_PresMin.risultati.Tiob
                    clsCalcoloNG_TarMin_PresMin.Ltot = ilProgettoCanna.Generatori(0).CaminoFumo.L
                    clsCalcoloNG_TarMin_PresMin.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H
                    clsCalcoloNG_TarMin_PresMin.Lambda = 1 / ilProgettoCanna.Generatori(0).Comignolo.Rt
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                    clsCalcoloNG_TarMin_PresMin.Lambda = 1 / ilProgettoCanna.Generatori(0).CaminoFumo.Rt
                Else
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                End If
                ' As in case 1, the chimney's tirMinimoCaldaia run starts from the flue pipe's
                ' SEmax outlet.
                Tm_Tari_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_SEmax, portataMassima, tirMinimoCaldaia, BackgroundWorker1)
                To_Tari_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_SEmax, Tm_Tari_pot_max_SEmin, portataMassima, tirMinimoCaldaia)
                PH_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PH(Tm_Tari_pot_max_SEmin)
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMin.ro_m(Tm_Tari_pot_max_SEmax)
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMin.wm(Tm_Tari_pot_max_SEmax, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMin.PG(Tm_Tari_pot_max_SEmin, portataMassima)
                PR_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PRR(Tm_Tari_pot_max_SEmin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                PLL_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PLL(False, False, ilProgettoCanna.DatiAmbiente.Pv)
                clsCalcoloNG_TarMin_PresMin.risultati.PZO = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin + PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZ = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin - PLL_TarrPgFumi_pot_max_SEmin
                If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_FUMI_SUFFOCATA.PB(True, portataMassima, 1.2, 0.9)
                Else
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PB(False, portataMassima, 1.2, 0.9)
                End If
                clsCalcoloNG_TarMin_PresMin.PF(Tm_Tari_pot_max_SEmin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                ' In this case Tsp and TG also run in the non-parallel branch, after PF.
                clsCalcoloNG_TarMin_PresMin.Tsp()
                clsCalcoloNG_TarMin_PresMin.TG()
            End If
            ' Despite the names, the first clone is the flue-pipe calculator's and the second the
            ' chimney's, which is the same order used for every case.
            Dim risultati_modello_FUMI_BRUCIATORE1 As cl_calcola_risultati = clsCalcoloNG_TarMin_PresMax.risultati.Clone()
            Dim risultati_modello_TarMin_PresMax_BRUCIATORE1 As cl_calcola_risultati = clsCalcoloNG_TarMin_PresMin.risultati.Clone()
            clsCalcoloNG_TarMin_PresMax.risultati = New cl_calcola_risultati
            clsCalcoloNG_TarMin_PresMin.risultati = New cl_calcola_risultati
            ' Case 3 returns to T1, with SH_TirMin_PresMax as the draught constant set below.
            clsCalcoloNG_TarMin_PresMax.Taria = ilProgettoCanna.DatiAmbiente.T1 + 273.15
            clsCalcoloNG_TarMin_PresMin.Taria = ilProgettoCanna.DatiAmbiente.T1 + 273.15
            If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                clsCalcoloNG_FUMI_SUFFOCATA.Taria = ilProgettoCanna.DatiAmbiente.T1 + 273.15
            End If
            clsCalcoloNG_TarMin_PresMax.tiraggioMinimo_MassimaPressione = True
            clsCalcoloNG_TarMin_PresMin.tiraggioMinimo_MassimaPressione = True
            ' From here portataMassima holds mw_min, even though its name says maximum. Case 5
            ' sets it back to mw_max.
            portataMassima = ilProgettoCanna.Generatori(0).mw_min
            tirMinimoCaldaia = cl_calcola.SH_TirMin_PresMax
            tirMassimoCaldaia = cl_calcola.SE_Max
            If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                tirMassimoCaldaia = cl_calcola.SE_tir_min_pneg(ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_A_Condensazione _
                    Or ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_Camera_Stagna)
            End If
            ' Generator outlet temperature at minimum load in kelvin, so Tw_min 80 gives 353.15.
            tirataGeneratoreMinima = 273.15 + ilProgettoCanna.Generatori(0).Tw_min
            ' Minimum-load CO2 for both calculators. It stays in place through case 4 because case
            ' 4 does not reassign it.
            clsCalcoloNG_TarMin_PresMax.sCO2 = ilProgettoCanna.Generatori(0).sCO2_min
            clsCalcoloNG_TarMin_PresMin.sCO2 = ilProgettoCanna.Generatori(0).sCO2_min
            clsCalcoloNG_TarMin_PresMax.risultati.Te = tirataGeneratoreMinima - 273.15
            If ilProgettoCanna.TipoCamino = ProgettoCannaFumaria.E_TIPO_CAMINO.Canna_a_tubi_paralleli Then
                clsCalcoloNG_TarMin_PresMin.risultati.PZexcess = ilProgettoCanna.Generatori(0).CaminoFumo.Pressione
                ' calcolaTemperatureCoassiale now receives mw_min as the flow and Tw_min as the
                ' start temperature, while portataMinima is still 0.9·mw_max.
                calcolaTemperatureCoassiale(tirataGeneratoreMinima, portataMassima, portataMinima, clsCalcoloNG_TarMin_PresMax, clsCalcoloNG_TarMin_PresMin, risultatiNG_tubi_separati_riscaldamento, _
                                            risultatiTir_NG_tubi_separati_riscaldamento, risultatiNG_tubi_separati_sanitaria, risultatiTir_NG_tubi_separati_sanitaria)
                Dim Tm_tarrParBMin_PresMin As Double = 0
                Dim Tm_tarrParBMinR As Double = 0
                Dim LtotBi_TarrParMin_PresMin As Double = 0
                Dim HeffBi_TarrParMin_PresMin As Double = 0
                Dim PBCR_TarrParMin_PresMin, tiraggioTermicoRB3, tiraggioTermicoRB4, tiraggioTermicoRB1, tiraggioTermicoRB2 As Double
                Dim LtotB_Rh As Double = 0
                Dim HeffBC As Double = 0
                Dim TotTirTrasversB1 As Double = 0
                Dim TotTirTrasversMB1 As Double = 0
                Dim TarinMediaBC, G_TarrParMin_PresMin As Double
                ' Same length weighting as before, now over segments computed at minimum flow.
                For Each tratto As c_datiTratto In risultatiNG_tubi_separati_sanitaria
                    LtotB_Rh = LtotB_Rh + tratto.Ltot
                    HeffBC = HeffBC + tratto.Heff
                    TotTirTrasversB1 = TotTirTrasversB1 + tratto.Tm * tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMax.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.ltotest = tratto.ltotest
                Next
                TotTirTrasversB1 = TotTirTrasversB1 / LtotB_Rh
                clsCalcoloNG_TarMin_PresMax.risultati.TeB = risultatiNG_tubi_separati_sanitaria(risultatiNG_tubi_separati_sanitaria.Count - 1).Tin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.ToB = risultatiNG_tubi_separati_sanitaria(0).Tout - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.TmB = TotTirTrasversB1 - 273.15
                TarinMediaBC = clsCalcoloNG_TarMin_PresMax.Taria
                clsCalcoloNG_TarMin_PresMax.Taria = TotTirTrasversB1
                clsCalcoloNG_TarMin_PresMax.Ltot = LtotB_Rh
                clsCalcoloNG_TarMin_PresMax.Heff = HeffBC
                tiraggioTermicoRB1 = clsCalcoloNG_TarMin_PresMax.PB(True, portataMassima, 1.2, 0.9)
                clsCalcoloNG_TarMin_PresMax.Taria = TarinMediaBC
                tiraggioTermicoRB2 = clsCalcoloNG_TarMin_PresMax.PH(TotTirTrasversB1)
                clsCalcoloNG_TarMin_PresMax.risultati.PRB = tiraggioTermicoRB1
                clsCalcoloNG_TarMin_PresMax.risultati.PHB = tiraggioTermicoRB2
                LtotB_Rh = 0
                HeffBC = 0
                For Each tratto As c_datiTratto In risultatiTir_NG_tubi_separati_sanitaria
                    LtotB_Rh = LtotB_Rh + tratto.Ltot
                    HeffBC = HeffBC + tratto.Heff
                    TotTirTrasversMB1 = TotTirTrasversMB1 + tratto.Tm * tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMin.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.ltotest = tratto.ltotest
                Next
                TarinMediaBC = clsCalcoloNG_TarMin_PresMin.Taria
                TotTirTrasversMB1 = TotTirTrasversMB1 / LtotB_Rh
                clsCalcoloNG_TarMin_PresMin.risultati.TeB = risultatiTir_NG_tubi_separati_sanitaria(risultatiTir_NG_tubi_separati_sanitaria.Count - 1).Tin - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.ToB = risultatiTir_NG_tubi_separati_sanitaria(0).Tout - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.TmB = TotTirTrasversMB1 - 273.15
                tiraggioTermicoRB3 = clsCalcoloNG_TarMin_PresMin.PB(True, portataMassima, 1.2, 0.9)
                clsCalcoloNG_TarMin_PresMin.Taria = TarinMediaBC
                clsCalcoloNG_TarMin_PresMin.Ltot = LtotB_Rh
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBC
                tiraggioTermicoRB4 = clsCalcoloNG_TarMin_PresMin.PH(TotTirTrasversMB1)
                clsCalcoloNG_TarMin_PresMin.risultati.PRB = tiraggioTermicoRB3
                clsCalcoloNG_TarMin_PresMin.risultati.PHB = tiraggioTermicoRB4
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(tirataGeneratoreMinima)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(tirataGeneratoreMinima, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                G_TarrParMin_PresMin = 0
                LtotBi_TarrParMin_PresMin = 0
                HeffBi_TarrParMin_PresMin = 0
                For Each tratto As c_datiTratto In risultatiNG_tubi_separati_riscaldamento
                    Tm_tarrParBMin_PresMin = Tm_tarrParBMin_PresMin + tratto.Tm * tratto.Ltot
                    LtotBi_TarrParMin_PresMin = LtotBi_TarrParMin_PresMin + tratto.Ltot
                    HeffBi_TarrParMin_PresMin = HeffBi_TarrParMin_PresMin + tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMax.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.ltotest = tratto.ltotest
                Next
                Tm_tarrParBMin_PresMin = Tm_tarrParBMin_PresMin / LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.risultati.Tm = Tm_tarrParBMin_PresMin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.Te = risultatiNG_tubi_separati_riscaldamento(0).Tin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.Too = risultatiNG_tubi_separati_riscaldamento(risultatiNG_tubi_separati_riscaldamento.Count - 1).Tout - 273.15
                clsCalcoloNG_TarMin_PresMax.Ltot = LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.Heff = HeffBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(Tm_tarrParBMin_PresMin)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(Tm_tarrParBMin_PresMin, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PG(Tm_tarrParBMin_PresMin, portataMassima)
                PF_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PF(Tm_tarrParBMin_PresMin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                LtotBi_TarrParMin_PresMin = 0
                HeffBi_TarrParMin_PresMin = 0
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMax.ro2
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMax.w2
                For Each tratto As c_datiTratto In risultatiTir_NG_tubi_separati_riscaldamento
                    HeffBi_TarrParMin_PresMin = HeffBi_TarrParMin_PresMin + tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMin.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.ltotest = tratto.ltotest
                    LtotBi_TarrParMin_PresMin = LtotBi_TarrParMin_PresMin + tratto.Ltot
                    Tm_tarrParBMinR = Tm_tarrParBMinR + tratto.Tm * tratto.Ltot
                Next
                Tm_tarrParBMinR = Tm_tarrParBMinR / LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMin.risultati.Tm = Tm_tarrParBMinR - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.Te = risultatiTir_NG_tubi_separati_riscaldamento(0).Tin - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.Too = risultatiTir_NG_tubi_separati_riscaldamento(risultatiTir_NG_tubi_separati_riscaldamento.Count - 1).Tout - 273.15
                clsCalcoloNG_TarMin_PresMin.Ltot = LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBi_TarrParMin_PresMin
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMin.PG(Tm_tarrParBMinR, portataMassima)
                PR_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PRR(Tm_tarrParBMinR, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                PBCR_TarrParMin_PresMin = clsCalcoloNG_TarMin_PresMin.PF(Tm_tarrParBMinR, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                clsCalcoloNG_TarMin_PresMin.risultati.PG = PG_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMin.risultati.PRR = PR_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PF = PBCR_TarrParMin_PresMin
                PB_Tari_pot_max_SEmax = tiraggioTermicoRB3 + tiraggioTermicoRB4 + tiraggioTermicoRB1 + tiraggioTermicoRB2
                clsCalcoloNG_TarMin_PresMax.risultati.PB = PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMin.Tsp()
                clsCalcoloNG_TarMin_PresMin.TG()
                If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                    PwMax = ilProgettoCanna.Generatori(0).PwMax
                Else
                    PwMax = ilProgettoCanna.Generatori(0).Pw0_max
                End If
                clsCalcoloNG_TarMin_PresMax.risultati.PZVexcess = ilProgettoCanna.Generatori(0).CanaleFumo.Pressione
                clsCalcoloNG_TarMin_PresMax.risultati.PZE = PwMax + PF_Tari_pot_max_SEmax + PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOE = PwMax - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOEmin = ilProgettoCanna.Generatori(0).Pw0min_max - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PWO = PwMax
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBi_TarrParMin_PresMin
                PH_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PH(Tm_tarrParBMin_PresMin)
                PLL_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PLL(False, False, ilProgettoCanna.DatiAmbiente.Pv)
                clsCalcoloNG_TarMin_PresMin.risultati.PZ = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin - PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZO = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin + PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZOmin = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin
            Else
                ' Non-parallel case 3 repeats the flue-pipe sequence of case 1 at minimum flow and
                ' Tw_min.
                Tm_Tari_pot_max_RND = clsCalcoloNG_TarMin_PresMax.Tm(tirataGeneratoreMinima, portataMassima, 1, BackgroundWorker1)
                To_Tari_pot_max_RND = clsCalcoloNG_TarMin_PresMax.Too(tirataGeneratoreMinima, Tm_Tari_pot_max_RND, portataMassima, 1)
                Tm_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.Tm(tirataGeneratoreMinima, portataMassima, tirMinimoCaldaia, BackgroundWorker1)
                To_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.Too(tirataGeneratoreMinima, Tm_Tari_pot_max_SEmax, portataMassima, tirMinimoCaldaia)
                PHTari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PH(Tm_Tari_pot_max_SEmax)
                ' Minimum-load generator pressure: PwMin for Termoingegneria, Pw0_min otherwise.
                ' Case 4 reuses this value without reading it again.
                If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                    PwMax = ilProgettoCanna.Generatori(0).PwMin
                Else
                    PwMax = ilProgettoCanna.Generatori(0).Pw0_min
                End If
                clsCalcoloNG_TarMin_PresMax.risultati.PWO = PwMax
                clsCalcoloNG_TarMin_PresMax.risultati.PZVexcess = ilProgettoCanna.Generatori(0).CanaleFumo.Pressione
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(tirataGeneratoreMinima)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(tirataGeneratoreMinima, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PG(Tm_Tari_pot_max_SEmax, portataMassima)
                PF_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PF(Tm_Tari_pot_max_SEmax, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_FUMI_SUFFOCATA.PB(True, portataMassima, 1.2, 0.9)
                Else
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PB(False, portataMassima, 1.2, 0.9)
                End If
                clsCalcoloNG_TarMin_PresMax.risultati.PZE = PwMax + PF_Tari_pot_max_SEmax + PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOE = PwMax - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                ' Here PZOEmin starts from Pw0min_min, so Pw0min_min 20, PB 5 and PF 10 give 5.
                clsCalcoloNG_TarMin_PresMax.risultati.PZOEmin = ilProgettoCanna.Generatori(0).Pw0min_min - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                ' The chimney first takes rom and wm from the flue-pipe results; they are replaced
                ' just before PG.
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMax.risultati.rom
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMax.risultati.wm
                clsCalcoloNG_TarMin_PresMin.sCO2 = ilProgettoCanna.Generatori(0).sCO2_min
                clsCalcoloNG_TarMin_PresMin.risultati.PZexcess = ilProgettoCanna.Generatori(0).CaminoFumo.Pressione
                ' Chimney pressures for minimum load: PwMin with PwMax_min for Termoingegneria,
                ' otherwise Pw0_min with Pw0min_min.
                If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                    clsCalcoloNG_TarMin_PresMin.risultati.PWO = ilProgettoCanna.Generatori(0).PwMin
                    clsCalcoloNG_TarMin_PresMin.risultati.PWOmin = ilProgettoCanna.Generatori(0).PwMax_min
                Else
                    clsCalcoloNG_TarMin_PresMin.risultati.PWO = ilProgettoCanna.Generatori(0).Pw0_min
                    clsCalcoloNG_TarMin_PresMin.risultati.PWOmin = ilProgettoCanna.Generatori(0).Pw0min_min
                End If
                ' Chimney Te from the SEmax outlet of this minimum-flow flue-pipe run.
                clsCalcoloNG_TarMin_PresMin.risultati.Te = To_Tari_pot_max_SEmax - 273.15
                If ilProgettoCanna.Generatori(0).Comignolo.Comignolo Then
                    clsCalcoloNG_TarMin_PresMin.Ltot = clsCalcoloNG_TarMin_PresMin.Ltot - ilProgettoCanna.Generatori(0).Comignolo.L
                    clsCalcoloNG_TarMin_PresMin.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H - ilProgettoCanna.Generatori(0).Comignolo.H
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    If ilProgettoCanna.Generatori(0).CaminoFumo.PercEsterno / 100 * ilProgettoCanna.Generatori(0).CaminoFumo.L <= _
                        ilProgettoCanna.Generatori(0).Comignolo.H Then
                        Dim Tariacominignolo As Double = clsCalcoloNG_TarMin_PresMin.Taria
                        If ilProgettoCanna.Generatori(0).CaminoFumo.PercZNC > 0 Then
                            clsCalcoloNG_TarMin_PresMin.Taria = 288.15
                        Else
                            clsCalcoloNG_TarMin_PresMin.Taria = 293.15
                        End If
                        clsCalcoloNG_TarMin_PresMin.Taria = Tariacominignolo
                    End If
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                    clsCalcoloNG_TarMin_PresMin.risultati.Tirb = clsCalcoloNG_TarMin_PresMin.risultati.Tiob
                    clsCalcoloNG_TarMin_PresMin.Ltot = ilProgettoCanna.Generatori(0).CaminoFumo.L
                    clsCalcoloNG_TarMin_PresMin.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H
                    clsCalcoloNG_TarMin_PresMin.Lambda = 1 / ilProgettoCanna.Generatori(0).Comignolo.Rt
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                    clsCalcoloNG_TarMin_PresMin.Lambda = 1 / ilProgettoCanna.Generatori(0).CaminoFumo.Rt
                Else
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                End If
                Tm_Tari_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_SEmax, portataMassima, tirMinimoCaldaia, BackgroundWorker1)
                To_Tari_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_SEmax, Tm_Tari_pot_max_SEmin, portataMassima, tirMinimoCaldaia)
                PH_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PH(Tm_Tari_pot_max_SEmin)
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMin.ro_m(Tm_Tari_pot_max_SEmax)
                ' In this case the chimney's own area is passed to wm, while cases 1 and 2 pass
                ' the flue pipe's area.
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMin.wm(Tm_Tari_pot_max_SEmax, portataMassima, clsCalcoloNG_TarMin_PresMin.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMin.PG(Tm_Tari_pot_max_SEmin, portataMassima)
                PR_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PRR(Tm_Tari_pot_max_SEmin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                PLL_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PLL(False, False, ilProgettoCanna.DatiAmbiente.Pv)
                clsCalcoloNG_TarMin_PresMin.risultati.PZ = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin - PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZO = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin + PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZOmin = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin
                If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_FUMI_SUFFOCATA.PB(True, portataMassima, 1.2, 0.9)
                Else
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PB(False, portataMassima, 1.2, 0.9)
                End If
                clsCalcoloNG_TarMin_PresMin.PF(Tm_Tari_pot_max_SEmin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
            End If
            ' End of case 3: the flue-pipe snapshot comes first and the chimney snapshot second.
            Dim risultati_modello_TarrGenerMassimo_PresMnima_Alimentato_solo_da_fumi As cl_calcola_risultati = clsCalcoloNG_TarMin_PresMax.risultati.Clone()
            Dim risultati_modello_TarrGenerMassimo_PresMnima_Alimentato_solo_da_fumi_BRUCIATORE2 As cl_calcola_risultati = clsCalcoloNG_TarMin_PresMin.risultati.Clone()
            clsCalcoloNG_TarMin_PresMax.risultati = New cl_calcola_risultati
            clsCalcoloNG_TarMin_PresMin.risultati = New cl_calcola_risultati
            ' PWO starts with the PwMax left by case 3, which in the non-parallel layout is the
            ' minimum-load pressure.
            clsCalcoloNG_TarMin_PresMax.risultati.PWO = PwMax
            ' Case 4: ambient T2, with SH_TirMax_Presmin set below. Flow, Tw_min and sCO2_min are
            ' kept from case 3 because none of them is reassigned.
            clsCalcoloNG_TarMin_PresMax.Taria = ilProgettoCanna.DatiAmbiente.T2 + 273.15
            clsCalcoloNG_TarMin_PresMin.Taria = ilProgettoCanna.DatiAmbiente.T2 + 273.15
            If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                clsCalcoloNG_FUMI_SUFFOCATA.Taria = ilProgettoCanna.DatiAmbiente.T2 + 273.15
            End If
            clsCalcoloNG_TarMin_PresMax.tiraggioMinimo_MassimaPressione = True
            clsCalcoloNG_TarMin_PresMin.tiraggioMinimo_MassimaPressione = True
            tirMinimoCaldaia = cl_calcola.SH_TirMax_Presmin
            tirMassimoCaldaia = cl_calcola.SE_Max
            If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                tirMassimoCaldaia = cl_calcola.SE_tir_min_pneg(ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_A_Condensazione _
                    Or ilProgettoCanna.Generatori(0).Tipo = GeneratoreCanne.E_TIPO.Caldaia_Camera_Stagna)
            End If
            clsCalcoloNG_TarMin_PresMax.risultati.Te = tirataGeneratoreMinima - 273.15
            If ilProgettoCanna.TipoCamino = ProgettoCannaFumaria.E_TIPO_CAMINO.Canna_a_tubi_paralleli Then
                clsCalcoloNG_TarMin_PresMin.risultati.PZexcess = ilProgettoCanna.Generatori(0).CaminoFumo.Pressione
                ' Called with the same minimum flow and Tw_min as in case 3, now with T2 as
                ' ambient.
                calcolaTemperatureCoassiale(tirataGeneratoreMinima, portataMassima, portataMinima, clsCalcoloNG_TarMin_PresMax, clsCalcoloNG_TarMin_PresMin, risultatiNG_tubi_separati_riscaldamento, _
                                            risultatiTir_NG_tubi_separati_riscaldamento, risultatiNG_tubi_separati_sanitaria, risultatiTir_NG_tubi_separati_sanitaria)
                Dim Tm_tarrParBMin_PresMin As Double = 0
                Dim Tm_tarrParBMinR As Double = 0
                Dim LtotBi_TarrParMin_PresMin As Double = 0
                Dim HeffBi_TarrParMin_PresMin As Double = 0
                Dim PBCR_TarrParMin_PresMin, tiraggioTermicoRB3, tiraggioTermicoRB4, tiraggioTermicoRB1, tiraggioTermicoRB2 As Double
                Dim LtotB_Rh As Double = 0
                Dim HeffBC As Double = 0
                Dim TotTirTrasversB1 As Double = 0
                Dim TotTirTrasversMB1 As Double = 0
                Dim TarinMediaBC, G_TarrParMin_PresMin As Double
                ' Same weighting once more, over segments computed at T2 and minimum flow.
                For Each tratto As c_datiTratto In risultatiNG_tubi_separati_sanitaria
                    LtotB_Rh = LtotB_Rh + tratto.Ltot
                    HeffBC = HeffBC + tratto.Heff
                    TotTirTrasversB1 = TotTirTrasversB1 + tratto.Tm * tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMax.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.ltotest = tratto.ltotest
                Next
                TotTirTrasversB1 = TotTirTrasversB1 / LtotB_Rh
                clsCalcoloNG_TarMin_PresMax.risultati.TeB = risultatiNG_tubi_separati_sanitaria(risultatiNG_tubi_separati_sanitaria.Count - 1).Tin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.ToB = risultatiNG_tubi_separati_sanitaria(0).Tout - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.TmB = TotTirTrasversB1 - 273.15
                TarinMediaBC = clsCalcoloNG_TarMin_PresMax.Taria
                clsCalcoloNG_TarMin_PresMax.Taria = TotTirTrasversB1
                clsCalcoloNG_TarMin_PresMax.Ltot = LtotB_Rh
                clsCalcoloNG_TarMin_PresMax.Heff = HeffBC
                tiraggioTermicoRB1 = clsCalcoloNG_TarMin_PresMax.PB(True, portataMassima, 1.2, 0.9)
                clsCalcoloNG_TarMin_PresMax.Taria = TarinMediaBC
                tiraggioTermicoRB2 = clsCalcoloNG_TarMin_PresMax.PH(TotTirTrasversB1)
                clsCalcoloNG_TarMin_PresMax.risultati.PRB = tiraggioTermicoRB1
                clsCalcoloNG_TarMin_PresMax.risultati.PHB = tiraggioTermicoRB2
                LtotB_Rh = 0
                HeffBC = 0
                For Each tratto As c_datiTratto In risultatiTir_NG_tubi_separati_sanitaria
                    LtotB_Rh = LtotB_Rh + tratto.Ltot
                    HeffBC = HeffBC + tratto.Heff
                    TotTirTrasversMB1 = TotTirTrasversMB1 + tratto.Tm * tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMin.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.ltotest = tratto.ltotest
                Next
                TarinMediaBC = clsCalcoloNG_TarMin_PresMin.Taria
                TotTirTrasversMB1 = TotTirTrasversMB1 / LtotB_Rh
                clsCalcoloNG_TarMin_PresMin.risultati.TeB = risultatiTir_NG_tubi_separati_sanitaria(risultatiTir_NG_tubi_separati_sanitaria.Count - 1).Tin - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.ToB = risultatiTir_NG_tubi_separati_sanitaria(0).Tout - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.TmB = TotTirTrasversMB1 - 273.15
                tiraggioTermicoRB3 = clsCalcoloNG_TarMin_PresMin.PB(True, portataMassima, 1.2, 0.9)
                clsCalcoloNG_TarMin_PresMin.Taria = TarinMediaBC
                clsCalcoloNG_TarMin_PresMin.Ltot = LtotB_Rh
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBC
                tiraggioTermicoRB4 = clsCalcoloNG_TarMin_PresMin.PH(TotTirTrasversMB1)
                clsCalcoloNG_TarMin_PresMin.risultati.PRB = tiraggioTermicoRB3
                clsCalcoloNG_TarMin_PresMin.risultati.PHB = tiraggioTermicoRB4
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(tirataGeneratoreMinima)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(tirataGeneratoreMinima, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                G_TarrParMin_PresMin = 0
                LtotBi_TarrParMin_PresMin = 0
                HeffBi_TarrParMin_PresMin = 0
                For Each tratto As c_datiTratto In risultatiNG_tubi_separati_riscaldamento
                    Tm_tarrParBMin_PresMin = Tm_tarrParBMin_PresMin + tratto.Tm * tratto.Ltot
                    LtotBi_TarrParMin_PresMin = LtotBi_TarrParMin_PresMin + tratto.Ltot
                    HeffBi_TarrParMin_PresMin = HeffBi_TarrParMin_PresMin + tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMax.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.ltotest = tratto.ltotest
                Next
                Tm_tarrParBMin_PresMin = Tm_tarrParBMin_PresMin / LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.risultati.Tm = Tm_tarrParBMin_PresMin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.Te = risultatiNG_tubi_separati_riscaldamento(0).Tin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.Too = risultatiNG_tubi_separati_riscaldamento(risultatiNG_tubi_separati_riscaldamento.Count - 1).Tout - 273.15
                clsCalcoloNG_TarMin_PresMax.Ltot = LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.Heff = HeffBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(Tm_tarrParBMin_PresMin)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(Tm_tarrParBMin_PresMin, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PG(Tm_tarrParBMin_PresMin, portataMassima)
                PF_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PF(Tm_tarrParBMin_PresMin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                LtotBi_TarrParMin_PresMin = 0
                HeffBi_TarrParMin_PresMin = 0
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMax.ro2
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMax.w2
                For Each tratto As c_datiTratto In risultatiTir_NG_tubi_separati_riscaldamento
                    HeffBi_TarrParMin_PresMin = HeffBi_TarrParMin_PresMin + tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMin.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.ltotest = tratto.ltotest
                    LtotBi_TarrParMin_PresMin = LtotBi_TarrParMin_PresMin + tratto.Ltot
                    Tm_tarrParBMinR = Tm_tarrParBMinR + tratto.Tm * tratto.Ltot
                Next
                Tm_tarrParBMinR = Tm_tarrParBMinR / LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMin.risultati.Tm = Tm_tarrParBMinR - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.Te = risultatiTir_NG_tubi_separati_riscaldamento(0).Tin - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.Too = risultatiTir_NG_tubi_separati_riscaldamento(risultatiTir_NG_tubi_separati_riscaldamento.Count - 1).Tout - 273.15
                clsCalcoloNG_TarMin_PresMin.Ltot = LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBi_TarrParMin_PresMin
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMin.PG(Tm_tarrParBMinR, portataMassima)
                PR_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PRR(Tm_tarrParBMinR, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                PBCR_TarrParMin_PresMin = clsCalcoloNG_TarMin_PresMin.PF(Tm_tarrParBMinR, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                clsCalcoloNG_TarMin_PresMin.risultati.PG = PG_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMin.risultati.PRR = PR_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PF = PBCR_TarrParMin_PresMin
                PB_Tari_pot_max_SEmax = tiraggioTermicoRB3 + tiraggioTermicoRB4 + tiraggioTermicoRB1 + tiraggioTermicoRB2
                clsCalcoloNG_TarMin_PresMax.risultati.PB = PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMin.Tsp()
                clsCalcoloNG_TarMin_PresMin.TG()
                If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                    PwMax = ilProgettoCanna.Generatori(0).PwMax
                Else
                    PwMax = ilProgettoCanna.Generatori(0).Pw0_max
                End If
                clsCalcoloNG_TarMin_PresMax.risultati.PZVexcess = ilProgettoCanna.Generatori(0).CanaleFumo.Pressione
                clsCalcoloNG_TarMin_PresMax.risultati.PZE = PwMax + PF_Tari_pot_max_SEmax + PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOE = PwMax - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOEmin = ilProgettoCanna.Generatori(0).Pw0min_max - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PWO = PwMax
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBi_TarrParMin_PresMin
                PH_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PH(Tm_tarrParBMin_PresMin)
                PLL_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PLL(False, False, ilProgettoCanna.DatiAmbiente.Pv)
                clsCalcoloNG_TarMin_PresMin.risultati.PZ = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin - PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZO = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin + PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZOmin = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin
            Else
                ' Non-parallel case 4: PwMax is not reassigned, so PZE and PZOE use the
                ' minimum-load pressure from case 3.
                Tm_Tari_pot_max_RND = clsCalcoloNG_TarMin_PresMax.Tm(tirataGeneratoreMinima, portataMassima, 1, BackgroundWorker1)
                To_Tari_pot_max_RND = clsCalcoloNG_TarMin_PresMax.Too(tirataGeneratoreMinima, Tm_Tari_pot_max_RND, portataMassima, 1)
                Tm_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.Tm(tirataGeneratoreMinima, portataMassima, tirMinimoCaldaia, BackgroundWorker1)
                To_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.Too(tirataGeneratoreMinima, Tm_Tari_pot_max_SEmax, portataMassima, tirMinimoCaldaia)
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(tirataGeneratoreMinima)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(tirataGeneratoreMinima, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PG(Tm_Tari_pot_max_SEmax, portataMassima)
                PF_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PF(Tm_Tari_pot_max_SEmax, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_FUMI_SUFFOCATA.PB(True, portataMassima, 1.2, 0.9)
                Else
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PB(False, portataMassima, 1.2, 0.9)
                End If
                clsCalcoloNG_TarMin_PresMax.risultati.PZE = PwMax + PF_Tari_pot_max_SEmax + PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOE = PwMax - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMin.risultati.Te = To_Tari_pot_max_SEmax - 273.15
                ' The chimney again starts from the flue pipe's rom and wm before its own runs.
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMax.risultati.rom
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMax.risultati.wm
                ' A factor-1 chimney run happens before the cap test, and each branch of the test
                ' runs it again. The cap branch still subtracts from the full length because Ltot
                ' was restored in the previous case.
                Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                If ilProgettoCanna.Generatori(0).Comignolo.Comignolo Then
                    clsCalcoloNG_TarMin_PresMin.Ltot = clsCalcoloNG_TarMin_PresMin.Ltot - ilProgettoCanna.Generatori(0).Comignolo.L
                    clsCalcoloNG_TarMin_PresMin.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H - ilProgettoCanna.Generatori(0).Comignolo.H
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    If ilProgettoCanna.Generatori(0).CaminoFumo.PercEsterno / 100 * ilProgettoCanna.Generatori(0).CaminoFumo.L <= _
                        ilProgettoCanna.Generatori(0).Comignolo.H Then
                        Dim Tariacominignolo As Double = clsCalcoloNG_TarMin_PresMin.Taria
                        If ilProgettoCanna.Generatori(0).CaminoFumo.PercZNC > 0 Then
                            clsCalcoloNG_TarMin_PresMin.Taria = 288.15
                        Else
                            clsCalcoloNG_TarMin_PresMin.Taria = 293.15
                        End If
                        clsCalcoloNG_TarMin_PresMin.Taria = Tariacominignolo
                    End If
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                    clsCalcoloNG_TarMin_PresMin.risultati.Tirb = clsCalcoloNG_TarMin_PresMin.risultati.Tiob
                    clsCalcoloNG_TarMin_PresMin.Ltot = ilProgettoCanna.Generatori(0).CaminoFumo.L
                    clsCalcoloNG_TarMin_PresMin.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H
                    clsCalcoloNG_TarMin_PresMin.Lambda = 1 / ilProgettoCanna.Generatori(0).Comignolo.Rt
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                    clsCalcoloNG_TarMin_PresMin.Lambda = 1 / ilProgettoCanna.Generatori(0).CaminoFumo.Rt
                Else
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                End If
                Tm_Tari_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_SEmax, portataMassima, tirMinimoCaldaia, BackgroundWorker1)
                To_Tari_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_SEmax, Tm_Tari_pot_max_SEmin, portataMassima, tirMinimoCaldaia)
                PH_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PH(Tm_Tari_pot_max_SEmin)
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMin.ro_m(Tm_Tari_pot_max_SEmax)
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMin.wm(Tm_Tari_pot_max_SEmax, portataMassima, clsCalcoloNG_TarMin_PresMin.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMin.PG(Tm_Tari_pot_max_SEmin, portataMassima)
                PR_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PRR(Tm_Tari_pot_max_SEmin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                PLL_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PLL(False, False, ilProgettoCanna.DatiAmbiente.Pv)
                clsCalcoloNG_TarMin_PresMin.risultati.PZO = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin + PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZ = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin - PLL_TarrPgFumi_pot_max_SEmin
                If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_FUMI_SUFFOCATA.PB(True, portataMassima, 1.2, 0.9)
                Else
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PB(False, portataMassima, 1.2, 0.9)
                End If
                clsCalcoloNG_TarMin_PresMin.PF(Tm_Tari_pot_max_SEmin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                clsCalcoloNG_TarMin_PresMin.Tsp()
                clsCalcoloNG_TarMin_PresMin.TG()
            End If
            ' End of case 4; both snapshots are taken before the calculators receive new results
            ' objects.
            Dim risultati_modello_TpMin_PresMax_BRUCIATORE2 As cl_calcola_risultati = clsCalcoloNG_TarMin_PresMax.risultati.Clone()
            Dim risultati_modello_TpMin_PresMin_BRUCIATORE2 As cl_calcola_risultati = clsCalcoloNG_TarMin_PresMin.risultati.Clone()
            clsCalcoloNG_TarMin_PresMax.risultati = New cl_calcola_risultati
            clsCalcoloNG_TarMin_PresMin.risultati = New cl_calcola_risultati
            ' Case 5: maximum flow mw_max returns, together with Tw_max and sCO2_max set below.
            ' Taria is not reset, so it stays at T2 from case 4.
            portataMassima = ilProgettoCanna.Generatori(0).mw_max
            tirMinimoCaldaia = cl_calcola.SH_TirMax_Presmin
            ' SE_Min is used as is in this case, with no Termoingegneria override, and case 6
            ' keeps it.
            tirMassimoCaldaia = cl_calcola.SE_Min
            tirataGeneratoreMinima = 273.15 + ilProgettoCanna.Generatori(0).Tw_max
            clsCalcoloNG_TarMin_PresMax.sCO2 = ilProgettoCanna.Generatori(0).sCO2_max
            clsCalcoloNG_TarMin_PresMin.sCO2 = ilProgettoCanna.Generatori(0).sCO2_max
            clsCalcoloNG_TarMin_PresMax.risultati.Te = tirataGeneratoreMinima - 273.15
            If ilProgettoCanna.TipoCamino = ProgettoCannaFumaria.E_TIPO_CAMINO.Canna_a_tubi_paralleli Then
                clsCalcoloNG_TarMin_PresMin.risultati.PZexcess = ilProgettoCanna.Generatori(0).CaminoFumo.Pressione
                ' Called with mw_max and Tw_max again, with T2 still as ambient.
                calcolaTemperatureCoassiale(tirataGeneratoreMinima, portataMassima, portataMinima, clsCalcoloNG_TarMin_PresMax, clsCalcoloNG_TarMin_PresMin, risultatiNG_tubi_separati_riscaldamento, _
                                            risultatiTir_NG_tubi_separati_riscaldamento, risultatiNG_tubi_separati_sanitaria, risultatiTir_NG_tubi_separati_sanitaria)
                Dim Tm_tarrParBMin_PresMin As Double = 0
                Dim Tm_tarrParBMinR As Double = 0
                Dim LtotBi_TarrParMin_PresMin As Double = 0
                Dim HeffBi_TarrParMin_PresMin As Double = 0
                Dim PBCR_TarrParMin_PresMin, tiraggioTermicoRB3, tiraggioTermicoRB4, tiraggioTermicoRB1, tiraggioTermicoRB2 As Double
                Dim LtotB_Rh As Double = 0
                Dim HeffBC As Double = 0
                Dim TotTirTrasversB1 As Double = 0
                Dim TotTirTrasversMB1 As Double = 0
                Dim TarinMediaBC, G_TarrParMin_PresMin As Double
                ' Same weighting over segments computed at maximum flow and T2.
                For Each tratto As c_datiTratto In risultatiNG_tubi_separati_sanitaria
                    LtotB_Rh = LtotB_Rh + tratto.Ltot
                    HeffBC = HeffBC + tratto.Heff
                    TotTirTrasversB1 = TotTirTrasversB1 + tratto.Tm * tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMax.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.ltotest = tratto.ltotest
                Next
                TotTirTrasversB1 = TotTirTrasversB1 / LtotB_Rh
                clsCalcoloNG_TarMin_PresMax.risultati.TeB = risultatiNG_tubi_separati_sanitaria(risultatiNG_tubi_separati_sanitaria.Count - 1).Tin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.ToB = risultatiNG_tubi_separati_sanitaria(0).Tout - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.TmB = TotTirTrasversB1 - 273.15
                TarinMediaBC = clsCalcoloNG_TarMin_PresMax.Taria
                clsCalcoloNG_TarMin_PresMax.Taria = TotTirTrasversB1
                clsCalcoloNG_TarMin_PresMax.Ltot = LtotB_Rh
                clsCalcoloNG_TarMin_PresMax.Heff = HeffBC
                tiraggioTermicoRB1 = clsCalcoloNG_TarMin_PresMax.PB(True, portataMassima, 1.2, 0.9)
                clsCalcoloNG_TarMin_PresMax.Taria = TarinMediaBC
                tiraggioTermicoRB2 = clsCalcoloNG_TarMin_PresMax.PH(TotTirTrasversB1)
                clsCalcoloNG_TarMin_PresMax.risultati.PRB = tiraggioTermicoRB1
                clsCalcoloNG_TarMin_PresMax.risultati.PHB = tiraggioTermicoRB2
                LtotB_Rh = 0
                HeffBC = 0
                For Each tratto As c_datiTratto In risultatiTir_NG_tubi_separati_sanitaria
                    LtotB_Rh = LtotB_Rh + tratto.Ltot
                    HeffBC = HeffBC + tratto.Heff
                    TotTirTrasversMB1 = TotTirTrasversMB1 + tratto.Tm * tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMin.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.ltotest = tratto.ltotest
                Next
                TarinMediaBC = clsCalcoloNG_TarMin_PresMin.Taria
                TotTirTrasversMB1 = TotTirTrasversMB1 / LtotB_Rh
                clsCalcoloNG_TarMin_PresMin.risultati.TeB = risultatiTir_NG_tubi_separati_sanitaria(risultatiTir_NG_tubi_separati_sanitaria.Count - 1).Tin - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.ToB = risultatiTir_NG_tubi_separati_sanitaria(0).Tout - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.TmB = TotTirTrasversMB1 - 273.15
                tiraggioTermicoRB3 = clsCalcoloNG_TarMin_PresMin.PB(True, portataMassima, 1.2, 0.9)
                clsCalcoloNG_TarMin_PresMin.Taria = TarinMediaBC
                clsCalcoloNG_TarMin_PresMin.Ltot = LtotB_Rh
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBC
                tiraggioTermicoRB4 = clsCalcoloNG_TarMin_PresMin.PH(TotTirTrasversMB1)
                clsCalcoloNG_TarMin_PresMin.risultati.PRB = tiraggioTermicoRB3
                clsCalcoloNG_TarMin_PresMin.risultati.PHB = tiraggioTermicoRB4
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(tirataGeneratoreMinima)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(tirataGeneratoreMinima, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                G_TarrParMin_PresMin = 0
                LtotBi_TarrParMin_PresMin = 0
                HeffBi_TarrParMin_PresMin = 0
                For Each tratto As c_datiTratto In risultatiNG_tubi_separati_riscaldamento
                    Tm_tarrParBMin_PresMin = Tm_tarrParBMin_PresMin + tratto.Tm * tratto.Ltot
                    LtotBi_TarrParMin_PresMin = LtotBi_TarrParMin_PresMin + tratto.Ltot
                    HeffBi_TarrParMin_PresMin = HeffBi_TarrParMin_PresMin + tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMax.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.ltotest = tratto.ltotest
                Next
                Tm_tarrParBMin_PresMin = Tm_tarrParBMin_PresMin / LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.risultati.Tm = Tm_tarrParBMin_PresMin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.Te = risultatiNG_tubi_separati_riscaldamento(0).Tin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.Too = risultatiNG_tubi_separati_riscaldamento(risultatiNG_tubi_separati_riscaldamento.Count - 1).Tout - 273.15
                clsCalcoloNG_TarMin_PresMax.Ltot = LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.Heff = HeffBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(Tm_tarrParBMin_PresMin)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(Tm_tarrParBMin_PresMin, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PG(Tm_tarrParBMin_PresMin, portataMassima)
                PF_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PF(Tm_tarrParBMin_PresMin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                LtotBi_TarrParMin_PresMin = 0
                HeffBi_TarrParMin_PresMin = 0
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMax.ro2
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMax.w2
                For Each tratto As c_datiTratto In risultatiTir_NG_tubi_separati_riscaldamento
                    HeffBi_TarrParMin_PresMin = HeffBi_TarrParMin_PresMin + tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMin.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.ltotest = tratto.ltotest
                    LtotBi_TarrParMin_PresMin = LtotBi_TarrParMin_PresMin + tratto.Ltot
                    Tm_tarrParBMinR = Tm_tarrParBMinR + tratto.Tm * tratto.Ltot
                Next
                Tm_tarrParBMinR = Tm_tarrParBMinR / LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMin.risultati.Tm = Tm_tarrParBMinR - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.Te = risultatiTir_NG_tubi_separati_riscaldamento(0).Tin - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.Too = risultatiTir_NG_tubi_separati_riscaldamento(risultatiTir_NG_tubi_separati_riscaldamento.Count - 1).Tout - 273.15
                clsCalcoloNG_TarMin_PresMin.Ltot = LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBi_TarrParMin_PresMin
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMin.PG(Tm_tarrParBMinR, portataMassima)
                PR_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PRR(Tm_tarrParBMinR, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                PBCR_TarrParMin_PresMin = clsCalcoloNG_TarMin_PresMin.PF(Tm_tarrParBMinR, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                clsCalcoloNG_TarMin_PresMin.risultati.PG = PG_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMin.risultati.PRR = PR_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PF = PBCR_TarrParMin_PresMin
                PB_Tari_pot_max_SEmax = tiraggioTermicoRB3 + tiraggioTermicoRB4 + tiraggioTermicoRB1 + tiraggioTermicoRB2
                clsCalcoloNG_TarMin_PresMax.risultati.PB = PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMin.Tsp()
                clsCalcoloNG_TarMin_PresMin.TG()
                If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                    PwMax = ilProgettoCanna.Generatori(0).PwMax
                Else
                    PwMax = ilProgettoCanna.Generatori(0).Pw0_max
                End If
                clsCalcoloNG_TarMin_PresMax.risultati.PZVexcess = ilProgettoCanna.Generatori(0).CanaleFumo.Pressione
                clsCalcoloNG_TarMin_PresMax.risultati.PZE = PwMax + PF_Tari_pot_max_SEmax + PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOE = PwMax - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOEmin = ilProgettoCanna.Generatori(0).Pw0min_max - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PWO = PwMax
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBi_TarrParMin_PresMin
                PH_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PH(Tm_tarrParBMin_PresMin)
                PLL_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PLL(False, False, ilProgettoCanna.DatiAmbiente.Pv)
                clsCalcoloNG_TarMin_PresMin.risultati.PZ = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin - PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZO = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin + PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZOmin = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin
            Else
                ' Non-parallel case 5 at maximum load; PwMax is read afresh from PwMax or Pw0_max.
                Tm_Tari_pot_max_RND = clsCalcoloNG_TarMin_PresMax.Tm(tirataGeneratoreMinima, portataMassima, 1, BackgroundWorker1)
                To_Tari_pot_max_RND = clsCalcoloNG_TarMin_PresMax.Too(tirataGeneratoreMinima, Tm_Tari_pot_max_RND, portataMassima, 1)
                Tm_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.Tm(tirataGeneratoreMinima, portataMassima, tirMinimoCaldaia, BackgroundWorker1)
                To_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.Too(tirataGeneratoreMinima, Tm_Tari_pot_max_SEmax, portataMassima, tirMinimoCaldaia)
                PHTari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PH(Tm_Tari_pot_max_SEmax)
                If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                    PwMax = ilProgettoCanna.Generatori(0).PwMax
                Else
                    PwMax = ilProgettoCanna.Generatori(0).Pw0_max
                End If
                clsCalcoloNG_TarMin_PresMax.risultati.PZVexcess = ilProgettoCanna.Generatori(0).CanaleFumo.Pressione
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(tirataGeneratoreMinima)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(tirataGeneratoreMinima, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PG(Tm_Tari_pot_max_SEmax, portataMassima)
                PF_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PF(Tm_Tari_pot_max_SEmax, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_FUMI_SUFFOCATA.PB(True, portataMassima, 1.2, 0.9)
                Else
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PB(False, portataMassima, 1.2, 0.9)
                End If
                ' This case writes PZeMax in place of PZE, adding PF and PB to PwMax_max, so 60 +
                ' 10 + 5 gives 75.
                clsCalcoloNG_TarMin_PresMax.risultati.PZeMax = ilProgettoCanna.Generatori(0).PwMax_max + PF_Tari_pot_max_SEmax + PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOE = PwMax - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOEmin = ilProgettoCanna.Generatori(0).Pw0min_max - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PWO = PwMax
                ' Chimney pressures for maximum load. PWOmin reads Pw0min_max whatever the
                ' calculation type.
                clsCalcoloNG_TarMin_PresMin.risultati.PZexcess = ilProgettoCanna.Generatori(0).CaminoFumo.Pressione
                clsCalcoloNG_TarMin_PresMin.risultati.PWOmin = ilProgettoCanna.Generatori(0).Pw0min_max
                clsCalcoloNG_TarMin_PresMin.risultati.Te = To_Tari_pot_max_SEmax - 273.15
                If ilProgettoCanna.Generatori(0).Comignolo.Comignolo Then
                    clsCalcoloNG_TarMin_PresMin.Ltot = clsCalcoloNG_TarMin_PresMin.Ltot - ilProgettoCanna.Generatori(0).Comignolo.L
                    clsCalcoloNG_TarMin_PresMin.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H - ilProgettoCanna.Generatori(0).Comignolo.H
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    If ilProgettoCanna.Generatori(0).CaminoFumo.PercEsterno / 100 * ilProgettoCanna.Generatori(0).CaminoFumo.L <= _
                        ilProgettoCanna.Generatori(0).Comignolo.H Then
                        Dim Tariacominignolo As Double = clsCalcoloNG_TarMin_PresMin.Taria
                        If ilProgettoCanna.Generatori(0).CaminoFumo.PercZNC > 0 Then
                            clsCalcoloNG_TarMin_PresMin.Taria = 288.15
                        Else
                            clsCalcoloNG_TarMin_PresMin.Taria = 293.15
                        End If
                        clsCalcoloNG_TarMin_PresMin.Taria = Tariacominignolo
                    End If
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                    clsCalcoloNG_TarMin_PresMin.risultati.Tirb = clsCalcoloNG_TarMin_PresMin.risultati.Tiob
                    clsCalcoloNG_TarMin_PresMin.Ltot = ilProgettoCanna.Generatori(0).CaminoFumo.L
                    clsCalcoloNG_TarMin_PresMin.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H
                    clsCalcoloNG_TarMin_PresMin.Lambda = 1 / ilProgettoCanna.Generatori(0).Comignolo.Rt
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                    clsCalcoloNG_TarMin_PresMin.Lambda = 1 / ilProgettoCanna.Generatori(0).CaminoFumo.Rt
                Else
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                End If
                Tm_Tari_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_SEmax, portataMassima, tirMinimoCaldaia, BackgroundWorker1)
                To_Tari_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_SEmax, Tm_Tari_pot_max_SEmin, portataMassima, tirMinimoCaldaia)
                PH_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PH(Tm_Tari_pot_max_SEmin)
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMin.ro_m(Tm_Tari_pot_max_SEmax)
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMin.wm(Tm_Tari_pot_max_SEmax, portataMassima, clsCalcoloNG_TarMin_PresMin.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMin.PG(Tm_Tari_pot_max_SEmin, portataMassima)
                PR_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PRR(Tm_Tari_pot_max_SEmin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                PLL_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PLL(False, False, ilProgettoCanna.DatiAmbiente.Pv)
                clsCalcoloNG_TarMin_PresMin.risultati.PZ = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin - PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZO = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin + PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZOmin = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin
                If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_FUMI_SUFFOCATA.PB(True, portataMassima, 1.2, 0.9)
                Else
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PB(False, portataMassima, 1.2, 0.9)
                End If
                clsCalcoloNG_TarMin_PresMin.PF(Tm_Tari_pot_max_SEmin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                ' PZmax is the chimney balance without PLL, PH − PRR, so 30 − 12 gives 18.
                clsCalcoloNG_TarMin_PresMin.risultati.PZmax = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin
            End If
            ' End of case 5.
            Dim risultati_modello_Tpr_pot_max_SEmine_BRUCIATORE3 As cl_calcola_risultati = clsCalcoloNG_TarMin_PresMax.risultati.Clone()
            Dim risultati_modello_Tpr_pot_max_SEmine_BRUCIATORE3_PresMin As cl_calcola_risultati = clsCalcoloNG_TarMin_PresMin.risultati.Clone()
            Dim risultati_modello_FUMI_BRUCIATORE2 As cl_calcola_risultati = clsCalcoloNG_FUMI.risultati.Clone()
            clsCalcoloNG_TarMin_PresMax.risultati = New cl_calcola_risultati
            clsCalcoloNG_TarMin_PresMin.risultati = New cl_calcola_risultati
            ' Case 6: ambient T2, with minimum flow, Tw_min and sCO2_min set below.
            ' tirMinimoCaldaia and tirMassimoCaldaia keep their case 5 values.
            clsCalcoloNG_TarMin_PresMax.Taria = ilProgettoCanna.DatiAmbiente.T2 + 273.15
            clsCalcoloNG_TarMin_PresMin.Taria = ilProgettoCanna.DatiAmbiente.T2 + 273.15
            If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                clsCalcoloNG_FUMI_SUFFOCATA.Taria = ilProgettoCanna.DatiAmbiente.T2 + 273.15
            End If
            ' This is the only case run with the flag cleared on both calculators.
            clsCalcoloNG_TarMin_PresMax.tiraggioMinimo_MassimaPressione = False
            clsCalcoloNG_TarMin_PresMin.tiraggioMinimo_MassimaPressione = False
            portataMassima = ilProgettoCanna.Generatori(0).mw_min
            tirataGeneratoreMinima = 273.15 + ilProgettoCanna.Generatori(0).Tw_min
            clsCalcoloNG_TarMin_PresMax.sCO2 = ilProgettoCanna.Generatori(0).sCO2_min
            clsCalcoloNG_TarMin_PresMin.sCO2 = ilProgettoCanna.Generatori(0).sCO2_min
            clsCalcoloNG_TarMin_PresMax.risultati.Te = tirataGeneratoreMinima - 273.15
            If ilProgettoCanna.TipoCamino = ProgettoCannaFumaria.E_TIPO_CAMINO.Canna_a_tubi_paralleli Then
                clsCalcoloNG_TarMin_PresMin.risultati.PZexcess = ilProgettoCanna.Generatori(0).CaminoFumo.Pressione
                ' Called with mw_min and Tw_min while the flag is cleared.
                calcolaTemperatureCoassiale(tirataGeneratoreMinima, portataMassima, portataMinima, clsCalcoloNG_TarMin_PresMax, clsCalcoloNG_TarMin_PresMin, risultatiNG_tubi_separati_riscaldamento, _
                                            risultatiTir_NG_tubi_separati_riscaldamento, risultatiNG_tubi_separati_sanitaria, risultatiTir_NG_tubi_separati_sanitaria)
                Dim Tm_tarrParBMin_PresMin As Double = 0
                Dim Tm_tarrParBMinR As Double = 0
                Dim LtotBi_TarrParMin_PresMin As Double = 0
                Dim HeffBi_TarrParMin_PresMin As Double = 0
                Dim PBCR_TarrParMin_PresMin, tiraggioTermicoRB3, tiraggioTermicoRB4, tiraggioTermicoRB1, tiraggioTermicoRB2 As Double
                Dim LtotB_Rh As Double = 0
                Dim HeffBC As Double = 0
                Dim TotTirTrasversB1 As Double = 0
                Dim TotTirTrasversMB1 As Double = 0
                Dim TarinMediaBC, G_TarrParMin_PresMin As Double
                ' Same weighting over the segments computed with the flag cleared.
                For Each tratto As c_datiTratto In risultatiNG_tubi_separati_sanitaria
                    LtotB_Rh = LtotB_Rh + tratto.Ltot
                    HeffBC = HeffBC + tratto.Heff
                    TotTirTrasversB1 = TotTirTrasversB1 + tratto.Tm * tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMax.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.ltotest = tratto.ltotest
                Next
                TotTirTrasversB1 = TotTirTrasversB1 / LtotB_Rh
                clsCalcoloNG_TarMin_PresMax.risultati.TeB = risultatiNG_tubi_separati_sanitaria(risultatiNG_tubi_separati_sanitaria.Count - 1).Tin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.ToB = risultatiNG_tubi_separati_sanitaria(0).Tout - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.TmB = TotTirTrasversB1 - 273.15
                TarinMediaBC = clsCalcoloNG_TarMin_PresMax.Taria
                clsCalcoloNG_TarMin_PresMax.Taria = TotTirTrasversB1
                clsCalcoloNG_TarMin_PresMax.Ltot = LtotB_Rh
                clsCalcoloNG_TarMin_PresMax.Heff = HeffBC
                tiraggioTermicoRB1 = clsCalcoloNG_TarMin_PresMax.PB(True, portataMassima, 1.2, 0.9)
                clsCalcoloNG_TarMin_PresMax.Taria = TarinMediaBC
                tiraggioTermicoRB2 = clsCalcoloNG_TarMin_PresMax.PH(TotTirTrasversB1)
                clsCalcoloNG_TarMin_PresMax.risultati.PRB = tiraggioTermicoRB1
                clsCalcoloNG_TarMin_PresMax.risultati.PHB = tiraggioTermicoRB2
                LtotB_Rh = 0
                HeffBC = 0
                For Each tratto As c_datiTratto In risultatiTir_NG_tubi_separati_sanitaria
                    LtotB_Rh = LtotB_Rh + tratto.Ltot
                    HeffBC = HeffBC + tratto.Heff
                    TotTirTrasversMB1 = TotTirTrasversMB1 + tratto.Tm * tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMin.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.ltotest = tratto.ltotest
                Next
                TarinMediaBC = clsCalcoloNG_TarMin_PresMin.Taria
                TotTirTrasversMB1 = TotTirTrasversMB1 / LtotB_Rh
                clsCalcoloNG_TarMin_PresMin.risultati.TeB = risultatiTir_NG_tubi_separati_sanitaria(risultatiTir_NG_tubi_separati_sanitaria.Count - 1).Tin - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.ToB = risultatiTir_NG_tubi_separati_sanitaria(0).Tout - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.TmB = TotTirTrasversMB1 - 273.15
                tiraggioTermicoRB3 = clsCalcoloNG_TarMin_PresMin.PB(True, portataMassima, 1.2, 0.9)
                clsCalcoloNG_TarMin_PresMin.Taria = TarinMediaBC
                clsCalcoloNG_TarMin_PresMin.Ltot = LtotB_Rh
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBC
                tiraggioTermicoRB4 = clsCalcoloNG_TarMin_PresMin.PH(TotTirTrasversMB1)
                clsCalcoloNG_TarMin_PresMin.risultati.PRB = tiraggioTermicoRB3
                clsCalcoloNG_TarMin_PresMin.risultati.PHB = tiraggioTermicoRB4
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(tirataGeneratoreMinima)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(tirataGeneratoreMinima, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                G_TarrParMin_PresMin = 0
                LtotBi_TarrParMin_PresMin = 0
                HeffBi_TarrParMin_PresMin = 0
                For Each tratto As c_datiTratto In risultatiNG_tubi_separati_riscaldamento
                    Tm_tarrParBMin_PresMin = Tm_tarrParBMin_PresMin + tratto.Tm * tratto.Ltot
                    LtotBi_TarrParMin_PresMin = LtotBi_TarrParMin_PresMin + tratto.Ltot
                    HeffBi_TarrParMin_PresMin = HeffBi_TarrParMin_PresMin + tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMax.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMax.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMax.ltotest = tratto.ltotest
                Next
                Tm_tarrParBMin_PresMin = Tm_tarrParBMin_PresMin / LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.risultati.Tm = Tm_tarrParBMin_PresMin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.Te = risultatiNG_tubi_separati_riscaldamento(0).Tin - 273.15
                clsCalcoloNG_TarMin_PresMax.risultati.Too = risultatiNG_tubi_separati_riscaldamento(risultatiNG_tubi_separati_riscaldamento.Count - 1).Tout - 273.15
                clsCalcoloNG_TarMin_PresMax.Ltot = LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.Heff = HeffBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(Tm_tarrParBMin_PresMin)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(Tm_tarrParBMin_PresMin, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PG(Tm_tarrParBMin_PresMin, portataMassima)
                PF_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PF(Tm_tarrParBMin_PresMin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                LtotBi_TarrParMin_PresMin = 0
                HeffBi_TarrParMin_PresMin = 0
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMax.ro2
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMax.w2
                For Each tratto As c_datiTratto In risultatiTir_NG_tubi_separati_riscaldamento
                    HeffBi_TarrParMin_PresMin = HeffBi_TarrParMin_PresMin + tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.Heff = tratto.Heff
                    clsCalcoloNG_TarMin_PresMin.hNR = tratto.hNR
                    clsCalcoloNG_TarMin_PresMin.Ltot = tratto.Ltot
                    clsCalcoloNG_TarMin_PresMin.ltotest = tratto.ltotest
                    LtotBi_TarrParMin_PresMin = LtotBi_TarrParMin_PresMin + tratto.Ltot
                    Tm_tarrParBMinR = Tm_tarrParBMinR + tratto.Tm * tratto.Ltot
                Next
                Tm_tarrParBMinR = Tm_tarrParBMinR / LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMin.risultati.Tm = Tm_tarrParBMinR - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.Te = risultatiTir_NG_tubi_separati_riscaldamento(0).Tin - 273.15
                clsCalcoloNG_TarMin_PresMin.risultati.Too = risultatiTir_NG_tubi_separati_riscaldamento(risultatiTir_NG_tubi_separati_riscaldamento.Count - 1).Tout - 273.15
                clsCalcoloNG_TarMin_PresMin.Ltot = LtotBi_TarrParMin_PresMin
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBi_TarrParMin_PresMin
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMin.PG(Tm_tarrParBMinR, portataMassima)
                PR_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PRR(Tm_tarrParBMinR, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                PBCR_TarrParMin_PresMin = clsCalcoloNG_TarMin_PresMin.PF(Tm_tarrParBMinR, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                clsCalcoloNG_TarMin_PresMin.risultati.PG = PG_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMin.risultati.PRR = PR_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PF = PBCR_TarrParMin_PresMin
                PB_Tari_pot_max_SEmax = tiraggioTermicoRB3 + tiraggioTermicoRB4 + tiraggioTermicoRB1 + tiraggioTermicoRB2
                clsCalcoloNG_TarMin_PresMax.risultati.PB = PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMin.Tsp()
                clsCalcoloNG_TarMin_PresMin.TG()
                If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                    PwMax = ilProgettoCanna.Generatori(0).PwMax
                Else
                    PwMax = ilProgettoCanna.Generatori(0).Pw0_max
                End If
                clsCalcoloNG_TarMin_PresMax.risultati.PZVexcess = ilProgettoCanna.Generatori(0).CanaleFumo.Pressione
                clsCalcoloNG_TarMin_PresMax.risultati.PZE = PwMax + PF_Tari_pot_max_SEmax + PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOE = PwMax - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOEmin = ilProgettoCanna.Generatori(0).Pw0min_max - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PWO = PwMax
                clsCalcoloNG_TarMin_PresMin.Heff = HeffBi_TarrParMin_PresMin
                PH_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PH(Tm_tarrParBMin_PresMin)
                PLL_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PLL(False, False, ilProgettoCanna.DatiAmbiente.Pv)
                clsCalcoloNG_TarMin_PresMin.risultati.PZ = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin - PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZO = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin + PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZOmin = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin
            Else
                ' Non-parallel case 6 at minimum load.
                Tm_Tari_pot_max_RND = clsCalcoloNG_TarMin_PresMax.Tm(tirataGeneratoreMinima, portataMassima, 1, BackgroundWorker1)
                To_Tari_pot_max_RND = clsCalcoloNG_TarMin_PresMax.Too(tirataGeneratoreMinima, Tm_Tari_pot_max_RND, portataMassima, 1)
                Tm_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.Tm(tirataGeneratoreMinima, portataMassima, tirMinimoCaldaia, BackgroundWorker1)
                To_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.Too(tirataGeneratoreMinima, Tm_Tari_pot_max_SEmax, portataMassima, tirMinimoCaldaia)
                PHTari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PH(Tm_Tari_pot_max_SEmax)
                ' Minimum-load pressure, as in case 3.
                If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                    PwMax = ilProgettoCanna.Generatori(0).PwMin
                Else
                    PwMax = ilProgettoCanna.Generatori(0).Pw0_min
                End If
                clsCalcoloNG_TarMin_PresMax.risultati.PWO = PwMax
                clsCalcoloNG_TarMin_PresMax.risultati.PZVexcess = ilProgettoCanna.Generatori(0).CanaleFumo.Pressione
                clsCalcoloNG_TarMin_PresMax.ro2 = clsCalcoloNG_TarMin_PresMax.ro_m(tirataGeneratoreMinima)
                clsCalcoloNG_TarMin_PresMax.w2 = clsCalcoloNG_TarMin_PresMax.wm(tirataGeneratoreMinima, portataMassima, clsCalcoloNG_TarMin_PresMax.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PG(Tm_Tari_pot_max_SEmax, portataMassima)
                PF_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PF(Tm_Tari_pot_max_SEmax, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_FUMI_SUFFOCATA.PB(True, portataMassima, 1.2, 0.9)
                Else
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PB(False, portataMassima, 1.2, 0.9)
                End If
                ' PZeMax here adds PF and PB to PwMax_min, and PZOEmin starts from Pw0min_min.
                clsCalcoloNG_TarMin_PresMax.risultati.PZeMax = ilProgettoCanna.Generatori(0).PwMax_min + PF_Tari_pot_max_SEmax + PB_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOE = PwMax - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMax.risultati.PZOEmin = ilProgettoCanna.Generatori(0).Pw0min_min - PB_Tari_pot_max_SEmax - PF_Tari_pot_max_SEmax
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMax.risultati.rom
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMax.risultati.wm
                clsCalcoloNG_TarMin_PresMin.sCO2 = ilProgettoCanna.Generatori(0).sCO2_min
                clsCalcoloNG_TarMin_PresMin.risultati.PZexcess = ilProgettoCanna.Generatori(0).CaminoFumo.Pressione
                ' Same minimum-load chimney pressures as in case 3.
                If ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.Termoingegneria Then
                    clsCalcoloNG_TarMin_PresMin.risultati.PWO = ilProgettoCanna.Generatori(0).PwMin
                    clsCalcoloNG_TarMin_PresMin.risultati.PWOmin = ilProgettoCanna.Generatori(0).PwMax_min
                Else
                    clsCalcoloNG_TarMin_PresMin.risultati.PWO = ilProgettoCanna.Generatori(0).Pw0_min
                    clsCalcoloNG_TarMin_PresMin.risultati.PWOmin = ilProgettoCanna.Generatori(0).Pw0min_min
                End If
                clsCalcoloNG_TarMin_PresMin.risultati.Te = To_Tari_pot_max_SEmax - 273.15
                If ilProgettoCanna.Generatori(0).Comignolo.Comignolo Then
                    clsCalcoloNG_TarMin_PresMin.Ltot = clsCalcoloNG_TarMin_PresMin.Ltot - ilProgettoCanna.Generatori(0).Comignolo.L
                    clsCalcoloNG_TarMin_PresMin.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H - ilProgettoCanna.Generatori(0).Comignolo.H
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    If ilProgettoCanna.Generatori(0).CaminoFumo.PercEsterno / 100 * ilProgettoCanna.Generatori(0).CaminoFumo.L <= _
                        ilProgettoCanna.Generatori(0).Comignolo.H Then
                        Dim Tariacominignolo As Double = clsCalcoloNG_TarMin_PresMin.Taria
                        If ilProgettoCanna.Generatori(0).CaminoFumo.PercZNC > 0 Then
                            clsCalcoloNG_TarMin_PresMin.Taria = 288.15
                        Else
                            clsCalcoloNG_TarMin_PresMin.Taria = 293.15
                        End If
                        clsCalcoloNG_TarMin_PresMin.Taria = Tariacominignolo
                    End If
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                    clsCalcoloNG_TarMin_PresMin.risultati.Tirb = clsCalcoloNG_TarMin_PresMin.risultati.Tiob
                    clsCalcoloNG_TarMin_PresMin.Ltot = ilProgettoCanna.Generatori(0).CaminoFumo.L
                    clsCalcoloNG_TarMin_PresMin.Heff = ilProgettoCanna.Generatori(0).CaminoFumo.H
                    clsCalcoloNG_TarMin_PresMin.Lambda = 1 / ilProgettoCanna.Generatori(0).Comignolo.Rt
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                    clsCalcoloNG_TarMin_PresMin.Lambda = 1 / ilProgettoCanna.Generatori(0).CaminoFumo.Rt
                Else
                    Tm_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_RND, portataMassima, 1, BackgroundWorker1)
                    To_TarMin_PresMax = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_RND, Tm_TarMin_PresMax, portataMassima, 1)
                    TiniCaminettoC = clsCalcoloNG_TarMin_PresMin.Tiob(To_TarMin_PresMax, Tm_TarMin_PresMax, portataMassima)
                End If
                Tm_Tari_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.Tm(To_Tari_pot_max_SEmax, portataMassima, tirMinimoCaldaia, BackgroundWorker1)
                To_Tari_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.Too(To_Tari_pot_max_SEmax, Tm_Tari_pot_max_SEmin, portataMassima, tirMinimoCaldaia)
                PH_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PH(Tm_Tari_pot_max_SEmin)
                clsCalcoloNG_TarMin_PresMin.ro2 = clsCalcoloNG_TarMin_PresMin.ro_m(Tm_Tari_pot_max_SEmax)
                clsCalcoloNG_TarMin_PresMin.w2 = clsCalcoloNG_TarMin_PresMin.wm(Tm_Tari_pot_max_SEmax, portataMassima, clsCalcoloNG_TarMin_PresMin.A)
                PG_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMin.PG(Tm_Tari_pot_max_SEmin, portataMassima)
                PR_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PRR(Tm_Tari_pot_max_SEmin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                PLL_TarrPgFumi_pot_max_SEmin = clsCalcoloNG_TarMin_PresMin.PLL(False, False, ilProgettoCanna.DatiAmbiente.Pv)
                clsCalcoloNG_TarMin_PresMin.risultati.PZ = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin - PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZO = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin + PLL_TarrPgFumi_pot_max_SEmin
                clsCalcoloNG_TarMin_PresMin.risultati.PZOmin = PR_TarrPgFumi_pot_max_SEmin - PH_TarrPgFumi_pot_max_SEmin
                If ilProgettoCanna.DatiAmbiente.Adduzione = DatiAmbiente.E_APERTURA_ADDUZIONE.Canale_da_fumo_con_paratia_REI_120 Then
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_FUMI_SUFFOCATA.PB(True, portataMassima, 1.2, 0.9)
                Else
                    PB_Tari_pot_max_SEmax = clsCalcoloNG_TarMin_PresMax.PB(False, portataMassima, 1.2, 0.9)
                End If
                clsCalcoloNG_TarMin_PresMin.PF(Tm_Tari_pot_max_SEmin, tirMassimoCaldaia, portataMassima, PG_Tari_pot_max_SEmax)
                ' PZmax as in case 5: PH − PRR.
                clsCalcoloNG_TarMin_PresMin.risultati.PZmax = PH_TarrPgFumi_pot_max_SEmin - PR_TarrPgFumi_pot_max_SEmin
            End If
            ' End of case 6. The new results objects assigned next leave both calculators holding
            ' empty results.
            Dim risultati_modello_Tpr_pot_min_SEmin_BRUCIATORE4 As cl_calcola_risultati = clsCalcoloNG_TarMin_PresMax.risultati.Clone()
            Dim risultati_modello_Tpr_pot_min_SEmin_BRUCIATORE4_PresMin As cl_calcola_risultati = clsCalcoloNG_TarMin_PresMin.risultati.Clone()
            clsCalcoloNG_TarMin_PresMax.risultati = New cl_calcola_risultati
            clsCalcoloNG_TarMin_PresMin.risultati = New cl_calcola_risultati
            ' Appended in case order, flue pipe before chimney: indices 0 and 1 are case 1, index
            ' 6 is the flue pipe of case 4, and index 11 is the chimney of case 6.
            listaRisultati.Add(risultati_modello_TarMin_PresMax)
            listaRisultati.Add(risultati_modello_TarMin_PresMin)
            listaRisultati.Add(risultati_modello_FUMI_BRUCIATORE1)
            listaRisultati.Add(risultati_modello_TarMin_PresMax_BRUCIATORE1)
            listaRisultati.Add(risultati_modello_TarrGenerMassimo_PresMnima_Alimentato_solo_da_fumi)
            listaRisultati.Add(risultati_modello_TarrGenerMassimo_PresMnima_Alimentato_solo_da_fumi_BRUCIATORE2)
            listaRisultati.Add(risultati_modello_TpMin_PresMax_BRUCIATORE2)
            listaRisultati.Add(risultati_modello_TpMin_PresMin_BRUCIATORE2)
            listaRisultati.Add(risultati_modello_Tpr_pot_max_SEmine_BRUCIATORE3)
            listaRisultati.Add(risultati_modello_Tpr_pot_max_SEmine_BRUCIATORE3_PresMin)
            listaRisultati.Add(risultati_modello_Tpr_pot_min_SEmin_BRUCIATORE4)
            listaRisultati.Add(risultati_modello_Tpr_pot_min_SEmin_BRUCIATORE4_PresMin)
            Return listaRisultati
        End If
    End Function
End Class
End Namespace
