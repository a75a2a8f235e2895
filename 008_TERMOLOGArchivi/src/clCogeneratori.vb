' Models a group of cogeneration units serving a heating plant and works out their monthly energy
' figures: hourly demand profiles, electric output and fuel input from part-load curves, the
' effect of heat storage, and absorption-chiller quantities. The units live in Cogeneratori, and
' the cursor COGEcorrente marks the one being calculated. The field mese picks the slot in every
' 12-element array, so both must be set before the Calcola methods run. Each step writes into the
' current unit's out* arrays, and later steps read what earlier ones stored there
' (outQ_CG_ter_out, then outFC_term, then outQ_CG_p_in). When swrScrivi is set, every step traces
' its intermediate values to it, and the XML region saves and reloads the class fields together
' with every unit.
Imports TERMOLOG.Archivi
Imports LOGICAL.Archivio
Imports TERMOLOG.Strumenti

Namespace Global.TERMOLOG.Archivi
''' <summary>
''' Size queries (Pn, Pint, PotenzaAusiliariElettrici, SetPn) act on the first unit only, while
''' sommaFi_CG_ter_out_nom totals all units weighted by their NumeroUnità.
''' </summary>
<Serializable()> Public Class clCogeneratori

    Inherits clGeneratoreBase_XML
    Public Waux_Pn_Semp As Double
    Public Waux_Pint_Semp As Double
    Public Waux_P0_Semp As Double

    ''' <summary>
    ''' Only saved and restored by the XML methods; the storage branch of CalcolaModulanti tests the
    ''' first unit's TipoAccumulo, not this flag.
    ''' </summary>
    Public boolAccumuloAssente As Boolean
    ''' <summary>
    ''' Kboll, Tetaa and Teta_avg_s are written to XML only when greater than zero, so a zero or
    ''' negative value is not stored, and on reload the field keeps whatever it held before.
    ''' </summary>
    Public Kboll As Double
    Public Tetaa As Double
    Public Teta_avg_s As Double
    ''' <summary>
    ''' Written to XML only when True; a False value is simply absent from the file.
    ''' </summary>
    Public boolInAmbienteRiscaldato As Boolean

    ''' <summary>
    ''' Optional trace log; every write is preceded by a Nothing check, so leaving it unset only
    ''' switches tracing off.
    ''' </summary>
    Public swrScrivi As IO.StreamWriter

    ''' <summary>
    ''' Monthly base value (ThetaMese) and swing (DeltathetaMese), indexed 0 to 11 and filled by the
    ''' caller; Calcola_Fih_Su_Qh builds each hourly value as ThetaMese + DeltathetaMese × Ph.
    ''' </summary>
    Public DeltathetaMese() As Double = New Double(11) {}
    Public ThetaMese() As Double = New Double(11) {}
    ''' <summary>
    ''' Days per month with a 28-day February; used to turn monthly totals into daily ones and,
    ''' multiplied by 24, into hours per month.
    ''' </summary>
    Public GiorniMese() As Integer = New Integer() {31, 28, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}
    ''' <summary>
    ''' Only whether the entry is above zero matters here: a positive month selects the heating
    ''' formulas in CalcolaQ_CD_s_design and the below-17 branch in Calcola_Fih_Su_Qh, and a zero
    ''' month switches both to the other formulas.
    ''' </summary>
    Public GiorniRiscMese() As Integer = New Integer() {31, 28, 31, 15, 0, 0, 0, 0, 0, 15, 30, 31}
    Public HMese() As Double = New Double(11) {}
    ''' <summary>
    ''' Month cursor shared by every calculation; it indexes the 12-element arrays directly, so it
    ''' must lie in 0 (January) to 11.
    ''' </summary>
    Public mese As C_Bin.E_Mese

    ''' <summary>
    ''' The getter prefers the first unit's code whenever a unit exists and falls back to the base
    ''' value otherwise; the setter writes both, so the two stay equal after any assignment.
    ''' </summary>
    Public Overrides Property CodiceCatastoRegionaleImpiantiTermici As String
        Get
            If Not IsNothing(Cogeneratori) AndAlso Cogeneratori.Count > 0 Then
                Return Cogeneratori(0).CodiceCatastoRegionaleImpiantiTermici
            Else
                Return MyBase.CodiceCatastoRegionaleImpiantiTermici
            End If
        End Get
        Set(ByVal value As String)
            MyBase.CodiceCatastoRegionaleImpiantiTermici = value
            If Not IsNothing(Cogeneratori) AndAlso Cogeneratori.Count > 0 Then
                Cogeneratori(0).CodiceCatastoRegionaleImpiantiTermici = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The base constructor runs before the error trap; On Error Resume Next then lets the two
    ''' assignments fail silently.
    ''' </summary>
    Public Sub New(_folderTemp As String, _GUID_appartenenza As String, Optional _ServizioServito As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        MyBase.New(_folderTemp, _GUID_appartenenza, _ServizioServito)
        On Error Resume Next
        NomeGeneratore = "Cogenerazione"
        categoria = E_CATEGORIA_GENERATORE.COGENERAZIONE
    End Sub
    ''' <summary>
    ''' Reads the first unit's nominal thermal output; with an empty list the error trap swallows
    ''' the index failure and the function returns 0.
    ''' </summary>
    Public Function Pint(Optional ByVal PNdigenRISCperCOMB_AUT As Boolean = False) As Double
        On Error Resume Next
        If PNdigenRISCperCOMB_AUT Then
            Pint = Cogeneratori(0).Fi_CG_ter_out_nom
        Else
            Pint = Cogeneratori(0).Fi_CG_ter_out_nom
        End If
    End Function
    ''' <summary>
    ''' Returns the first unit's Fi_aux, or 0 through the error trap when the list is empty.
    ''' </summary>
    Public Overrides Function PotenzaAusiliariElettrici() As Double
        On Error Resume Next
        PotenzaAusiliariElettrici = Cogeneratori(0).Fi_aux
    End Function
    ''' <summary>
    ''' Always answers with the first unit's nominal thermal output; an empty list yields 0 through
    ''' the error trap.
    ''' </summary>
    Public Overrides Function Pn(Optional PnMINIMO As Boolean = False, Optional ByVal PNdigenRISCperCOMB_AUT As Boolean = False) As Double
        On Error Resume Next
        Pn = Cogeneratori(0).Fi_CG_ter_out_nom

    End Function
    ''' <summary>
    ''' No error trap here, so the list must already hold at least one unit; only the first unit is
    ''' updated.
    ''' </summary>
    Public Overrides Sub SetPn(potenza As Double, Optional PnMINIMO As Boolean = False, Optional PNdigenRISCperCASI_ConPRIORITAacs As Boolean = False)
        Cogeneratori(0).Fi_CG_ter_out_nom = potenza
    End Sub


    ''' <summary>
    ''' Chooses which column of Ph Calcola_Fih_Su_Qh reads for the month.
    ''' </summary>
    Public ZonaClimatica As E_ZonaClimatica

    ''' <summary>
    ''' List order matters: CalcolaModulanti offers the demand to the units in this order, and the
    ''' first unit also supplies the storage type, the auxiliary figure, Combustibile and the
    ''' regional code.
    ''' </summary>
    Public Cogeneratori As New List(Of clSingoloCogeneratore)
    ''' <summary>
    ''' Cursor read by the methods that act on one unit; CalcolaModulanti moves it through the list,
    ''' so a caller's selection is not kept after that call.
    ''' </summary>
    Private COGEcorrente As clSingoloCogeneratore

    ''' <summary>
    ''' Setting this chooses the unit that the *_COGECorrente and *_COGEcorrente methods and the two
    ''' curve lookups work on.
    ''' </summary>
    Public Property CogneratoreCorrente As clSingoloCogeneratore
        Get
            Return COGEcorrente
        End Get
        Set(value As clSingoloCogeneratore)
            COGEcorrente = value
        End Set
    End Property


    ''' <summary>
    ''' Hourly percentages of the daily Q_W demand for hours 0 to 23; they add up to 100, so
    ''' CalcolaFi_d_in spreads the whole daily amount over the day (hour 6 gets 13.9 %).
    ''' </summary>
    Public Pwh() As Double = {2.5, 2.8, 2.8, 0, 0, 0, 13.9, 13.9, 13.9, 2.8, 2.8, 2.8, 2.8, 0.7, 0.7, 0.7, 0.7, 13.9, 13.9, 2.8, 2.8, 2.8, 0, 0}
    ''' <summary>
    ''' Hour-by-month multipliers, 24 rows (hours) by 12 columns (months), applied to DeltathetaMese
    ''' in Calcola_Fih_Su_Qh.
    ''' </summary>
    Public Ph(,) As Double = {{-0.23, -0.23, -0.27, -0.29, -0.34, -0.34, -0.34, -0.32, -0.28, -0.25, -0.25, -0.23}, {-0.26, -0.27, -0.32, -0.34, -0.39, -0.4, -0.38, -0.36, -0.31, -0.28, -0.27, -0.25}, {-0.28, -0.31, -0.35, -0.38, -0.43, -0.44, -0.43, -0.41, -0.34, -0.32, -0.3, -0.28}, {-0.31, -0.34, -0.37, -0.42, -0.47, -0.49, -0.47, -0.44, -0.38, -0.35, -0.33, -0.31}, {-0.33, -0.37, -0.4, -0.45, -0.49, -0.5, -0.49, -0.46, -0.41, -0.38, -0.35, -0.33}, {-0.35, -0.39, -0.41, -0.46, -0.46, -0.46, -0.47, -0.46, -0.43, -0.4, -0.38, -0.35}, {-0.37, -0.41, -0.43, -0.45, -0.41, -0.38, -0.41, -0.45, -0.44, -0.42, -0.39, -0.35}, {-0.35, -0.38, -0.38, -0.37, -0.29, -0.25, -0.29, -0.37, -0.38, -0.38, -0.36, -0.34}, {-0.28, -0.28, -0.24, -0.19, -0.11, -0.08, -0.11, -0.19, -0.21, -0.24, -0.24, -0.26}, {-0.17, -0.13, -0.04, 0.06, 0.12, 0.13, 0.11, 0.06, 0.03, -0.02, -0.07, -0.14}, {0.01, 0.05, 0.16, 0.27, 0.31, 0.3, 0.29, 0.28, 0.26, 0.2, 0.13, 0.02}, {0.19, 0.22, 0.31, 0.39, 0.41, 0.39, 0.39, 0.4, 0.39, 0.35, 0.3, 0.21}, {0.43, 0.41, 0.44, 0.47, 0.47, 0.45, 0.45, 0.47, 0.49, 0.48, 0.48, 0.44}, {0.57, 0.53, 0.53, 0.52, 0.49, 0.48, 0.48, 0.5, 0.54, 0.55, 0.58, 0.58}, {0.61, 0.58, 0.55, 0.53, 0.5, 0.49, 0.49, 0.51, 0.54, 0.56, 0.6, 0.61}, {0.59, 0.57, 0.54, 0.5, 0.48, 0.47, 0.48, 0.5, 0.5, 0.53, 0.56, 0.57}, {0.5, 0.5, 0.47, 0.44, 0.43, 0.42, 0.43, 0.46, 0.42, 0.44, 0.47, 0.47}, {0.37, 0.38, 0.37, 0.35, 0.36, 0.35, 0.36, 0.38, 0.32, 0.32, 0.33, 0.34}, {0.18, 0.21, 0.23, 0.23, 0.26, 0.26, 0.27, 0.27, 0.19, 0.16, 0.14, 0.15}, {0.02, 0.07, 0.09, 0.11, 0.14, 0.15, 0.16, 0.16, 0.07, 0.03, -0.01, 0}, {-0.06, -0.02, 0, 0.01, 0.02, 0.04, 0.05, 0.04, -0.02, -0.06, -0.09, -0.08}, {-0.12, -0.08, -0.09, -0.1, -0.11, -0.1, -0.09, -0.09, -0.11, -0.12, -0.14, -0.12}, {-0.16, -0.13, -0.16, -0.18, -0.21, -0.21, -0.2, -0.19, -0.19, -0.18, -0.18, -0.16}, {-0.2, -0.18, -0.22, -0.25, -0.27, -0.28, -0.28, -0.27, -0.24, -0.23, -0.23, -0.2}}
    ''' <summary>
    ''' Zona_A reads the Ph column of the month itself; any other value reads the following month's
    ''' column, with December wrapping to column 0.
    ''' </summary>
    Public Enum E_ZonaClimatica
        Zona_A = 0
        Zona_B = 1
    End Enum

    Public HoGiaScrittoErroreBetaEccessivo As Boolean = False
    Public HoGiaScrittoWarningAccumuloNonCongruo As Boolean = False

    ''' <summary>
    ''' Latching flags: Calcola_X_CG_COGECorrente only ever sets them to True, so they report
    ''' whether any month so far hit the condition.
    ''' </summary>
    Public HoErroreBetaEccessivo As Boolean = False
    Public HoWarningAccumuloNonCongruo As Boolean = False

    ''' <summary>
    ''' Per-month buffers. Q_H_d_in_rimanente and Q_W_d_in_rimanente are the demand inputs read by
    ''' Calcola_alfa, Calcola_Q_CG_ter_out_COGECorrente and CalcolaModulanti, so they must be filled
    ''' for mese first. Q_l_CG_s_mese is added to that demand, and Q_CG_s, Q_CG_s_design and alfa
    ''' are filled by the Calcola_alfa chain.
    ''' </summary>
    Public Q_H_d_in_mese() As Double = New Double(11) {}
    Public Q_W_d_in_mese() As Double = New Double(11) {}
    Public Q_H_d_in_rimanente() As Double = New Double(11) {}
    Public Q_W_d_in_rimanente() As Double = New Double(11) {}
    Public Q_l_CG_s_mese() As Double = New Double(11) {}
    Public Q_CG_s() As Double = New Double(11) {}
    Public Q_CG_s_design() As Double = New Double(11) {}
    Public alfa() As Double = New Double(11) {}
    ''' <summary>
    ''' Finds the electric output and fuel input that go with a requested thermal output, using
    ''' fixed normalised tables. Rows run from full load (1) down to 0.1 or 0.2, with column 0
    ''' holding the load fraction and column 1 a multiplier. Returns 1 and sets both ByRef values by
    ''' linear interpolation between two rows, or returns 0 with both zeroed. COGEcorrente supplies
    ''' the nominal figures, so it must be set first.
    ''' </summary>
    Public Function CalcolaFC_el_NORMALIZZATA_Fi_el_CG_out_fi_p_CG_in(Fi_ter_CG_in As Double, ByRef Fi_el_CG_out As Double, ByRef Fi_p_CG_in As Double) As Double
        Dim TabellaEl_CI(,) As Double = {{1, 1}, {0.9, 1.011}, {0.8, 1}, {0.7, 0.992}, {0.6, 0.991}, {0.5, 0.991}, {0.4, 0.988}, {0.3, 0.986}, {0.2, 0.983}, {0.1, 0.981}}
        Dim TabellaP_CI(,) As Double = {{1, 1}, {0.9, 0.929}, {0.8, 0.881}, {0.7, 0.832}, {0.6, 0.774}, {0.5, 0.716}, {0.4, 0.664}, {0.3, 0.592}, {0.2, 0.486}, {0.1, 0.317}}
        Dim TabellaEl_TG(,) As Double = {{1, 1}, {0.9, 0.991}, {0.8, 0.988}, {0.7, 0.986}, {0.6, 0.983}, {0.5, 0.981}, {0.4, 0.931}, {0.3, 0.881}, {0.2, 0.831}}
        Dim TabellaP_TG(,) As Double = {{1, 1}, {0.9, 0.929}, {0.8, 0.881}, {0.7, 0.876}, {0.6, 0.86}, {0.5, 0.843}, {0.4, 0.83}, {0.3, 0.789}, {0.2, 0.694}}
        ' All four arrays are sized from the 10-row CI table; the 9-row TG tables fill indices 0
        ' to 8 and leave the last slot at 0.
        Dim vettFi_el(TabellaEl_CI.GetUpperBound(0)) As Double
        Dim vettFi_ter(TabellaEl_CI.GetUpperBound(0)) As Double
        Dim vettFi_p(TabellaEl_CI.GetUpperBound(0)) As Double
        Dim vettFC(TabellaEl_CI.GetUpperBound(0)) As Double
        Dim indice As Integer = -1
        ' Nominal fuel input and nominal useful output. Example: Fi_el_nom 100 and eta_el 0.25
        ' give Fi_p_nom 400; with eta_ter 0.5, Fi_tot_nom = 100 + 400 × 0.5 = 300.
        Dim Fi_p_nom As Double = COGEcorrente.Fi_el_nom / COGEcorrente.eta_el
        Dim Fi_tot_nom As Double = COGEcorrente.Fi_el_nom + Fi_p_nom * COGEcorrente.eta_ter
        If COGEcorrente.TipoMotore = clSingoloCogeneratore.E_TipoMotore.CombustioneInterna Then
            ' Each row's thermal output is the combined multiplier × Fi_tot_nom minus that row's
            ' electric output; with the example above, row 0 gives 300 − 100 = 200 and row 1 gives
            ' 1.011 × 0.929 × 300 − 90 ≈ 191.77. The loop stops at the first row whose thermal
            ' output is below the request.
            For j As Integer = 0 To TabellaEl_CI.GetUpperBound(0)
                vettFC(j) = TabellaEl_CI(j, 0)
                vettFi_el(j) = TabellaEl_CI(j, 0) * COGEcorrente.Fi_el_nom
                vettFi_p(j) = TabellaP_CI(j, 1) * Fi_p_nom
                vettFi_ter(j) = TabellaEl_CI(j, 1) * TabellaP_CI(j, 1) * Fi_tot_nom - vettFi_el(j)
                If Fi_ter_CG_in > vettFi_ter(j) Then
                    indice = j
                    Exit For
                End If
            Next
        ElseIf COGEcorrente.TipoMotore = clSingoloCogeneratore.E_TipoMotore.TurbinaGas Then
            ' Same scan over the gas-turbine tables, which stop at the 0.2 load row.
            For j As Integer = 0 To TabellaEl_TG.GetUpperBound(0)
                vettFC(j) = TabellaEl_TG(j, 0)
                vettFi_el(j) = TabellaEl_TG(j, 0) * COGEcorrente.Fi_el_nom
                vettFi_p(j) = TabellaP_TG(j, 1) * Fi_p_nom
                vettFi_ter(j) = TabellaEl_TG(j, 1) * TabellaP_TG(j, 1) * Fi_tot_nom - vettFi_el(j)
                If Fi_ter_CG_in > vettFi_ter(j) Then
                    indice = j
                    Exit For
                End If
            Next
        End If
        ' Index 0 means the request is above the full-load thermal output; moving to 1 makes the
        ' formula extrapolate along rows 0–1 instead of reading row −1.
        If indice = 0 Then indice = 1
        ' No row lies below the request (it is under the smallest tabulated output), or the engine
        ' type is neither of the two handled, so nothing is produced.
        If indice = -1 Then
            Fi_p_CG_in = 0
            Fi_el_CG_out = 0
            Return 0
        Else
            ' Interpolates between row indice and the row above it. Example: a request of 195
            ' stops at row 1, so Fi_p = 371.6 + (400 − 371.6) × (195 − 191.77) / (200 − 191.77) ≈
            ' 382.7.
            Fi_p_CG_in = vettFi_p(indice) + (vettFi_p(indice - 1) - vettFi_p(indice)) * (Fi_ter_CG_in - vettFi_ter(indice)) / (vettFi_ter(indice - 1) - vettFi_ter(indice))
            Fi_el_CG_out = vettFi_el(indice) + (vettFi_el(indice - 1) - vettFi_el(indice)) * (Fi_ter_CG_in - vettFi_ter(indice)) / (vettFi_ter(indice - 1) - vettFi_ter(indice))
            Return 1
        End If
    End Function
    ''' <summary>
    ''' Same outputs as the normalised version, but from the unit's own curves. CurvaH, CurvaL,
    ''' CurvaEl and CurvaElL each hold one value per 10 % load step. They are interpolated by
    ''' T_d_out_avg between TL and TH, and the row is chosen by outFC_term(mese) rather than by the
    ''' thermal request. Returns 1 with both ByRef values set, or 0 with both zeroed.
    ''' </summary>
    Public Function CalcolaFC_el_CARICO_VARIABILE_Fi_el_CG_out_fi_p_CG_in(Fi_ter_CG_in As Double, ByRef Fi_el_CG_out As Double, ByRef Fi_p_CG_in As Double) As Double
        Dim Correzione As Double
        Dim vettFi_el(COGEcorrente.CurvaH.GetUpperBound(0)) As Double
        Dim vettRendTer(COGEcorrente.CurvaH.GetUpperBound(0)) As Double
        Dim vettFi_p(COGEcorrente.CurvaH.GetUpperBound(0)) As Double
        Dim vettFC(COGEcorrente.CurvaH.GetUpperBound(0)) As Double
        Dim RendH As Double
        Dim RendL As Double
        Dim RendElH As Double
        Dim RendElL As Double
        Dim indice As Integer = -1
        ' When no TL is stored but ThetaFumi is, CurvaL is built from CurvaH: 1 is taken off for
        ' an external installation, and a correction is added that depends on ThetaFumi −
        ' T_d_out_avg and thetafdes.
        Dim CurvaLDaCalcolare As Boolean = COGEcorrente.TL = 0 And COGEcorrente.ThetaFumi > 0
        For m As Integer = 0 To COGEcorrente.CurvaH.GetUpperBound(0)
            ' TL is set to 35 here. The condition is taken before the loop, so this block runs
            ' for every row, and only while TL is still 0 on entry.
            If CurvaLDaCalcolare Then
                COGEcorrente.TL = 35
                COGEcorrente.CurvaL(m) = COGEcorrente.CurvaH(m)
                If COGEcorrente.InstallazioneEsterna Then COGEcorrente.CurvaL(m) = COGEcorrente.CurvaL(m) - 1
                ' Example: a difference of 10 falls in the first band, and thetafdes 35 gives
                ' Correzione = 7 + 4 × 5 / −10 = 5, so CurvaL = CurvaH + 5 (or + 4 when installed
                ' outside). A difference of exactly 24 matches the 12–24 band, and above 36 no
                ' correction applies.
                Select Case COGEcorrente.ThetaFumi - COGEcorrente.T_d_out_avg
                    Case Is < 12
                        If COGEcorrente.thetafdes >= 30 And COGEcorrente.thetafdes <= 40 Then
                            Correzione = 7 + 4 * (COGEcorrente.thetafdes - 30) / -10
                        ElseIf COGEcorrente.thetafdes >= 40 And COGEcorrente.thetafdes <= 50 Then
                            Correzione = 3 + 2 * (COGEcorrente.thetafdes - 40) / -10
                        Else
                            Correzione = 0
                        End If
                    Case 12 To 24
                        If COGEcorrente.thetafdes >= 30 And COGEcorrente.thetafdes <= 40 Then
                            Correzione = 4 + 2 * (COGEcorrente.thetafdes - 30) / -10
                        ElseIf COGEcorrente.thetafdes >= 40 And COGEcorrente.thetafdes <= 50 Then
                            Correzione = 2 + 1 * (COGEcorrente.thetafdes - 40) / -10
                        Else
                            Correzione = 0
                        End If
                    Case 24 To 36
                        If COGEcorrente.thetafdes >= 30 And COGEcorrente.thetafdes <= 40 Then
                            Correzione = 2 + 1 * (COGEcorrente.thetafdes - 30) / -10
                        ElseIf COGEcorrente.thetafdes >= 40 And COGEcorrente.thetafdes <= 50 Then
                            Correzione = 1 + 1 * (COGEcorrente.thetafdes - 40) / -10
                        Else
                            Correzione = 0
                        End If
                    Case Else
                        Correzione = 0
                End Select
                COGEcorrente.CurvaL(m) = COGEcorrente.CurvaL(m) + Correzione
            End If
            ' For Stirling units the electric value is interpolated between CurvaElL and CurvaEl
            ' in the same way as the thermal one; other types use CurvaEl as it stands.
            If COGEcorrente.TipoMotore = clSingoloCogeneratore.E_TipoMotore.Stirling Then
                RendElH = COGEcorrente.CurvaEl(m)
                RendElL = COGEcorrente.CurvaElL(m)
                vettFi_el(m) = RendElL + (RendElH - RendElL) * (COGEcorrente.T_d_out_avg - COGEcorrente.TL) / (COGEcorrente.TH - COGEcorrente.TL)
            Else
                vettFi_el(m) = COGEcorrente.CurvaEl(m)
            End If
            ' Row m stands for load fraction (m + 1) / 10, so the curves must run from 10 % at
            ' index 0 to full load at index 9.
            vettFC(m) = (m + 1) / 10
            RendH = COGEcorrente.CurvaH(m)
            RendL = COGEcorrente.CurvaL(m)
            ' Linear interpolation in T_d_out_avg. Example: RendL 90, RendH 80, TL 35, TH 60 and
            ' T_d_out_avg 50 give 90 + (80 − 90) × 15 / 25 = 84.
            vettRendTer(m) = RendL + (RendH - RendL) * (COGEcorrente.T_d_out_avg - COGEcorrente.TL) / (COGEcorrente.TH - COGEcorrente.TL)
            ' Fuel for this row is the requested thermal output divided by the thermal value; rows
            ' whose electric value is not positive get no fuel. The next line turns the electric
            ' value into an output in proportion to the same thermal request.
            If vettFi_el(m) > 0 Then
                vettFi_p(m) = Fi_ter_CG_in / vettRendTer(m)
            Else
                vettFi_p(m) = 0
            End If
            vettFi_el(m) = Fi_ter_CG_in * vettFi_el(m) / vettRendTer(m)
            ' Picks the first row whose load fraction reaches outFC_term(mese). While CurvaL is
            ' being built the loop keeps going, so every row of CurvaL gets filled.
            If indice = -1 AndAlso vettFC(m) >= COGEcorrente.outFC_term(mese) Then
                indice = m
                If Not CurvaLDaCalcolare Then Exit For
            End If
        Next
        ' A load fraction above the last row (1.0) selects no row, and the result is zero.
        If indice = -1 Then
            Fi_p_CG_in = 0
            Fi_el_CG_out = 0
            Return 0
        Else
            ' Moves down from row indice along the slope to the previous row; vettFC(indice) ≥
            ' outFC_term, so the step is zero or negative. Example: outFC_term 0.45 picks row 4
            ' (0.5) and lands halfway between rows 3 and 4. At row 0, Math.Max makes the slope
            ' zero and returns row 0 itself.
            Fi_p_CG_in = vettFi_p(indice) + (vettFi_p(indice) - vettFi_p(Math.Max(indice - 1, 0))) * (COGEcorrente.outFC_term(mese) - vettFC(indice)) / 0.1
            Fi_el_CG_out = vettFi_el(indice) + (vettFi_el(indice) - vettFi_el(Math.Max(indice - 1, 0))) * (COGEcorrente.outFC_term(mese) - vettFC(indice)) / 0.1
            If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_ter_CG_in: " & Fi_ter_CG_in)
            If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_p_CG_in: " & Fi_p_CG_in)
            If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_el_CG_out: " & Fi_el_CG_out)
            Return 1
        End If
    End Function
    ''' <summary>
    ''' Average hourly power over the month. Example: 7440 kWh in total for January gives 7440 / (31
    ''' × 24) = 10.
    ''' </summary>
    Public Function CalcolaFi_d_in_avg_mese(Q_H_d_in_rimanente As Double, Q_W_d_in_rimanente As Double, Q_HR_in_ass_mese As Double, Q_t_CG_s_mese As Double) As Double
        Return (Q_H_d_in_rimanente + Q_W_d_in_rimanente + Q_HR_in_ass_mese + Q_t_CG_s_mese) / (GiorniMese(mese) * 24)
    End Function
    ''' <summary>
    ''' The implicit return variable starts at 0 and sums NumeroUnità × nominal thermal output over
    ''' every unit; an empty list gives 0. Example: two units of 50 and one of 30 give 130.
    ''' </summary>
    Public Function sommaFi_CG_ter_out_nom() As Double
        For Each cog As clSingoloCogeneratore In Cogeneratori
            sommaFi_CG_ter_out_nom += cog.NumeroUnità * cog.Fi_CG_ter_out_nom
        Next
    End Function
    ''' <summary>
    ''' Sets the design storage energy for the month as the smaller of a demand-based figure and a
    ''' multiple of the summed nominal output. Example, heating month January: Q_H 31000 and Q_W
    ''' 3100 give daily 1000 and 100, so 0.25 × 1000 + 0.29 × 100 = 279; with a nominal total of 50
    ''' the cap is 150, so 150 is stored.
    ''' </summary>
    Public Sub CalcolaQ_CD_s_design(Q_H_d_in_rimanente As Double, Q_W_d_in_rimanente As Double, Q_HR_in_ass_mese As Double)
        Dim Q_CG_s_design1 As Double
        Dim Q_CG_s_design2 As Double
        Dim Q_H_d_in_mese_Giorno_avg As Double = Q_H_d_in_rimanente / GiorniMese(mese)
        Dim Q_W_d_in_mese_Giorno_avg As Double = Q_W_d_in_rimanente / GiorniMese(mese)
        Dim Q_HR_in_ass_mese_Giorno_avg As Double = Q_HR_in_ass_mese / GiorniMese(mese)
        If GiorniRiscMese(mese) > 0 Then
            Q_CG_s_design1 = 0.25 * Q_H_d_in_mese_Giorno_avg + 0.29 * Q_W_d_in_mese_Giorno_avg
            Q_CG_s_design2 = 3 * sommaFi_CG_ter_out_nom()
        Else
            ' Outside the heating months the absorption heat replaces space heating in the
            ' formula, and the cap rises to four times the nominal total.
            Q_CG_s_design1 = 0.4 * Q_HR_in_ass_mese_Giorno_avg + 0.29 * Q_W_d_in_mese_Giorno_avg

            Q_CG_s_design2 = 4 * sommaFi_CG_ter_out_nom()
        End If
        Q_CG_s_design(mese) = Math.Min(Q_CG_s_design1, Q_CG_s_design2)
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Q_CG_s_design [kWh]: " & Q_CG_s_design(mese))
    End Sub
    ''' <summary>
    ''' Heat held by the current unit's storage, from ro × V × cp × temperature span / 3600.
    ''' Example: 1000 × 0.5 × 4.186 × (80 − 60) / 3600 ≈ 11.6. Written both to the unit and to the
    ''' per-month array that Calcola_alfa reads.
    ''' </summary>
    Public Sub Calcola_Q_CG_s()
        COGEcorrente.Q_CG_s = COGEcorrente.ro * COGEcorrente.V * COGEcorrente.cp * (COGEcorrente.T_CG_out_max - COGEcorrente.T_d_out_avg) / 3600
        Q_CG_s(mese) = COGEcorrente.Q_CG_s
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Q_CG_s [kWh]: " & COGEcorrente.Q_CG_s)
    End Sub
    ''' <summary>
    ''' Order matters: the storage content and the design value must both be computed for mese
    ''' before their ratio. A zero design value gives alfa 0 instead of dividing by zero, and alfa ≥
    ''' 1 means the storage covers the design need.
    ''' </summary>
    Public Sub Calcola_alfa(Q_HR_in_ass_mese As Double)
        Dim alfa1 As Double
        Calcola_Q_CG_s()
        CalcolaQ_CD_s_design(Q_H_d_in_rimanente(mese), Q_W_d_in_rimanente(mese), Q_HR_in_ass_mese)
        If Q_CG_s_design(mese) = 0 Then
            alfa1 = 0
        Else
            alfa1 = Q_CG_s(mese) / Q_CG_s_design(mese)
        End If
        alfa(mese) = alfa1
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("alfa (Q_CG_s/Q_CG_s_design): " & alfa1)
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("")
    End Sub
    ''' <summary>
    ''' Sets the current unit's monthly coverage factor outX_H_W_CG(mese) from beta, the ratio of
    ''' summed nominal output to average hourly demand. The row of Tabella is picked by the beta
    ''' band and the column by the unit count. Also records beta in outBeta(mese) and may set the
    ''' two latching flags.
    ''' </summary>
    Public Sub Calcola_X_CG_COGECorrente(Q_d_in_mese As Double)
        Dim Tabella(,) As Double = {{-1, -1, -1, -1},
                        {0.6, 0.6, -1, -1},
                        {0.605, 0.609, -1, -1},
                        {0.61, 0.615, -1, -1},
                        {0.615, 0.62, -1, -1},
                        {0.62, 0.625, -1, -1},
                        {0.609, 0.63, -1, -1},
                        {0.597, 0.64, -1, -1},
                        {0.48, 0.65, -1, -1},
                        {0.285, 0.7, 0.744, 1},
                        {0.242, 0.71, 0.751, 1},
                        {0.198, 0.72, 0.757, 1},
                        {0.165, 0.6, 0.764, 1},
                        {0.09, 0.5, 0.77, 1},
                        {-2, 0.4, 0.731, 1},
                        {-2, 0.3, 0.693, 1},
                        {-2, 0.263, 0.654, 1},
                        {-2, 0.227, 0.616, 1},
                        {-2, 0.19, 0.577, 1},
                        {-2, -2, 0.539, 1},
                        {-2, -2, 0.5, 1},
                        {-2, -2, -2, -2}}
        Dim X_CG_min As Double
        Dim X_CG_max As Double
        Dim righeTab As Integer
        Dim colTab As Integer
        Dim beta As Double
        ' Zero demand gives beta 0 rather than a division by zero. Example: a nominal total of 60
        ' against 37200 kWh in January (average 50) gives beta 1.2.
        If Q_d_in_mese = 0 Then
            beta = 0
        Else
            beta = sommaFi_CG_ter_out_nom() / (Q_d_in_mese / (24 * GiorniMese(mese)))
        End If

        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Beta: " & beta)

        ' Columns 0 to 2 hold the minimum factor for one, two or three units, and column 3 the
        ' maximum; counts above three fall back to column 0.
        If COGEcorrente.NumeroUnità <= 3 Then
            righeTab = COGEcorrente.NumeroUnità - 1
        Else
            righeTab = 0
        End If

        ' Despite its name, colTab picks a row of Tabella. Each band includes its upper bound
        ' except the first, so beta 0.625 maps to row 1 and 0.6251 to row 2.
        Select Case beta
            Case < 0.6
                colTab = 0
            Case <= 0.625
                colTab = 1
            Case <= 0.65
                colTab = 2
            Case <= 0.7
                colTab = 3
            Case <= 0.75
                colTab = 4
            Case <= 0.8
                colTab = 5
            Case <= 0.9
                colTab = 6
            Case <= 0.95
                colTab = 7
            Case <= 1
                colTab = 8
            Case <= 1.25
                colTab = 9
            Case <= 1.5
                colTab = 10
            Case <= 1.75
                colTab = 11
            Case <= 2
                colTab = 12
            Case <= 2.5
                colTab = 13
            Case <= 3
                colTab = 14
            Case <= 4
                colTab = 15
            Case <= 5
                colTab = 16
            Case <= 6
                colTab = 17
            Case <= 7
                colTab = 18
            Case <= 8
                colTab = 19
            Case <= 9
                colTab = 20
            Case Else
                colTab = 21
        End Select

        X_CG_min = Tabella(colTab, righeTab)
        X_CG_max = Tabella(colTab, 3)

        ' In the table, −1 means "use beta itself" and −2 marks a beta too large for this unit
        ' count. Example: beta 0.62 with one unit reads 0.6 as minimum and −1 as maximum, so the
        ' maximum becomes 0.62.
        If X_CG_min = -1 Then X_CG_min = beta
        If X_CG_max = -1 Then X_CG_max = beta

        COGEcorrente.outBeta(mese) = beta

        ' With enough storage (alfa ≥ 1) the maximum factor is used outright; otherwise the factor
        ' is blended. Either way, a −2 entry stores −1 and raises the beta error flag.
        If alfa(mese) >= 1 Then
            If X_CG_min = -2 Or X_CG_max = -2 Then
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("[ERRORE! Beta eccessivo: " & beta & "]")
                If HoErroreBetaEccessivo = False Then
                    HoErroreBetaEccessivo = True
                End If
                COGEcorrente.outX_H_W_CG(mese) = -1
            Else
                COGEcorrente.outX_H_W_CG(mese) = X_CG_max
            End If
        Else

            If X_CG_min = -2 Or X_CG_max = -2 Then
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("[ERRORE! Beta eccessivo: " & beta & "]")
                If HoErroreBetaEccessivo = False Then
                    HoErroreBetaEccessivo = True
                End If
                COGEcorrente.outX_H_W_CG(mese) = -1
            Else
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("[WARNING! Accumulo non congruo. alfa è <1: " & alfa(mese) & "]")
                If HoWarningAccumuloNonCongruo = False Then
                    HoWarningAccumuloNonCongruo = True
                End If
                ' Example: beta 1.1 with one unit gives minimum 0.285 and maximum 1; with alfa
                ' 0.4, X = 0.6 × 0.285 + 0.4 × 1 = 0.571.
                Dim X_CG As Double = (1 - alfa(mese)) * X_CG_min + alfa(mese) * X_CG_max
                COGEcorrente.outX_H_W_CG(mese) = X_CG
            End If

        End If

        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("X CG: " & COGEcorrente.outX_H_W_CG(mese))

    End Sub
    ''' <summary>
    ''' Thermal output for the month: the coverage factor times heating plus hot-water demand plus
    ''' storage losses minus recovered auxiliary heat, plus the absorption share X_HR_ass_in ×
    ''' Q_HR_ass_in. The same net demand is passed to Calcola_X_CG_COGECorrente, so the factor and
    ''' the energy it multiplies match.
    ''' </summary>
    Public Sub Calcola_Q_CG_ter_out_COGECorrente(Q_CG_aux_lrh As Double, Q_HR_ass_in As Double)
        Dim Q_CG_ter_out As Double
        Dim Q_HW_d_in_mese As Double = Q_H_d_in_rimanente(mese) + Q_W_d_in_rimanente(mese)
        Calcola_X_CG_COGECorrente(Q_HW_d_in_mese + Q_l_CG_s_mese(mese) - Q_CG_aux_lrh)
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("")
        Q_CG_ter_out = COGEcorrente.outX_H_W_CG(mese) * (Q_HW_d_in_mese + Q_l_CG_s_mese(mese) - Q_CG_aux_lrh) + COGEcorrente.X_HR_ass_in * Q_HR_ass_in
        COGEcorrente.outQ_CG_ter_out(mese) = Q_CG_ter_out
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Q_CG_ter_out [kWh]: " & Q_CG_ter_out)
    End Sub
    ''' <summary>
    ''' Cooling share supplied by absorption: X_C_ass_out of the cooling demand.
    ''' </summary>
    Public Function Calcola_Qc_ass_out(Qc_d_in As Double) As Double
        Dim Qc_ass_out As Double
        Qc_ass_out = COGEcorrente.X_C_ass_out * Qc_d_in
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Qc_ass_out [kWh]: " & Qc_ass_out)

        Return Qc_ass_out
    End Function
    ''' <summary>
    ''' Uses the eta_ass stored on the current unit, so Calcola_eta_ass must run first when the
    ''' efficiency depends on temperatures.
    ''' </summary>
    Public Function Calcola_Qc_ass_in(Q_HR_ass_in As Double) As Double
        Dim Qc_ass_in As Double
        Qc_ass_in = COGEcorrente.eta_ass * Q_HR_ass_in
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Qc_ass_in [kWh]: " & Qc_ass_in)
        Return Qc_ass_in
    End Function
    ''' <summary>
    ''' Starts at 0.5, adds 0.3 when the condenser water is below 30, then adds a step chosen by the
    ''' hot-water band and the chilled-fluid band. Each temperature is floored with Int before
    ''' comparison. Example: 28, 90 and 8 give 0.5 + 0.3 + 0.11 = 0.91, and the value is also stored
    ''' on the current unit.
    ''' </summary>
    Public Function Calcola_eta_ass(T_acqua_cond As Double, T_acqua_calda As Double, T_fluido_refrigerato As Double) As Double
        Dim eta_ass As Double = 0.5
        If Int(T_acqua_cond) < 30 Then eta_ass += 0.3
        Select Case (Int(T_acqua_calda))
            Case Is <= 84
                Select Case Int(T_fluido_refrigerato)
                    Case Is <= 7
                        eta_ass += 0
                    Case Is <= 9
                        eta_ass += 0.01
                    Case Is <= 11
                        eta_ass += 0.02
                    Case Else
                        eta_ass += 0.04
                End Select
            Case Is <= 89
                Select Case Int(T_fluido_refrigerato)
                    Case Is <= 7
                        eta_ass += 0.05
                    Case Is <= 9
                        eta_ass += 0.06
                    Case Is <= 11
                        eta_ass += 0.06
                    Case Else
                        eta_ass += 0.07
                End Select
            Case Is <= 95
                Select Case Int(T_fluido_refrigerato)
                    Case Is <= 7
                        eta_ass += 0.1
                    Case Is <= 9
                        eta_ass += 0.11
                    Case Is <= 11
                        eta_ass += 0.12
                    Case Else
                        eta_ass += 0.13
                End Select
            Case Else
                Select Case Int(T_fluido_refrigerato)
                    Case Is <= 7
                        eta_ass += 0.13
                    Case Is <= 9
                        eta_ass += 0.14
                    Case Is <= 11
                        eta_ass += 0.16
                    Case Else
                        eta_ass += 0.17
                End Select
        End Select
        COGEcorrente.eta_ass = eta_ass
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("eta ass: " & eta_ass)
        Return eta_ass
    End Function
    ''' <summary>
    ''' Needs outQ_CG_ter_out(mese) first. It stores the monthly load fraction and the fuel input,
    ''' then splits the fuel into a thermal share aq and an electric share 1 − aq. Example: eta_ter
    ''' 0.5 and eta_el 0.3 give aq = 0.556 / (0.726 + 0.556) ≈ 0.433.
    ''' </summary>
    Public Sub Calcola_Q_CG_p_in_COGEcorrente()
        Dim aq As Double = (COGEcorrente.eta_ter / 0.9) / ((COGEcorrente.eta_el / 0.413) + COGEcorrente.eta_ter / 0.9)
        ' The local is first used for the load fraction. Example: 18600 kWh in January from a
        ' 50-nominal unit gives 18600 / 744 / 50 = 0.5. It is then reused for the fuel input
        ' below.
        Dim Q_CG_p_in As Double = COGEcorrente.outQ_CG_ter_out(mese) / (GiorniMese(mese) * 24) / COGEcorrente.Fi_CG_ter_out_nom
        COGEcorrente.outFC_term(mese) = Q_CG_p_in
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("FC_term: " & Q_CG_p_in)

        Q_CG_p_in = COGEcorrente.outQ_CG_ter_out(mese) / COGEcorrente.eta_ter


        COGEcorrente.outQ_CG_p_in(mese) = Q_CG_p_in
        COGEcorrente.outQ_CG_p_in_th(mese) = Q_CG_p_in * (aq)
        COGEcorrente.outQ_CG_p_in_el(mese) = Q_CG_p_in * (1 - aq)
        If swrScrivi IsNot Nothing Then
            swrScrivi.WriteLine("aq: " & aq)
            swrScrivi.WriteLine("Q_CG_p_in [kWh]: " & Q_CG_p_in)
            swrScrivi.WriteLine("Q_CG_p_in_ter [kWh]: " & Q_CG_p_in * aq)
            swrScrivi.WriteLine("Q_CG_p_in_el [kWh]: " & Q_CG_p_in * (1 - aq))
        End If
    End Sub
    ''' <summary>
    ''' Must follow Calcola_Q_CG_p_in_COGEcorrente, since it uses the fuel input and outFC_term
    ''' stored there; the auxiliary consumption is scaled by that load fraction and subtracted.
    ''' </summary>
    Public Sub Calcola_Q_CG_el_out_COGEcorrente()
        Dim Q_CG_el_out As Double = COGEcorrente.outQ_CG_p_in(mese) * COGEcorrente.eta_el - COGEcorrente.Q_CG_aux_el * COGEcorrente.outFC_term(mese)
        COGEcorrente.outQ_CG_el_out(mese) = Q_CG_el_out
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Q_CG_el_out [kWh]: " & Q_CG_el_out)
    End Sub
    ''' <summary>
    ''' Auxiliary electricity for the month, Q_CG_aux_el scaled by the load fraction stored for
    ''' mese.
    ''' </summary>
    Public Sub Calcola_Q_CG_aux_el_mese_COGEcorrente()
        COGEcorrente.outQ_CG_aux_el_mese(mese) = COGEcorrente.Q_CG_aux_el * COGEcorrente.outFC_term(mese)
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Q_CG_aux_el_mese [kWh]: " & COGEcorrente.outQ_CG_aux_el_mese(mese))
    End Sub
    ''' <summary>
    ''' Demand left for the other generators: heating, hot water and cooling, minus the unit's
    ''' thermal output and the recovered auxiliary heat.
    ''' </summary>
    Public Sub Calcola_Q_GN_npref_out_COGEcorrente(Q_H_d_in_rimanente As Double, Q_W_d_in_rimanente As Double, Q_C_d_in_mese As Double, Q_CG_aux_lrh As Double)
        Dim Q_GN_npref_out As Double
        Q_GN_npref_out = Q_H_d_in_rimanente + Q_W_d_in_rimanente + Q_C_d_in_mese - COGEcorrente.outQ_CG_ter_out(mese) - Q_CG_aux_lrh
        COGEcorrente.outQ_GN_npref_out(mese) = Q_GN_npref_out
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Q_GN_npref_out [kWh]: " & Q_GN_npref_out)
    End Sub
    ''' <summary>
    ''' Power demand for one hour of an average day: the hour's share of daily heating from
    ''' Calcola_Fih_Su_Qh plus Pwh(ora) percent of daily hot water. Example: in January with Q_W
    ''' 3100, hour 6 adds 13.9 % × 100 = 13.9. The full 24-hour profile is rebuilt and traced on
    ''' every call.
    ''' </summary>
    Public Function CalcolaFi_d_in(ora As Integer, QH_d_in_mese As Double, QW_d_in_mese As Double, QHR_ass_in_mese As Double, QCG_aux_lrh_mese As Double) As Double
        Dim Q_d_in_mese As Double = Calcola_Fih_Su_Qh(mese)(ora) * (QH_d_in_mese / GiorniMese(mese)) + (Pwh(ora) / 100) * (QW_d_in_mese / GiorniMese(mese))
        Return Q_d_in_mese
    End Function
    ''' <summary>
    ''' The parameter mese hides the class field, so the profile is built for the month passed in.
    ''' Each hourly value is ThetaMese + DeltathetaMese × Ph. Each hour's weight is how far that
    ''' value sits below 17 in heating months, or above 23 otherwise, clipped at 0. Returns the
    ''' weights divided by their sum, so they add up to 1.
    ''' </summary>
    Public Function Calcola_Fih_Su_Qh(mese As Integer) As Double()
        Dim Theta_h_Mese(23) As Double
        Dim MeseDaPrendere As Integer = mese
        Dim Somma_Theta_h_Mese As Double = 0
        Dim DeltaTheta_h(23) As Double
        Dim sommaDeltaTheta As Double
        Dim Fi_H_Di_in_h_su_Q_H_DiAvg_giorno(23) As Double
        If ZonaClimatica = E_ZonaClimatica.Zona_A Then
            For i = 0 To 23
                ' Example: ThetaMese 5, DeltathetaMese 10 and Ph(0, 0) −0.23 give 2.7 for hour 0,
                ' hence a weight of 17 − 2.7 = 14.3 in a heating month.
                Theta_h_Mese(i) = ThetaMese(MeseDaPrendere) + DeltathetaMese(MeseDaPrendere) * Ph(i, mese)
                Somma_Theta_h_Mese += Theta_h_Mese(i)
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("h: " & i & " - mese: " & mese)
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Ph: " & Ph(i, mese))
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Ora: " & i & " - ThetahMese: " & Theta_h_Mese(i))
                If GiorniRiscMese(mese) > 0 Then
                    DeltaTheta_h(i) = 17 - Theta_h_Mese(i)
                Else
                    DeltaTheta_h(i) = Theta_h_Mese(i) - 23
                End If
                If DeltaTheta_h(i) < 0 Then DeltaTheta_h(i) = 0
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("DeltaTheta: " & DeltaTheta_h(i))
                sommaDeltaTheta += DeltaTheta_h(i)
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("")
            Next
        Else

            For i = 0 To 23
                ' December takes its multipliers from column 0, because there is no next-month
                ' column after 11.
                If MeseDaPrendere < 11 Then
                    Theta_h_Mese(i) = ThetaMese(MeseDaPrendere) + DeltathetaMese(MeseDaPrendere) * Ph(i, mese + 1)
                    If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("h: " & i & " - mese: " & mese + 1)
                    If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Ph: " & Ph(i, mese + 1))
                Else
                    Theta_h_Mese(i) = ThetaMese(MeseDaPrendere) + DeltathetaMese(MeseDaPrendere) * Ph(i, 0)
                    If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("h: " & i & " - mese: " & 0)
                    If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Ph: " & Ph(i, 0))

                End If
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Ora: " & i & " - ThetahMese: " & Theta_h_Mese(i))
                If GiorniRiscMese(mese) > 0 Then
                    DeltaTheta_h(i) = 17 - Theta_h_Mese(i)
                Else
                    DeltaTheta_h(i) = Theta_h_Mese(i) - 23
                End If
                If DeltaTheta_h(i) < 0 Then DeltaTheta_h(i) = 0
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("DeltaTheta: " & DeltaTheta_h(i))
                sommaDeltaTheta += DeltaTheta_h(i)
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("")
            Next
        End If

        For i = 0 To 23
            ' When every hour is clipped to 0, the division gives NaN (0/0 on Double does not
            ' throw), and the next line replaces it with 0, so no hour gets any heating share.
            Fi_H_Di_in_h_su_Q_H_DiAvg_giorno(i) = DeltaTheta_h(i) / sommaDeltaTheta
            If sommaDeltaTheta = 0 Then Fi_H_Di_in_h_su_Q_H_DiAvg_giorno(i) = 0
            If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi h di in h / Q h di in avg giorno: " & Fi_H_Di_in_h_su_Q_H_DiAvg_giorno(i))
        Next

        Return Fi_H_Di_in_h_su_Q_H_DiAvg_giorno
    End Function
    ''' <summary>
    ''' Splits the month's demand among the units hour by hour. For each of the 24 hours of an
    ''' average day, the demand is offered to the units in list order, and each takes up to its
    ''' nominal output. Unit results are added into their out* arrays, which must therefore start at
    ''' zero for mese. When the first unit has storage, a second pass on the monthly average follows
    ''' and the two results are blended by alfa.
    ''' </summary>
    Public Function CalcolaModulanti(QHR_ass_in_mese As Double, QCG_aux_lrh_mese As Double, ByRef Q_CG_aux_el_mese As Double) As Integer

        Dim Esito As Double
        Dim Fi_in As Double
        Dim Fi_el_CG_out As Double
        Dim Fi_p_CG_in As Double
        Dim Fi_ter_CG_out As Double
        Dim diff_Fi_in As Double
        Dim FattoreAux As Double
        Dim i As Integer
        Dim conta As Integer = 0

        ' One slot per unit, holding the previous hour's load fraction for the Stirling correction
        ' and, later, each unit's hourly-pass results.
        Dim FC_timeStep(Cogeneratori.Count - 1) As Double

        Dim Q_cgaux_el_acc As Double
        Dim diff_Fi_in_acc As Double
        Dim Q_ter_out_acc_u(Cogeneratori.Count - 1) As Double
        Dim Q_el_out_acc_u(Cogeneratori.Count - 1) As Double
        Dim Q_p_in_acc_u(Cogeneratori.Count - 1) As Double

        COGEcorrente = Cogeneratori(0)
        ' Hour loop over an average day; Fi_in is reset to the full hourly demand at the start of
        ' each hour.
        For i = 0 To 23
            Fi_in = CalcolaFi_d_in(i, Q_H_d_in_rimanente(mese), Q_W_d_in_rimanente(mese), QHR_ass_in_mese, QCG_aux_lrh_mese)
            If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_in: " & Fi_in)
            ' COGEcorrente is set to each unit in turn, so every pass uses the data of that
            ' unit.
            For j = 0 To Cogeneratori.Count - 1
                COGEcorrente = Cogeneratori(j)
                Dim Fcorrter As Double = 1
                Dim Fcorrel As Double = 1
                Dim Fcorrp As Double = 1
                ' A unit delivers at most its nominal output; whatever it does not cover is passed
                ' on to the next unit as Fi_in.
                If Fi_in > COGEcorrente.Fi_CG_ter_out_nom Then
                    Fi_ter_CG_out = COGEcorrente.Fi_CG_ter_out_nom
                Else
                    Fi_ter_CG_out = Fi_in
                End If


                ' At hour 0 the "previous hour" is hour 23 of the same profile, so each unit
                ' starts from the load it would have at the end of the day.
                If i = 0 Then
                    FC_timeStep(j) = CalcolaFi_d_in(23, Q_H_d_in_rimanente(mese), Q_W_d_in_rimanente(mese), QHR_ass_in_mese, QCG_aux_lrh_mese) / COGEcorrente.Fi_CG_ter_out_nom
                    If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("FC_old: " & FC_timeStep(j))
                End If
                ' The load fraction is taken from the demand offered, not the output, so it can
                ' exceed 1. It is overwritten every hour and ends holding the last value computed.
                COGEcorrente.outFC_term(mese) = Fi_in / COGEcorrente.Fi_CG_ter_out_nom
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("FC_term: " & COGEcorrente.outFC_term(mese))

                ' Below the minimum load fraction the unit delivers nothing, so the whole demand
                ' passes to the next unit.
                If COGEcorrente.outFC_term(mese) < COGEcorrente.FC_min Then
                    Fi_ter_CG_out = 0
                End If

                If COGEcorrente.outFC_term(mese) <= 1 And COGEcorrente.outFC_term(mese) >= COGEcorrente.FC_min Then
                    'Il cogeneratore lavora al di sopra del min FC

                    COGEcorrente.outBeta(mese) = sommaFi_CG_ter_out_nom() / (Q_H_d_in_rimanente(mese) / (24 * GiorniMese(mese)))

                    If COGEcorrente.TipoCurvePrestazionali = clSingoloCogeneratore.E_TipoCurvePrestazionali.Normalizzate Then
                        Esito = CalcolaFC_el_NORMALIZZATA_Fi_el_CG_out_fi_p_CG_in(Fi_ter_CG_out, Fi_el_CG_out, Fi_p_CG_in)
                    Else
                        Esito = CalcolaFC_el_CARICO_VARIABILE_Fi_el_CG_out_fi_p_CG_in(Fi_ter_CG_out, Fi_el_CG_out, Fi_p_CG_in)
                    End If

                ElseIf COGEcorrente.outFC_term(mese) < COGEcorrente.FC_min Then
                    'Il cogeneratore lavora al di sotto del FC_min

                    Esito = 0
                    Fi_el_CG_out = 0
                    Fi_p_CG_in = 0

                Else

                    ' Demand above nominal: the load fraction is capped at 1, and the output was
                    ' already limited to nominal above.
                    COGEcorrente.outFC_term(mese) = 1

                    If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Setto FC_term=1")

                    If COGEcorrente.TipoCurvePrestazionali = clSingoloCogeneratore.E_TipoCurvePrestazionali.Normalizzate Then
                        Esito = CalcolaFC_el_NORMALIZZATA_Fi_el_CG_out_fi_p_CG_in(Fi_ter_CG_out, Fi_el_CG_out, Fi_p_CG_in)
                    Else
                        Esito = CalcolaFC_el_CARICO_VARIABILE_Fi_el_CG_out_fi_p_CG_in(Fi_ter_CG_out, Fi_el_CG_out, Fi_p_CG_in)
                    End If

                End If

                ' Stirling units get factors from calcola_Fcorr based on this hour's and the
                ' previous hour's load fraction; other units keep factors of 1.
                If COGEcorrente.TipoMotore = clSingoloCogeneratore.E_TipoMotore.Stirling Then
                    calcola_Fcorr(COGEcorrente.outFC_term(mese), FC_timeStep(j), Fcorrter, Fcorrel, Fcorrp)
                    FC_timeStep(j) = COGEcorrente.outFC_term(mese)
                End If

                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_ter_CG_out: " & Fi_ter_CG_out)
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_el_CG_out: " & Fi_el_CG_out)
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_p_CG_out: " & Fi_p_CG_in)

                ' Each hourly value stands for that hour on every day of the month, so it is
                ' multiplied by the day count. Example: 10 at hour 6 in January adds 310 kWh.
                COGEcorrente.outQ_CG_ter_out(mese) += Fi_ter_CG_out * Fcorrter * GiorniMese(mese)
                COGEcorrente.outQ_CG_el_out(mese) += Fi_el_CG_out * Fcorrel * GiorniMese(mese)
                COGEcorrente.outQ_CG_p_in(mese) += Fi_p_CG_in * Fcorrp * GiorniMese(mese)

                ' Computed from the first unit only and reassigned every hour rather than summed.
                If j = 0 Then
                    Dim FCtmp As Double = Fi_ter_CG_out / COGEcorrente.Fi_CG_ter_out_nom
                    Q_CG_aux_el_mese = COGEcorrente.Fi_aux / 1000 * GiorniMese(mese) * 24 * FCtmp
                End If

                ' The unmet remainder becomes the next unit's demand; once nothing is left, later
                ' units get nothing for that hour.
                diff_Fi_in = Fi_in - Fi_ter_CG_out
                If diff_Fi_in = 0 Then
                    Exit For
                Else

                    Fi_in = diff_Fi_in
                End If


            Next
        Next

        ' Fuel is split into thermal and electric shares with the same aq formula as
        ' Calcola_Q_CG_p_in_COGEcorrente.
        For Each cg As clSingoloCogeneratore In Cogeneratori
            Dim aq As Double = (cg.eta_ter / 0.9) / ((cg.eta_el / 0.413) + (cg.eta_ter / 0.9))
            cg.outQ_CG_p_in_th(mese) = cg.outQ_CG_p_in(mese) * aq
            cg.outQ_CG_p_in_el(mese) = cg.outQ_CG_p_in(mese) * (1 - aq)
        Next
        COGEcorrente = Cogeneratori(0)

        ' Only the first unit's storage type decides whether the storage pass runs; without
        ' storage, the hourly results stand.
        If COGEcorrente.TipoAccumulo = clSingoloCogeneratore.E_TipoAccumulo.Assente Then
            Return 1
        Else
            ' Keeps each unit's hourly-pass results and clears the outputs so the monthly-average
            ' pass can refill them.
            For k As Integer = 0 To Cogeneratori.Count - 1
                Q_ter_out_acc_u(k) = Cogeneratori(k).outQ_CG_ter_out(mese)
                Q_el_out_acc_u(k) = Cogeneratori(k).outQ_CG_el_out(mese)
                Q_p_in_acc_u(k) = Cogeneratori(k).outQ_CG_p_in(mese)
                Cogeneratori(k).outQ_CG_ter_out(mese) = 0
                Cogeneratori(k).outQ_CG_el_out(mese) = 0
                Cogeneratori(k).outQ_CG_p_in(mese) = 0
            Next
            Q_cgaux_el_acc = Q_CG_aux_el_mese
            diff_Fi_in_acc = diff_Fi_in

            Q_CG_aux_el_mese = 0
            diff_Fi_in = 0

            ' Fills alfa(mese); this reads the cursor, which at this point is the first unit.
            Calcola_alfa(QHR_ass_in_mese)


            ' With a single unit the month is treated as one constant demand: net demand (heating
            ' + hot water + absorption heat − recovered auxiliary heat) over all hours of the
            ' month.
            If Cogeneratori.Count = 1 Then
                'accumulo finito
                Fi_in = (Q_H_d_in_rimanente(mese) + Q_W_d_in_rimanente(mese) + QHR_ass_in_mese - QCG_aux_lrh_mese) / GiorniMese(mese) / 24
                If Fi_in > COGEcorrente.Fi_CG_ter_out_nom Then
                    Fi_ter_CG_out = COGEcorrente.Fi_CG_ter_out_nom
                Else
                    Fi_ter_CG_out = Fi_in
                End If


                ' Same value as Fi_in divided by nominal; below the minimum the output is zeroed,
                ' and above 1 the fraction is capped before the curve lookup.
                COGEcorrente.outFC_term(mese) = ((Q_H_d_in_rimanente(mese) / GiorniMese(mese)) + (Q_W_d_in_rimanente(mese) / GiorniMese(mese)) + (QHR_ass_in_mese / GiorniMese(mese)) - (QCG_aux_lrh_mese / GiorniMese(mese))) / COGEcorrente.Fi_CG_ter_out_nom / 24
                If COGEcorrente.outFC_term(mese) < COGEcorrente.FC_min Then Fi_ter_CG_out = 0
                If COGEcorrente.outFC_term(mese) > 1 Then COGEcorrente.outFC_term(mese) = 1
                COGEcorrente.outBeta(mese) = sommaFi_CG_ter_out_nom() / ((Q_H_d_in_rimanente(mese) + Q_W_d_in_rimanente(mese)) / (24 * GiorniMese(mese)))

                If COGEcorrente.TipoCurvePrestazionali = clSingoloCogeneratore.E_TipoCurvePrestazionali.Normalizzate Then
                    Esito = CalcolaFC_el_NORMALIZZATA_Fi_el_CG_out_fi_p_CG_in(Fi_ter_CG_out, Fi_el_CG_out, Fi_p_CG_in)
                Else
                    Esito = CalcolaFC_el_CARICO_VARIABILE_Fi_el_CG_out_fi_p_CG_in(Fi_ter_CG_out, Fi_el_CG_out, Fi_p_CG_in)
                End If

                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_ter_CG_out: " & Fi_ter_CG_out)
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_el_CG_out: " & Fi_el_CG_out)
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_p_CG_out: " & Fi_p_CG_in)

                COGEcorrente.outQ_CG_ter_out(mese) = Fi_ter_CG_out * GiorniMese(mese) * 24
                COGEcorrente.outQ_CG_el_out(mese) = Fi_el_CG_out * GiorniMese(mese) * 24
                COGEcorrente.outQ_CG_p_in(mese) = Fi_p_CG_in * GiorniMese(mese) * 24

                Dim FCtmp As Double = Fi_ter_CG_out / COGEcorrente.Fi_CG_ter_out_nom
                Q_CG_aux_el_mese = COGEcorrente.Fi_aux * GiorniMese(mese) * 24 * FCtmp

                diff_Fi_in = Q_H_d_in_rimanente(mese) + Q_W_d_in_rimanente(mese) - COGEcorrente.outQ_CG_ter_out(mese)
            Else
                'con accumulo
                COGEcorrente = Cogeneratori.Item(0)
                ' With several units, the monthly-average demand is offered in list order as in
                ' the hourly pass; conta counts the units that run above their minimum load.
                Fi_in = (Q_H_d_in_rimanente(mese) + Q_W_d_in_rimanente(mese) + QHR_ass_in_mese - QCG_aux_lrh_mese) / GiorniMese(mese) / 24
                For j = 0 To Cogeneratori.Count - 1
                    COGEcorrente = Cogeneratori.Item(j)
                    If Fi_in > COGEcorrente.Fi_CG_ter_out_nom Then
                        Fi_ter_CG_out = COGEcorrente.Fi_CG_ter_out_nom
                    Else
                        Fi_ter_CG_out = Fi_in
                    End If

                    COGEcorrente.outFC_term(mese) = Fi_in / COGEcorrente.Fi_CG_ter_out_nom

                    If COGEcorrente.outFC_term(mese) < COGEcorrente.FC_min Then Fi_ter_CG_out = 0
                    COGEcorrente.outBeta(mese) = sommaFi_CG_ter_out_nom() / ((Q_H_d_in_rimanente(mese) + Q_W_d_in_rimanente(mese)) / (24 * GiorniMese(mese)))

                    If COGEcorrente.outFC_term(mese) > COGEcorrente.FC_min Then
                        conta = conta + 1

                        If COGEcorrente.outFC_term(mese) > 1 Then COGEcorrente.outFC_term(mese) = 1

                        If COGEcorrente.TipoCurvePrestazionali = clSingoloCogeneratore.E_TipoCurvePrestazionali.Normalizzate Then
                            Esito = CalcolaFC_el_NORMALIZZATA_Fi_el_CG_out_fi_p_CG_in(Fi_ter_CG_out, Fi_el_CG_out, Fi_p_CG_in)
                        Else
                            Esito = CalcolaFC_el_CARICO_VARIABILE_Fi_el_CG_out_fi_p_CG_in(Fi_ter_CG_out, Fi_el_CG_out, Fi_p_CG_in)
                        End If

                        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_ter_CG_out: " & Fi_ter_CG_out)
                        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_el_CG_out: " & Fi_el_CG_out)
                        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_p_CG_out: " & Fi_p_CG_in)

                        COGEcorrente.outQ_CG_ter_out(mese) += Fi_ter_CG_out * GiorniMese(mese) * 24
                        COGEcorrente.outQ_CG_el_out(mese) += Fi_el_CG_out * GiorniMese(mese) * 24
                        COGEcorrente.outQ_CG_p_in(mese) += Fi_p_CG_in * GiorniMese(mese) * 24

                        If j = 0 Then
                            Dim FCtmp As Double = Fi_ter_CG_out / COGEcorrente.Fi_CG_ter_out_nom
                            Q_CG_aux_el_mese = COGEcorrente.Fi_aux * GiorniMese(mese) * 24 * FCtmp
                        End If

                        diff_Fi_in = Fi_in - Fi_ter_CG_out
                        If diff_Fi_in = 0 Then Exit For
                        Fi_in = diff_Fi_in

                    Else

                        ' Below the minimum load fraction the curves are read at the minimum-load
                        ' point. The outputs are then scaled by Fi_in over that point, and the
                        ' loop stops, so later units get nothing.
                        If COGEcorrente.TipoCurvePrestazionali = clSingoloCogeneratore.E_TipoCurvePrestazionali.Normalizzate Then
                            Esito = CalcolaFC_el_NORMALIZZATA_Fi_el_CG_out_fi_p_CG_in(COGEcorrente.Fi_CG_ter_out_nom * COGEcorrente.FC_min, Fi_el_CG_out, Fi_p_CG_in)
                        Else
                            Esito = CalcolaFC_el_CARICO_VARIABILE_Fi_el_CG_out_fi_p_CG_in(COGEcorrente.Fi_CG_ter_out_nom * COGEcorrente.FC_min, Fi_el_CG_out, Fi_p_CG_in)
                        End If

                        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_ter_CG_out: " & Fi_ter_CG_out)
                        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_el_CG_out: " & Fi_el_CG_out)
                        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Fi_p_CG_out: " & Fi_p_CG_in)

                        COGEcorrente.outQ_CG_ter_out(mese) += Fi_in * GiorniMese(mese) * 24
                        ' Extra fuel for running below the minimum. Example: nominal 100 and
                        ' FC_min 0.5 give a 50 minimum; Fi_in 25 gives 0.005 × (50 / 25 − 1) =
                        ' 0.005, so the fuel is the 50-point value scaled by 25/50 and raised by
                        ' 0.5 %.
                        FattoreAux = 0.005 * ((COGEcorrente.Fi_CG_ter_out_nom * COGEcorrente.FC_min / Fi_in) - 1)
                        COGEcorrente.outQ_CG_p_in(mese) += ((Fi_in * GiorniMese(mese) * 24) * (1 + FattoreAux) * Fi_p_CG_in / (COGEcorrente.Fi_CG_ter_out_nom * COGEcorrente.FC_min))
                        COGEcorrente.outQ_CG_el_out(mese) += (Fi_in * GiorniMese(mese) * 24) * Fi_el_CG_out / (COGEcorrente.Fi_CG_ter_out_nom * COGEcorrente.FC_min)
                        Exit For

                    End If
                Next

            End If

            ' When alfa is above 1 the monthly-average results are kept and the count of units
            ' above minimum is returned; conta is only raised in the multi-unit branch.
            If alfa(mese) > 1 Then
                Return conta ' se alfa > 1 ritorno il numero di moduli, altrimenti lavoro sulla formula
            Else
                For k As Integer = 0 To Cogeneratori.Count - 1
                    ' Blends the two passes. Example: alfa 0.3 gives 0.7 × hourly result + 0.3 ×
                    ' monthly-average result, and alfa exactly 1 keeps the average result alone.
                    Cogeneratori(k).outQ_CG_ter_out(mese) = (1 - alfa(mese)) * Q_ter_out_acc_u(k) + alfa(mese) * Cogeneratori(k).outQ_CG_ter_out(mese)
                    Cogeneratori(k).outQ_CG_p_in(mese) = (1 - alfa(mese)) * Q_p_in_acc_u(k) + alfa(mese) * Cogeneratori(k).outQ_CG_p_in(mese)
                    Cogeneratori(k).outQ_CG_el_out(mese) = (1 - alfa(mese)) * Q_el_out_acc_u(k) + alfa(mese) * Cogeneratori(k).outQ_CG_el_out(mese)
                Next
            End If

        End If

    End Function
    ''' <summary>
    ''' Correction factors for thermal output, electric output and fuel input, found by bilinear
    ''' interpolation in 11 × 11 tables. The row steps by 0.1 of this hour's load fraction and the
    ''' column by 0.1 of the previous hour's.
    ''' </summary>
    Public Sub calcola_Fcorr(FCh As Double, FCh_1 As Double, ByRef Fcorr_ter As Double, ByRef Fcorr_el As Double, ByRef Fcorr_p As Double)
        Dim Tabella_Macchina_Micro_TER_FC_10_FCh_1_FC_10(,) As Double = {
            {1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
            {1.039, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
            {1.078, 1.039, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
            {1.118, 1.078, 1.049, 1, 1, 1, 1, 1, 1, 1, 1}, _
            {1.157, 1.118, 1.079, 1.039, 1, 1, 1, 1, 1, 1, 1}, _
            {1.196, 1.157, 1.109, 1.078, 1.039, 1, 1, 1, 1, 1, 1}, _
            {1.158, 1.132, 1.104, 1.079, 1.053, 1.026, 1, 1, 1, 1, 1}, _
            {1.148, 1.127, 1.089, 1.084, 1.063, 1.042, 1.021, 1, 1, 1, 1}, _
            {1.137, 1.12, 1.073, 1.086, 1.069, 1.052, 1.034, 1.017, 1, 1, 1}, _
            {1.127, 1.113, 1.056, 1.085, 1.07, 1.056, 1.042, 1.028, 1.014, 1, 1}, _
            {0.98, 0.982, 0.984, 0.986, 0.988, 0.99, 0.992, 0.994, 0.996, 0.998, 1}
        }
        Dim Tabella_Macchina_Micro_EL_FC_10_FCh_1_FC_10(,) As Double = {
            {1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
            {1.007, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
            {1.014, 1.007, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
            {1.021, 1.014, 1.018, 1, 1, 1, 1, 1, 1, 1, 1}, _
            {1.028, 1.021, 1.027, 1.007, 1, 1, 1, 1, 1, 1, 1}, _
            {1.035, 1.028, 1.035, 1.014, 1.007, 1, 1, 1, 1, 1, 1}, _
            {1.019, 1.016, 1.03, 1.009, 1.006, 1.003, 1, 1, 1, 1, 1}, _
            {1.015, 1.013, 1.019, 1.009, 1.006, 1.004, 1.002, 1, 1, 1, 1}, _
            {1.012, 1.01, 1.008, 1.007, 1.006, 1.004, 1.003, 1.001, 1, 1, 1}, _
            {1.008, 1.007, 0.997, 1.005, 1.004, 1.004, 1.003, 1.002, 1.001, 1, 1}, _
            {0.958, 0.963, 0.967, 0.971, 0.975, 0.979, 0.983, 0.988, 0.992, 0.996, 1}
        }
        Dim Tabella_Macchina_Micro_P_FC_10_FCh_1_FC_10(,) As Double = {
            {1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
            {1.078, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
            {1.156, 1.078, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
            {1.233, 1.156, 1.097, 1, 1, 1, 1, 1, 1, 1, 1}, _
            {1.311, 1.233, 1.156, 1.078, 1, 1, 1, 1, 1, 1, 1}, _
            {1.389, 1.311, 1.214, 1.156, 1.078, 1, 1, 1, 1, 1, 1}, _
            {1.324, 1.27, 1.209, 1.162, 1.108, 1.054, 1, 1, 1, 1, 1}, _
            {1.305, 1.262, 1.185, 1.174, 1.131, 1.087, 1.044, 1, 1, 1, 1}, _
            {1.286, 1.25, 1.158, 1.179, 1.143, 1.107, 1.072, 1.036, 1, 1, 1}, _
            {1.267, 1.237, 1.129, 1.178, 1.148, 1.119, 1.089, 1.059, 1.03, 1, 1}, _
            {1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}
        }

        Dim riga As Integer
        Dim col As Integer
        Dim righestimato As Double
        Dim righestimatoSucc As Double
        Dim base As Double
        Dim altezza As Double

        ' Int floors the scaled fraction. Example: FCh 0.55 and FCh_1 0.35 give row 5 and column
        ' 3, with fractions 0.5 and 0.5.
        riga = CInt(Int(FCh * 10)) 'riga della tabella (FC dell'ora corrente)
        col = CInt(Int(FCh_1 * 10)) 'colonna della tabella (FC dell'ora precedente)
        ' Capping at 9 keeps row + 1 and col + 1 inside the table; a load fraction of exactly 1
        ' then lands on index 9 with a fraction of 1, which reads row or column 10.
        If riga > 9 Then riga = 9
        If col > 9 Then col = 9

        base = Tabella_Macchina_Micro_TER_FC_10_FCh_1_FC_10(riga, col)
        altezza = Tabella_Macchina_Micro_TER_FC_10_FCh_1_FC_10(riga + 1, col)
        righestimato = base + ((altezza - base) * (FCh * 10 - riga))

        base = Tabella_Macchina_Micro_TER_FC_10_FCh_1_FC_10(riga, col + 1)
        altezza = Tabella_Macchina_Micro_TER_FC_10_FCh_1_FC_10(riga + 1, col + 1)
        righestimatoSucc = base + ((altezza - base) * (FCh * 10 - riga))

        ' Continuing the example for the thermal table: along the rows, 1.078 to 1.079 gives
        ' 1.0785, and 1.039 to 1.053 gives 1.046; halfway along the columns gives 1.0785 + (1.046
        ' − 1.0785) × 0.5 ≈ 1.062.
        Fcorr_ter = righestimato + ((righestimatoSucc - righestimato) * (FCh_1 * 10 - col))

        base = Tabella_Macchina_Micro_EL_FC_10_FCh_1_FC_10(riga, col)
        altezza = Tabella_Macchina_Micro_EL_FC_10_FCh_1_FC_10(riga + 1, col)
        righestimato = base + ((altezza - base) * (FCh * 10 - riga))

        base = Tabella_Macchina_Micro_EL_FC_10_FCh_1_FC_10(riga, col + 1)
        altezza = Tabella_Macchina_Micro_EL_FC_10_FCh_1_FC_10(riga + 1, col + 1)
        righestimatoSucc = base + ((altezza - base) * (FCh * 10 - riga))

        Fcorr_el = righestimato + ((righestimatoSucc - righestimato) * (FCh_1 * 10 - col))

        base = Tabella_Macchina_Micro_P_FC_10_FCh_1_FC_10(riga, col)
        altezza = Tabella_Macchina_Micro_P_FC_10_FCh_1_FC_10(riga + 1, col)
        righestimato = base + ((altezza - base) * (FCh * 10 - riga))

        base = Tabella_Macchina_Micro_P_FC_10_FCh_1_FC_10(riga, col + 1)
        altezza = Tabella_Macchina_Micro_P_FC_10_FCh_1_FC_10(riga + 1, col + 1)
        righestimatoSucc = base + ((altezza - base) * (FCh * 10 - riga))

        Fcorr_p = righestimato + ((righestimatoSucc - righestimato) * (FCh_1 * 10 - col))

    End Sub

#Region "XML"
    ''' <summary>
    ''' Saves the base part first, then writes this class's own document to the file named by
    ''' NomeFileXMLGeneratore; with On Error Resume Next, any failure leaves the file partial or
    ''' missing without an error.
    ''' </summary>
    Public Overrides Sub SalvaXML(GUID_XML As String)
        On Error Resume Next
        MyBase.SalvaXML(GUID_XML)

        Dim fileCOGE As String = NomeFileXMLGeneratore(folderTemp, GUID_XML)
        Dim swrCOGE As IO.StreamWriter = New IO.StreamWriter(fileCOGE)
        Dim writerCOGEXML As New Xml.XmlTextWriter(swrCOGE)

        WriteXml(writerCOGEXML)

        writerCOGEXML.Close()
        swrCOGE.Close()

    End Sub
    ''' <summary>
    ''' Deletes the previous file, saves into it and reads it back; if the save left no file, an
    ''' empty string is returned.
    ''' </summary>
    Function GetXML() As String
        On Error Resume Next
        Dim FilePathXML As String = IO.Path.Combine(Programma.Folder_Temp2(), "Cogeneratore.xml")
        IO.File.Delete(FilePathXML)
        SalvaXML(FilePathXML)
        If IO.File.Exists(FilePathXML) Then
            GetXML = IO.File.ReadAllText(FilePathXML)
        Else
            GetXML = ""
        End If
    End Function
    ''' <summary>
    ''' Element order here must match ReadXml, which reads the same names in the same sequence.
    ''' Optional fields are written only when True or positive.
    ''' </summary>
    Public Overloads Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartDocument()

        writer.WriteStartElement("Cogeneratore")
        MyBase.WriteXml(writer)

        If boolAccumuloAssente Then
            writer.WriteElementString("boolAccumuloAssente", boolAccumuloAssente)
        End If

        If boolInAmbienteRiscaldato Then
            writer.WriteElementString("boolInAmbienteRiscaldato", boolInAmbienteRiscaldato)
        End If

        If Kboll > 0 Then
            ' Str always writes a period as decimal separator, whatever the culture, which Val in
            ' ReadXml reads back the same way.
            writer.WriteElementString("Kboll", Str(Kboll))
        End If

        If Teta_avg_s > 0 Then
            writer.WriteElementString("Teta_avg_s", Str(Teta_avg_s))
        End If

        If Tetaa > 0 Then
            writer.WriteElementString("Tetaa", Str(Tetaa))
        End If

        ' Each unit is stamped with this group's GUID_appartenenza and Servizio before it is
        ' written, so saved units always carry the group's values.
        For i As Integer = 0 To Cogeneratori.Count - 1
            Cogeneratori(i).GUID_appartenenza = GUID_appartenenza
            Cogeneratori(i).Servizio = Servizio
            Cogeneratori(i).WriteXml(writer, False)
        Next

        writer.WriteElementString("GUID_XML", GUID_XML)

        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' A missing file ends the load silently and leaves the current fields untouched. The GUIDs
    ''' passed in are assigned only after ReadXml has run.
    ''' </summary>
    Public Overrides Sub CaricaDaXML(ByVal GUID_XML As String, ByVal GUID_Appartenenza As String)
        On Error Resume Next
        Dim fileCOGE As String = NomeFileXMLGeneratore(folderTemp, GUID_XML)
        Dim fiCOGE As IO.FileInfo = New IO.FileInfo(fileCOGE)

        If Not fiCOGE.Exists() Then Exit Sub

        Dim srCOGE As IO.StreamReader = New IO.StreamReader(fileCOGE)
        Dim readerCOGEXML As New Xml.XmlTextReader(srCOGE)
        ' With no resolver set, external references in the document are not fetched while reading.
        readerCOGEXML.XmlResolver = Nothing
        ReadXml(readerCOGEXML)
        readerCOGEXML.Close()
        srCOGE.Close()

        Me.GUID_XML = GUID_XML

        GUID_appartenenza = GUID_Appartenenza
    End Sub
    ''' <summary>
    ''' Expects the elements in the order WriteXml writes them. Each optional field is read only
    ''' when the reader sits on its name, so a field absent from the file keeps its present value.
    ''' </summary>
    Public Overloads Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        reader.ReadStartElement("Cogeneratore")
        MyBase.ReadXml(reader)

        If reader.Name = "boolAccumuloAssente" Then boolAccumuloAssente = reader.ReadElementString("boolAccumuloAssente")

        If reader.Name = "boolInAmbienteRiscaldato" Then boolInAmbienteRiscaldato = reader.ReadElementString("boolInAmbienteRiscaldato")

        If reader.Name = "Kboll" Then Kboll = Val(reader.ReadElementString("Kboll"))

        If reader.Name = "Teta_avg_s" Then Teta_avg_s = Val(reader.ReadElementString("Teta_avg_s"))

        If reader.Name = "Tetaa" Then Tetaa = Val(reader.ReadElementString("Tetaa"))

        ' The unit list is replaced rather than merged, and each unit element named
        ' CogeneratoreBase is read until a different element name appears.
        Cogeneratori = New List(Of clSingoloCogeneratore)
        Do While reader.Name = "CogeneratoreBase"
            Dim COGE As New clSingoloCogeneratore("", "", cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
            COGE.ReadXml(reader)
            COGE.GUID_appartenenza = GUID_appartenenza
            COGE.Servizio = Servizio
            Cogeneratori.Add(COGE)
        Loop

        If reader.Name = "GUID_XML" Then GUID_XML = reader.ReadElementString("GUID_XML")

        reader.ReadEndElement()


        ' The group's fuel is taken from the first unit; with no units loaded, Combustibile keeps
        ' its previous value.
        If Cogeneratori.Count > 0 Then
            Combustibile = Cogeneratori(0).Combustibile
        End If

    End Sub
#End Region
End Class
End Namespace
