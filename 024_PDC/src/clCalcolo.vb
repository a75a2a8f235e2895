' Computes a building's monthly heating, cooling and hot-water balance twice: once into
' risultatiAnte for the existing state and once into risultatiPost for the state after
' improvements. It then splits each balance among that set's generators to derive fuel use,
' auxiliary electricity, CO2 and a tree count. Calcola works in a fixed order. Surfaces and volume
' are first settled against frmMAIN.ilProgetto, then monthly losses and gains fill the ante set,
' and the same formulas with blended transmittances, shading and roof colour fill the post set.
' Only after that are generator shares computed from those totals. The two result objects are the
' shared state: month hours, temperatures and solar data are read from them, and every result is
' written back into them.
Option Strict Off
Option Explicit On

Imports TERMOLOG.Strumenti

''' <summary>
''' Holds the two result sets that Calcola fills; apart from them, the method reads and writes only
''' the project on frmMAIN.
''' </summary>
Public Class clCalcolo

    ''' <summary>
    ''' Result set for the existing building. Calcola reads its month hours, temperatures, solar
    ''' table, colours and generators, and writes the ante balance into it, so it must refer to an
    ''' object before the call. In intervention mode its UmediaOpache and UmediaFinestre also seed
    ''' the baseline transmittances.
    ''' </summary>
    Public risultatiAnte As clSostenibilita_Risultati
    ''' <summary>
    ''' Result set for the improved building, filled by the second monthly loop and the second
    ''' generator pass. Month selection and gain scaling there use risultatiAnte's hours.
    ''' </summary>
    Public risultatiPost As clSostenibilita_Risultati

    ''' <summary>
    ''' Takes no arguments and returns nothing; all input comes from frmMAIN.ilProgetto and the two
    ''' result sets, and all output is written into them.
    ''' </summary>
    Sub Calcola()

        Dim UmediaOpache, UopacheProgetto, Uventilata, Upareteventilata As Single
        Dim UmediaFinestre, UFinProgetto As Single
        Dim SupIso, SupPar, SupTot, SupAp, SupAm, SupDisp, SupVs, SupVent, SupCop, SupDispPareti, SupPav, SupDispCopertura, SupVerde As Single
        Dim Vol, SupUtile, PareteVentilata_SMedio, PareteVentilata_RiduzioneApporti As Single

        Dim Timan, TimanC, U1, U2, Uopache, UFin As Single
        Dim Derm As Single
        Dim IROL_e, FattOmbrFisso As Single
        Dim Str As String

        Dim PhMedia, QhndGen, QwndGen, PwMedia As Single
        Dim DivisoreAlberi As Single

        Dim TipoInterventoAnalisi As Boolean

        ' A runtime error, such as a missing dictionary key or a result set that is Nothing, skips
        ' only the failing statement; the calculation carries on with whatever values the
        ' variables hold.
        On Error Resume Next

        ' Leaves before touching any result when the PDC module check returns False.
        If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.PDC, False) = False Then Exit Sub

        ' OmbFin, SupMuraturaConfinante and SupFinestreConfinante start empty here; an orientation
        ' missing from OmbFin is treated as unshaded further down.
        Dim Orientamento As New Dictionary(Of String, Single)
        Dim UMurature As New Dictionary(Of String, Single)
        Dim SupMurature As New Dictionary(Of String, Single)
        Dim OmbFin As New Dictionary(Of String, Single)
        Dim SupFinestre As New Dictionary(Of String, Single)
        Dim SupFinestrePost As New Dictionary(Of String, Single)
        Dim Valori As New List(Of Single)
        Dim SupMuraturaConfinante As New Dictionary(Of String, Single)
        Dim SupFinestreConfinante As New Dictionary(Of String, Single)

        ' Chooses the transmittances. Mode 0 uses the project's values for both baseline and
        ' improved parts, so ante and post then differ only in shading, per-orientation window
        ' surfaces and roof colour. Mode 1 takes the baseline averages from risultatiAnte and
        ' keeps the project's values for insulated areas, ventilated walls and replaced windows.
        Select Case frmMAIN.ilProgetto.TipoIntervento
            Case 0 ' analisi
                UmediaOpache = frmMAIN.ilProgetto.Uopache
                UopacheProgetto = frmMAIN.ilProgetto.Uopache

                UmediaFinestre = frmMAIN.ilProgetto.UFinestre
                UFinProgetto = frmMAIN.ilProgetto.UFinestre

                Uventilata = frmMAIN.ilProgetto.UZnr
                Upareteventilata = frmMAIN.ilProgetto.UZnr

            Case 1 ' intervento
                UmediaOpache = risultatiAnte.UmediaOpache
                UopacheProgetto = frmMAIN.ilProgetto.Uopache

                UmediaFinestre = risultatiAnte.UmediaFinestre
                UFinProgetto = frmMAIN.ilProgetto.UFinestre

                TipoInterventoAnalisi = True
                ' In intervention mode the ventilated-surface baseline is the opaque average, so
                ' the post U2 blends that average with UZnr.
                Uventilata = UmediaOpache

                Upareteventilata = frmMAIN.ilProgetto.UZnr
        End Select
        ' Nine orientation keys. '-' is the horizontal surface, as its zero tilt below shows.
        ' Every per-orientation dictionary and the col map reuse these keys, so each lookup by
        ' ori.Key in the monthly loops finds an entry.
        Orientamento.Add("N", 0)
        Orientamento.Add("NE", 0)
        Orientamento.Add("NW", 0)

        Orientamento.Add("S", 0)
        Orientamento.Add("SE", 0)
        Orientamento.Add("SW", 0)

        Orientamento.Add("E", 0)
        Orientamento.Add("W", 0)
        Orientamento.Add("-", 0)

        ' Seeds the window, wall-U and wall-surface dictionaries with the same keys at zero;
        ' adding an existing key would throw, and Resume Next would skip that Add.
        For Each ori As System.Collections.Generic.KeyValuePair(Of String, Single) In Orientamento
            SupFinestre.Add(ori.Key, 0)
            SupFinestrePost.Add(ori.Key, 0)
            UMurature.Add(ori.Key, 0)
            SupMurature.Add(ori.Key, 0)
        Next

        Dim ori_ As String
        ori_ = ""

        ' Divides each orientation's UMurature by its wall surface, only where that surface is
        ' positive, so no orientation is divided by zero.
        If SupTot > 0 Then
            For Each ori As System.Collections.Generic.KeyValuePair(Of String, Single) In Orientamento
                If SupMurature(ori.Key) > 0 Then
                    UMurature(ori.Key) /= SupMurature(ori.Key)
                End If
            Next
        End If
        ' Total surface gains the roof, paving and green-roof areas; SupDisp adds the dispersing
        ' wall and roof parts.
        SupTot += (SupCop + SupPav + SupVerde)
        SupDisp += SupDispPareti + SupDispCopertura

        ' With SupAuto set, the computed surface is written to the project; otherwise the
        ' project's stored surface replaces the computed total for the rest of the calculation.
        ' Volume follows the same rule below.
        If frmMAIN.ilProgetto.SupAuto Then
            frmMAIN.ilProgetto.Sup = SupTot
        Else
            SupTot = frmMAIN.ilProgetto.Sup
        End If

        If frmMAIN.ilProgetto.VolAuto Then
            frmMAIN.ilProgetto.Vol = Vol
        Else
            Vol = frmMAIN.ilProgetto.Vol
        End If

        ' Calcola_ACS receives the useful area before pVolACS is copied into both result sets
        ' further down.
        frmMAIN.ilProgetto.SupUtile = SupUtile
        frmMAIN.ilProgetto.Calcola_ACS(SupUtile)

        ' Both sets receive identical geometry; only transmittances, shading and roof colour
        ' separate ante from post.
        risultatiAnte.Volume = Vol
        risultatiAnte.Sutile = SupUtile

        risultatiPost.Volume = Vol
        risultatiPost.Sutile = SupUtile

        risultatiAnte.supDisp = SupTot
        risultatiAnte.supIso = SupIso
        risultatiAnte.supAp = SupAp
        risultatiAnte.supVerde = SupVerde
        risultatiAnte.supPav = SupPav
        risultatiAnte.supCop = SupCop
        risultatiAnte.supVent = SupVent
        risultatiAnte.supPar = SupPar

        risultatiPost.supDisp = SupTot
        risultatiPost.supIso = SupIso
        risultatiPost.supAp = SupAp
        risultatiPost.supPar = SupPar
        risultatiPost.supVerde = SupVerde
        risultatiPost.supPav = SupPav
        risultatiPost.supCop = SupCop
        risultatiPost.supVent = SupVent

        risultatiAnte.PareteVentilata_SMedio = PareteVentilata_SMedio
        risultatiAnte.PareteVentilata_RiduzioneApporti = PareteVentilata_RiduzioneApporti

        risultatiPost.PareteVentilata_SMedio = PareteVentilata_SMedio
        risultatiPost.PareteVentilata_RiduzioneApporti = PareteVentilata_RiduzioneApporti

        ' Ratio of window area to useful area, e.g. 30 over 120 gives 0.25; left unchanged when
        ' the useful area is zero.
        If SupUtile > 0 Then
            frmMAIN.ilProgetto.RAIMedio = SupAp / SupUtile
        End If

        Str = ""
        Dim col As New Dictionary(Of String, String)


        ' Builds the 'tilt*azimuth' key for each orientation's solar data: tilt 90 for walls and 0
        ' for '-', azimuth 0 south, 90 east, -90 west, 180 north. Format follows the current
        ' culture, and the string must match a dct_Sole_per_beta_gamma key exactly, e.g.
        ' '90.00*180.00' for N.
        For Each ori As System.Collections.Generic.KeyValuePair(Of String, Single) In Orientamento
            Select Case ori.Key
                Case "N"
                    Str = Format(90, "0.00") & "*" & Format(180, "0.00")
                Case "S"
                    Str = Format(90, "0.00") & "*" & Format(0, "0.00")
                Case "E"
                    Str = Format(90, "0.00") & "*" & Format(90, "0.00")
                Case "W"
                    Str = Format(90, "0.00") & "*" & Format(-90, "0.00")
                Case "NW"
                    Str = Format(90, "0.00") & "*" & Format(-135, "0.00")
                Case "NE"
                    Str = Format(90, "0.00") & "*" & Format(135, "0.00")
                Case "SW"
                    Str = Format(90, "0.00") & "*" & Format(-45, "0.00")
                Case "SE"
                    Str = Format(90, "0.00") & "*" & Format(45, "0.00")
                Case "-"
                    Str = Format(0, "0.00") & "*" & Format(0, "0.00")
            End Select
            col.Add(ori.Key, Str)
        Next


        ' frt stays 0.04 for every solar term; ColoreCopertura is reassigned from the result set
        ' at the start of every month before it is used.
        Dim frt, ColoreCopertura As Single

        frt = 0.04
        ColoreCopertura = 0.6

        'calcolo per ANTE e POST
        risultatiAnte.LitriACS = frmMAIN.ilProgetto.pVolACS
        risultatiPost.LitriACS = frmMAIN.ilProgetto.pVolACS

        ' Area-weighted opaque U. In the ante pass both terms use UmediaOpache, so U1 equals it
        ' whenever SupTot differs from SupAp. When they are equal the numerator is 0 as well, and
        ' the resulting 0/0 NaN is reset to 0.
        U1 = (UmediaOpache * (SupTot - SupIso - SupAp) + UmediaOpache * SupIso) / (SupTot - SupAp)

        If Single.IsNaN(U1) Then U1 = 0

        Uopache = U1
        If Single.IsNaN(U1) Then U1 = 0

        ' Ante balance for months 0 to 11. Wall and roof solar gains are irradiance divided by
        ' 3.6, times surface, opaque U, colour and frt; window gains are window area times
        ' irradiance only.
        For mesi As Integer = 0 To 11
            With risultatiAnte
                ColoreCopertura = .ColoreCopertura
                .QsolO(mesi) = 0
                For Each ori As System.Collections.Generic.KeyValuePair(Of String, Single) In Orientamento
                    IROL_e = .dct_Sole_per_beta_gamma(col(ori.Key)).H_GG_SenzaOstruzioni(mesi) / 3.6
                    .QsolO(mesi) += ori.Value * IROL_e * Uopache * .Colore * frt
                Next
                IROL_e = .dct_Sole_per_beta_gamma(col("-")).H_GG_SenzaOstruzioni(mesi) / 3.6
                ' Covers plain and green roof area with one roof colour, and adds to the month's
                ' existing QsolCop value instead of setting it.
                .QsolCop(mesi) += (SupCop + SupVerde) * IROL_e * Uopache * ColoreCopertura * frt
                .QsolA(mesi) = 0
                For Each ori As System.Collections.Generic.KeyValuePair(Of String, Single) In SupFinestre
                    IROL_e = .dct_Sole_per_beta_gamma(col(ori.Key)).H_GG_SenzaOstruzioni(mesi) / 3.6
                    .QsolA(mesi) += ori.Value * IROL_e
                Next

                ' Heating month. Derm is the temperature difference times hours over 1000: set
                ' point 20, TComune 5 and 720 hours give 15*720/1000 = 10.8. Walls, windows and
                ' half of SupDisp each lose U*area*Derm.
                If risultatiAnte.DurataH(mesi) > 0 Then
                    Timan = frmMAIN.ilProgetto.SetPointH - risultatiAnte.TComune(mesi)
                    Derm = Timan * risultatiAnte.DurataH(mesi) / 1000

                    .QtrH(mesi) = UmediaOpache * (SupTot - SupAp) * Derm

                    .QtrH(mesi) += Uventilata * SupDisp * Derm * 0.5
                    .QtrH(mesi) += UmediaFinestre * SupAp * Derm

                    ' Ventilation loss reduces to 0.1*Timan*hours*Vol/1000: Timan 15, 720 hours
                    ' and Vol 500 give 540. Potenza is the month's average power, losses over
                    ' heating hours.
                    .QvH(mesi) = (0.3 * Timan * (1 / 3)) * risultatiAnte.DurataH(mesi) * Vol / 1000
                    .Potenza(mesi) = (.QtrH(mesi) + .QvH(mesi)) / risultatiAnte.DurataH(mesi)
                End If

                ' Cooling month with SetPointC. When the outdoor temperature is above the set
                ' point TimanC is negative, so QtrC and QvC come out negative.
                If risultatiAnte.DurataC(mesi) > 0 Then
                    TimanC = frmMAIN.ilProgetto.SetPointC - risultatiAnte.TComune(mesi)
                    Derm = TimanC * risultatiAnte.DurataC(mesi) / 1000

                    .QtrC(mesi) = UmediaOpache * (SupTot - SupAp) * Derm

                    .QtrC(mesi) += Uventilata * SupDisp * Derm * 0.5
                    .QtrC(mesi) += UmediaFinestre * SupAp * Derm

                    .QvC(mesi) = (0.3 * TimanC * (1 / 3)) * risultatiAnte.DurataC(mesi) * Vol / 1000
                End If

                ' Internal gains start as useful area times ApportiInterni and are scaled to the
                ' month below.
                .Qgn(mesi) = SupUtile * .ApportiInterni

                ' Solar gains are daily, so multiplying by hours/24 scales them to the month.
                ' Internal gains times hours / 1000 give the monthly total. A month with both
                ' heating and cooling hours is scaled by its heating hours only.
                If risultatiAnte.DurataH(mesi) > 0 Then
                    .QsolO(mesi) *= risultatiAnte.DurataH(mesi) / 24
                    .QsolA(mesi) *= risultatiAnte.DurataH(mesi) / 24
                    .QsolCop(mesi) *= risultatiAnte.DurataH(mesi) / 24
                    .Qgn(mesi) *= risultatiAnte.DurataH(mesi) / 1000
                ElseIf risultatiAnte.DurataC(mesi) > 0 Then
                    .QsolO(mesi) *= risultatiAnte.DurataC(mesi) / 24
                    .QsolA(mesi) *= risultatiAnte.DurataC(mesi) / 24
                    .QsolCop(mesi) *= risultatiAnte.DurataC(mesi) / 24
                    .Qgn(mesi) *= risultatiAnte.DurataC(mesi) / 1000
                End If

                ' Total gains feed both the heating and the cooling balance.
                .Qapp(mesi) = .Qgn(mesi) + .QsolA(mesi) + .QsolO(mesi) + .QsolCop(mesi)

                If risultatiAnte.DurataH(mesi) > 0 Then
                    ' Heating need is losses minus 90% of gains, floored at zero: losses 1500 and
                    ' gains 600 give 1500-540 = 960. Energia spreads it over the useful area.
                    .Qhnd(mesi) = .QtrH(mesi) + .QvH(mesi) - 0.9 * .Qapp(mesi)
                    If .Qhnd(mesi) < 0 Then .Qhnd(mesi) = 0
                    .Energia(mesi) = .Qhnd(mesi) / SupUtile
                End If

                ' Hot-water need is taken straight from the project in months with DurataW hours.
                If risultatiAnte.DurataW(mesi) > 0 Then
                    .Qwnd(mesi) = frmMAIN.ilProgetto.GetQwnd(mesi)
                End If

                If risultatiAnte.DurataC(mesi) > 0 Then
                    ' Cooling need is gains minus 90% of the cooling losses. Qapp 500 with
                    ' QtrC+QvC = -200 gives 500+180 = 680; a positive loss total can push it below
                    ' zero, where it is clamped.
                    .Qcnd(mesi) = .Qapp(mesi) - (.QtrC(mesi) + .QvC(mesi)) * 0.9
                    If .Qcnd(mesi) < 0 Then .Qcnd(mesi) = 0
                End If
            End With
        Next

        ' Post opaque U keeps the baseline on the non-insulated area and uses the project value on
        ' SupIso: 0.8 on 120 and 0.3 on 50 over 170 give (96+15)/170 ≈ 0.65.
        U1 = (UmediaOpache * (SupTot - SupIso - SupAp) + UopacheProgetto * SupIso) / (SupTot - SupAp)


        ' Ventilated-surface U blends the baseline with UZnr on SupVs: 1.0 on 60 and 0.4 on 40
        ' over 100 give 0.76. U2 stays 0 when SupDisp is zero.
        If SupDisp > 0 Then
            U2 = (Uventilata * (SupDisp - SupVs) + Upareteventilata * SupVs) / SupDisp

        End If

        ' Window U blends the baseline with the project value over the replaced area SupAm; it
        ' stays 0 when there are no windows.
        If SupAp > 0 Then
            UFin = (UmediaFinestre * (SupAp - SupAm) + UFinProgetto * SupAm) / SupAp
        End If

        If Single.IsNaN(U1) Then U1 = 0
        ' Uopache is fixed before the post loop, so every orientation's solar term uses the same
        ' blended U.
        Uopache = U1
        For mesi As Integer = 0 To 11
            With risultatiPost
                ' Green roof counts with colour 0.3: roof colour 0.6 on 80 and green roof on 20
                ' give (48+6)/100 = 0.54. Without roof area the set's own colour is used.
                If (SupVerde + SupCop) > 0 Then
                    ColoreCopertura = ((.ColoreCopertura * SupCop) + (0.3 * SupVerde)) / (SupVerde + SupCop)
                Else
                    ColoreCopertura = .ColoreCopertura
                End If
                .QsolO(mesi) = 0
                For Each ori As System.Collections.Generic.KeyValuePair(Of String, Single) In Orientamento
                    IROL_e = .dct_Sole_per_beta_gamma(col(ori.Key)).H_GG_SenzaOstruzioni(mesi) / 3.6
                    ' OmbFin holds a percentage per orientation; 25 gives a factor of 0.75.
                    FattOmbrFisso = 1
                    If OmbFin.ContainsKey(ori.Key) Then
                        FattOmbrFisso = 1 - (OmbFin(ori.Key) / 100)
                    End If
                    .QsolO(mesi) += ori.Value * FattOmbrFisso * IROL_e * Uopache * .Colore * frt
                Next
                IROL_e = .dct_Sole_per_beta_gamma(col("-")).H_GG_SenzaOstruzioni(mesi) / 3.6
                .QsolCop(mesi) += (SupCop + SupVerde) * IROL_e * Uopache * ColoreCopertura * frt
                .QsolA(mesi) = 0
                ' Window gains use the post window surfaces, so changed windows affect only the
                ' post balance.
                For Each ori As System.Collections.Generic.KeyValuePair(Of String, Single) In SupFinestrePost
                    IROL_e = .dct_Sole_per_beta_gamma(col(ori.Key)).H_GG_SenzaOstruzioni(mesi) / 3.6
                    .QsolA(mesi) += ori.Value * IROL_e
                Next

                ' Month selection uses risultatiAnte's hours, while the amounts use
                ' risultatiPost's hours and temperatures.
                If risultatiAnte.DurataH(mesi) > 0 Then
                    Timan = frmMAIN.ilProgetto.SetPointH - risultatiPost.TComune(mesi)
                    Derm = Timan * risultatiPost.DurataH(mesi) / 1000


                    ' Same loss formulas as the ante pass, but with the blended U1, U2 and UFin.
                    .QtrH(mesi) = Uopache * (SupTot - SupAp) * Derm

                    .QtrH(mesi) += U2 * SupDisp * Derm * 0.5
                    .QtrH(mesi) += UFin * SupAp * Derm

                    .QvH(mesi) = (0.3 * Timan * (1 / 3)) * risultatiPost.DurataH(mesi) * Vol / 1000
                    .Potenza(mesi) = (.QtrH(mesi) + .QvH(mesi)) / risultatiPost.DurataH(mesi)
                End If

                If risultatiAnte.DurataC(mesi) > 0 Then
                    TimanC = frmMAIN.ilProgetto.SetPointC - risultatiPost.TComune(mesi)
                    Derm = TimanC * risultatiPost.DurataC(mesi) / 1000


                    .QtrC(mesi) = Uopache * (SupTot - SupAp) * Derm

                    .QtrC(mesi) += U2 * SupDisp * Derm * 0.5
                    .QtrC(mesi) += UFin * SupAp * Derm

                    .QvC(mesi) = (0.3 * TimanC * (1 / 3)) * risultatiPost.DurataC(mesi) * Vol / 1000
                End If

                .Qgn(mesi) = SupUtile * .ApportiInterni

                ' Gains are scaled with risultatiAnte's hours, as in the ante pass, so both sets
                ' use identical month lengths for gains.
                If risultatiAnte.DurataH(mesi) > 0 Then
                    .QsolO(mesi) *= risultatiAnte.DurataH(mesi) / 24
                    .QsolA(mesi) *= risultatiAnte.DurataH(mesi) / 24
                    .QsolCop(mesi) *= risultatiAnte.DurataH(mesi) / 24
                    .Qgn(mesi) *= risultatiAnte.DurataH(mesi) / 1000
                ElseIf risultatiAnte.DurataC(mesi) > 0 Then
                    .QsolO(mesi) *= risultatiAnte.DurataC(mesi) / 24
                    .QsolA(mesi) *= risultatiAnte.DurataC(mesi) / 24
                    .QsolCop(mesi) *= risultatiAnte.DurataC(mesi) / 24
                    .Qgn(mesi) *= risultatiAnte.DurataC(mesi) / 1000
                End If

                .Qapp(mesi) = .Qgn(mesi) + .QsolA(mesi) + .QsolO(mesi) + .QsolCop(mesi)

                If risultatiAnte.DurataH(mesi) > 0 Then
                    .Qhnd(mesi) = .QtrH(mesi) + .QvH(mesi) - 0.9 * .Qapp(mesi)
                    If .Qhnd(mesi) < 0 Then .Qhnd(mesi) = 0
                    .Energia(mesi) = .Qhnd(mesi) / SupUtile
                End If

                If risultatiAnte.DurataW(mesi) > 0 Then
                    .Qwnd(mesi) = frmMAIN.ilProgetto.GetQwnd(mesi)
                End If

                If risultatiAnte.DurataC(mesi) > 0 Then
                    .Qcnd(mesi) = .Qapp(mesi) - (.QtrC(mesi) + .QvC(mesi)) * 0.9
                    If .Qcnd(mesi) < 0 Then .Qcnd(mesi) = 0
                End If
            End With
        Next


        Dim Aias(11), Apos(11), Aters(11) As Single


        ' Pass 1 distributes the ante balance and pass 2 the post balance, each over that set's
        ' own generators.
        For tipoinv As Integer = 1 To 2
            Dim risultatiSelezionati As clSostenibilita_Risultati
            If tipoinv = 1 Then
                risultatiSelezionati = risultatiAnte
            Else
                risultatiSelezionati = risultatiPost
            End If
            With risultatiSelezionati

                ' First sums the capacity each service can draw on. Boilers, PDC_Acqua and instant
                ' boilers count Potenza times RendimentoCaldaia; air, ground and water-source heat
                ' pumps count raw Potenza, and only those three add PotenzaFreddo to cooling
                ' capacity.
                Dim PotenzaH As Single = 0
                Dim PotenzaW As Single = 0
                Dim PotenzaC As Single = 0

                For Numero_generatore As Integer = 0 To .Generatori.Count - 1

                    With .Generatori(Numero_generatore)

                        Select Case .Tipo

                            Case clSostenibilita_Generatore.E_Tipo.Caldaia_Tradievlarix, clSostenibilita_Generatore.E_Tipo.Caldaia_Tradievlarix_ConPilotino, clSostenibilita_Generatore.E_Tipo.Caldaia_Condensazione
                                If (.Riscalda) Then
                                    PotenzaH += .Potenza * .RendimentoCaldaia
                                End If
                                If (.ACS) Then
                                    PotenzaW += .Potenza * .RendimentoCaldaia
                                End If

                            Case clSostenibilita_Generatore.E_Tipo.PDC_Aria, clSostenibilita_Generatore.E_Tipo.PDC_Geotermia, clSostenibilita_Generatore.E_Tipo.PDC_Idrotermico
                                If (.Riscalda) Then
                                    PotenzaH += .Potenza
                                End If
                                If (.ACS) Then
                                    PotenzaW += .Potenza
                                End If
                                If (.Raffresca) Then
                                    PotenzaC += .PotenzaFreddo
                                End If

                            Case clSostenibilita_Generatore.E_Tipo.PDC_Acqua
                                If (.Riscalda) Then
                                    PotenzaH += .Potenza * .RendimentoCaldaia
                                End If
                                If (.ACS) Then
                                    PotenzaW += .Potenza * .RendimentoCaldaia
                                End If

                            Case clSostenibilita_Generatore.E_Tipo.Caldaia_Istantanea
                                If (.Riscalda) Then
                                    PotenzaH += .Potenza * .RendimentoCaldaia
                                End If
                                If (.ACS) Then
                                    PotenzaW += .Potenza * .RendimentoCaldaia
                                End If

                        End Select
                    End With
                Next

                Dim WTDAH As Single = 0
                Dim WTDAQ As Single = 0
                Dim WTDAC As Single = 0

                ' Second pass: each generator takes a share of the set's needs proportional to the
                ' capacity it added above, and the monthly hours of the services it provides are
                ' collected.
                For Numero_generatore As Integer = 0 To .Generatori.Count - 1

                    With .Generatori(Numero_generatore)
                        Dim ImpPDC As Boolean = False
                        WTDAH = 0
                        WTDAQ = 0
                        WTDAC = 0

                        For i_ As Integer = 0 To 11

                            If (.Riscalda) Then
                                ' The need left after QhndTh is divided by total heating capacity,
                                ' floored at zero, then multiplied back by this generator's
                                ' capacity. With need 1000, one generator of 24 at 0.9 not flagged
                                ' pdc and one pdc generator of 10, PotenzaH is 31.6, so the first
                                ' gets ≈ 684 and the second ≈ 316.
                                .Qhnd(i_) = (risultatiSelezionati.Qhnd(i_) - risultatiSelezionati.QhndTh(i_)) / PotenzaH
                                If .Qhnd(i_) < 0 Then .Qhnd(i_) = 0

                                If .pdc Then
                                    QhndGen = .Qhnd(i_) * .Potenza
                                    If risultatiSelezionati.DurataH(i_) > 0 Then
                                        ' PhMedia is the month's average heating power.
                                        ' PhDisAvanzo keeps only the part above the generator's
                                        ' capacity, e.g. average 12 against capacity 10 leaves 2,
                                        ' and it is 0 when capacity suffices.
                                        PhMedia = QhndGen / risultatiSelezionati.DurataH(i_)
                                    End If
                                    .Qhnd(i_) = QhndGen
                                    If QhndGen > 0 Then
                                        .QhndDisAvanzo(i_) = 0
                                        .PhDisAvanzo(i_) = PhMedia - .Potenza
                                        If .PhDisAvanzo(i_) < 0 Then .PhDisAvanzo(i_) = 0
                                    End If
                                Else
                                    ' Generators not flagged pdc are scaled by Potenza times
                                    ' RendimentoCaldaia, matching how boilers entered PotenzaH.
                                    .Qhnd(i_) *= (.Potenza * .RendimentoCaldaia)
                                End If

                                Select Case .Tipo
                                    Case clSostenibilita_Generatore.E_Tipo.Caldaia_Tradievlarix, clSostenibilita_Generatore.E_Tipo.Caldaia_Tradievlarix_ConPilotino, clSostenibilita_Generatore.E_Tipo.Caldaia_Condensazione
                                        WTDAH += risultatiSelezionati.DurataH(i_)
                                    Case clSostenibilita_Generatore.E_Tipo.PDC_Aria, clSostenibilita_Generatore.E_Tipo.PDC_Geotermia, clSostenibilita_Generatore.E_Tipo.PDC_Idrotermico
                                        WTDAH += risultatiSelezionati.DurataH(i_)
                                    Case clSostenibilita_Generatore.E_Tipo.PDC_Acqua
                                        ' PDC_Acqua and instant boilers keep the heating share
                                        ' that matches the capacity they added to PotenzaH.
                                    Case clSostenibilita_Generatore.E_Tipo.Caldaia_Istantanea
                                End Select
                            End If

                            If (.ACS) Then
                                ' Hot water is shared the same way over PotenzaW, and PwMedia is
                                ' divided by the month's DurataW.
                                .Qwnd(i_) = (risultatiSelezionati.Qwnd(i_) - risultatiSelezionati.QwndTh(i_)) / PotenzaW
                                If .Qwnd(i_) < 0 Then .Qwnd(i_) = 0

                                If .pdc Then
                                    QwndGen = .Qwnd(i_) * .Potenza
                                    PwMedia = QwndGen / risultatiSelezionati.DurataW(i_)
                                    .Qwnd(i_) = QwndGen
                                    If QwndGen > 0 Then
                                        .QwndDisAvanzo(i_) = 0
                                        .PwDisAvanzo(i_) = PwMedia - .Potenza
                                        If .PwDisAvanzo(i_) < 0 Then .PwDisAvanzo(i_) = 0
                                    End If
                                Else
                                    .Qwnd(i_) *= (.Potenza * .RendimentoCaldaia)
                                End If

                                Select Case .Tipo
                                    Case clSostenibilita_Generatore.E_Tipo.Caldaia_Tradievlarix, clSostenibilita_Generatore.E_Tipo.Caldaia_Tradievlarix_ConPilotino, clSostenibilita_Generatore.E_Tipo.Caldaia_Condensazione

                                    Case clSostenibilita_Generatore.E_Tipo.PDC_Aria, clSostenibilita_Generatore.E_Tipo.PDC_Geotermia, clSostenibilita_Generatore.E_Tipo.PDC_Idrotermico, clSostenibilita_Generatore.E_Tipo.PDC_Acqua

                                    Case clSostenibilita_Generatore.E_Tipo.Caldaia_Istantanea
                                End Select

                                ' Every hot-water generator adds DurataW hours, whatever its type.
                                WTDAQ += risultatiSelezionati.DurataW(i_)
                            End If

                            If (.Raffresca) Then
                                ' Cooling is shared over PotenzaC and scaled by this generator's
                                ' PotenzaFreddo, with no efficiency weighting.
                                .QCnd(i_) = risultatiSelezionati.Qcnd(i_) / PotenzaC
                                If .QCnd(i_) < 0 Then .QCnd(i_) = 0

                                .QCnd(i_) *= .PotenzaFreddo

                                Select Case .Tipo
                                    Case clSostenibilita_Generatore.E_Tipo.PDC_Aria, clSostenibilita_Generatore.E_Tipo.PDC_Geotermia, clSostenibilita_Generatore.E_Tipo.PDC_Idrotermico, clSostenibilita_Generatore.E_Tipo.PDC_Acqua

                                End Select

                                WTDAC += risultatiSelezionati.DurataC(i_)
                            End If

                        Next i_

                        ' Choose picks by 1-based index: Terminali 0 gives 0.9408, 1 gives 0.9118,
                        ' 2 gives 0.9409 and 3 gives 0.9118. Any other value makes Choose return
                        ' Nothing, which becomes 0 in the Single.
                        .RendimentoTerminali = Choose(.Terminali + 1, 0.9408, 0.9118, 0.9409, 0.9118)

                        .RendimentoDistribuzione = 0.9

                        Select Case .Tipo

                            Case clSostenibilita_Generatore.E_Tipo.Caldaia_Tradievlarix, clSostenibilita_Generatore.E_Tipo.Caldaia_Tradievlarix_ConPilotino, clSostenibilita_Generatore.E_Tipo.Caldaia_Condensazione

                                .RendimentoGenerazione = .RendimentoCaldaia

                                ' Boiler pump and auxiliary power grow with Potenza. Potenza 24000
                                ' gives Wpompe 100+14.4 = 114.4 and Waux 45*24^0.48 ≈ 207; with
                                ' Condensazione only 30% of the capacity counts, giving
                                ' 45*7.2^0.48 ≈ 116.
                                .Wpompe = 100 + 2 * .Potenza * 0.3 / 1000
                                .Waux = 45.0 * ((.Potenza * IIf(.Condensazione, 0.3, 1.0)) / 1000) ^ 0.48

                            Case clSostenibilita_Generatore.E_Tipo.PDC_Aria, clSostenibilita_Generatore.E_Tipo.PDC_Geotermia, clSostenibilita_Generatore.E_Tipo.PDC_Idrotermico, clSostenibilita_Generatore.E_Tipo.PDC_Acqua

                                ' Heat pumps take COP and EER as generation efficiency and have no
                                ' pump or auxiliary load.
                                .RendimentoGenerazione = .COP
                                .RendimentoGenerazioneFreddo = .EER
                                .Wpompe = 0
                                .Waux = 0

                            Case clSostenibilita_Generatore.E_Tipo.Caldaia_Istantanea

                                .RendimentoGenerazione = .RendimentoCaldaia
                                .Wpompe = 0
                                .Waux = 0

                        End Select

                        ' Product of the three efficiencies: 0.9408*0.9*0.9 ≈ 0.76 for a boiler,
                        ' or 0.9408*0.9*3.5 ≈ 2.96 for a heat pump with COP 3.5.
                        .RendimentoComplessivo = .RendimentoTerminali * .RendimentoDistribuzione * .RendimentoGenerazione

                        ' The fuel name is matched case-insensitively. An unlisted name leaves PCI
                        ' and the CO2 factor as they were, and only electricity sets ImpPDC.
                        Select Case .Combustibile.ToLower()
                            Case "metano"
                                .PCI = 9.45
                                .fattoreco2Combustibile = 0.1969

                            Case "gpl"
                                .PCI = 24.44
                                .fattoreco2Combustibile = 0.2284

                            Case "gasolio"
                                .PCI = 11.86
                                .fattoreco2Combustibile = 0.2642

                            Case "biomassa"
                                .PCI = 11.86
                                .fattoreco2Combustibile = 0.0412

                            Case "energia elettrica"
                                .PCI = 1
                                .fattoreco2Combustibile = 0.4332

                                ImpPDC = True
                        End Select


                        ' pdc generators divide each month's delivered energy by the COP at that
                        ' month's outdoor temperature instead of the fixed COP: 500 with COP 3 and
                        ' PCI 1 gives 500/(0.9408*0.9*3) ≈ 197.
                        If .pdc Then
                            For i_ As Integer = 0 To 11
                                If (.Riscalda) Then
                                    .Consumo += .Qhnd(i_) / (.RendimentoTerminali * .RendimentoDistribuzione * .CalcolaCOP(risultatiSelezionati.TComune(i_)) * .PCI)

                                End If
                                If (.ACS) Then
                                    .Consumo += .Qwnd(i_) / (.RendimentoTerminali * .RendimentoDistribuzione * .CalcolaCOP(risultatiSelezionati.TComune(i_)) * .PCI)
                                End If
                            Next

                        Else

                            ' Other generators divide their yearly QhndT and QwndT by the overall
                            ' efficiency and PCI.
                            If (.Riscalda) Then
                                .Consumo = .QhndT / (.RendimentoComplessivo * .PCI)
                            End If
                            If (.ACS) Then
                                .Consumo += .QwndT / (.RendimentoComplessivo * .PCI)
                            End If
                        End If


                        ' Cooling consumption divides by terminal and distribution efficiency, EER
                        ' and PCI.
                        If (.Raffresca) Then
                            .Consumo += .QcndT / (.RendimentoTerminali * .RendimentoDistribuzione * .RendimentoGenerazioneFreddo * .PCI)
                        End If


                        ' CO2 is consumption times factor times PCI: 100 of methane gives
                        ' 100*0.1969*9.45 ≈ 186.
                        .CO2Combustibile = .Consumo * .fattoreco2Combustibile * .PCI

                        ' WTDAH, WTDAQ and WTDAC are reset for each generator, so they hold only
                        ' this generator's hours.
                        If (.ACS) Then
                            ' Auxiliary electricity is hours times pump plus auxiliary power over
                            ' 1000. Hot-water generators count only their hot-water hours, while
                            ' the others add heating and cooling hours, e.g. 2000 heating hours at
                            ' 321 give about 642.
                            .EnergiaElettricaAux = (WTDAQ * (.Wpompe + .Waux)) / 1000
                        Else
                            If (.Riscalda) Then
                                .EnergiaElettricaAux = (WTDAH * (.Wpompe + .Waux)) / 1000
                            End If
                            If (.Raffresca) Then
                                .EnergiaElettricaAux += (WTDAC * (.Wpompe + .Waux)) / 1000
                            End If
                        End If

                        .fattoreco2EnergiaElettrica = 0.4332
                        .Co2EnergiaElettricaAux = .EnergiaElettricaAux * .fattoreco2EnergiaElettrica
                        ' Albero 0 to 4 selects the divisor; any other value falls back to 20, the
                        ' same as 0.
                        Select Case frmMAIN.ilProgetto.Albero
                            Case 0
                                DivisoreAlberi = 20
                            Case 1
                                DivisoreAlberi = 85
                            Case 2
                                DivisoreAlberi = 140
                            Case 3
                                DivisoreAlberi = 155
                            Case 4
                                DivisoreAlberi = 190
                            Case Else
                                DivisoreAlberi = 20
                        End Select
                        ' Example: 186 of fuel CO2 plus 14 of auxiliary CO2 with Albero 1 give
                        ' 200/85 ≈ 2.35.
                        .Alberi = (.CO2Combustibile + .Co2EnergiaElettricaAux) / DivisoreAlberi

                        ' The set's totals are only added to here, so they collect every generator
                        ' of the set.
                        risultatiSelezionati.Consumo_Alberi += .Alberi
                        risultatiSelezionati.Consumo_Co2Comb += .CO2Combustibile

                        Select Case .Combustibile.ToLower()
                            Case "metano"
                                risultatiSelezionati.Consumo_Co2Comb_gas += .CO2Combustibile
                            Case "gpl"
                                risultatiSelezionati.Consumo_Co2Comb_gpl += .CO2Combustibile
                            Case "gasolio"
                                risultatiSelezionati.Consumo_Co2Comb_gasoli += .CO2Combustibile
                            Case "biomassa"
                                risultatiSelezionati.Consumo_Co2Comb_bio += .CO2Combustibile
                            ' Electricity used as fuel is booked under the electric CO2 and energy
                            ' totals, alongside every generator's auxiliary figures.
                            Case "energia elettrica"
                                risultatiSelezionati.Consumo_Co2Enel += .CO2Combustibile
                        End Select
                        risultatiSelezionati.Consumo_Co2Enel += .Co2EnergiaElettricaAux
                        risultatiSelezionati.Consumo_EnEl += .EnergiaElettricaAux

                        Select Case .Combustibile.ToLower()
                            Case "metano"
                                risultatiSelezionati.Consumo_Metano += .Consumo
                            Case "gpl"
                                risultatiSelezionati.Consumo_GPL += .Consumo
                            Case "gasolio"
                                risultatiSelezionati.Consumo_Gasolio += .Consumo
                            Case "biomassa"
                                risultatiSelezionati.Consumo_Biomassa += .Consumo
                            Case "energia elettrica"
                                risultatiSelezionati.Consumo_EnEl += .Consumo
                        End Select

                        ' Monthly electricity split. rndgreater is the generator's total served
                        ' need for the month, and each service gets its fraction of the auxiliary
                        ' energy. Hot-water generators use DurataW hours even for their heating
                        ' part: Qhnd 300 and Qwnd 100 give rndgreater 400, so heating takes 0.75
                        ' of DurataW*(Wpompe+Waux)/1000.
                        For i_ As Integer = 0 To 11
                            Dim rndgreater As Single = 0

                            If (.Riscalda) Then
                                rndgreater = .Qhnd(i_)
                            End If

                            If (.ACS) Then
                                rndgreater += .Qwnd(i_)
                            End If

                            If (.Raffresca) Then
                                rndgreater += .QCnd(i_)
                            End If

                            If (.Qhnd(i_) > 0) Then
                                If (.ACS) Then

                                    If (.Riscalda) Then
                                        .EnEl_H(i_) = .Qhnd(i_) / rndgreater * risultatiSelezionati.DurataW(i_) * (.Wpompe + .Waux) / 1000
                                    End If
                                Else
                                    If (.Riscalda) Then
                                        .EnEl_H(i_) = .Qhnd(i_) / rndgreater * risultatiSelezionati.DurataH(i_) * (.Wpompe + .Waux) / 1000
                                    End If
                                End If
                                ' For electric generators, the delivered energy over the overall
                                ' efficiency is added as direct electricity.
                                If (ImpPDC) Then
                                    .EnEl_H(i_) += .Qhnd(i_) / .RendimentoComplessivo
                                End If
                            End If

                            If (.Qwnd(i_) > 0) Then
                                If (.ACS) Then
                                    .EnEl_W(i_) = .Qwnd(i_) / rndgreater * risultatiSelezionati.DurataW(i_) * (.Wpompe + .Waux) / 1000
                                End If
                                If (ImpPDC) Then
                                    .EnEl_W(i_) += .Qwnd(i_) / .RendimentoComplessivo
                                End If
                            End If

                            If (.QCnd(i_) > 0) Then
                                If (.Raffresca) Then
                                    .EnEl_C(i_) = .QCnd(i_) / rndgreater * risultatiSelezionati.DurataC(i_) * (.Wpompe + .Waux) / 1000
                                End If


                                If (ImpPDC) Then
                                    .EnEl_C(i_) += .QCnd(i_) / .RendimentoComplessivo
                                End If
                            End If
                        Next i_


                        ' Water-source heat pumps: the exchange surface is sized from the month
                        ' with the highest average power.
                        If (.Tipo = clSostenibilita_Generatore.E_Tipo.PDC_Idrotermico) Then
                            .qpdc = 0

                            Dim COPMaggiore As Single = .COP

                            For i_ As Integer = 0 To 11
                                Dim rndgreater As Single = 0

                                If (.Riscalda) Then
                                    rndgreater = .Qhnd(i_)
                                End If

                                If (.ACS) Then
                                    rndgreater += .Qwnd(i_)
                                End If

                                If (.Raffresca) Then
                                    rndgreater += .QCnd(i_)
                                End If

                                Dim qpdcost As Single

                                ' Average power is the month's need over its hours. 2010 is not a
                                ' leap year, so February has 28 days; 2232 in January gives
                                ' 2232/744 = 3.0.
                                qpdcost = rndgreater / (24 * DateTime.DaysInMonth(2010, i_ + 1))

                                ' Only a strictly higher value replaces qpdc, and COPMaggiore then
                                ' takes CalcolaCOP at that month's temperature; if no month is
                                ' above zero, the nominal COP stays.
                                If (.qpdc < qpdcost) Then
                                    COPMaggiore = .CalcolaCOP(risultatiSelezionati.TComune(i_))
                                    .qpdc = qpdcost
                                End If
                            Next i_


                            ' Electrical input at the peak is qpdc over that COP, and qTerm is the
                            ' rest of qpdc: 3.0 with COP 4 gives wel 0.75 and qTerm 2.25. With a
                            ' zero COP, wel keeps its previous value.
                            If (COPMaggiore <> 0) Then
                                .wel = .qpdc / COPMaggiore
                            End If

                            .qTerm = .qpdc - .wel

                            ' Required surface is qTerm over Qter/1000. With qTerm 3 and Qter 50,
                            ' that is 3 / 0.05 = 60. The set's Snecessaria and Sdisponibile are
                            ' both summed over the water-source generators.
                            .Snecessaria = .qTerm / (.Qter / 1000)

                            risultatiSelezionati.Snecessaria += .Snecessaria

                            risultatiSelezionati.Sdisponibile += .Sdisponibile
                        End If

                    End With

                Next Numero_generatore

            End With
        Next


        Dim Ajp(11), Ajr(11), Ias(11), Ipo(11) As Single

        ' DoEvents lets the Windows Forms message loop handle pending events before the flag is
        ' set.
        System.Windows.Forms.Application.DoEvents()

        ' Reached after every step, including any steps whose errors Resume Next skipped.
        frmMAIN.ilProgetto.Calcolato = True

    End Sub

End Class
