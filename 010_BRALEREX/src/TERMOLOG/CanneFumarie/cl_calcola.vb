' Models flue gas flowing up a chimney flue, and air flowing in a surrounding bypass annulus, from
' inputs set as properties on the instance. Property functions (density, specific heat, viscosity,
' conductivity, Prandtl, Reynolds) feed Colebrook friction-factor solvers and Nusselt
' correlations. These feed the heat transfer coefficients and the cooling numbers K, Kj and KBVj,
' which Tm and Too iterate to find temperatures, while PE, PH, PRR, PF and PB combine densities
' and velocities into pressures. Most functions write their latest value into the shared risultati
' object, so its fields hold whatever the most recent call produced. combustibile,
' nomeCombustibile, sCO2, Q, the geometry, hslm and Taria must be set before calling.
Namespace TERMOLOG.CanneFumarie
Public Class cl_calcola

#Region "Costanti"
    ''' <summary>
    ''' The integer values select the fuel groups in PW, eta_W, s_CO2 and Tsp; a member missing from
    ''' a Case list there falls into that function's Case Else.
    ''' </summary>
    Public Enum E_COMBUSTIBILE As Integer
        METANO = 0
        GPL = 1
        GASOLIO = 2
        OLIO_1_S = 3
        OLIO_2_S = 4
        OLIO_4_S = 5
        CARBONE_ANTRACITE = 6
        CARBONE_COKE = 7
        LEGNA_30 = 8
        LEGNA_50 = 9
        PELLETS = 10
    End Enum
    ''' <summary>
    ''' Used by PH; PL writes its own literal 9.81, so changing g does not change PL.
    ''' </summary>
    Public Const g As Double = 9.81 ' accelerazione di gravita
#End Region


#Region "Variabili pubbliche"
    ''' <summary>
    ''' Set to True by Nu when its validity checks fail and never set back to False in this class,
    ''' so the caller has to reset it between runs.
    ''' </summary>
    Public Property ErroreNusselt As Boolean = False
    Public Property ErroreNusseltAria As Boolean = False
    ''' <summary>
    ''' Chooses how DhBV is found: DhiBV as given when True, otherwise 4*ABv/(Uav+UibV).
    ''' </summary>
    Public tubiParalleli As Boolean

#End Region

