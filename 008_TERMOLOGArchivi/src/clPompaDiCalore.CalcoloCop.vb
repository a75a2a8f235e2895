' Computes heat-pump performance from rated data. It first sorts the unit by source and delivered
' fluid, then supplies default test temperatures and print labels for each class.
' CalcolaCopGuePutile and CalcolaCopGuePutileCompEndo take values rated on a grid of two sink
' temperatures (c1, c2) by two source temperatures (f1, f2) and interpolate them to Thetacx and
' Thetafx; the first goes through second-law efficiency, the second works directly on the values.
' CalcolaCopABCD then scales the full-load CopGuex by a part-load factor, and
' CalcolaTemperaturaTerreno fills the monthly source temperatures for ground units. Trace lines
' are written only when swrScrivi is set.
Imports System.IO

Partial Public Class clPompaDiCalore
    Inherits clGeneratoreBase_XML

    '*********** PER DEBUG ***************

    Public ReadOnly Property Tipo_Fonte_Fluido As E_FonteEnergia_Fluido
        Get
            ' FonteEnergia 0 to 2 counts as air source and 5 to 7 as water source. Every other
            ' value, including 3, 4 and anything out of range, falls to ground source. Any
            ' FluidoPompa other than x_aria picks the water-side variant.
            Select Case FonteEnergia
                Case 0 To 2
                    Return IIf(FluidoPompa = E_FluidoPompa.x_aria, E_FonteEnergia_Fluido.Aria_Aria, E_FonteEnergia_Fluido.Aria_Acqua)
                Case 5 To 7
                    Return IIf(FluidoPompa = E_FluidoPompa.x_aria, E_FonteEnergia_Fluido.Acqua_Aria, E_FonteEnergia_Fluido.Acqua_Acqua)
                Case Else
                    Return IIf(FluidoPompa = E_FluidoPompa.x_aria, E_FonteEnergia_Fluido.Terreno_Aria, E_FonteEnergia_Fluido.Terreno_Acqua)
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Matching is exact and case-sensitive. An unrecognised string returns the enum's default
    ''' value, because the function result is never assigned.
    ''' </summary>
    Public Shared Function RAFF_Funzionamento_DaStringAEnum(ByVal e As String) As E_RAFF_Funzionamento
        On Error Resume Next
        Select Case e
            Case "A pieno carico"
                RAFF_Funzionamento_DaStringAEnum = E_RAFF_Funzionamento.A_pieno_carico
            Case "A carichi parziali"
                RAFF_Funzionamento_DaStringAEnum = E_RAFF_Funzionamento.A_carichi_parziali
            Case "Modulante"
                RAFF_Funzionamento_DaStringAEnum = E_RAFF_Funzionamento.Modulante
            Case "On-Off"
                RAFF_Funzionamento_DaStringAEnum = E_RAFF_Funzionamento.On_off
        End Select
    End Function

    ''' <summary>
    ''' An enum value outside the four cases returns Nothing.
    ''' </summary>
    Public Shared Function RAFF_Funzionamento_DaEnumAString(ByVal e As E_RAFF_Funzionamento) As String
        On Error Resume Next
        Select Case e
            Case E_RAFF_Funzionamento.A_pieno_carico
                RAFF_Funzionamento_DaEnumAString = "A pieno carico"
            Case E_RAFF_Funzionamento.A_carichi_parziali
                RAFF_Funzionamento_DaEnumAString = "A carichi parziali"
            Case E_RAFF_Funzionamento.Modulante
                RAFF_Funzionamento_DaEnumAString = "Modulante"
            Case E_RAFF_Funzionamento.On_off
                RAFF_Funzionamento_DaEnumAString = "On-Off"
        End Select
    End Function

    ''' <summary>
    ''' A ground-source unit makes all four RAFF_bool_ properties false, so this label and the one
    ''' below return an empty string for it.
    ''' </summary>
    Public ReadOnly Property RAFF_Stampa_Label_TInterna As String
        Get
            If RAFF_bool_ARIA_ARIA Then
                Return "Temperatura b.u. dell'aria nell'ambiente interno"
            ElseIf RAFF_bool_ARIA_ACQUA Then
                Return "Temperatura dell'acqua in uscita"
            ElseIf RAFF_bool_ACQUA_ARIA Then
                Return "Temperatura b.u. dell'aria nell'ambiente interno"
            ElseIf RAFF_bool_ACQUA_ACQUA Then
                Return "Temperatura dell'acqua in uscita"
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property RAFF_Stampa_Label_TEsterna As String
        Get
            If RAFF_bool_ARIA_ARIA Then
                Return "Temperatura bulbo secco dell'aria esterna"
            ElseIf RAFF_bool_ARIA_ACQUA Then
                Return "Temperatura bulbo secco dell'aria esterna"
            ElseIf RAFF_bool_ACQUA_ARIA Then
                Return "Temperatura di ingresso dell'acqua al condensatore"
            ElseIf RAFF_bool_ACQUA_ACQUA Then
                Return "Temperatura di ingresso dell'acqua al condensatore"
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Each flag tests one value of Tipo_Fonte_Fluido, so at most one of the four is true, and none
    ''' is true for the ground classes.
    ''' </summary>
    Public ReadOnly Property RAFF_bool_ARIA_ACQUA As Boolean
        Get
            Return Tipo_Fonte_Fluido = E_FonteEnergia_Fluido.Aria_Acqua
        End Get
    End Property

    Public ReadOnly Property RAFF_bool_ARIA_ARIA As Boolean
        Get
            Return Tipo_Fonte_Fluido = E_FonteEnergia_Fluido.Aria_Aria
        End Get
    End Property

    Public ReadOnly Property RAFF_bool_ACQUA_ARIA As Boolean
        Get
            Return Tipo_Fonte_Fluido = E_FonteEnergia_Fluido.Acqua_Aria
        End Get
    End Property

    Public ReadOnly Property RAFF_bool_ACQUA_ACQUA As Boolean
        Get
            Return Tipo_Fonte_Fluido = E_FonteEnergia_Fluido.Acqua_Acqua
        End Get
    End Property

    ''' <summary>
    ''' Ground units match no branch and keep their current values. On Error Resume Next skips a
    ''' failing setter silently.
    ''' </summary>
    Public Sub RAFF_SettaTemperatureDefault()
        On Error Resume Next
        If RAFF_bool_ARIA_ARIA Then
            RAFF_Test = 35
            RAFF_Tint = 19
        ElseIf RAFF_bool_ARIA_ACQUA Then
            RAFF_Test = 35
            RAFF_Tint = 7
        ElseIf RAFF_bool_ACQUA_ARIA Then
            RAFF_Test = 30
            RAFF_Tint = 19
        ElseIf RAFF_bool_ACQUA_ACQUA Then
            RAFF_Test = 30
            RAFF_Tint = 7
        End If
    End Sub

    ''' <summary>
    ''' Air delivery gets 20/19 and water delivery 50/40, with TemperaturaMediaProva as their
    ''' average (19.5 or 45). TPozzoCaldo_ACS is set only in the water branch, and ground units are
    ''' left unchanged.
    ''' </summary>
    Public Sub RISC_SettaTemperatureDefault()
        If RAFF_bool_ARIA_ARIA OrElse RAFF_bool_ACQUA_ARIA Then
            TemperaturaMandataProgetto = 20
            TemperaturaRitornoProgetto = 19
            TemperaturaMediaProva = (TemperaturaMandataProgetto + TemperaturaRitornoProgetto) / 2
            TPozzoCaldo_RISC = 20
        ElseIf RAFF_bool_ARIA_ACQUA OrElse RAFF_bool_ACQUA_ACQUA Then
            TemperaturaMandataProgetto = 50
            TemperaturaRitornoProgetto = 40
            TemperaturaMediaProva = (TemperaturaMandataProgetto + TemperaturaRitornoProgetto) / 2
            TPozzoCaldo_RISC = 45
            TPozzoCaldo_ACS = 55
        End If
    End Sub

    ''' <summary>
    ''' Carnot-type limit with the sink in kelvin: Thetac 35 and Thetaf 7 give 308.15 / 28 ≈ 11.0.
    ''' Equal temperatures give a zero divisor, and Double division then yields infinity or NaN
    ''' instead of raising an error.
    ''' </summary>
    Private Function CalcolaCopMax(ByVal Thetac As Double, ByVal Thetaf As Double) As Double
        Return (Thetac + 273.15) / (Thetac - Thetaf)
    End Function

    ''' <summary>
    ''' Equals the Carnot factor (Thetac + 273.15) / (Thetac - Thetaf) times the generator factor
    ''' (ThetaGenIn - Thetaf) / (ThetaGenIn + 273.15).
    ''' </summary>
    Private Function CalcolaGueMax(ByVal Thetac As Double, ByVal Thetaf As Double, ByVal ThetaGenIn As Double) As Double
        Return (Thetac + 273.15) / (ThetaGenIn + 273.15) * (ThetaGenIn - Thetaf) / (Thetac - Thetaf)
    End Function

    ''' <summary>
    ''' Linear interpolation in sink temperature: EtaII1 0.40 at 35 and EtaII2 0.50 at 45 give 0.45
    ''' at 40. Identical sink temperatures return EtaII1 instead of dividing by zero, and a Thetacx
    ''' outside the range extrapolates.
    ''' </summary>
    Private Function CalcolaEtaIIx(ByVal EtaII1 As Double, ByVal EtaII2 As Double, ByVal Thetacx As Double, ByVal Thetac1 As Double, ByVal Thetac2 As Double) As Double
        If Thetac2 - Thetac1 = 0 Then
            Return EtaII1
        Else
            Return EtaII1 + (EtaII2 - EtaII1) * (Thetacx - Thetac1) / (Thetac2 - Thetac1)
        End If
    End Function

    ''' <summary>
    ''' Inverts the efficiency definition: efficiency times the matching limit at the target
    ''' temperatures; CalcolaGuex does the same with the GUE limit.
    ''' </summary>
    Private Function CalcolaCopx(ByVal EtaIIx As Double, ByVal Thetac As Double, ByVal Thetaf As Double) As Double
        Return EtaIIx * (Thetac + 273.15) / (Thetac - Thetaf)
    End Function

    Private Function CalcolaGuex(ByVal EtaIIx As Double, ByVal Thetac As Double, ByVal Thetaf As Double, ByVal ThetaGenIn As Double) As Double
        Return EtaIIx * (Thetac + 273.15) / (ThetaGenIn + 273.15) * (ThetaGenIn - Thetaf) / (Thetac - Thetaf)
    End Function

    ''' <summary>
    ''' The Cop and Putile arguments are the four grid corners, where c marks the sink temperature
    ''' (Thetac1, Thetac2) and f the source temperature (Thetaf1, Thetaf2). esternoc and esternof
    ''' switch off interpolation along the sink or source axis. EtaIIx is also returned by
    ''' reference.
    ''' </summary>
    Private Function CalcolaCopGuePutile(ByVal chiamataDaRISC As Boolean, ByVal CopGuec1f1 As Double, ByVal CopGuec2f1 As Double, ByVal CopGuec1f2 As Double, ByVal CopGuec2f2 As Double, ByVal Putilec1f1 As Double, ByVal Putilec2f1 As Double, ByVal Putilec1f2 As Double, ByVal Putilec2f2 As Double, ByVal Thetaf1 As Double, ByVal Thetaf2 As Double, ByVal Thetafx As Double, ByVal Thetac1 As Double, ByVal Thetac2 As Double, ByVal Thetacx As Double, ByVal ThetaGenIn As Double, ByVal esternoc As Boolean, ByVal esternof As Boolean, ByRef EtaIIx As Double) As RisCalcoloPompa
        ' While iterazioneRISCALDAMENTO is set, only calls from the heating path write trace
        ' lines; otherwise every call may write.
        Dim boolScrivi As Boolean = False
        If iterazioneRISCALDAMENTO Then
            boolScrivi = chiamataDaRISC
        Else
            boolScrivi = True
        End If

        Dim CopMax1, CopMax2, CopGuex, EtaII1, EtaII2, EtaIIf1, EtaIIf2 As Double
        ' With esternoc only the c1 column enters: efficiency at f1 and at f2 against the limit at
        ' Thetac1 is interpolated to Thetafx. It is then turned back into a COP or GUE still at
        ' Thetac1, not at Thetacx.
        If esternoc Then
            If TipoPompa = E_TipoPompa.Compressione Then
                CopMax1 = CalcolaCopMax(Thetac1, Thetaf1)
                CopMax2 = CalcolaCopMax(Thetac1, Thetaf2)
            Else
                CopMax1 = CalcolaGueMax(Thetac1, Thetaf1, ThetaGenIn)
                CopMax2 = CalcolaGueMax(Thetac1, Thetaf2, ThetaGenIn)
            End If
            EtaIIf1 = CopGuec1f1 / CopMax1
            EtaIIf2 = CopGuec1f2 / CopMax2
            If Thetaf2 - Thetaf1 <> 0 Then
                EtaIIx = EtaIIf1 + (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1) * (EtaIIf2 - EtaIIf1)
            Else
                EtaIIx = EtaIIf1
            End If
            If TipoPompa = E_TipoPompa.Compressione Then
                CopGuex = CalcolaCopx(EtaIIx, Thetac1, Thetafx)
            Else
                CopGuex = CalcolaGuex(EtaIIx, Thetac1, Thetafx, ThetaGenIn)
            End If
        Else
            ' Bilinear interpolation on second-law efficiency: first along the sink axis for rows
            ' f1 and f2, then along the source axis. The final COP therefore follows the limit
            ' curve at Thetacx and Thetafx. For example, row efficiencies of 0.45 at f1 = 0 and
            ' 0.55 at f2 = 10 give 0.50 at Thetafx = 5.
            If TipoPompa = E_TipoPompa.Compressione Then
                CopMax1 = CalcolaCopMax(Thetac1, Thetaf1)
                CopMax2 = CalcolaCopMax(Thetac2, Thetaf1)
            Else
                CopMax1 = CalcolaGueMax(Thetac1, Thetaf1, ThetaGenIn)
                CopMax2 = CalcolaGueMax(Thetac2, Thetaf1, ThetaGenIn)
            End If
            EtaII1 = CopGuec1f1 / CopMax1
            EtaII2 = CopGuec2f1 / CopMax2
            EtaIIf1 = CalcolaEtaIIx(EtaII1, EtaII2, Thetacx, Thetac1, Thetac2)

            If TipoPompa = E_TipoPompa.Compressione Then
                CopMax1 = CalcolaCopMax(Thetac1, Thetaf2)
                CopMax2 = CalcolaCopMax(Thetac2, Thetaf2)
            Else
                CopMax1 = CalcolaGueMax(Thetac1, Thetaf2, ThetaGenIn)
                CopMax2 = CalcolaGueMax(Thetac2, Thetaf2, ThetaGenIn)
            End If
            EtaII1 = CopGuec1f2 / CopMax1
            EtaII2 = CopGuec2f2 / CopMax2
            EtaIIf2 = CalcolaEtaIIx(EtaII1, EtaII2, Thetacx, Thetac1, Thetac2)

            If Math.Abs(Thetaf2 - Thetaf1) < 0.01 Then
                EtaIIx = EtaIIf1
            Else
                EtaIIx = EtaIIf1 + (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1) * (EtaIIf2 - EtaIIf1)
            End If
            If boolScrivi And swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Rendimento II principio EtaIIx: " & EtaIIx)
            If TipoPompa = E_TipoPompa.Compressione Then
                CopGuex = CalcolaCopx(EtaIIx, Thetacx, Thetafx)
            Else
                CopGuex = CalcolaGuex(EtaIIx, Thetacx, Thetafx, ThetaGenIn)
            End If
        End If

        Dim Putilec1, Putilec2 As Double
        ' Useful power is interpolated directly, not through efficiency. It goes along the source
        ' axis first, unless esternof or source temperatures within 0.01 keep the f1 row, and then
        ' along the sink axis.
        If esternof Then
            Putilec1 = Putilec1f1
            Putilec2 = Putilec2f1
        Else
            If Math.Abs(Thetaf2 - Thetaf1) < 0.01 Then
                Putilec1 = Putilec1f1
                Putilec2 = Putilec2f1
            Else
                Putilec1 = Putilec1f1 + (Putilec1f2 - Putilec1f1) * (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1)
                Putilec2 = Putilec2f1 + (Putilec2f2 - Putilec2f1) * (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1)
            End If
        End If

        Dim Putile As Double
        ' With esternoc the power comes from the c2 column for both pump types, while the
        ' efficiency above uses c1.
        If esternoc Then
            If TipoPompa = E_TipoPompa.Compressione Then
                Putile = Putilec2
            Else
                Putile = Putilec2
            End If
        Else
            If Math.Abs(Thetac2 - Thetac1) < 0.01 Then
                Putile = Putilec1
            Else
                Putile = Putilec1 + (Putilec2 - Putilec1) * (Thetacx - Thetac1) / (Thetac2 - Thetac1)
            End If
        End If

        ' CopDC applies the same scheme as Putile to the raw rated COP or GUE values.
        Dim CopDCc1, CopDCc2 As Double
        If esternof Then
            CopDCc1 = CopGuec1f1
            CopDCc2 = CopGuec2f1
        Else
            If Math.Abs(Thetaf2 - Thetaf1) < 0.01 Then
                CopDCc1 = CopGuec1f1
                CopDCc2 = CopGuec2f1
            Else
                CopDCc1 = CopGuec1f1 + (CopGuec1f2 - CopGuec1f1) * (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1)
                CopDCc2 = CopGuec2f1 + (CopGuec2f2 - CopGuec2f1) * (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1)
            End If
        End If

        Dim CopDC As Double
        If esternoc Then
            If TipoPompa = E_TipoPompa.Compressione Then
                CopDC = CopDCc2
            Else
                CopDC = CopDCc2
            End If
        Else
            If Math.Abs(Thetac2 - Thetac1) < 0.01 Then
                CopDC = CopDCc1
            Else
                CopDC = CopDCc1 + (CopDCc2 - CopDCc1) * (Thetacx - Thetac1) / (Thetac2 - Thetac1)
            End If
        End If

        Dim Ris As New RisCalcoloPompa
        Ris.CopGuex = CopGuex
        Ris.Putile = Putile
        Ris.CopDC = CopDC
        Return Ris
    End Function

    ''' <summary>
    ''' Unlike CalcolaCopGuePutile, this interpolates COP/GUE directly on the rated values with no
    ''' second-law step, so ThetaGenIn is not read. Pres and the Paux values are interpolated
    ''' alongside the useful power.
    ''' </summary>
    Private Function CalcolaCopGuePutileCompEndo(ByVal CopGuec1f1 As Double, ByVal CopGuec2f1 As Double, ByVal CopGuec1f2 As Double, ByVal CopGuec2f2 As Double, ByVal Putilec1f1 As Double, ByVal Putilec2f1 As Double, ByVal Putilec1f2 As Double, ByVal Putilec2f2 As Double, ByVal Presc1f1 As Double, ByVal Presc2f1 As Double, ByVal Presc1f2 As Double, ByVal Presc2f2 As Double, ByVal Pauxc1f1 As Double, ByVal Pauxc2f1 As Double, ByVal Pauxc1f2 As Double, ByVal Pauxc2f2 As Double, ByVal Thetaf1 As Double, ByVal Thetaf2 As Double, ByVal Thetafx As Double, ByVal Thetac1 As Double, ByVal Thetac2 As Double, ByVal Thetacx As Double, ByVal ThetaGenIn As Double, ByVal esternoc As Boolean, ByVal esternof As Boolean) As RisCalcoloPompa
        Dim CopGuef1, CopGuef2, CopGuex, CopGuexf1, CopGuexf2 As Double
        If esternoc Then
            CopGuef1 = CopGuec1f1
            CopGuef2 = CopGuec1f2
            If Thetaf2 - Thetaf1 <> 0 Then
                CopGuex = CopGuef1 + (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1) * (CopGuef2 - CopGuef1)
            Else
                CopGuex = CopGuef1
            End If
        Else
            ' Sink axis first, with a 0.01 tolerance, then source axis, with an exact-equality
            ' guard. Bilinear interpolation gives the same value in either order.
            If Math.Abs(Thetac2 - Thetac1) < 0.01 Then
                CopGuexf1 = CopGuec1f1
                CopGuexf2 = CopGuec1f2
            Else
                CopGuexf1 = CopGuec1f1 + (Thetacx - Thetac1) / (Thetac2 - Thetac1) * (CopGuec2f1 - CopGuec1f1)
                CopGuexf2 = CopGuec1f2 + (Thetacx - Thetac1) / (Thetac2 - Thetac1) * (CopGuec2f2 - CopGuec1f2)
            End If
            If Thetaf2 - Thetaf1 <> 0 Then
                CopGuex = CopGuexf1 + (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1) * (CopGuexf2 - CopGuexf1)
            Else
                CopGuex = CopGuexf1
            End If
        End If

        ' Same pass as for Putile in CalcolaCopGuePutile, applied to Putile, Pres and Paux
        ' together, with esternoc taking the c2 column.
        Dim Putilec1, Putilec2, Putile, Presc1, Presc2, Pres, Pauxc1, Pauxc2 As Double
        If esternof Then
            Putilec1 = Putilec1f1
            Putilec2 = Putilec2f1
            Presc1 = Presc1f1
            Presc2 = Presc2f1
            Pauxc1 = Pauxc1f1
            Pauxc2 = Pauxc2f1
        Else
            If Math.Abs(Thetaf2 - Thetaf1) < 0.01 Then
                Putilec1 = Putilec1f1
                Putilec2 = Putilec2f1
                Presc1 = Presc1f1
                Presc2 = Presc2f1
                Pauxc1 = Pauxc1f1
                Pauxc2 = Pauxc2f1
            Else
                Putilec1 = Putilec1f1 + (Putilec1f2 - Putilec1f1) * (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1)
                Putilec2 = Putilec2f1 + (Putilec2f2 - Putilec2f1) * (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1)
                Presc1 = Presc1f1 + (Presc1f2 - Presc1f1) * (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1)
                Presc2 = Presc2f1 + (Presc2f2 - Presc2f1) * (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1)
                Pauxc1 = Pauxc1f1 + (Pauxc1f2 - Pauxc1f1) * (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1)
                Pauxc2 = Pauxc2f1 + (Pauxc2f2 - Pauxc2f1) * (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1)
            End If
        End If

        Dim PercAux As Double
        If esternoc Then
            Putile = Putilec2
            Pres = Presc2
            PercAux = Pauxc2
        Else
            If Math.Abs(Thetac2 - Thetac1) < 0.01 Then
                Putile = Putilec1
                Pres = Presc1
                PercAux = Pauxc1
            Else
                Putile = Putilec1 + (Putilec2 - Putilec1) * (Thetacx - Thetac1) / (Thetac2 - Thetac1)
                Pres = Presc1 + (Presc2 - Presc1) * (Thetacx - Thetac1) / (Thetac2 - Thetac1)
                PercAux = Pauxc1 + (Pauxc2 - Pauxc1) * (Thetacx - Thetac1) / (Thetac2 - Thetac1)
            End If
        End If

        ' Outside the guards, this matches CopGuex except under esternoc, where CopDC takes the c2
        ' column and CopGuex the c1 column.
        Dim CopDCc1, CopDCc2 As Double
        If esternof Then
            CopDCc1 = CopGuec1f1
            CopDCc2 = CopGuec2f1
        Else
            If Math.Abs(Thetaf2 - Thetaf1) < 0.01 Then
                CopDCc1 = CopGuec1f1
                CopDCc2 = CopGuec2f1
            Else
                CopDCc1 = CopGuec1f1 + (CopGuec1f2 - CopGuec1f1) * (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1)
                CopDCc2 = CopGuec2f1 + (CopGuec2f2 - CopGuec2f1) * (Thetafx - Thetaf1) / (Thetaf2 - Thetaf1)
            End If
        End If

        Dim CopDC As Double
        If esternoc Then
            If TipoPompa = E_TipoPompa.Compressione Then
                CopDC = CopDCc2
            Else
                CopDC = CopDCc2
            End If
        Else
            If Math.Abs(Thetac2 - Thetac1) < 0.01 Then
                CopDC = CopDCc1
            Else
                CopDC = CopDCc1 + (CopDCc2 - CopDCc1) * (Thetacx - Thetac1) / (Thetac2 - Thetac1)
            End If
        End If

        Dim Ris As New RisCalcoloPompa
        Ris.CopGuex = CopGuex
        Ris.Putile = Putile
        Ris.Pres = Pres
        Ris.CopDC = CopDC
        Ris.PercAux = PercAux
        Return Ris
    End Function

    ''' <summary>
    ''' Piecewise-linear factor from column 1 of aCcEndo, whose rows 0, 1 and 2 hold the values at
    ''' CR 0.7, 0.5 and CaricoMinimoModulazione, with 1 at CR 1. For example, aCcEndo(0,1) = 0.9 and
    ''' CR 0.85 give 0.9 + 0.1 × 0.15 / 0.3 = 0.95. Below CaricoMinimoModulazione the factor is 1.
    ''' The last segment is reached only when CR &lt; 0.5, so its divisor is then nonzero.
    ''' </summary>
    Public Function CalcolaCp(ByVal CR As Double) As Double
        If CR >= CaricoMinimoModulazione Then
            If CR >= 0.7 Then
                Return aCcEndo(0, 1) + (1 - aCcEndo(0, 1)) * (CR - 0.7) / (1 - 0.7)
            ElseIf CR < 0.7 And CR >= 0.5 Then
                Return aCcEndo(1, 1) + (aCcEndo(0, 1) - aCcEndo(1, 1)) * (CR - 0.5) / (0.7 - 0.5)
            Else
                Return aCcEndo(2, 1) + (aCcEndo(1, 1) - aCcEndo(2, 1)) * (CR - CaricoMinimoModulazione) / (0.5 - CaricoMinimoModulazione)
            End If
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Branches are checked in order. For non-endothermic compression units, the UNI EN 14825 case
    ''' wins over the modulating shortcut, which wins over the Cc/Cd formulas, which win over the
    ''' aCc table. A pump type or fluid matching no case leaves fcop at 0, and the result is then 0.
    ''' </summary>
    Public Function CalcolaCopABCD(ByVal CopGuex As Double, ByVal CR As Double) As Double
        Dim CopABCD, fcop As Double
        Select Case TipoPompa
            Case E_TipoPompa.Compressione
                If boolEndotermico Then
                    If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Interpolazione endotermico")
                    ' Same scheme as CalcolaCp on column 0, but with no lower cut-off, so a CR
                    ' below CaricoMinimoModulazione extrapolates the last segment. The check for
                    ' CaricoMinimoModulazione = 0.5 avoids a zero divisor there.
                    If CR >= 0.7 Then
                        fcop = aCcEndo(0, 0) + (1 - aCcEndo(0, 0)) * (CR - 0.7) / (1 - 0.7)
                    ElseIf CR < 0.7 And CR >= 0.5 Then
                        fcop = aCcEndo(1, 0) + (aCcEndo(0, 0) - aCcEndo(1, 0)) * (CR - 0.5) / (0.7 - 0.5)
                    ElseIf CaricoMinimoModulazione = 0.5 Then
                        fcop = aCcEndo(2, 0)
                    Else
                        fcop = aCcEndo(2, 0) + (aCcEndo(1, 0) - aCcEndo(2, 0)) * (CR - CaricoMinimoModulazione) / (0.5 - CaricoMinimoModulazione)
                    End If
                Else
                    If CalcoloClimaUNI14825 Then
                        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Valutazione con UNI EN 14825")
                        fcop = Convert.ToDouble(DatiCalcoloUNI14825.InterpolazioneFCOP(CR, False))
                    ElseIf TipoFunzionamento = E_TipoFunzionamento.Modulante AndAlso CR > CaricoMinimoModulazione Then
                        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Modulante con CR > CaricoMinimo")
                        fcop = 1
                    ElseIf ValutazioneAutomaticaCc OrElse CcDichiarato Then
                        If swrScrivi IsNot Nothing Then
                            If ValutazioneAutomaticaCc Then
                                swrScrivi.WriteLine("Valutazione Automatica")
                            Else
                                swrScrivi.WriteLine("Valore dichiarato utente")
                            End If
                        End If
                        ' Air with Cd 0.25 and CR 0.6 gives 1 - 0.25 × 0.4 = 0.9. Water with Cc
                        ' 0.9 and CR 0.5 gives 0.5 / (0.45 + 0.1) ≈ 0.909. At CR 1 both formulas
                        ' give 1.
                        Select Case FluidoPompa
                            Case E_FluidoPompa.x_aria
                                fcop = 1 - Cd * (1 - CR)
                            Case E_FluidoPompa.x_acqua
                                fcop = CR / (Cc * CR + (1 - Cc))
                        End Select
                    Else
                        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Interpolazione fcop")
                        fcop = InterpolazioneFCOP(aCc, CR)
                    End If
                End If
            Case E_TipoPompa.Assorbimento
                If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("Interpolazione fgue")
                fcop = InterpolazioneFCOP(aCd, CR)
        End Select
        If swrScrivi IsNot Nothing Then swrScrivi.WriteLine("fcop: " & fcop)
        CopABCD = CopGuex * fcop
        Return CopABCD
    End Function

    ''' <summary>
    ''' ac(k) is read as the factor at CR (k + 1)/10. For CR 0.45, Int(4.5) = 4 gives indices 3 and
    ''' 4 with weight 0.5, the midpoint of ac(3) and ac(4). CR 1 or more clamps both indices to 9
    ''' and returns ac(9). If the table is too short, On Error Resume Next leaves the failed read at
    ''' 0.
    ''' </summary>
    Private Shared Function InterpolazioneFCOP(ByVal ac() As Double, ByVal CR As Double) As Double
        On Error Resume Next
        Dim indice1 As Integer = CInt(Int(CR * 10) - 1)
        If indice1 < 0 Then
            indice1 = 0
        End If
        If indice1 > 9 Then
            indice1 = 9
        End If
        Dim indice2 As Integer = indice1 + 1
        If indice2 > 9 Then
            indice2 = 9
        End If
        Dim fcop1 As Double = ac(indice1)
        Dim fcop2 As Double = ac(indice2)
        Return fcop1 + (fcop2 - fcop1) * (CR * 10 - Int(CR * 10))
    End Function

    ''' <summary>
    ''' The surface is modelled as a yearly cosine with mean (TMax + TMin)/2 and half-swing (TMax -
    ''' TMin)/2. The resulting ground temperature at depth QuotaInterramento is written into
    ''' TemperaturaProgettoSorgenteFredda entries 0 to 11.
    ''' </summary>
    Public Sub CalcolaTemperaturaTerreno(ByVal Temperatura_MediaMensile() As Double)
        On Error Resume Next
        Dim Profondita As Double = QuotaInterramento
        Dim Conduttivita As Single = clProgetto.ConduttivitàTerreno(TipoTerreno)
        Dim Densita As Single = clProgetto.MassaTerreno(TipoTerreno) * 1000
        ' Densita × CalSpecifico gives back CapacitàTerreno, so Diffusivita is conductivity over
        ' the tabulated capacity, up to Single rounding.
        Dim CalSpecifico As Single = clProgetto.CapacitàTerreno(TipoTerreno) / Densita
        Dim Diffusivita As Double = Conduttivita / (Densita * CalSpecifico)
        Dim Omega As Double = 1.9923849908611068E-07
        ' The swing decays as exp(-Smorzamento × depth) and lags by Smorzamento × depth radians.
        Dim Smorzamento As Double = Math.Sqrt(Omega / (2 * Diffusivita))
        Dim CoeffAdduzione As Double = 25
        ' Rapporto compares the surface coefficient of 25 with the ground term Smorzamento ×
        ' Conduttivita. As Rapporto grows, Sfasamento tends to 0 and Attenuazione to 1, so the
        ' surface swing passes through unchanged.
        Dim Rapporto As Double = CoeffAdduzione / (Smorzamento * Conduttivita)
        Dim Sfasamento As Double = Math.Atan(1 / Rapporto / (1 + 1 / Rapporto))
        Dim TempoMinimo As Double = 15724800.0
        Dim FaseIniziale As Double = -Omega * TempoMinimo
        Dim SecondiMese() As Double = {1468800, 4060800, 6480000, 9072000, 11664000, 13996800, 17107200, 19699200, 22291200, 24883200, 27475200, 29721600}
        ' An empty array makes Max and Min fail, so On Error Resume Next leaves both at 0, which
        ' gives zero mean and zero swing.
        Dim TMax As Double = Temperatura_MediaMensile.Max()
        Dim TMin As Double = Temperatura_MediaMensile.Min()
        Dim TMedia As Double = (TMax + TMin) / 2
        Dim Escursione As Double = (TMax - TMin) / 2
        Dim Attenuazione As Double = Math.Sqrt(Math.Pow(1 + 1 / Rapporto, 2) + Math.Pow(1 / Rapporto, 2))
        Dim Smorzamento_z As Double = Math.Exp(-Smorzamento * Profondita)
        For Mese As Integer = 0 To 11
            ' The phase adds the month's time in seconds, the depth lag, a fixed shift of
            ' TempoMinimo seconds and the surface lag Sfasamento.
            Dim Oscillazione As Double = Math.Cos(Omega * SecondiMese(Mese) - Smorzamento * Profondita + FaseIniziale - Sfasamento)
            Dim TTerreno As Double = TMedia + Escursione / Attenuazione * Smorzamento_z * Oscillazione
            TemperaturaProgettoSorgenteFredda(Mese) = TTerreno
        Next
    End Sub
End Class
