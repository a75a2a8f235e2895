' Fills one certificate energy-source record (fonte) for a generator of a thermal plant and
' computes the seasonal quantities that feed it. VettoreEnergetico picks the source-type ID from
' the service and from whether the generator is electric. It then sets the primary-energy, carrier
' and CO2 factors and derives EnergiaTermicaUtile from per-service totals. The non-electric branch
' stores the ratio qgnout/qfuelout in the ByRef moltiplicatore, and the electric branch multiplies
' by whatever value moltiplicatore holds when it is called. The CalcolaQgn* functions find the
' result plant that matches cen, load its generator inputs and sum one seasonal quantity of
' generator ngen, weighted or not. Each result is then divided by 3.6 and scaled by
' FattoriRiproporzionamento(cen.GUID).
Imports Termolog.SACE2016
Imports TERMOLOG.Archivi.clGeneratore_DB
Imports TERMOLOG.Archivi.clGeneratoreBase_XML
Imports System.Collections.Generic
Imports System.DirectoryServices.ActiveDirectory
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Partial Public Class SACECertificato2016

    ''' <summary>
    ''' Writes into fonte the IDs, conversion factors and EnergiaTermicaUtile for the generator
    ''' genxml of plant cen. With elettrico False, EnergiaTermicaUtile is qfuelin·qgnout/qfuelout
    ''' and moltiplicatore becomes qgnout/qfuelout. With elettrico True, it is the auxiliary energy
    ''' minus phve, clamped at zero, times the incoming moltiplicatore. forzaHW reports the
    ''' generator under the HW service whatever cen.Servizio says.
    ''' </summary>
    Private Sub VettoreEnergetico(qgnout As Double, ByRef moltiplicatore As Double, genxml As TERMOLOG.Archivi.clGeneratoreBase_XML, ByRef fonte As Termolog.SACE2016.Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate, ByRef IDsistimp As Integer, IDfonti As Integer, elettrico As Boolean, cen as TERMOLOG.Archivi.cl_CentraleTermica, phve as Double, Optional forzaHW as Boolean = false)
        ' A failing statement is skipped and execution continues with the next one, so a field
        ' whose assignment fails keeps whatever value fonte already had.
        On Error Resume Next
        Dim combustibile As New TERMOLOG.Archivi.clCombustibile
        Dim fe As Double
        ' The fuel record is loaded from the generator's Combustibile key; its Categoria selects
        ' the primary-energy factors and the CO2/carrier factors below.
        combustibile.readFromDB(genxml.Combustibile, Nothing)

        ' scen drives both the source-type ID and the service passed to the per-service energy
        ' totals, so forcing HW changes both together.
        Dim scen as TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = cen.Servizio
        If forzaHW Then scen = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW

        If elettrico = False Then
            With fonte
                .IDFontiEnergeticheUtilizzate = IDfonti
                .IDSistemaEdificioImpianto = IDsistimp

                ' Generators flagged as electric or heat pump get the same fixed IDs per service
                ' as the elettrico branch; the others get their ID from the fuel key through a
                ' per-service mapping function. A service outside the four cases leaves
                ' IDTipoFonteEnergetica unchanged.
                If genxml.GeneratoreElettrico_o_PompaElettrica Then
                    Select Case scen
                        Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                            .IDTipoFonteEnergetica = 2
                        Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                            .IDTipoFonteEnergetica = 23
                        Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                            .IDTipoFonteEnergetica = 36
                        Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                            .IDTipoFonteEnergetica = 15
                    End Select
                Else
                    Select Case scen
                        Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                            .IDTipoFonteEnergetica = function_TipoCombustibile_H(genxml.Combustibile)
                        Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                            .IDTipoFonteEnergetica = function_Combustibile(genxml.Combustibile)
                        Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                            .IDTipoFonteEnergetica = function_TipoCombustibile_HW(genxml.Combustibile)
                        Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                            .IDTipoFonteEnergetica = function_TipoCombustibile_C(genxml.Combustibile)
                    End Select
                End If

                .EnergiaTermicaUtileSpecified = True
                ' The renewable (True) and non-renewable (False) factors come from the fuel
                ' category and are each rounded to three decimals. Math.Round uses banker's
                ' rounding by default, so 0.0125 becomes 0.012.
                fe = TERMOLOG.Archivi.clCombustibile.FattoreConversione_per_Categoria(prg, combustibile.Categoria, True)
                .FattoreConversioneEnergiaPrimariaRen = Math.Round(fe, 3)
                .FattoreConversioneEnergiaPrimariaRenSpecified = True
                fe = TERMOLOG.Archivi.clCombustibile.FattoreConversione_per_Categoria(prg, combustibile.Categoria, False)
                .FattoreConversioneEnergiaPrimariaRnen = Math.Round(fe, 3)
                .FattoreConversioneEnergiaPrimariaRnenSpecified = True
                ' The total is the sum of the already-rounded parts. For example, raw values
                ' 0.0004 and 1.0504 round to 0 and 1.05, giving 1.05.
                .FattoreConversioneEnergiaPrimariaTotale = .FattoreConversioneEnergiaPrimariaRnen + .FattoreConversioneEnergiaPrimariaRen
                .FattoreConversioneEnergiaPrimariaTotaleSpecified = True

                If combustibile.PotereCalorificoInf = 0 Then combustibile.PotereCalorificoInf = 1
                ' Electric generators get the same carrier factor 1 and CO2 factor 0.4332 as the
                ' elettrico branch. For fuels, the category picks the pair. Biomassa_solida sets
                ' only the CO2 factor, leaving FattoreConversioneVettore as it was on fonte. A
                ' category with no case leaves both fields as they were.
                If genxml.GeneratoreElettrico_o_PompaElettrica Then
                    .FattoreConversioneVettore = 1
                    .FattoreConversioneCO2 = 0.4332
                Else
                    Select Case combustibile.Categoria
                        Case clCombustibile.E_CATEGORIA.GAS_NATURALE
                            .FattoreConversioneCO2 = 0.2254
                            .FattoreConversioneVettore = 0.078
                        Case clCombustibile.E_CATEGORIA.Olio_combustibile
                            .FattoreConversioneCO2 = 0.3402
                            .FattoreConversioneVettore = 0.126
                        Case clCombustibile.E_CATEGORIA.GASOLIO, clCombustibile.E_CATEGORIA.GPL
                            .FattoreConversioneCO2 = 0.2642
                            .FattoreConversioneVettore = 0.085
                        Case clCombustibile.E_CATEGORIA.Biomassa_solida, clCombustibile.E_CATEGORIA.Altro
                            .FattoreConversioneCO2 = 0
                        Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                            .FattoreConversioneCO2 = 0.36
                            .FattoreConversioneVettore = 1
                        Case clCombustibile.E_CATEGORIA.Altro
                            .FattoreConversioneCO2 = 0.1998
                            .FattoreConversioneVettore = 0.106
                    End Select
                End If
                ' Both flags are set even when no category case matched.
                .FattoreConversioneVettoreSpecified = True
                .FattoreConversioneCO2Specified = True

                ' Both totals cover this fuel and service across the plant. The generator's
                ' position in cen.generatori_XML tells the helpers which generator is being
                ' reported.
                Dim qfuelout As Double = getQgnOUTTotPerVettoreServizio(genxml.Combustibile, scen, cen, cen.generatori_XML.IndexOf(genxml), genxml.GeneratoreElettrico_o_PompaElettrica, False)
                Dim qfuelin As Double = getQgnINTotPerVettoreServizio(genxml.Combustibile, scen, cen, cen.generatori_XML.IndexOf(genxml), genxml.GeneratoreElettrico_o_PompaElettrica)
                ' Only electric generators have phve removed from their input, clamped at zero.
                ' For example, 1200 − 200 = 1000, while 1200 − 1500 gives 0.
                If genxml.GeneratoreElettrico_o_PompaElettrica Then
                    qfuelin -= phve
                    If qfuelin < 0 Then qfuelin = 0
                End If
                ' The input is apportioned by the ratio of qgnout to the total output. For
                ' example, qgnout 300, qfuelout 1200 and qfuelin 1600 give 1600·0.25 = 400. When
                ' qfuelout is 0, EnergiaTermicaUtile keeps its previous value.
                If qfuelout <> 0 Then .EnergiaTermicaUtile = qfuelin * (qgnout / qfuelout)
                ' This division is unguarded. Double division by zero yields Infinity, or NaN for
                ' 0/0, and the check at the end of the method turns either into 1. With 300/1200
                ' the caller gets 0.25 back.
                moltiplicatore = qgnout / qfuelout

            End With
        Else
            ' Electric use of the generator: the IDs depend only on the service, and the
            ' primary-energy factors are taken from the Energia_elettrica category instead of the
            ' fuel.
            With fonte
                .IDFontiEnergeticheUtilizzate = IDfonti
                .IDSistemaEdificioImpianto = IDsistimp

                Select Case scen
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        .IDTipoFonteEnergetica = 2
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        .IDTipoFonteEnergetica = 23
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                        .IDTipoFonteEnergetica = 36
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        .IDTipoFonteEnergetica = 15
                End Select

                .EnergiaTermicaUtileSpecified = True
                fe = TERMOLOG.Archivi.clCombustibile.FattoreConversione_per_Categoria(prg, clCombustibile.E_CATEGORIA.Energia_elettrica, True)
                .FattoreConversioneEnergiaPrimariaRen = Math.Round(fe, 3)
                .FattoreConversioneEnergiaPrimariaRenSpecified = True
                fe = TERMOLOG.Archivi.clCombustibile.FattoreConversione_per_Categoria(prg, clCombustibile.E_CATEGORIA.Energia_elettrica, False)
                .FattoreConversioneEnergiaPrimariaRnen = Math.Round(fe, 3)
                .FattoreConversioneEnergiaPrimariaRnenSpecified = True
                .FattoreConversioneEnergiaPrimariaTotale = .FattoreConversioneEnergiaPrimariaRnen + .FattoreConversioneEnergiaPrimariaRen
                .FattoreConversioneEnergiaPrimariaTotaleSpecified = True

                .FattoreConversioneVettore = 1
                .FattoreConversioneVettoreSpecified = True
                .FattoreConversioneCO2 = 0.4332
                .FattoreConversioneCO2Specified = True
                Dim qeout As Double = getQgnOUTTotPerVettoreServizio(genxml.Combustibile, scen, cen, cen.generatori_XML.IndexOf(genxml), False, False)
                ' The auxiliary energy for this fuel, service and generator is reduced by phve. It
                ' is clamped to zero when negative or NaN, so a NaN from the helper does not reach
                ' the record.
                Dim qein As Double = getQauxTotPerVettoreServizio(genxml.Combustibile, scen, cen, cen.generatori_XML.IndexOf(genxml))
                qein -= phve
                If qein < 0 OrElse Double.IsNaN(qein) Then qein = 0
                ' The multiplier is the value held on entry, normally the ratio left by a
                ' non-electric call. For example, qein 500 with phve 100 gives 400, and with
                ' moltiplicatore 0.25 the result is 100.
                .EnergiaTermicaUtile = qein * moltiplicatore

            End With
        End If
        ' The reset reaches the caller through ByRef. In the elettrico branch it happens after
        ' moltiplicatore has already been used, so it only affects later calls.
        If Double.IsNaN(moltiplicatore) OrElse Double.IsInfinity(moltiplicatore) Then moltiplicatore = 1
    End Sub

    ''' <summary>
    ''' Returns, as Object because no return type is declared, the seasonal electric input
    ''' (elettrico True) or auxiliary energy (elettrico False) of generator ngen in the heating
    ''' result plant. When the input plant also serves W and neither first generator is in the
    ''' fossil-fuel category, the matching W quantity is added. With totale False and heating
    ''' centralized, each part is weighted by the non-zero fattoreH or fattoreW; otherwise it is
    ''' taken unweighted. No error handler is set here, so an exception propagates to the caller.
    ''' </summary>
    Private Function CalcolaQgnIn_EL_H(cen As TERMOLOG.Archivi.cl_CentraleTermica, ngen As Integer, totale As Boolean, elettrico As Boolean)
        Dim Risultato As Double = 0
        ' The active plants are fetched with the STATODIFATTO arguments. They are used only as
        ' cen_H_INPUT, for its Serve_W flag and generator categories.
        Dim CEN_Attive_Cert As cl_CollezioneCentraleTermica = ed.Get_CentraliTermiche_Attive(prg, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

        Dim cen_H As TERMOLOG.Archivi.cl_CentraleTermica, cen_H_INPUT As TERMOLOG.Archivi.cl_CentraleTermica
        ' When the project flag EdificioNonDotatoDiImpianto_RISC_2013 is set, the first result
        ' plant and the first active plant are used. Otherwise both are matched to cen by GUID.
        If prg.EdificioNonDotatoDiImpianto_RISC_2013 Then
            cen_H = CType(risultati.CentraliTermiche_H(0), TERMOLOG.Archivi.cl_CentraleTermica)
            cen_H_INPUT = CType(CEN_Attive_Cert(0), TERMOLOG.Archivi.cl_CentraleTermica)
        Else
            cen_H = CType(risultati.CentraliTermiche_H.Find(cen.GUID), TERMOLOG.Archivi.cl_CentraleTermica)
            cen_H_INPUT = CType(CEN_Attive_Cert.Find(cen.GUID), TERMOLOG.Archivi.cl_CentraleTermica)
        End If

        ' Without a matching result plant the function returns 0 before loading any generator
        ' input.
        If IsNothing(cen_H) Then Return 0
        ' Generator inputs are loaded onto cen_H before generatori_CALCOLO and generatori_DB are
        ' read below.
        cen_H.Carica_INPUT_Generatori(ed, prg, foldertemp)

        If ed.CENTRALIZZATO_Riscaldamento Then
            If risultati.fattoreH <> 0 Then
                If elettrico Then
                    ' IIf evaluates both alternatives and returns Object, so the product is
                    ' computed late-bound. For example, 1000 with fattoreH 0.6 adds 600 when
                    ' totale is False, and 1000 when it is True.
                    Risultato += cen_H.generatori_CALCOLO(ngen).outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale * IIf(totale = False, risultati.fattoreH, 1)
                Else
                    Risultato += cen_H.generatori_CALCOLO(ngen).outH.Qaux_Stagionale * IIf(totale = False, risultati.fattoreH, 1)
                End If
            Else
                If elettrico Then
                    Risultato += cen_H.generatori_CALCOLO(ngen).outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
                Else
                    Risultato += cen_H.generatori_CALCOLO(ngen).outH.Qaux_Stagionale
                End If
            End If
        Else
            If elettrico Then
                Risultato += cen_H.generatori_CALCOLO(ngen).outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
            Else
                Risultato += cen_H.generatori_CALCOLO(ngen).outH.Qaux_Stagionale
            End If
        End If
        If cen_H_INPUT.generatori_DB.Count > 0 Then
            ' The W share is read from the heating plant's own calculation (outW). That is why it
            ' is added only when the input plant reports Serve_W and the first generator of both
            ' plants is not fossil.
            If cen_H_INPUT.Serve_W And cen_H_INPUT.generatori_DB(0).Categoria <> E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE And cen_H.generatori_DB(0).Categoria <> E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
                If ed.CENTRALIZZATO_Riscaldamento Then
                    If risultati.fattoreW <> 0 Then
                        If elettrico Then
                            Risultato += cen_H.generatori_CALCOLO(ngen).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale * IIf(totale = False, risultati.fattoreW, 1)
                        Else
                            Risultato += cen_H.generatori_CALCOLO(ngen).outW.Qaux_Stagionale * IIf(totale = False, risultati.fattoreW, 1)
                        End If
                    Else
                        If elettrico Then
                            Risultato += cen_H.generatori_CALCOLO(ngen).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
                        Else
                            Risultato += cen_H.generatori_CALCOLO(ngen).outW.Qaux_Stagionale
                        End If
                    End If
                Else
                    If elettrico Then
                        Risultato += cen_H.generatori_CALCOLO(ngen).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
                    Else
                        Risultato += cen_H.generatori_CALCOLO(ngen).outW.Qaux_Stagionale
                    End If
                End If
            End If
        End If

        ' For example, a sum of 720 becomes 200 after dividing by 3.6, and 100 with a
        ' reproportioning factor of 0.5.
        Risultato = Risultato / 3.6 * FattoriRiproporzionamento(cen.GUID)


        Return Risultato
    End Function

    ''' <summary>
    ''' Same pattern as the heating version, restricted to the W service: it reads outW, weights by
    ''' fattoreW only when ACS is centralized, and applies the same 3.6 and
    ''' FattoriRiproporzionamento scaling. When HaACS is False, the first W result plant is used
    ''' instead of a GUID match.
    ''' </summary>
    Private Function CalcolaQgnIn_EL_W(cen As TERMOLOG.Archivi.cl_CentraleTermica, ngen As Integer, totale As Boolean, elettrico As Boolean)
        Dim Risultato As Double = 0
        Dim CEN_Attive_Cert As cl_CollezioneCentraleTermica = ed.Get_CentraliTermiche_Attive(prg, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

        Dim cen_W As TERMOLOG.Archivi.cl_CentraleTermica, cen_W_INPUT As TERMOLOG.Archivi.cl_CentraleTermica
        If HaACS = False Then
            cen_W = CType(risultati.CentraliTermiche_W(0), TERMOLOG.Archivi.cl_CentraleTermica)
            cen_W_INPUT = CType(CEN_Attive_Cert(0), TERMOLOG.Archivi.cl_CentraleTermica)
        Else
            cen_W = CType(risultati.CentraliTermiche_W.Find(cen.GUID), TERMOLOG.Archivi.cl_CentraleTermica)
            cen_W_INPUT = CType(CEN_Attive_Cert.Find(cen.GUID), TERMOLOG.Archivi.cl_CentraleTermica)
        End If

        If IsNothing(cen_W) Then Return 0
        cen_W.Carica_INPUT_Generatori(ed, prg, foldertemp)

        If ed.CENTRALIZZATO_ACS Then
            If risultati.fattoreW <> 0 Then
                If elettrico Then
                    Risultato += cen_W.generatori_CALCOLO(ngen).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale * IIf(totale = False, risultati.fattoreW, 1)
                Else
                    Risultato += cen_W.generatori_CALCOLO(ngen).outW.Qaux_Stagionale * IIf(totale = False, risultati.fattoreW, 1)
                End If
            Else
                If elettrico Then
                    Risultato += cen_W.generatori_CALCOLO(ngen).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
                Else
                    Risultato += cen_W.generatori_CALCOLO(ngen).outW.Qaux_Stagionale
                End If
            End If
        Else
            If elettrico Then
                Risultato += cen_W.generatori_CALCOLO(ngen).outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
            Else
                Risultato += cen_W.generatori_CALCOLO(ngen).outW.Qaux_Stagionale
            End If
        End If
        Risultato = Risultato / 3.6 * FattoriRiproporzionamento(cen.GUID)

        Return Risultato
    End Function

    ''' <summary>
    ''' Same pattern for cooling: it reads outC, weights by fattoreC when cooling is centralized and
    ''' fattoreC is non-zero, and falls back to the first C result plant when HaRAFF is False.
    ''' </summary>
    Private Function CalcolaQgnIn_EL_C(cen As TERMOLOG.Archivi.cl_CentraleTermica, ngen As Integer, totale As Boolean, elettrico As Boolean)
        Dim Risultato As Double = 0
        Dim CEN_Attive_Cert As cl_CollezioneCentraleTermica = ed.Get_CentraliTermiche_Attive(prg, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

        Dim cen_C As TERMOLOG.Archivi.cl_CentraleTermica, cen_C_INPUT As TERMOLOG.Archivi.cl_CentraleTermica
        If HaRAFF = False Then
            cen_C = CType(risultati.CentraliTermiche_C(0), TERMOLOG.Archivi.cl_CentraleTermica)
            cen_C_INPUT = CType(CEN_Attive_Cert(0), TERMOLOG.Archivi.cl_CentraleTermica)
        Else
            cen_C = CType(risultati.CentraliTermiche_C.Find(cen.GUID), TERMOLOG.Archivi.cl_CentraleTermica)
            cen_C_INPUT = CType(CEN_Attive_Cert.Find(cen.GUID), TERMOLOG.Archivi.cl_CentraleTermica)
        End If

        If IsNothing(cen_C) Then Return 0
        cen_C.Carica_INPUT_Generatori(ed, prg, foldertemp)

        If ed.CENTRALIZZATO_Raffrescamento Then
            If risultati.fattoreC <> 0 Then
                If elettrico Then
                    Risultato += cen_C.generatori_CALCOLO(ngen).outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale * IIf(totale = False, risultati.fattoreC, 1)
                Else
                    Risultato += cen_C.generatori_CALCOLO(ngen).outC.Qaux_Stagionale * IIf(totale = False, risultati.fattoreC, 1)
                End If
            Else
                If elettrico Then
                    Risultato += cen_C.generatori_CALCOLO(ngen).outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
                Else
                    Risultato += cen_C.generatori_CALCOLO(ngen).outC.Qaux_Stagionale
                End If
            End If
        Else
            If elettrico Then
                Risultato += cen_C.generatori_CALCOLO(ngen).outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
            Else
                Risultato += cen_C.generatori_CALCOLO(ngen).outC.Qaux_Stagionale
            End If
        End If

        Risultato = Risultato / 3.6 * FattoriRiproporzionamento(cen.GUID)

        Return Risultato
    End Function

    ''' <summary>
    ''' Sums the seasonal output Qgn_out_Stagionale of generator ngen in the heating result plant.
    ''' The W output is added under the same Serve_W and non-fossil condition as in
    ''' CalcolaQgnIn_EL_H, and the weighting and final scaling follow the same rules. Under On Error
    ''' Resume Next a failing lookup leaves cen_H as Nothing, so the function returns 0, and a
    ''' failing read simply adds nothing.
    ''' </summary>
    Private Function CalcolaQgnoutH(cen As TERMOLOG.Archivi.cl_CentraleTermica, ngen As Integer, totale As Boolean)
        On Error Resume Next
        Dim Risultato As Double = 0

        Dim CEN_Attive_Cert As cl_CollezioneCentraleTermica = ed.Get_CentraliTermiche_Attive(prg, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

        Dim cen_H As TERMOLOG.Archivi.cl_CentraleTermica, cen_H_INPUT As TERMOLOG.Archivi.cl_CentraleTermica
        If prg.EdificioNonDotatoDiImpianto_RISC_2013 Then
            cen_H = CType(risultati.CentraliTermiche_H(0), TERMOLOG.Archivi.cl_CentraleTermica)
            cen_H_INPUT = CType(CEN_Attive_Cert(0), TERMOLOG.Archivi.cl_CentraleTermica)
        Else
            cen_H = CType(risultati.CentraliTermiche_H.Find(cen.GUID), TERMOLOG.Archivi.cl_CentraleTermica)
            cen_H_INPUT = CType(CEN_Attive_Cert.Find(cen.GUID), TERMOLOG.Archivi.cl_CentraleTermica)
        End If

        ' This check runs before Carica_INPUT_Generatori, so a missing plant never triggers a
        ' load.
        If IsNothing(cen_H) Then
            Return 0
        End If

        cen_H.Carica_INPUT_Generatori(ed, prg, foldertemp)

        Risultato = 0

        If ed.CENTRALIZZATO_Riscaldamento Then
            If risultati.fattoreH <> 0 Then
                ' For example, an output of 500 with fattoreH 0.4 and totale False adds 200; with
                ' totale True it adds the full 500.
                Risultato += cen_H.generatori_CALCOLO(ngen).outH.Qgn_out_Stagionale * IIf(totale = False, risultati.fattoreH, 1)
            Else
                Risultato += cen_H.generatori_CALCOLO(ngen).outH.Qgn_out_Stagionale
            End If
        Else
            Risultato += cen_H.generatori_CALCOLO(ngen).outH.Qgn_out_Stagionale
        End If

        If cen_H_INPUT.generatori_DB.Count > 0 Then
            If cen_H_INPUT.Serve_W And cen_H_INPUT.generatori_DB(0).Categoria <> E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE And cen_H.generatori_DB(0).Categoria <> E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
                If ed.CENTRALIZZATO_Riscaldamento Then
                    If risultati.fattoreW <> 0 Then
                        Risultato += cen_H.generatori_CALCOLO(ngen).outW.Qgn_out_Stagionale * IIf(totale = False, risultati.fattoreW, 1)
                    Else
                        Risultato += cen_H.generatori_CALCOLO(ngen).outW.Qgn_out_Stagionale
                    End If
                Else
                    Risultato += cen_H.generatori_CALCOLO(ngen).outW.Qgn_out_Stagionale
                End If
            End If
        End If

        ' This uses the same conversion as the input functions, so output and input values from
        ' this file share one scale and can be divided into each other.
        Risultato = Risultato / 3.6 * FattoriRiproporzionamento(cen.GUID)

        Return Risultato
    End Function

    ''' <summary>
    ''' Seasonal W output of generator ngen, weighted by fattoreW only when ACS is centralized and
    ''' fattoreW is non-zero, then scaled like the other functions. When HaACS is False, the first W
    ''' result plant is used, and the input plant is the first active one with Serve_W.
    ''' </summary>
    Private Function CalcolaQgnoutW(cen As TERMOLOG.Archivi.cl_CentraleTermica, ngen As Integer, totale As Boolean)
        On Error Resume Next
        Dim Risultato As Double = 0

        Dim CEN_Attive_Cert As cl_CollezioneCentraleTermica = ed.Get_CentraliTermiche_Attive(prg, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

        Dim cen_W As TERMOLOG.Archivi.cl_CentraleTermica, cen_W_INPUT As TERMOLOG.Archivi.cl_CentraleTermica
        ' Both variables start as new empty plants. If no active plant serves W, cen_W_INPUT stays
        ' that empty instance. Under On Error Resume Next a failed assignment also leaves the new
        ' instance in place, and then the Nothing check does not return early.
        cen_W = New TERMOLOG.Archivi.cl_CentraleTermica
        cen_W_INPUT = New TERMOLOG.Archivi.cl_CentraleTermica

        If HaACS = False Then
            cen_W = CType(risultati.CentraliTermiche_W(0), TERMOLOG.Archivi.cl_CentraleTermica)
            For i_cen_in As Integer = 0 To CEN_Attive_Cert.Count - 1
                If CEN_Attive_Cert(i_cen_in).Serve_W Then
                    cen_W_INPUT = CType(CEN_Attive_Cert(i_cen_in), TERMOLOG.Archivi.cl_CentraleTermica)
                    Exit For
                End If
            Next
        Else
            cen_W = CType(risultati.CentraliTermiche_W.Find(cen.GUID), TERMOLOG.Archivi.cl_CentraleTermica)
            cen_W_INPUT = CType(CEN_Attive_Cert.Find(cen.GUID), TERMOLOG.Archivi.cl_CentraleTermica)
        End If

        If IsNothing(cen_W) Then
            Return 0
        End If

        ' The load happens only after a result plant was found, and before generatori_CALCOLO is
        ' read.
        cen_W.Carica_INPUT_Generatori(ed, prg, foldertemp)

        Risultato = 0

        If ed.CENTRALIZZATO_ACS Then
            If risultati.fattoreW <> 0 Then
                Risultato += cen_W.generatori_CALCOLO(ngen).outW.Qgn_out_Stagionale * IIf(totale = False, risultati.fattoreW, 1)
            Else
                Risultato += cen_W.generatori_CALCOLO(ngen).outW.Qgn_out_Stagionale
            End If
        Else
            Risultato += cen_W.generatori_CALCOLO(ngen).outW.Qgn_out_Stagionale
        End If

        ' For example, 360 becomes 100 after dividing by 3.6, and 80 with a reproportioning factor
        ' of 0.8.
        Risultato = Risultato / 3.6 * FattoriRiproporzionamento(cen.GUID)

        Return Risultato
    End Function

End Class
