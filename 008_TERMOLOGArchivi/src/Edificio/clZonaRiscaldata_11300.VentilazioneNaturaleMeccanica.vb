' Computes the ventilation flow terms of a heated zone for a given locale and one ventilation
' service, and builds a text report of each step. The natural and mechanical entry routines walk
' the service's direct flow and then its indirect flows. They call per-flow routines that write
' results into the outVENT objects of the service and its flows and return report text that the
' caller appends. The direct-flow step splits the locale's window area A_Finestre between the
' direct flow and the ZNR_SERRA indirect flows to get the Cind factor that scales the reference
' flow. The other functions return coefficients: a monthly temperature ratio, the effective
' mechanical flow, and lookup values chosen by classification, locale type, sensor, diffuser and
' the zone's combo indexes. Every routine runs under On Error Resume Next, so a failing statement
' is skipped and the routine carries on with whatever values are already set.
Imports TERMOLOG.Archivi.Edificio
Imports System.Text
Imports System.Xml.Serialization
Imports TERMOLOG.Computi
Imports LOGICAL.Archivio
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.Produttore
Imports LOGICAL.ControlliBase


Namespace Edificio

    Partial Public Class clZonaRiscaldata_11300
        Implements ICloneable

        ''' <summary>
        ''' Splits A_Finestre between the direct flow and the ZNR_SERRA indirect flows, stores the
        ''' direct share as Cind, and scales the service's total reference flow by it. All results
        ''' are written into the service's outVENT and PortataDiretta objects; the returned text
        ''' only reports them. Both entry routines call this before the direct effective-flow step.
        ''' </summary>
        Private Function Ventilazione_2013_PortataDiretta_Aw_Cind_qvekmn_riferimento(locale As clLocale_11300, Servizio_Ventilazione As clLocale_Ventilazione_Servizio) As String
            ' A statement that raises an error is skipped and execution continues; the fields it
            ' would have set keep their previous values, and the partial report is still returned.
            On Error Resume Next

            Dim rtb As New StringBuilder
            ' The leading blank line separates this section from the text the caller has already
            ' appended.
            rtb.AppendLine(String.Empty)
            rtb.AppendLine("Portata DIRETTA")


            If Servizio_Ventilazione.boolHoPortateIndirette = True Then

                rtb.AppendLine("-Portate indirette presenti-")
                ' Reset before summing because the loop uses +=; without it a second call on the
                ' same service would add the ZNR_SERRA areas again.
                Servizio_Ventilazione.outVENT.Aw_Indiretto = 0#
                ' Only ZNR_SERRA flows reduce the direct window area; indirect flows of any other
                ' Tipologia are looped over but not counted.
                For Each PORTATA_INDIRETTA As clLocale_Ventilazione_PortataIndiretta In Servizio_Ventilazione.collPortateIndirette
                    If PORTATA_INDIRETTA.Tipologia = clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA Then Servizio_Ventilazione.outVENT.Aw_Indiretto += PORTATA_INDIRETTA.Aw
                Next

                ' Example: A_Finestre 10 and sunspace Aw 4 give a direct Aw of 6 and a Cind of
                ' 0.6. If A_Finestre is 0, there is no area to split and Cind stays 1, as when no
                ' indirect flows are present.
                Servizio_Ventilazione.PortataDiretta.outVENT_Dir.Aw = locale.A_Finestre - Servizio_Ventilazione.outVENT.Aw_Indiretto
                If locale.A_Finestre > 0 Then
                    Servizio_Ventilazione.PortataDiretta.outVENT.Cind = Servizio_Ventilazione.PortataDiretta.outVENT_Dir.Aw / locale.A_Finestre
                Else
                    Servizio_Ventilazione.PortataDiretta.outVENT.Cind = 1.0#
                End If

            Else

                ' This branch does not touch outVENT.Aw_Indiretto, so the report line below prints
                ' whatever that field already holds.
                rtb.AppendLine("-Portate indirette assenti-")
                ' With no indirect flows the direct Aw is stored as 0 rather than A_Finestre; in
                ' this routine only Cind feeds the flow, so the direct share is the whole total.
                Servizio_Ventilazione.PortataDiretta.outVENT_Dir.Aw = 0.0#
                Servizio_Ventilazione.PortataDiretta.outVENT.Cind = 1.0#

            End If

            ' Example: qvekmn_riferimento_Totale 120 with Cind 0.6 gives a direct reference flow
            ' of 72; with Cind 1 the direct flow keeps all 120.
            Servizio_Ventilazione.PortataDiretta.outVENT.qvekmn_riferimento = Servizio_Ventilazione.outVENT.qvekmn_riferimento_Totale * Servizio_Ventilazione.PortataDiretta.outVENT.Cind

            rtb.Append("Somma Aw relativo alle portate indirette: ")
            ' AppendLine takes a String, so each Double is converted implicitly with the current
            ' culture's formatting before being written.
            rtb.AppendLine(Servizio_Ventilazione.outVENT.Aw_Indiretto)
            rtb.Append("Aw: ")
            rtb.AppendLine(Servizio_Ventilazione.PortataDiretta.outVENT_Dir.Aw)
            rtb.Append("Cind: ")
            rtb.AppendLine(Servizio_Ventilazione.PortataDiretta.outVENT.Cind)
            rtb.Append("qvekmn_riferimento: ")
            rtb.AppendLine(Servizio_Ventilazione.PortataDiretta.outVENT.qvekmn_riferimento)

            Return rtb.ToString

        End Function

        ''' <summary>
        ''' Natural ventilation: handles the direct flow first, then each ZNR_SERRA indirect flow.
        ''' In each case the reference-flow step (Cind and qvekmn_riferimento) runs before the
        ''' matching effective-flow step, and their report texts are concatenated in that order.
        ''' </summary>
        Private Function Ventilazione_2013_CalcoloNaturale(locale As clLocale_11300, Servizio_Ventilazione As clLocale_Ventilazione_Servizio) As String

            On Error Resume Next

            Dim rtb As New StringBuilder

            ' Skipped entirely when the service has no direct flow, so the direct outVENT values
            ' keep whatever they held before.
            If Servizio_Ventilazione.boolHoPortataDiretta Then

                rtb.AppendLine(Ventilazione_2013_PortataDiretta_Aw_Cind_qvekmn_riferimento(locale, Servizio_Ventilazione))

                rtb.AppendLine(Ventilazione_2013_PortataDiretta_Naturale_qvekmn_effettivo(locale, Servizio_Ventilazione))

            End If

            If Servizio_Ventilazione.boolHoPortateIndirette = True Then

                For Each PORTATA_INDIRETTA As clLocale_Ventilazione_PortataIndiretta In Servizio_Ventilazione.collPortateIndirette
                    ' In natural mode, indirect flows of other types get no calculation and add
                    ' nothing to the report.
                    If PORTATA_INDIRETTA.Tipologia = clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA Then

                        rtb.AppendLine(Ventilazione_2013_PortataIndiretta_Cind_qvekmn_riferimento(locale, Servizio_Ventilazione, PORTATA_INDIRETTA))

                        rtb.AppendLine(Ventilazione_2013_PortataIndiretta_Naturale_qvekmn_effettivo(locale, Servizio_Ventilazione, PORTATA_INDIRETTA))

                    End If
                Next

            End If

            ' Only report text is returned; the computed values live in the service and flow
            ' objects.
            Return rtb.ToString

        End Function

        ''' <summary>
        ''' Mechanical ventilation runs in a different order from the natural case. The mechanical
        ''' part of the direct flow comes first, then every indirect flow, and the direct
        ''' Cind/reference step and direct effective flow come last. INVOLUCRO_ZNR_e_SerreSolari is
        ''' passed only to the ZNR_SERRA effective-flow step.
        ''' </summary>
        Private Function Ventilazione_2013_CalcoloMeccanico(INVOLUCRO_ZNR_e_SerreSolari As clCollezione_ZoneConfinanti, locale As clLocale_11300, Servizio_Ventilazione As clLocale_Ventilazione_Servizio, progettoCorrente As clProgetto) As String

            On Error Resume Next

            Dim rtb As New StringBuilder

            If Servizio_Ventilazione.boolHoPortataDiretta = True Then

                rtb.AppendLine(String.Empty)
                rtb.AppendLine("Portata DIRETTA, calcolo parte MECCANICA")

                ' The same routine serves direct and indirect flows; only the PortataMeccanica
                ' object passed differs.
                rtb.AppendLine(Ventilazione_2013_PortataMeccanica(locale, Servizio_Ventilazione, Servizio_Ventilazione.PortataDiretta.PortataMeccanica))

            End If

            If Servizio_Ventilazione.boolHoPortateIndirette = True Then

                ' Unlike the natural path, every indirect flow gets its mechanical part computed
                ' whatever its Tipologia; only ZNR_SERRA flows go on to the Cind and
                ' effective-flow steps.
                For Each PORTATA_INDIRETTA As clLocale_Ventilazione_PortataIndiretta In Servizio_Ventilazione.collPortateIndirette
                    rtb.AppendLine(String.Empty)
                    rtb.AppendLine("Portata INDIRETTA, calcolo parte MECCANICA")
                    rtb.AppendLine(Ventilazione_2013_PortataMeccanica(locale, Servizio_Ventilazione, PORTATA_INDIRETTA.PortataMeccanica))

                    If PORTATA_INDIRETTA.Tipologia = clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA Then

                        ' For each ZNR_SERRA flow, the Cind/reference step runs after that flow's
                        ' mechanical part and before its effective flow.
                        rtb.AppendLine(Ventilazione_2013_PortataIndiretta_Cind_qvekmn_riferimento(locale, Servizio_Ventilazione, PORTATA_INDIRETTA))
                        rtb.AppendLine(Ventilazione_2013_PortataIndiretta_Meccanica_ZNR_Serre_qvekmn_effettivo(INVOLUCRO_ZNR_e_SerreSolari, locale, Servizio_Ventilazione, PORTATA_INDIRETTA))

                    End If
                Next

            End If

            ' The direct Cind step recomputes the ZNR_SERRA area sum from the collection itself,
            ' so its result does not depend on the loop above.
            If Servizio_Ventilazione.boolHoPortataDiretta = True Then
                rtb.AppendLine(Ventilazione_2013_PortataDiretta_Aw_Cind_qvekmn_riferimento(locale, Servizio_Ventilazione))
                rtb.AppendLine(Ventilazione_2013_PortataDiretta_Meccanica_qvekmn_effettivo(locale, Servizio_Ventilazione))
            End If


            Return rtb.ToString

        End Function

        ''' <summary>
        ''' Returns (setpoint - TetaSup) / (setpoint -
        ''' Comune_Temperatura_MediaMensile_CALCOLO(nMese)), using the setpoint for the service's
        ''' season. No return type is declared, so the value is returned as Object. Example:
        ''' setpoint 20, TetaSup 16 and monthly value 4 give (20-16)/(20-4) = 0.25.
        ''' </summary>
        Private Function Ventilazione_2013_bve_k(nMese As Integer, Servizio_Ventilazione As clLocale_Ventilazione_Servizio, TetaSup As Double)

            On Error Resume Next

            ' If QualeServizio matches none of the three cases, nothing is assigned and the Object
            ' result is Nothing.
            Select Case Servizio_Ventilazione.QualeServizio

                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                    Ventilazione_2013_bve_k = (Me.TempIntRiscaldamento - TetaSup) / (Me.TempIntRiscaldamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese))

                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                    Ventilazione_2013_bve_k = (Me.TempIntRaffrescamento - TetaSup) / (Me.TempIntRaffrescamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese))

                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                    ' For the Ventilazione service the setpoint follows the month:
                    ' TempIntRiscaldamento in months that MeseRiscaldato flags,
                    ' TempIntRaffrescamento otherwise.
                    If progettoCorrente.MeseRiscaldato(nMese) Then
                        Ventilazione_2013_bve_k = (Me.TempIntRiscaldamento - TetaSup) / (Me.TempIntRiscaldamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese))
                    Else
                        Ventilazione_2013_bve_k = (Me.TempIntRaffrescamento - TetaSup) / (Me.TempIntRaffrescamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese))
                    End If

            End Select

        End Function

        ''' <summary>
        ''' Returns the effective mechanical flow for one PortataMeccanica. It mixes a base flow,
        ''' weighted by what is left outside betaK, with the term qve_f * bve_K * fc_ve + qve_x,
        ''' weighted by betaK. The base term and weights depend on free cooling and
        ''' cmbTipologiaVentilazione, and the total is then scaled by Cind.
        ''' </summary>
        Private Function Ventilazione_2013_qvekmn_effettivo_PortataMeccanica(locale As clLocale_11300, PortataMeccanica As clLocale_Ventilazione_PortataMeccanica, bve_K As Double, Cind As Double) As Double
            ' If the formula throws, the result stays at its default 0 and the Cind scaling below
            ' still runs.
            On Error Resume Next

            ' Free cooling adds a night term with a fixed weight of 0.33 and bve_K raised by half.
            If PortataMeccanica.boolFreeCooling Then

                Dim pbve_K As Double = bve_K * 1.5
                Dim pBetaK As Double = PortataMeccanica.outVENT.betaK
                ' Capping betaK at 0.67 keeps the first weight, 1 - 0.33 - betaK, from going below
                ' zero. Example: qve_x 10, betaK 0.5, qve_night 40, bve_K 0.5, qve_f 100 and fc_ve
                ' 1 give 10*0.17 + (40*0.75+10)*0.33 + (100*0.5+10)*0.5 = 1.7 + 13.2 + 30 = 44.9
                ' before Cind.
                If pBetaK > 0.67 Then pBetaK = 0.67

                Ventilazione_2013_qvekmn_effettivo_PortataMeccanica = PortataMeccanica.outVENT.qve_x * (1.0# - 0.33 - pBetaK) _
                                                            + (PortataMeccanica.qve_night * pbve_K + PortataMeccanica.outVENT.qve_x) * 0.33 _
                                                            + (PortataMeccanica.outVENT.qve_f * bve_K * PortataMeccanica.outVENT.fc_ve + PortataMeccanica.outVENT.qve_x) * pBetaK

            Else

                ' Without free cooling, the base flow comes from the locale's outINV_VENT_2013.
                ' Ventilazione_meccanica_controllata uses q_primo_ve_x alone; the other two
                ' typologies add qve0_segnato. The climatization typology also removes alfaK from
                ' the base weight. A typology outside these three assigns nothing, so the result
                ' stays 0.
                Select Case PortataMeccanica.cmbTipologiaVentilazione

                    Case clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata
                        Ventilazione_2013_qvekmn_effettivo_PortataMeccanica = locale.outINV_VENT_2013.q_primo_ve_x * (1.0# - PortataMeccanica.outVENT.betaK) _
                                            + (PortataMeccanica.outVENT.qve_f * bve_K * PortataMeccanica.outVENT.fc_ve + PortataMeccanica.outVENT.qve_x) * PortataMeccanica.outVENT.betaK

                    Case clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_ibrida_meccanica_naturale
                        Ventilazione_2013_qvekmn_effettivo_PortataMeccanica = (locale.outINV_VENT_2013.qve0_segnato + locale.outINV_VENT_2013.q_primo_ve_x) * (1.0# - PortataMeccanica.outVENT.betaK) _
                                            + (PortataMeccanica.outVENT.qve_f * bve_K * PortataMeccanica.outVENT.fc_ve + PortataMeccanica.outVENT.qve_x) * PortataMeccanica.outVENT.betaK

                    Case clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione
                        Ventilazione_2013_qvekmn_effettivo_PortataMeccanica = (locale.outINV_VENT_2013.qve0_segnato + locale.outINV_VENT_2013.q_primo_ve_x) * (1.0# - PortataMeccanica.outVENT.alfaK - PortataMeccanica.outVENT.betaK) _
                                            + (PortataMeccanica.outVENT.qve_f * bve_K * PortataMeccanica.outVENT.fc_ve + PortataMeccanica.outVENT.qve_x) * PortataMeccanica.outVENT.betaK

                End Select

            End If

            ' Applied to every branch, so with Cind 0.6 the 44.9 of the free-cooling example
            ' becomes 26.94.
            Ventilazione_2013_qvekmn_effettivo_PortataMeccanica *= Cind

        End Function

        ''' <summary>
        ''' Looks up fc_ve from the zone's Classificazione, the locale's cmbTipologiaAmbiente and
        ''' the two sensor indexes cmbTipoSensore and cmbTipoSensore2. It returns from inside the
        ''' nested Select Case on the first match. Any combination without an entry falls through to
        ''' the Return 1.0 below.
        ''' </summary>
        Private Function Ventilazione_2013_fc_ve(locale As clLocale_11300, PortataMeccanica As clLocale_Ventilazione_PortataMeccanica) As Double

            On Error Resume Next

            ' Without a flow-control system the factor is always 1.0, whatever the other indexes
            ' are.
            If PortataMeccanica.boolPresenteSistemaControlloPortata Then
                ' Example: Classificazione E_2, cmbTipologiaAmbiente 3, cmbTipoSensore 2 and
                ' cmbTipoSensore2 0 return 0.29; the same with cmbTipoSensore2 2 has no entry and
                ' yields 1.0.
                Select Case Me.Classificazione

                    Case clProgetto.E_CLASSIFICAZIONE.E_1_1, clProgetto.E_CLASSIFICAZIONE.E_1_2, clProgetto.E_CLASSIFICAZIONE.E_1_3

                        Select Case PortataMeccanica.cmbTipoSensore
                            Case 0
                                Select Case PortataMeccanica.cmbTipoSensore2
                                    Case 0 : Return 0.8
                                    Case 1 : Return 0.8
                                    Case 2 : Return 0.8
                                End Select
                            ' For sensor types 1 and 2 only cmbTipoSensore2 values 0 and 1 are
                            ' listed, so a value of 2 reaches the default 1.0; this pattern holds
                            ' in every table below.
                            Case 1
                                Select Case PortataMeccanica.cmbTipoSensore2
                                    Case 0 : Return 0.7
                                    Case 1 : Return 0.7
                                End Select
                            Case 2
                                Select Case PortataMeccanica.cmbTipoSensore2
                                    Case 0 : Return 0.7
                                    Case 1 : Return 0.7
                                End Select
                        End Select

                    ' For E_2 the table is chosen by cmbTipologiaAmbiente; a value not listed,
                    ' such as 5, gets 1.0.
                    Case clProgetto.E_CLASSIFICAZIONE.E_2
                        Select Case locale.cmbTipologiaAmbiente

                            Case 0, 4
                                Select Case PortataMeccanica.cmbTipoSensore
                                    Case 0
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.68
                                            Case 1 : Return 0.64
                                            Case 2 : Return 0.64
                                        End Select
                                    Case 1
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.67
                                            Case 1 : Return 0.7
                                        End Select
                                    Case 2
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.57
                                            Case 1 : Return 0.61
                                        End Select
                                End Select
                            Case 1, 2
                                Select Case PortataMeccanica.cmbTipoSensore
                                    Case 0
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.8
                                            Case 1 : Return 0.8
                                            Case 2 : Return 0.8
                                        End Select
                                    Case 1
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.53
                                            Case 1 : Return 0.59
                                        End Select
                                    Case 2
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.45
                                            Case 1 : Return 0.5
                                        End Select
                                End Select
                            Case 3
                                Select Case PortataMeccanica.cmbTipoSensore
                                    Case 0
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.55
                                            Case 1 : Return 0.55
                                            Case 2 : Return 0.6
                                        End Select
                                    Case 1
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.34
                                            Case 1 : Return 0.43
                                        End Select
                                    Case 2
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.29
                                            Case 1 : Return 0.37
                                        End Select
                                End Select
                        End Select

                    ' Classes with an empty Case, such as E_3 here, match but return nothing, so
                    ' they get the default 1.0.
                    Case clProgetto.E_CLASSIFICAZIONE.E_3

                    Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                        Select Case locale.cmbTipologiaAmbiente

                            Case 0
                                Select Case PortataMeccanica.cmbTipoSensore
                                    Case 0
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.8
                                            Case 1 : Return 0.8
                                            Case 2 : Return 0.8
                                        End Select
                                    Case 1
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.58
                                            Case 1 : Return 0.63
                                        End Select
                                    Case 2
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.49
                                            Case 1 : Return 0.53
                                        End Select
                                End Select
                            Case 1, 2
                                Select Case PortataMeccanica.cmbTipoSensore
                                    ' Visual Basic Case blocks do not fall through, so the empty
                                    ' Case 0 and Case 1 end the Select and those sensor types get
                                    ' 1.0; only sensor type 2 has values here.
                                    Case 0
                                    Case 1
                                    Case 2
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.33
                                            Case 1 : Return 0.4
                                        End Select
                                End Select
                        End Select

                    Case clProgetto.E_CLASSIFICAZIONE.E_4_2

                    Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                        ' E_4_3 also depends on SubClassificazione. The bar and restaurant tables
                        ' hold the same values under different cmbTipologiaAmbiente indexes. The
                        ' dance-hall subclass and any other value get 1.0.
                        If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar Then
                            Select Case locale.cmbTipologiaAmbiente
                                Case 0, 1, 2
                                    Select Case PortataMeccanica.cmbTipoSensore
                                        Case 0
                                            Select Case PortataMeccanica.cmbTipoSensore2
                                                Case 0 : Return 0.8
                                                Case 1 : Return 0.8
                                                Case 2 : Return 0.8
                                            End Select
                                        Case 1
                                            Select Case PortataMeccanica.cmbTipoSensore2
                                                Case 0 : Return 0.58
                                                Case 1 : Return 0.63
                                            End Select
                                        Case 2
                                            Select Case PortataMeccanica.cmbTipoSensore2
                                                Case 0 : Return 0.49
                                                Case 1 : Return 0.53
                                            End Select
                                    End Select
                            End Select

                        ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti Then

                            Select Case locale.cmbTipologiaAmbiente
                                Case 0, 2, 3
                                    Select Case PortataMeccanica.cmbTipoSensore
                                        Case 0
                                            Select Case PortataMeccanica.cmbTipoSensore2
                                                Case 0 : Return 0.8
                                                Case 1 : Return 0.8
                                                Case 2 : Return 0.8
                                            End Select
                                        Case 1
                                            Select Case PortataMeccanica.cmbTipoSensore2
                                                Case 0 : Return 0.58
                                                Case 1 : Return 0.63
                                            End Select
                                        Case 2
                                            Select Case PortataMeccanica.cmbTipoSensore2
                                                Case 0 : Return 0.49
                                                Case 1 : Return 0.53
                                            End Select
                                    End Select
                            End Select

                        ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche Then

                        End If

                    Case clProgetto.E_CLASSIFICAZIONE.E_5
                        Select Case PortataMeccanica.cmbTipoSensore
                            ' For E_5 cmbTipologiaAmbiente is not consulted, and sensor types 0
                            ' and 1 get 1.0.
                            Case 0, 1
                            Case 2
                                Select Case PortataMeccanica.cmbTipoSensore2
                                    Case 0 : Return 0.33
                                    Case 1 : Return 0.4
                                End Select
                        End Select

                    Case clProgetto.E_CLASSIFICAZIONE.E_6_1, clProgetto.E_CLASSIFICAZIONE.E_6_2, clProgetto.E_CLASSIFICAZIONE.E_6_3

                    Case clProgetto.E_CLASSIFICAZIONE.E_7
                        Select Case locale.cmbTipologiaAmbiente

                            Case 0, 1
                                Select Case PortataMeccanica.cmbTipoSensore
                                    Case 0
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.64
                                            Case 1 : Return 0.64
                                            Case 2 : Return 0.68
                                        End Select
                                    Case 1
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.67
                                            Case 1 : Return 0.7
                                        End Select
                                    Case 2
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.57
                                            Case 1 : Return 0.61
                                        End Select
                                End Select
                            Case 2, 3, 4
                                Select Case PortataMeccanica.cmbTipoSensore
                                    Case 0
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.8
                                            Case 1 : Return 0.8
                                            Case 2 : Return 0.8
                                        End Select
                                    Case 1
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.48
                                            Case 1 : Return 0.54
                                        End Select
                                    Case 2
                                        Select Case PortataMeccanica.cmbTipoSensore2
                                            Case 0 : Return 0.41
                                            Case 1 : Return 0.47
                                        End Select
                                End Select
                        End Select

                    Case clProgetto.E_CLASSIFICAZIONE.E_8

                End Select

                ' Reached when a control system is present but no table entry matched.
                Return 1.0#
            Else
                Return 1.0#
            End If

        End Function

        ''' <summary>
        ''' Returns epsilon_ve. The value is 0.8 for the Ventilazione service, for services without
        ''' mechanical ventilation and for services without a direct flow. Otherwise it depends on
        ''' the direct flow's cmbTipologiaDiffusore (0 to 10) and on whether the service is
        ''' Riscaldamento or Raffrescamento.
        ''' </summary>
        Public Function Ventilazione_2013_epsilon_ve(Servizio_Ventilazione As clLocale_Ventilazione_Servizio) As Double

            On Error Resume Next

            If Servizio_Ventilazione.QualeServizio = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione Then Return 0.8
            If Servizio_Ventilazione.boolVentilazioneMeccanica = False Then Return 0.8

            If Servizio_Ventilazione.boolHoPortataDiretta Then

                ' Example: index 8 gives 1.3 for Riscaldamento and 0.8 for Raffrescamento; indexes
                ' 1 to 3 give 1.0 for both. An index outside 0 to 10 matches no Case, and the
                ' function ends without a Return, giving 0.
                Select Case Servizio_Ventilazione.PortataDiretta.PortataMeccanica.cmbTipologiaDiffusore

                    Case 0 : Return 0.8
                    Case 1
                        Select Case Servizio_Ventilazione.QualeServizio
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento : Return 1.0#
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento : Return 1.0#
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione : Return 0.8
                        End Select
                    Case 2
                        Select Case Servizio_Ventilazione.QualeServizio
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento : Return 1.0#
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento : Return 1.0#
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione : Return 0.8
                        End Select
                    Case 3
                        Select Case Servizio_Ventilazione.QualeServizio
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento : Return 1.0#
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento : Return 1.0#
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione : Return 0.8
                        End Select
                    Case 4
                        Select Case Servizio_Ventilazione.QualeServizio
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento : Return 0.85
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento : Return 0.75
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione : Return 0.8
                        End Select
                    Case 5
                        Select Case Servizio_Ventilazione.QualeServizio
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento : Return 0.8
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento : Return 0.7
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione : Return 0.8
                        End Select
                    Case 6
                        Select Case Servizio_Ventilazione.QualeServizio
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento : Return 0.7
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento : Return 0.6
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione : Return 0.8
                        End Select
                    Case 7
                        Select Case Servizio_Ventilazione.QualeServizio
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento : Return 0.8
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento : Return 0.7
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione : Return 0.8
                        End Select
                    Case 8
                        Select Case Servizio_Ventilazione.QualeServizio
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento : Return 1.3
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento : Return 0.8
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione : Return 0.8
                        End Select
                    Case 9
                        Select Case Servizio_Ventilazione.QualeServizio
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento : Return 1.3
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento : Return 1.3
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione : Return 0.8
                        End Select
                    Case 10
                        Select Case Servizio_Ventilazione.QualeServizio
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento : Return 1.2
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento : Return 1.1
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione : Return 0.8
                        End Select
                End Select

            Else

                Return 0.8

            End If

        End Function

        ''' <summary>
        ''' Returns c1, which is 1.0 unless the direct flow's typology is
        ''' Ventilazione_meccanica_controllata_impianto_climatizzazione and
        ''' boolImpiantoMistoAriaAcqua is False; in that case the value comes from
        ''' cmbDescrizioneImpiantoMisto.
        ''' </summary>
        Public Function Ventilazione_2013_c1(Servizio_Ventilazione As clLocale_Ventilazione_Servizio) As Double

            On Error Resume Next

            If Servizio_Ventilazione.QualeServizio = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione Then Return 1.0#
            If Servizio_Ventilazione.boolVentilazioneMeccanica = False Then Return 1.0#

            If Servizio_Ventilazione.boolHoPortataDiretta Then
                ' VB's And does not short-circuit, so both properties are read even when the first
                ' test fails.
                If Servizio_Ventilazione.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione _
                And Servizio_Ventilazione.PortataDiretta.PortataMeccanica.boolImpiantoMistoAriaAcqua = False Then

                    ' Example: index 0 gives 1.15 and index 6 gives 1.2; an index outside 0 to 7
                    ' matches no Case and the function returns 0.
                    Select Case Servizio_Ventilazione.PortataDiretta.PortataMeccanica.cmbDescrizioneImpiantoMisto
                        Case 0
                            Return 1.15
                        Case 1
                            Return 0.95
                        Case 2
                            Return 1.05
                        Case 3
                            Return 1.0#
                        Case 4
                            Return 1.0#
                        Case 5
                            Return 1.1
                        Case 6
                            Return 1.2
                        Case 7
                            Return 1.0#
                    End Select

                Else : Return 1.0#
                End If
            Else : Return 1.0#
            End If

        End Function

        ''' <summary>
        ''' Returns e from cmbClasseSchermatura (0 to 2) and cmbEsposizione_2013 (0 or 1); for
        ''' example, class 1 with index 1 gives 0.07. Any other pair leaves the Double result at 0.
        ''' </summary>
        Private Function Ventilazione_2013_e() As Double

            On Error Resume Next

            Select Case cmbClasseSchermatura

                Case 0
                    Select Case cmbEsposizione_2013
                        Case 0 : Return 0.03
                        Case 1 : Return 0.1
                    End Select

                Case 1
                    Select Case cmbEsposizione_2013
                        Case 0 : Return 0.02
                        Case 1 : Return 0.07
                    End Select

                Case 2
                    Select Case cmbEsposizione_2013
                        Case 0 : Return 0.01
                        Case 1 : Return 0.04
                    End Select
            End Select

        End Function

        ''' <summary>
        ''' Returns f from cmbEsposizione_2013 alone: 20 for index 0, 15 for index 1 and 0 for any
        ''' other value.
        ''' </summary>
        Private Function Ventilazione_2013_f() As Double

            On Error Resume Next

            Select Case cmbEsposizione_2013

                Case 0 : Return 20.0#
                Case 1 : Return 15.0#
            End Select

        End Function

    End Class

End Namespace
