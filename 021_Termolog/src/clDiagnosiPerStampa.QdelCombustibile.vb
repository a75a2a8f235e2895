' Computes delivered energy for one energy carrier and one service for the diagnosis print, and
' looks up a zone's internal set temperature. GetQdel_CombustibileDyn builds the figure from the
' building's calculation outputs. It chooses between a centralised calculation unit and a sum over
' the property units. GetQdel_CombustibileMensile reads the same kind of figure from the
' outTAILORED totals, and both divide their result by 3.6 before returning. All three methods use
' On Error Resume Next, so a failing statement is skipped and execution carries on with what has
' been set so far.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi

Imports TERMOLOG.Archivi.Edificio.OUTPUT_INTERMEDI_UNITA_CALCOLO
Imports TERMOLOG.Archivi.clDati

Partial Public Class clDiagnosiPerStampa

    ''' <summary>
    ''' Returns delivered energy for one carrier and one service, divided by 3.6. Electricity comes
    ''' from each unit's monthly Qel_ScopertoDaCG values. Other carriers come from Qdel_i_PerVettore
    ''' of the calculation units. For example, two units each reporting 18 for H give (18 + 18) /
    ''' 3.6 = 10.
    ''' </summary>
    Private Function GetQdel_CombustibileDyn(ByVal cosa As TERMOLOG.Archivi.clCombustibile.E_CATEGORIA, ByVal singoloServizio As E_SINGOLO_SERVIZIO) As Double
        ' A runtime error, such as a unit whose output object is missing, skips only the failing
        ' statement, so the loops go on and a partial sum is returned.
        On Error Resume Next
        Dim U As Double = 0

        ' The electricity branch ignores the centralised flags and always sums over every unit,
        ' twelve months each.
        If cosa = Archivi.clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA Then


            For Each ui As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari

                ' Months are indexed 0 to 11; an output array with fewer entries would raise an
                ' error that is silently skipped.
                For mese As Int16 = 0 To 11
                    Select Case singoloServizio
                        Case E_SINGOLO_SERVIZIO.H
                            U += ui.outCG_H_2013.Qel_ScopertoDaCG(mese)

                        Case E_SINGOLO_SERVIZIO.W
                            U += ui.outCG_W_2013.Qel_ScopertoDaCG(mese)

                        Case E_SINGOLO_SERVIZIO.C
                            U += ui.outCG_C_2013.Qel_ScopertoDaCG(mese)

                        Case E_SINGOLO_SERVIZIO.L
                            U += ui.outCG_L_2013.Qel_ScopertoDaCG(mese)

                        Case E_SINGOLO_SERVIZIO.V
                            U += ui.outCG_V_2013.Qel_ScopertoDaCG(mese)

                        Case E_SINGOLO_SERVIZIO.T
                            U += ui.outCG_T_2013.Qel_ScopertoDaCG(mese)
                    End Select
                Next
            Next
        Else

            ' Only W and C have their own centralised flags. H, L, V and T all follow the heating
            ' flag, so a building with centralised heating takes the centralised path for L, V and
            ' T as well.
            Dim centr As Boolean = False
            Select Case singoloServizio
                Case E_SINGOLO_SERVIZIO.H
                    centr = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento

                Case E_SINGOLO_SERVIZIO.W
                    centr = ClGlobal.edificio.CENTRALIZZATO_ACS

                Case E_SINGOLO_SERVIZIO.C
                    centr = ClGlobal.edificio.CENTRALIZZATO_Raffrescamento

                Case E_SINGOLO_SERVIZIO.L
                    centr = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento

                Case E_SINGOLO_SERVIZIO.V
                    centr = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento

                Case E_SINGOLO_SERVIZIO.T
                    centr = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            End Select

            ' In the centralised case one value from the shared calculation unit is assigned to U
            ' rather than added, replacing any per-unit contribution.
            If centr Then
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        U = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case E_SINGOLO_SERVIZIO.W
                        U = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case E_SINGOLO_SERVIZIO.C
                        U = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case E_SINGOLO_SERVIZIO.L
                        U = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case E_SINGOLO_SERVIZIO.V
                        U = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                    Case E_SINGOLO_SERVIZIO.T
                        U = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_PerVettore(cosa)
                End Select
            Else

                ' In the independent case each unit's per-carrier value is added; an empty unit
                ' list leaves U at zero.
                For Each ui As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari

                    Select Case singoloServizio
                        Case E_SINGOLO_SERVIZIO.H
                            U += ui.out_UnitaCalcoloH_2013.Qdel_i_PerVettore(cosa)

                        Case E_SINGOLO_SERVIZIO.W
                            U += ui.out_UnitaCalcoloW_2013.Qdel_i_PerVettore(cosa)

                        Case E_SINGOLO_SERVIZIO.C
                            U += ui.out_UnitaCalcoloC_2013.Qdel_i_PerVettore(cosa)

                        Case E_SINGOLO_SERVIZIO.L
                            U += ui.out_UnitaCalcoloL_2013.Qdel_i_PerVettore(cosa)

                        Case E_SINGOLO_SERVIZIO.V
                            U += ui.out_UnitaCalcoloV_2013.Qdel_i_PerVettore(cosa)

                        Case E_SINGOLO_SERVIZIO.T
                            U += ui.out_UnitaCalcoloT_2013.Qdel_i_PerVettore(cosa)
                    End Select
                Next

            End If

        End If

        ' Both branches end here, so a total of 7.2 is returned as 2.
        Return U / 3.6

    End Function

    ''' <summary>
    ''' Returns delivered energy for one carrier and one service straight from the outTAILORED
    ''' totals, divided by 3.6 like the other variant. Only electricity has values for L, V and T.
    ''' For other carriers those services leave U at zero, and so does a category not listed below.
    ''' </summary>
    Private Function GetQdel_CombustibileMensile(ByVal cosa As TERMOLOG.Archivi.clCombustibile.E_CATEGORIA, ByVal singoloServizio As E_SINGOLO_SERVIZIO) As Double
        On Error Resume Next

        Dim U As Double = 0

        Select Case cosa
            Case Archivi.clCombustibile.E_CATEGORIA.GAS_NATURALE
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        U = outTAILORED.Qdel_i_GAS_NATURALE_H
                    Case E_SINGOLO_SERVIZIO.W
                        U = outTAILORED.Qdel_i_GAS_NATURALE_W
                    Case E_SINGOLO_SERVIZIO.C
                        U = outTAILORED.Qdel_i_GAS_NATURALE_C
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.GASOLIO
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        U = outTAILORED.Qdel_i_GASOLIO_H
                    Case E_SINGOLO_SERVIZIO.W
                        U = outTAILORED.Qdel_i_GASOLIO_W
                    Case E_SINGOLO_SERVIZIO.C
                        U = outTAILORED.Qdel_i_GASOLIO_C
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.GPL
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        U = outTAILORED.Qdel_i_GPL_H
                    Case E_SINGOLO_SERVIZIO.W
                        U = outTAILORED.Qdel_i_GPL_W
                    Case E_SINGOLO_SERVIZIO.C
                        U = outTAILORED.Qdel_i_GPL_C
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        U = outTAILORED.Qdel_i_OLIO_COMBUSTIBILE_H
                    Case E_SINGOLO_SERVIZIO.W
                        U = outTAILORED.Qdel_i_OLIO_COMBUSTIBILE_W
                    Case E_SINGOLO_SERVIZIO.C
                        U = outTAILORED.Qdel_i_OLIO_COMBUSTIBILE_C
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        U = outTAILORED.Qdel_i_BIOMASSA_SOLIDA_H
                    Case E_SINGOLO_SERVIZIO.W
                        U = outTAILORED.Qdel_i_BIOMASSA_SOLIDA_W
                    Case E_SINGOLO_SERVIZIO.C
                        U = outTAILORED.Qdel_i_BIOMASSA_SOLIDA_C
                End Select

            ' Electricity is the only carrier that maps all six services.
            Case Archivi.clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        U = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_H
                    Case E_SINGOLO_SERVIZIO.W
                        U = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_W
                    Case E_SINGOLO_SERVIZIO.C
                        U = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_C
                    Case E_SINGOLO_SERVIZIO.L
                        U = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_L
                    Case E_SINGOLO_SERVIZIO.V
                        U = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_V
                    Case E_SINGOLO_SERVIZIO.T
                        U = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_T
                End Select


            Case Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        U = outTAILORED.Qdel_i_TELERISCALDAMENTO_H
                    Case E_SINGOLO_SERVIZIO.W
                        U = outTAILORED.Qdel_i_TELERISCALDAMENTO_W
                    Case E_SINGOLO_SERVIZIO.C
                        U = outTAILORED.Qdel_i_TELERISCALDAMENTO_C
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.CARBONE
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        U = outTAILORED.Qdel_i_CARBONE_H
                    Case E_SINGOLO_SERVIZIO.W
                        U = outTAILORED.Qdel_i_CARBONE_W
                    Case E_SINGOLO_SERVIZIO.C
                        U = outTAILORED.Qdel_i_CARBONE_C
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        U = outTAILORED.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H
                    Case E_SINGOLO_SERVIZIO.W
                        U = outTAILORED.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W
                    Case E_SINGOLO_SERVIZIO.C
                        U = outTAILORED.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        U = outTAILORED.Qdel_i_RIFIUTI_SOLIDI_URBANI_H
                    Case E_SINGOLO_SERVIZIO.W
                        U = outTAILORED.Qdel_i_RIFIUTI_SOLIDI_URBANI_W
                    Case E_SINGOLO_SERVIZIO.C
                        U = outTAILORED.Qdel_i_RIFIUTI_SOLIDI_URBANI_C
                End Select

            Case Archivi.clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO
                Select Case singoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        U = outTAILORED.Qdel_i_TELERAFFRESCAMENTO_H
                    Case E_SINGOLO_SERVIZIO.W
                        U = outTAILORED.Qdel_i_TELERAFFRESCAMENTO_W
                    Case E_SINGOLO_SERVIZIO.C
                        U = outTAILORED.Qdel_i_TELERAFFRESCAMENTO_C
                End Select

        End Select

        ' For example, a stored value of 36 is returned as 10.
        Return U / 3.6
    End Function


    ''' <summary>
    ''' Finds the zone whose GUIDZona equals guidzona. It returns that zone's Tint_Raff when raff is
    ''' true, otherwise its Tint_Risc.
    ''' </summary>
    Private Function GetTZona(ByVal raff As Boolean, ByVal guidzona As String) As Double
        On Error Resume Next

        ' Zones are read from index 1 to gb_numZone. The first match returns at once, so a later
        ' zone with the same GUID is never read.
        For iz As Integer = 1 To pProgettoCorrente.IstanzaProprieta.gb_numZone
            If pProgettoCorrente.IstanzaProprieta.gb_Zone(iz).GUIDZona = guidzona Then
                ' IIf evaluates both temperatures before choosing and returns an Object, which
                ' CDbl converts back to Double.
                Return CDbl(IIf(raff, pProgettoCorrente.IstanzaProprieta.gb_Zone(iz).Tint_Raff, pProgettoCorrente.IstanzaProprieta.gb_Zone(iz).Tint_Risc))
            End If
        Next

        ' When no zone matches, Nothing is returned, which becomes 0 for a Double, so callers
        ' cannot tell a missing zone from a zero temperature.
        Return Nothing
    End Function

End Class