#Region "Dati di ingresso"
    Public Property umido As Boolean
    Public Property ventilato As Boolean
    Public Property ariasoffiata As Boolean
    Public Property condensazione As Boolean
    Public Property aperto As Boolean
    Public Property hNR As Double
    Public Property lf As Double
    Public Property h As Double
    Public Property hslm As Double
    Public Property Taria As Double
    Public Property tiraggioMinimo_MassimaPressione As Boolean
    ''' <summary>
    ''' Only used as Math.Log(Kt) in Delta_Tsp, so it must be positive; the default 2 adds
    ''' fs2*0.693.
    ''' </summary>
    Public Property Kt As Double = 2
    Public Property combustibile As cl_Combustibile
    ''' <summary>
    ''' Set apart from combustibile; the coefficients come from combustibile while the branches
    ''' follow this enum, and nothing here keeps the two in step.
    ''' </summary>
    Public Property nomeCombustibile As E_COMBUSTIBILE
    Public Property A As Double ' area di passaggio nella canna 
    Public Property ABv As Double ' area di passaggio bypass
    Public Property U As Double ' perimetro della canna 
    Public Property Uav As Double ' perimetro lato caldo
    Public Property UibV As Double ' perimetro intercapedine bypass
    Public Property r As Double
    Public Property rAria As Double
    Public Property Q As Double
    Public Property etaw As Double
    Public Property sCO2 As Double
    Public Property sommazeta As Double
    ''' <summary>
    ''' Gas constant for air, used in the PL exponent, in ro_L and as the base of RR.
    ''' </summary>
    Public Property RL As Double = 288 'Rl dell'aria (J/KgK)
    ' Lunghezze
    Public Property Aub As Double ' lunghezza ingresso
    Public Property Auh As Double ' lunghezza edificio
    Public Property Aul As Double ' lunghezza ingresso aria di combustione
    Public Property Auu As Double ' lunghezza uscita
    Public Property Lambda As Double 'conducibilita canna
    Public Property LambdaB As Double 'conducibilita bypass
    Public Property Dh As Double 'diametro idraulio
    Public Property Dha As Double 'diametro idraulico perimetro lato caldo
    Public Property DhiBV As Double 'diametro idrauilico intercapedine bypass
    Public Property DhaBV As Double 'diametro idraulico perimetro esterno bypass
    Public Property Ltot As Double
    Public Property LtotBV As Double
    Public Property LtotV As Double
    Public Property ltotest As Double
    Public Property Heff As Double
    Public Property spessore_intercapedine As Double
    Public Property bilanciato As Boolean
    Public Property ro2 As Double
    Public Property w2 As Double
#End Region

#Region "Parametri calcolati"
    Public Property risultati As New cl_calcola_risultati
#End Region

#Region "Funzioni miste"


    ''' <summary>
    ''' Barometric pressure: 97000 Pa scaled by exp(-g*hslm/(RL*Taria)), so Taria must be in kelvin.
    ''' Example hslm=500, Taria=288.15: the exponent is -4905/82987.2=-0.0591, giving about 91430
    ''' Pa.
    ''' </summary>
    Public Function PL() As Double

        risultati.PL = 97000 * Math.Exp(-9.81 * hslm / (RL * Taria))
        Return risultati.PL

    End Function


    ''' <summary>
    ''' Flue gas mass flow from the useful power Q and the efficiency etaw in percent; sCO2 and etaw
    ''' must be nonzero. Example Q=24, etaw=90 gives fattore_utile=26.67.
    ''' </summary>
    Public Function m_chiuso() As Double
        Dim fattore_utile As Double = 100 * Q / etaw
        Return (combustibile.fm1 / sCO2 + combustibile.fm2) * fattore_utile / 1000


    End Function


    ''' <summary>
    ''' The coefficient fk depends on which of lf and h is larger. Example lf=0.6, h=0.5 selects
    ''' 0.139 and returns 0.0417.
    ''' </summary>
    Public Function m_aperto() As Double

        Dim fk As Double
        If lf >= h Then
            fk = 0.139
        Else
            fk = 0.167
        End If


        Return fk * lf * h

    End Function


    ''' <summary>
    ''' Flue gas constant RL*(1+e*sCO2), where e comes from the condensing or non-condensing
    ''' coefficient. Open appliances use 1 in place of sCO2. ro_m takes its value from here.
    ''' </summary>
    Public Function RR() As Double

        Dim e As Double

        If condensazione Then
            e = combustibile.fR_cond
        Else
            e = combustibile.fR_nocond
        End If

        ' aperto o chiuso?
        ' caldaia a tiraggio naturale aperto
        If aperto Then
            risultati.R = RL * (1 + e * 1)
        Else
            ' caldaia a tiraggio naturale chiuso o forzato
            risultati.R = RL * (1 + e * sCO2)

        End If

        Return risultati.R

    End Function


    ''' <summary>
    ''' Air polynomial in °C plus fuel terms weighted by sCO2, all divided by (1+fc3*sCO2). With
    ''' sCO2=0 at Tc=100 it gives 1011+5+3=1019 J/kgK.
    ''' </summary>
    Public Function Cp(Tm As Double) As Double

        Dim Tc As Double
        Tc = Tm - 273.15

        risultati.Cp = ((1011 + 0.05 * Tc + 0.0003 * Tc ^ 2 + (combustibile.fc0 + combustibile.fc1 * Tc + combustibile.fc2 * Tc ^ 2) * sCO2) / (1 + combustibile.fc3 * sCO2))

        Return risultati.Cp

    End Function


    ''' <summary>
    ''' Unlike Cp, this polynomial takes Tm in kelvin. Example Tm=300: 1.006+0.0015+0.012=1.0195, so
    ''' 1019.5 J/kgK.
    ''' </summary>
    Public Function CpBV(Tm As Double) As Double

        Dim Tc As Double
        Tc = Tm - 273.15

        Return 1000 * (1.006 + Tm / 200000 + Tm ^ 2 / (7500000.0))


    End Function

    ''' <summary>
    ''' sCO2 divides fw, so it must be nonzero.
    ''' </summary>
    Public Function sH2O() As Double

        Return 100 / (1 + combustibile.fw / sCO2) + 1.1

    End Function

    ''' <summary>
    ''' PD is sH2O*PL/100, so PL cancels and this returns sH2O again.
    ''' </summary>
    Public Function sH2O_PL() As Double

        Return PD() / PL() * 100

    End Function


    Public Function PD() As Double

        Return sH2O() * PL() / 100

    End Function

    ''' <summary>
    ''' Inverse of tp: tp()+273.15-36.48 reduces to 4077.9/(23.6448-ln PD), so the exponent is ln PD
    ''' and the result equals PD.
    ''' </summary>
    Public Function PD2() As Double
        ' Cimento et al. 1985, formula 1
        Return Math.Exp(23.6448 - 4077.9 / (tp() + 273.15 - 36.48))

    End Function

    ''' <summary>
    ''' Dew point in °C from PD in Pa; PD must be positive. Example PD=10000:
    ''' 23.6448-9.2103=14.4345, 4077.9/14.4345=282.51, minus 236.67 gives 45.84 °C.
    ''' </summary>
    Public Function tp() As Double

        '    Cimento et al. 1985, formula 3
        Return 4077.9 / (23.6448 - Math.Log(PD())) - 236.67

    End Function

    ''' <summary>
    ''' Tsp adds this margin only for fuels in its Case Else branch.
    ''' </summary>
    Public Function Delta_Tsp() As Double

        ' formula 6-5
        Return combustibile.fs1 + combustibile.fs2 * Math.Log(Kt)

    End Function


    ''' <summary>
    ''' Linear in °C, e.g. 0.0288 W/mK at 100 °C. risultati.lambda is shared with lambda_BVj, so the
    ''' last call wins.
    ''' </summary>
    Public Function lambda_A(Tm As Double) As Double

        Dim Tc As Double
        Tc = Tm - 273.15
        risultati.lambda = 0.0223 + 0.000065 * Tc
        Return risultati.lambda

    End Function
    ''' <summary>
    ''' Cubic in kelvin written in nested form. Example Tm=300 gives about 0.0261 W/mK.
    ''' </summary>
    Public Function lambda_BVj(Tm As Double) As Double

        Dim Tc As Double
        Tc = Tm - 273.15
        risultati.lambda = -0.0251677 + (0.000374573 + (-0.00000103646 + 0.00000000119143 * Tm) * Tm) * Tm
        Return risultati.lambda

    End Function
    ''' <summary>
    ''' Quadratic in °C; at 100 °C it gives 1.5e-5+4.7e-6-2e-7=1.95e-5 Pa s. Shares risultati.eta
    ''' with EtaBV.
    ''' </summary>
    Public Function Eta_A(Tm As Double) As Double

        Dim Tc As Double
        Tc = Tm - 273.15
        risultati.eta = 0.000015 + 0.000000047 * Tc - 0.00000000002 * Tc ^ 2
        Return risultati.eta

    End Function

    ''' <summary>
    ''' At 20 °C: (0.0168+0.0008-0.0000036)/1000 = 1.76e-5 Pa s.
    ''' </summary>
    Public Function EtaBV(Tm As Double) As Double

        Dim Tc As Double
        Tc = Tm - 273.15
        risultati.eta = (0.0168 + 0.00004 * Tc - 0.000000009 * Tc ^ 2) / 1000.0
        Return risultati.eta

    End Function

    ''' <summary>
    ''' For an open appliance this is a dynamic pressure m²*SE/(2*ro_m*A²). Otherwise it ignores m
    ''' and Tm and uses piecewise log10 laws of Q by fuel group, so Q must be positive. Gas at Q=24:
    ''' 15*1.380=20.7; both gas branches give 30 at Q=100.
    ''' </summary>
    Public Function PW(SE As Double, Tm As Double, m As Double) As Double

        If aperto Then
            Return m ^ 2 * SE / (2 * ro_m(Tm) * A ^ 2) ' mettiamo w1='m/A*0.001*ro_valor_correto
        Else
            Select Case nomeCombustibile
                Case E_COMBUSTIBILE.CARBONE_ANTRACITE, E_COMBUSTIBILE.CARBONE_COKE, E_COMBUSTIBILE.PELLETS
                    If Q <= 100 Then
                        Return 15 * Math.Log10(Q)
                    ElseIf Q > 100 And Q <= 1000 Then
                        Return -70 + 50 * Math.Log10(Q)
                    Else
                        Return 80
                    End If
                Case E_COMBUSTIBILE.LEGNA_30, E_COMBUSTIBILE.LEGNA_50
                    If Q <= 50 Then
                        Return 15 * Math.Log10(Q)
                    Else
                        Return 27 + 13 * Math.Log10(Q)
                    End If
                Case Else
                    If Q <= 100 Then
                        Return 15 * Math.Log10(Q)
                    Else
                        Return -47 + 38.5 * Math.Log10(Q)
                    End If
            End Select

        End If

    End Function

    ''' <summary>
    ''' Efficiency in percent from Q. Gas at Q=24 gives 86.38, and both gas branches meet at 88 for
    ''' Q=1000. Solid fuels above 2000 and wood above 1000 return 0.
    ''' </summary>
    Public Function eta_W() As Double

        Select Case nomeCombustibile
            Case E_COMBUSTIBILE.CARBONE_ANTRACITE, E_COMBUSTIBILE.CARBONE_COKE, E_COMBUSTIBILE.PELLETS
                If Q <= 2000 Then
                    Return 68.65 + 4.35 * Math.Log10(Q)
                Else
                    Return 0
                End If
            Case E_COMBUSTIBILE.LEGNA_30, E_COMBUSTIBILE.LEGNA_50
                If Q <= 1000 Then
                    Return 51.6 + 8.4 * Math.Log10(Q)
                Else
                    Return 0
                End If
            Case Else
                If Q <= 1000 Then
                    Return 85 + Math.Log10(Q)
                Else
                    Return 88
                End If
        End Select

    End Function

    ''' <summary>
    ''' Open appliances return 1. Solid fuels and wood return from the first Select; the other fuels
    ''' take A, B and C from the second. These locals hide the area property A, so the flue area is
    ''' untouched. Methane without blown air at Q=24: 5.1/(1-0.075*1.380)=5.69; at Q=100 the formula
    ''' gives 6.0, equal to C.
    ''' </summary>
    Public Function s_CO2() As Double

        Dim A As Double
        Dim B As Double
        Dim C As Double

        If aperto Then
            Return 1
        End If

        Select Case nomeCombustibile
            Case E_COMBUSTIBILE.CARBONE_ANTRACITE, E_COMBUSTIBILE.CARBONE_COKE, E_COMBUSTIBILE.PELLETS
                If Q <= 100 Then
                    Return 9.5
                Else
                    Return 4.1 + 2.7 * Math.Log10(Q)
                End If
            Case E_COMBUSTIBILE.LEGNA_30, E_COMBUSTIBILE.LEGNA_50
                If Q <= 10 Then
                    Return 8
                ElseIf Q <= 1000 Then
                    Return 6 + 2 * Math.Log10(Q)
                Else
                    Return 0
                End If
        End Select

        Select Case nomeCombustibile
            Case E_COMBUSTIBILE.GASOLIO, E_COMBUSTIBILE.OLIO_1_S, E_COMBUSTIBILE.OLIO_2_S, E_COMBUSTIBILE.OLIO_4_S
                If ariasoffiata Then
                    A = 11.2
                    B = 0.076
                    C = 13.2
                Else
                    A = 0
                    B = 0
                    C = 0
                End If
            Case E_COMBUSTIBILE.METANO
                If ariasoffiata Then
                    A = 8.6
                    B = 0.078
                    C = 10.2
                Else
                    A = 5.1
                    B = 0.075
                    C = 6.0
                End If

            Case E_COMBUSTIBILE.GPL
                If ariasoffiata Then
                    A = 10.0
                    B = 0.08
                    C = 11.9
                Else
                    A = 5.9
                    B = 0.079
                    C = 7.0
                End If

        End Select

        If Q <= 100 Then
            Return A / (1 - B * Math.Log10(Q))
        Else
            Return C
        End If

    End Function


    Public Shared Function TL_max() As Double

        Return 15 + 273.15

    End Function


    Public Shared Function TL_min() As Double

        Return -15 + 273.15

    End Function


    ''' <summary>
    ''' Exterior air temperature: Taria under either flag, otherwise 258.15 K or 273.15 K. When
    ''' ventilated, the colder value needs both umido and hNR&gt;5; when not ventilated, umido alone
    ''' is enough. Assigns through the function name.
    ''' </summary>
    Public Function Tuo() As Double
        Dim Tutente As Double


        If Me.tiraggioMinimo_MassimaPressione Or bilanciato Then
            Tuo = Taria
        Else
            If ventilato Then
                If umido And hNR > 5 Then
                    Tutente = 258.15
                Else
                    Tutente = 273.15
                End If
            Else
                If umido Then
                    Tutente = 258.15
                Else
                    Tutente = 273.15
                End If
            End If

            Tuo = Tutente

        End If

    End Function

    Public Function Tub() As Double

        Tub = 288.15

    End Function

    Public Function Tuh() As Double

        Tuh = 293.15

    End Function

    ''' <summary>
    ''' When bilanciato, Tuo returns Taria. hNR exactly 5 skips the 288.15 branch and goes to Tuo.
    ''' </summary>
    Public Function Tul() As Double
        Dim Tutente As Double

        If bilanciato Then
            Tul = Tuo()
            Exit Function
        End If

        If tiraggioMinimo_MassimaPressione Then
            Return Taria
        End If

        If ventilato And hNR < 5 Then
            Tutente = 288.15
        Else
            Tutente = Tuo()
        End If

        Return Tutente

    End Function

    ''' <summary>
    ''' Ignores tiraggioMinimo_MassimaPressione and Taria; 288.15 K only when not ventilated, not
    ''' balanced and hNR&lt;5.
    ''' </summary>
    Public Function Tuu() As Double

        Dim Tutente As Double
        If Not ventilato And hNR < 5 And Not bilanciato Then
            Tutente = 288.15
        Else
            Tutente = 273.15
        End If

        Return Tutente

    End Function

    ''' <summary>
    ''' Length-weighted mean; the four lengths must not all be zero. Example Aub=1, Auh=8, Auu=1,
    ''' Aul=0, Tuu=273.15: 2906.5/10 = 290.65 K.
    ''' </summary>
    Public Function Tu() As Double

        ' temperatura media dell'aria [K]
        Tu = (Tub() * Aub + Tuh() * Auh + Tuu() * Auu + Tul() * Aul) / (Aub + Auh + Auu + Aul)


    End Function


    ''' <summary>
    ''' Stores the target in °C in risultati.Tp and returns it in kelvin. Gas, gasoil, wood and
    ''' pellets use the dew point alone; the other fuels add Delta_Tsp.
    ''' </summary>
    Public Function Tsp() As Double

        ' cap6.3
        Select Case nomeCombustibile
            Case E_COMBUSTIBILE.METANO, E_COMBUSTIBILE.GPL, E_COMBUSTIBILE.GASOLIO, E_COMBUSTIBILE.LEGNA_30, E_COMBUSTIBILE.LEGNA_50, E_COMBUSTIBILE.PELLETS
                risultati.Tp = tp()
                Return tp() + 273.15
            Case Else
                risultati.Tp = tp() + Delta_Tsp()
                Return tp() + Delta_Tsp() + 273.15
        End Select


    End Function

    ''' <summary>
    ''' Tsp must run before risultati.Tp is copied, because it is the call that refreshes Tp. The
    ''' wet case returns 273.15 K and records 0 °C.
    ''' </summary>
    Public Function TG() As Double

        If umido Then
            risultati.TG = 0
            Return 273.15
        Else
            Dim valoreTsp As Double = Tsp()
            risultati.TG = risultati.Tp
            Return valoreTsp
        End If

    End Function


    Public Shared Function SH_TirMin_PresMax() As Double

        Return 0.5

    End Function

    Public Shared Function SH_TirMax_Presmin() As Double

        Return 1.0

    End Function

    ''' <summary>
    ''' 1.2 when camerastagna is True, 1.5 otherwise.
    ''' </summary>
    Public Shared Function SE_tir_min_pneg(camerastagna As Boolean) As Double

        If camerastagna Then
            Return 1.2
        Else
            Return 1.5
        End If

    End Function

    Public Shared Function SE_Max() As Double

        Return 1.2

    End Function

    Public Shared Function SE_Min() As Double

        Return 1.0

    End Function


    ''' <summary>
    ''' Fixed-point iteration of the mean flue temperature Tu+(Te-Tu)/K*(1-exp(-K)), with K
    ''' evaluated at the current guess and Te-1 as the start. It stops at a change below 0.001 K or
    ''' on cancellation, so worker must be set; there is no iteration cap. Example Te=473.15,
    ''' Tu=273.15, K=0.2: 1000*0.1813 gives 454.42 K.
    ''' </summary>
    Public Function Tm(Te As Double,
                       m As Double,
                       SH As Double,
                       worker As System.ComponentModel.BackgroundWorker) As Double

        ' Static, so the guess survives between calls; a re-entrant call made while the loop runs
        ' gets this value back.
        Static TmTent As Double
        Dim e_iterazione As Boolean
        Dim TmCalc As Double
        Dim KK As Double
        If antiRicorsione Then
            Return TmTent
        End If

        '' tentativo
        TmTent = Te - 1

        antiRicorsione = True
        Do
            KK = K(TmTent, m, SH)

            TmCalc = Tu() + ((Te - Tu()) / KK) * (1 - Math.Exp(-KK))

            e_iterazione = Math.Abs(TmCalc - TmTent) < 0.001

            If e_iterazione Or worker.CancellationPending Then
                Exit Do
            End If

            TmTent = TmCalc

        Loop

        Me.antiRicorsione = False

        ' Stored in °C and returned in kelvin.
        risultati.Tm = TmCalc - 273.15
        Return TmCalc

    End Function

    Private antiRicorsione As Boolean
    Private antiRicorsioneTe As Boolean
    Private antiRicorsioneV As Boolean

    ''' <summary>
    ''' Outlet temperature Tu+(Tin-Tu)*exp(-K). K depends on the given Tm and not on TeTent, so the
    ''' second pass repeats the first and the loop ends there. Example Tin=473.15, Tu=273.15, K=0.2:
    ''' 200*0.8187 gives 436.90 K.
    ''' </summary>
    Public Function Too(Tin As Double, Tm As Double, m As Double, SH As Double) As Double
        Static TeTent As Double
        Dim e_iterazione As Boolean
        Dim TooCalc As Double
        Dim KK As Double

        If antiRicorsioneTe Then
            Return TeTent
        End If

        '' tentativo
        TeTent = Tin - 2

        antiRicorsioneTe = True

        Do
            KK = K(Tm, m, SH)

            TooCalc = Tu() + ((Tin - Tu()) * Math.Exp(-KK))

            e_iterazione = Math.Abs(TooCalc - TeTent) < 0.001

            If e_iterazione Then
                Exit Do
            End If

            TeTent = TooCalc

        Loop

        antiRicorsioneTe = False
        risultati.Too = TooCalc - 273.15
        Return TooCalc

    End Function

    ''' <summary>
    ''' Closed-form outlet gas temperature for segment j, coupling gas and bypass air through Kj,
    ''' KBVj and the capacity ratio _Ej. Each Kj or KBVj call reruns the whole property chain and
    ''' overwrites risultati.KK and risultati.KBVj.
    ''' </summary>
    Public Function Toj(_Tej As Double, _ToBj As Double, _Tuj As Double, _Ej As Double, mgas As Double, maria As Double, Srad As Double, Tmgas As Double, Tmaria As Double) As Double
        risultati.Toj = ((2 - Kj(Tmgas, mgas, Srad, Tmaria, maria)) * (2 - KBVj(Tmaria, maria, Srad)) * _Tej - 2 * Kj(Tmgas, mgas, Srad, Tmaria, maria) * (_Ej * _Tej - 2 * _ToBj + KBVj(Tmaria, maria, Srad) * _Tuj)) / ((2 + Kj(Tmgas, mgas, Srad, Tmaria, maria)) * (2 - KBVj(Tmaria, maria, Srad)) - 2 * Kj(Tmgas, mgas, Srad, Tmaria, maria) * _Ej)
        Return risultati.Toj
    End Function

    ''' <summary>
    ''' Rearranged segment balance; Kg=0 divides by zero.
    ''' </summary>
    Public Function TeBj(_Tej As Double, _Toj As Double, _ToBj As Double, Tmgas As Double, mgas As Double, Srad As Double, Tmaria As Double, maria As Double) As Double
        Dim Kg As Double = Kj(Tmgas, mgas, Srad, Tmaria, maria)

        risultati.TeBj = _Tej + _Toj - _ToBj - 2 * (_Tej - _Toj) / Kg
        Return risultati.TeBj
    End Function

    ''' <summary>
    ''' Ratio of heat capacity flows of gas to bypass air; maria must be nonzero.
    ''' </summary>
    Public Function Ej(mgas As Double, maria As Double, Tmgas As Double, Tmaria As Double) As Double
        risultati.Ej = mgas * Cp(Tmgas) / (maria * CpBV(Tmaria))
        Return risultati.Ej
    End Function
#End Region

#Region "Funzioni di calcolo"

    ''' <summary>
    ''' Dimensionless cooling number U*kb*Ltot/(m*Cp). Example U=0.5, kb=3, Ltot=10, m=0.01,
    ''' Cp=1050: 15/10.5=1.43. Shares risultati.KK with Kj.
    ''' </summary>
    Public Function K(Tm As Double, m As Double, SH As Double) As Double

        risultati.KK = (U * (kb(Tm, m, SH) * Ltot)) / (m * Cp(Tm))

        Return risultati.KK

    End Function

    Public Function Kj(Tm As Double, m As Double, Srad As Double, Tmaria As Double, maria As Double) As Double

        risultati.KK = (U * (kminVj(Tm, m, Srad, Tmaria, maria) * Ltot)) / (m * Cp(Tm))

        Return risultati.KK

    End Function

    ''' <summary>
    ''' Uses the bypass perimeter UibV and the air Cp, with the same Ltot as the flue.
    ''' </summary>
    Public Function KBVj(Tmaria As Double, maria As Double, Srad As Double) As Double

        risultati.KBVj = (UibV * (kminBVj(Tmaria, maria) * Ltot)) / (maria * CpBV(Tmaria))

        Return risultati.KBVj

    End Function

    ''' <summary>
    ''' Series resistances. SH multiplies the wall term and the outer term but not the inner film.
    ''' When alfa_a returns 0, the Double division gives infinity and kb evaluates to 0.
    ''' </summary>
    Public Function kb(Tm As Double,
                       m As Double,
                       SH As Double) As Double

        risultati.k = 1 / (1 / alfa_i(Tm, m) + SH * (1 / Lambda + Dh / (Dha * alfa_a())))
        Return risultati.k

    End Function
    ''' <summary>
    ''' Inner film, bypass wall and outer film in series, with the outer film scaled by the diameter
    ''' ratio DhBV/DhaBV.
    ''' </summary>
    Public Function kminBVj(Tmaria As Double, maria As Double) As Double

        risultati.kminBVj = 1 / ((1 / alfa_iBVj(Tmaria, maria)) + 1 / LambdaB + (DhBV() / (DhaBV * alfa_aBVj(Tmaria, maria))))
        Return risultati.kminBVj

    End Function
    ''' <summary>
    ''' Like kb, but the outer film comes from the bypass air correlation and is scaled by Srad.
    ''' </summary>
    Public Function kminVj(Tm As Double, m As Double, Srad As Double, Tmaria As Double, maria As Double) As Double

        risultati.KminVj = 1 / ((1 / alfa_i(Tm, m)) + 1 / Lambda + (Dh / (Srad * Dha * alfa_aVj(Tmaria, maria))))
        Return risultati.KminVj

    End Function
    ''' <summary>
    ''' Film coefficient lambda*Nu/Dh at the gas mean temperature.
    ''' </summary>
    Public Function alfa_i(Tm As Double, m As Double) As Double


        risultati.alfa_i = lambda_A(Tm) * Nu(Tm, m) / Dh
        Return risultati.alfa_i

    End Function

    Public Function alfa_iBVj(Tmaria As Double, maria As Double) As Double


        risultati.alfa_iBVj = lambda_BVj(Tmaria) * NuiBVj(Tmaria, maria) / DhBV()
        Return risultati.alfa_iBVj

    End Function
    ''' <summary>
    ''' Returns a fixed value directly. 8 with no outer length (ltotest&lt;=0); if not ventilated, 8
    ''' or 23; if ventilated, 0. And binds tighter than Or, so 8 applies when the gap is 1..5 or
    ''' ltotest&lt;=3*Dh. Ltot&lt;=0 forces 0.
    ''' </summary>
    Public Function alfa_a() As Double


        Dim nua As Double = 0
        If ltotest > 0 Then
            If ventilato = False Then
                If spessore_intercapedine >= 1 And spessore_intercapedine <= 5 Or ltotest <= 3.0 * Dh Then
                    nua = 8
                Else
                    nua = 23
                End If
            Else
                nua = 0
            End If
        Else
            nua = 8
        End If

        If Ltot > 0 Then
            risultati.alfa_a = nua
        Else
            risultati.alfa_a = 0
        End If

        Return risultati.alfa_a

    End Function
    ''' <summary>
    ''' Same formula as alfa_aVj; the two only differ in the risultati field they write.
    ''' </summary>
    Public Function alfa_aBVj(tmaria As Double, maria As Double) As Double

        risultati.alfa_aBVj = lambda_BVj(tmaria) * NuaVj(tmaria, maria) / DhBV()
        Return risultati.alfa_aBVj

    End Function

    Public Function alfa_aVj(tmaria As Double, maria As Double) As Double

        risultati.alfa_aVj = lambda_BVj(tmaria) * NuaVj(tmaria, maria) / DhBV()
        Return risultati.alfa_aVj

    End Function

    ''' <summary>
    ''' Hydraulic diameter 4*area/wetted perimeter. Example ABv=0.01, Uav+UibV=0.8 gives 0.05.
    ''' </summary>
    Public Function DhBV() As Double
        If tubiParalleli Then
            Return DhiBV
        Else
            Return 4.0 * ABv / (Uav + UibV)
        End If
    End Function

    ''' <summary>
    ''' Velocity is floored at 0.5 m/s and Re at 2300, so the turbulent correlation is always
    ''' applied. Out-of-range input only raises ErroreNusselt; a value is still returned. Example
    ''' Re=10000, Pr=0.7, smooth wall, Dh/LtotV=0.02: 0.0214*1484.9*0.867*1.073 ≈ 29.6.
    ''' </summary>
    Public Function Nu(Tm As Double, m As Double) As Double ' per gas di scarico

        Dim wm As Double
        Dim [rem] As Double
        Dim prm As Double
        Dim psim As Double
        Dim psi_liscio As Double
        wm = Me.wm(Tm, m, A)
        prm = Pr(Tm)

        If wm < 0.5 Then wm = 0.5
        [rem] = Re(Tm, wm)
        If [rem] < 2300 Then [rem] = 2300
        ' psi and psi_liscio recompute the velocity from m themselves, without the 0.5 m/s floor.
        psim = psi(Tm, m)
        psi_liscio = Me.psi_liscio(Tm, m)

        If [rem] < 10000000 And psim / psi_liscio < 3 And prm > 0.6 And prm < 1.5 Then
        Else
            ErroreNusselt = True
        End If

        risultati.NU = (psim / psi_liscio) ^ 0.67 * 0.0214 * ([rem] ^ 0.8 - 100) * prm ^ 0.4 * (1 + (Dh / LtotV) ^ 0.67)
        Return risultati.NU

    End Function

    ''' <summary>
    ''' Inner-wall correction of the annulus Nusselt number using (Dha/DhBV)^0.6.
    ''' </summary>
    Public Function NuiBVj(Tmaria As Double, maria As Double) As Double

        risultati.NuiBVj = (1 - 0.14 * (Dha / DhBV()) ^ 0.6) * NuBvj(Tmaria, maria)
        Return risultati.NuiBVj

    End Function

    ''' <summary>
    ''' Outer-wall correction using (DhBV/Dha)^0.16.
    ''' </summary>
    Public Function NuaVj(Tmaria As Double, maria As Double) As Double

        risultati.NuaVj = 0.86 * (DhBV() / Dha) ^ 0.16 * NuBvj(Tmaria, maria)
        Return risultati.NuaVj

    End Function

    ''' <summary>
    ''' Same structure as Nu but for bypass air, with rAria, LtotBV and ErroreNusseltAria.
    ''' </summary>
    Public Function NuBvj(Tmaria As Double, maria As Double) As Double

        Dim wmbv As Double
        Dim rembv As Double
        Dim prmbv As Double
        Dim psimbv As Double
        Dim psi_liscio As Double
        wmbv = Me.wmBv(Tmaria, maria, ABv)
        prmbv = PrBVj(Tmaria)

        If wmbv < 0.5 Then wmbv = 0.5
        rembv = ReBVj(Tmaria, wmbv)
        If rembv < 2300 Then rembv = 2300
        psimbv = psiAria(Tmaria, maria)
        psi_liscio = psi_liscioAria(Tmaria, maria)

        If rembv < 10000000 And psimbv / psi_liscio < 3 And prmbv > 0.6 And prmbv < 1.5 Then
        Else
            ErroreNusseltAria = True
        End If

        risultati.NuBVj = (psimbv / psi_liscio) ^ 0.67 * 0.0214 * (rembv ^ 0.8 - 100) * prmbv ^ 0.4 * (1 + (DhBV() / LtotBV) ^ 0.67)
        Return risultati.NuBVj

    End Function

    ''' <summary>
    ''' Bisection on the Colebrook equation for the friction factor, starting at 5 with a step that
    ''' halves each pass. Positive eps means 1/sqrt(F) is too large, so F rises. It stops at a
    ''' residual below 1e-6 or after about 17 halvings (10/2^17 &lt; 1e-4).
    ''' </summary>
    Public Function psi(Tm As Double, m As Double) As Double

        Dim eps As Double
        Dim Re As Double
        Dim wm As Double
        Dim f1 As Double
        Dim f2 As Double
        Dim risc As Double
        Dim F As Double

        eps = 0.000001
        risc = 10
        F = risc / 2

        wm = Me.wm(Tm, m, A)
        Re = Me.Re(Tm, wm)
        If Re < 2300 Then Re = 2300

        Do
            f1 = 1 / Math.Sqrt(F)
            f2 = -2 * Math.Log10(2.51 / (Re * Math.Sqrt(F)) + r / (3.71 * Dh))
            eps = f1 - f2

            risc = risc / 2

            If eps > 0 Then
                F = F + risc
            Else
                F = F - risc
                ' Keeps Math.Sqrt(F) away from zero on the next pass.
                If F = 0 Then F = 0.0001
            End If

        Loop Until Math.Abs(eps) < 0.000001 Or (risc < 0.0001)
        ' Skipped when r is 0, so the smooth-pipe call from psi_liscio does not overwrite the
        ' rough value.
        If r > 0 Then risultati.Psi = F
        Return F

    End Function
    ''' <summary>
    ''' Same bisection as psi, using rAria and DhBV; it writes nothing to risultati.
    ''' </summary>
    Public Function psiAria(Tmaria As Double, maria As Double) As Double

        Dim eps As Double
        Dim Rebv As Double
        Dim wmaria As Double
        Dim f1 As Double
        Dim f2 As Double
        Dim risc As Double
        Dim Fib As Double

        eps = 0.000001
        risc = 10
        Fib = risc / 2

        wmaria = wmBv(Tmaria, maria, ABv)
        Rebv = ReBVj(Tmaria, wmaria)
        If Rebv < 2300 Then Rebv = 2300

        Do
            f1 = 1 / Math.Sqrt(Fib)
            f2 = -2 * Math.Log10(2.51 / (Rebv * Math.Sqrt(Fib)) + rAria / (3.71 * DhBV()))
            eps = f1 - f2

            risc = risc / 2

            If eps > 0 Then
                Fib = Fib + risc
            Else
                Fib = Fib - risc
                If Fib = 0 Then Fib = 0.0001
            End If

        Loop Until Math.Abs(eps) < 0.000001 Or (risc < 0.0001)

        Return Fib

    End Function

    ''' <summary>
    ''' Clears r, solves, then restores it; r must be back before any other call reads it.
    ''' </summary>
    Public Function psi_liscio(Tm As Double, m As Double) As Double

        Dim app As Double
        app = r
        r = 0
        risultati.PsiLiscio = psi(Tm, m)
        r = app
        Return risultati.PsiLiscio

    End Function

    Public Function psi_liscioAria(Tmaria As Double, maria As Double) As Double

        Dim app As Double
        Dim psi As Double
        app = rAria
        rAria = 0
        psi = psiAria(Tmaria, maria)
        rAria = app
        Return psi

    End Function

    ''' <summary>
    ''' Reynolds number rho*w*Dh/eta with gas density and air viscosity.
    ''' </summary>
    Public Function Re(Tm As Double,
                       wm As Double) As Double

        risultati.Re = wm * Dh * ro_m(Tm) / Eta_A(Tm)
        Return risultati.Re

    End Function

    ''' <summary>
    ''' Uses air density and EtaBV with the flue diameter Dh; psi_b calls it at Taria.
    ''' </summary>
    Public Function Reb(Tm As Double,
                       wm As Double) As Double

        risultati.Re = wm * Dh * ro_L(Tm) / EtaBV(Tm)
        Return risultati.Re

    End Function

    Public Function ReBVj(Tmaria As Double,
                       wmaria As Double) As Double

        risultati.ReBVj = wmaria * (DhBV()) * ro_L(Tmaria) / EtaBV(Tmaria)
        Return risultati.ReBVj

    End Function

    ''' <summary>
    ''' Ideal-gas density PL/(RR*Tm); Tm must be in kelvin. Recomputes PL and RR on every call.
    ''' </summary>
    Public Function ro_m(Tm As Double) As Double

        risultati.rom = PL() / (RR() * Tm)
        Return risultati.rom

    End Function

    ''' <summary>
    ''' Example PL=97000, TL=288.15: 97000/82987.2 = 1.169 kg/m³. Also records TL in °C.
    ''' </summary>
    Public Function ro_L(TL As Double) As Double

        risultati.roL = PL() / (RL * TL)
        risultati.TL = TL - 273.15

        Return risultati.roL

    End Function

    ''' <summary>
    ''' The parameter A hides the area property; callers pass that property.
    ''' </summary>
    Public Function wm(Tm As Double, m As Double, A As Double) As Double

        risultati.wm = m / (A * ro_m(Tm))
        Return risultati.wm

    End Function

    Public Function wmBv(Tmaria As Double, maria As Double, Abv As Double) As Double

        risultati.wmbv = maria / (Abv * ro_L(Tmaria))
        Return risultati.wmbv

    End Function

    Public Function Pr(Tm As Double) As Double

        risultati.Pr = Eta_A(Tm) * Cp(Tm) / lambda_A(Tm)
        Return risultati.Pr

    End Function
    Public Function PrBVj(Tmaria As Double) As Double

        risultati.PrBVj = EtaBV(Tmaria) * CpBV(Tmaria) / lambda_BVj(Tmaria)
        Return risultati.PrBVj

    End Function
    ''' <summary>
    ''' Draft from the density difference over Heff. Outside density is taken at Taria, not at Tuo.
    ''' Example Heff=10, 1.169 and 0.85 kg/m³: 98.1*0.319 = 31.3 Pa.
    ''' </summary>
    Public Function PH(Tm As Double) As Double

        risultati.PH = Heff * g * (ro_L(Taria) - ro_m(Tm))
        Return risultati.PH

    End Function

    ''' <summary>
    ''' SE times the friction loss, plus PG when ro2 is nonzero. A positive PG is also multiplied by
    ''' SE; a negative one is not. Example SE=1.2, PE=10, PG=-3 gives 9. Writes risultati.PG from
    ''' the argument.
    ''' </summary>
    Public Function PRR(Tm As Double, SE As Double, m As Double, _PG As Double) As Double

        Dim S As Double
        Dim a As Double
        Dim b As Double

        a = SE * PE(Tm, m)
        b = 0

        ' pressione geometrica non miscelabile

        If ro2 <> 0 Then

            If _PG >= 0 Then ' pressione positiva
                S = SE
            Else ' pressione geometrica negativa
                S = 1
            End If

            risultati.PG = _PG
            b = S * risultati.PG

        End If

        risultati.PRR = a + b
        Return risultati.PRR

    End Function

    ''' <summary>
    ''' (psi*Ltot/Dh+sommazeta)*rho/2*w². Example 0.03*10/0.15=2, plus 1.5, times 0.85/2*9 gives
    ''' 13.4 Pa.
    ''' </summary>
    Public Function PE(Tm As Double, m As Double) As Double

        risultati.PE = (psi(Tm, m) * Ltot / Dh + sommazeta) * ro_m(Tm) / 2 * wm(Tm, m, A) ^ 2

        Return risultati.PE

    End Function

    ''' <summary>
    ''' Difference of the dynamic pressures of the flue gas and of the stream described by ro2 and
    ''' w2; 0 when ro2 is 0.
    ''' </summary>
    Public Function PG(tm As Double, m As Double) As Double

        If ro2 <> 0 Then

            risultati.PG = 0.5 * ro_m(tm) * wm(tm, m, A) ^ 2 - 0.5 * ro2 * w2 ^ 2
        Else
            risultati.PG = 0
        End If

        Return risultati.PG

    End Function

    ''' <summary>
    ''' Adverse conditions give 40 when coastal and 25 otherwise; without them the given PLcomignolo
    ''' is used, 0 by default.
    ''' </summary>
    Public Function PLL(condizioneavversa As Boolean, zonacostiera As Boolean, Optional PLcomignolo As Double = 0) As Double


        If condizioneavversa Then

            If zonacostiera Then

                PLL = 40
                risultati.PLL = 40
                Exit Function
            Else

                PLL = 25
                risultati.PLL = 25
                Exit Function
            End If

        Else
            PLL = PLcomignolo
            risultati.PLL = PLcomignolo
            Exit Function
        End If


    End Function

    ''' <summary>
    ''' Assigns through the function name, which is also what it returns.
    ''' </summary>
    Public Function PF(Tm As Double, SE As Double, m As Double, _PG As Double) As Double

        PF = PRR(Tm, SE, m, _PG) - PH(Tm)
        risultati.PF = PF

    End Function

    ''' <summary>
    ''' With openings, the air loss uses the flue's Ltot, Dh and sommazeta with air density at
    ''' Taria; without them, a fixed 4.
    ''' </summary>
    Public Function PB(apertureVentilazione As Boolean, m As Double, Optional SEB As Double = 1.2, Optional beta As Double = 0.9) As Double

        If apertureVentilazione Then
            risultati.PB = SEB * (psi_b(m, beta) * Ltot / Dh + sommazeta) * ro_L(Taria) / 2 * wb(m, beta) ^ 2

        Else
            risultati.PB = 4
        End If

        Return risultati.PB

    End Function

    ''' <summary>
    ''' Same Colebrook bisection as psi, but it starts at 10 with a 20 span and floors a negative F
    ''' at 1e-5.
    ''' </summary>
    Public Function psi_b(m As Double, Optional beta As Double = 0.9) As Double

        Dim eps As Double, Re As Double, wb As Double, f1 As Double, f2 As Double, risc As Double, F As Double
        eps = 0.000001

        risc = 20
        F = risc / 2

        wb = Me.wb(m, beta)
        Re = Me.Reb(Taria, wb)
        If Re < 2300 Then Re = 2300

        Do
            f1 = 1 / Math.Sqrt(F)
            f2 = -2 * Math.Log10(2.51 / (Re * Math.Sqrt(F)) + r / (3.71 * Dh))
            eps = f1 - f2

            risc = risc / 2

            If eps > 0 Then
                F = F + risc
            Else
                F = F - risc
                If F < 0 Then F = 0.00001
            End If

        Loop Until Math.Abs(eps) < 0.000001 Or (risc < 0.0001)

        Return F

    End Function

    ''' <summary>
    ''' Velocity of the beta share of m through ABv at air density; the default beta 0.9 gives
    ''' 0.9*m/(ABv*rho).
    ''' </summary>
    Public Function wb(m As Double, Optional beta As Double = 0.9) As Double

        risultati.wb = beta * m / (ABv * ro_L(Taria))
        Return risultati.wb

    End Function

    Public Function kob() As Double
        Dim valore As Double
        Return valore

    End Function

    ''' <summary>
    ''' Inner surface temperature: Tob lowered by the share kb/alfa_i of its difference to Tuo, with
    ''' SH fixed at 1. Records °C and returns kelvin. The Tsp call refreshes risultati.Tp as a side
    ''' effect.
    ''' </summary>
    Public Function Tiob(Tob As Double, Tm As Double, m As Double) As Double

        Dim valoreTsp As Double = Me.Tsp()
        risultati.Tiob = Tob - kb(Tm, m, 1.0) / alfa_i(Tm, m) * (Tob - Tuo()) - 273.15

        Return Tob - kb(Tm, m, 1.0) / alfa_i(Tm, m) * (Tob - Tuo())

    End Function

#End Region

End Class
End Namespace
