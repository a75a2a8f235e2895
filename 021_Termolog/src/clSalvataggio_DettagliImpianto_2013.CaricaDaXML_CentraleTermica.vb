' Copies energy results from a `CENED_2_0.calcolo` object into this class's monthly output arrays
' and reads monthly values out of a `DataTable`. The two `CaricaDaXML_*` functions write each
' value twice: into the arrays of the given unit `UI`, and into the class-level `*_CENTRALIZZATA`
' arrays, where values from every call keep piling up. Every loaded value is multiplied by 3.6.
' Yearly figures are spread evenly over twelve months. `GetValori` and `GetValoriBIN` filter rows
' by group, index and variable name and return their `VALORE` column as `Single` arrays.
#Region "Imports"

Imports TERMOLOG.Archivi

#End Region

Partial Public Class clSalvataggio_DettagliImpianto_2013

#Region "CaricaDaXML"

    ''' <summary>
    ''' Returns False only when the chain down to `centraliTermiche` is missing or empty. `On Error
    ''' Resume Next` skips any statement that fails, such as one reading a missing month in
    ''' `risultatiMensili`, and the function still returns True. Every array is updated with `+=`,
    ''' so callers must clear the arrays before loading, or the values are counted again.
    ''' </summary>
    Private Function CaricaDaXML_CentraleTermica(ByRef UI As Archivi.Edificio.UnitàImmobiliare, iCalcolo As CENED_2_0.calcolo) As Boolean
        On Error Resume Next
        CaricaDaXML_CentraleTermica = False
        If iCalcolo.valoriIntermedi Is Nothing Then Return False
        If iCalcolo.valoriIntermedi.risultatiImpianto Is Nothing Then Return False
        If iCalcolo.valoriIntermedi.risultatiImpianto.centraliTermiche Is Nothing Then Return False
        If iCalcolo.valoriIntermedi.risultatiImpianto.centraliTermiche.Count = 0 Then Return False

        ' Each central plant adds its own contribution, so with two plants each month ends up
        ' holding the sum of both.
        For ict As Integer = 0 To iCalcolo.valoriIntermedi.risultatiImpianto.centraliTermiche.Count - 1
            Dim CT As CENED_2_0.risultatiCentraleTermicaType = iCalcolo.valoriIntermedi.risultatiImpianto.centraliTermiche(ict)
            ' Months are indices 0 to 11, so `risultatiMensili` must hold at least twelve entries
            ' for every month to be loaded.
            For i As Integer = 0 To 11
                UI.out_UnitaCalcoloH_2013.Q_sol_out(i) += CT.risultatiMensili(i).e_h_del_solaretermico * 3.6
                UI.out_UnitaCalcoloW_2013.Q_sol_out(i) += CT.risultatiMensili(i).e_w_del_solaretermico * 3.6

                Me.UnitaCalcoloH_CENTRALIZZATA.Q_sol_out(i) += CT.risultatiMensili(i).e_h_del_solaretermico * 3.6
                Me.UnitaCalcoloW_CENTRALIZZATA.Q_sol_out(i) += CT.risultatiMensili(i).e_w_del_solaretermico * 3.6

                ' `qgn_amb_spf_h` and `qgn_amb_spf_w` are single per-plant values, not monthly
                ' ones, so they are split evenly: 120 gives 120 × 3.6 / 12 = 36 for each month.
                UI.out_UnitaCalcoloH_2013.Qos_POMPE(i) += CT.qgn_amb_spf_h * 3.6 / 12
                UI.out_UnitaCalcoloW_2013.Qos_POMPE(i) += CT.qgn_amb_spf_w * 3.6 / 12

                Me.UnitaCalcoloH_CENTRALIZZATA.Qos_POMPE(i) += CT.qgn_amb_spf_h * 3.6 / 12
                Me.UnitaCalcoloW_CENTRALIZZATA.Qos_POMPE(i) += CT.qgn_amb_spf_w * 3.6 / 12

                ' The gate sums the heating (e_h) and the water (e_w) fossil values separately. The
                ' fossil values for a month are added when either sum is positive.
                If (CT.risultatiMensili(i).e_h_del_gas_naturale + CT.risultatiMensili(i).e_h_del_gasolio _
                      + CT.risultatiMensili(i).e_h_del_gpl + CT.risultatiMensili(i).e_h_del_olio) > 0.0# _
                   OrElse (CT.risultatiMensili(i).e_w_del_gas_naturale + CT.risultatiMensili(i).e_w_del_gasolio _
                      + CT.risultatiMensili(i).e_w_del_gpl + CT.risultatiMensili(i).e_w_del_olio) > 0.0# Then
                    ' Once the gate passes, heating and water values are both added, even if only
                    ' one of the two sums was positive. A month with heating gas 10 and heating
                    ' oil -10, and zero water values, gives sums of 0 and 0 and is skipped
                    ' entirely.
                    UI.out_UnitaCalcoloH_2013.Qdel_i_GAS_NATURALE(i) += CT.risultatiMensili(i).e_h_del_gas_naturale * 3.6
                    UI.out_UnitaCalcoloW_2013.Qdel_i_GAS_NATURALE(i) += CT.risultatiMensili(i).e_w_del_gas_naturale * 3.6

                    Me.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) += CT.risultatiMensili(i).e_h_del_gas_naturale * 3.6
                    Me.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) += CT.risultatiMensili(i).e_w_del_gas_naturale * 3.6

                    UI.out_UnitaCalcoloH_2013.Qdel_i_GASOLIO(i) += CT.risultatiMensili(i).e_h_del_gasolio * 3.6
                    UI.out_UnitaCalcoloW_2013.Qdel_i_GASOLIO(i) += CT.risultatiMensili(i).e_w_del_gasolio * 3.6

                    Me.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GASOLIO(i) += CT.risultatiMensili(i).e_h_del_gasolio * 3.6
                    Me.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GASOLIO(i) += CT.risultatiMensili(i).e_w_del_gasolio * 3.6

                    UI.out_UnitaCalcoloH_2013.Qdel_i_GPL(i) += CT.risultatiMensili(i).e_h_del_gpl * 3.6
                    UI.out_UnitaCalcoloW_2013.Qdel_i_GPL(i) += CT.risultatiMensili(i).e_w_del_gpl * 3.6

                    Me.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GPL(i) += CT.risultatiMensili(i).e_h_del_gpl * 3.6
                    Me.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GPL(i) += CT.risultatiMensili(i).e_w_del_gpl * 3.6

                    UI.out_UnitaCalcoloH_2013.Qdel_i_OLIO_COMBUSTIBILE(i) += CT.risultatiMensili(i).e_h_del_olio * 3.6
                    UI.out_UnitaCalcoloW_2013.Qdel_i_OLIO_COMBUSTIBILE(i) += CT.risultatiMensili(i).e_w_del_olio * 3.6

                    Me.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) += CT.risultatiMensili(i).e_h_del_olio * 3.6
                    Me.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) += CT.risultatiMensili(i).e_w_del_olio * 3.6

                End If

                ' Biomass values are added only when the heating or the water biomass sum for the
                ' month is positive.
                If (CT.risultatiMensili(i).e_h_del_biomassa_solida + CT.risultatiMensili(i).e_h_del_biomassa_liquida) > 0.0# _
                   OrElse (CT.risultatiMensili(i).e_w_del_biomassa_solida + CT.risultatiMensili(i).e_w_del_biomassa_liquida) > 0.0# Then

                    ' Solid and liquid biomass share one gate, so a positive water sum also lets
                    ' the heating biomass values through.
                    UI.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_SOLIDA(i) += CT.risultatiMensili(i).e_h_del_biomassa_solida * 3.6
                    UI.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_SOLIDA(i) += CT.risultatiMensili(i).e_w_del_biomassa_solida * 3.6

                    Me.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) += CT.risultatiMensili(i).e_h_del_biomassa_solida * 3.6
                    Me.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) += CT.risultatiMensili(i).e_w_del_biomassa_solida * 3.6

                    UI.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) += CT.risultatiMensili(i).e_h_del_biomassa_liquida * 3.6
                    UI.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) += CT.risultatiMensili(i).e_w_del_biomassa_liquida * 3.6

                    Me.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) += CT.risultatiMensili(i).e_h_del_biomassa_liquida * 3.6
                    Me.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) += CT.risultatiMensili(i).e_w_del_biomassa_liquida * 3.6

                End If

                ' From here to the end of the month loop nothing is gated: district heating,
                ' district cooling, coal and municipal waste are added every month, zero or not.
                UI.out_UnitaCalcoloH_2013.Qdel_i_TELERISCALDAMENTO(i) += CT.risultatiMensili(i).e_h_del_teleriscaldamento * 3.6
                UI.out_UnitaCalcoloW_2013.Qdel_i_TELERISCALDAMENTO(i) += CT.risultatiMensili(i).e_w_del_teleriscaldamento * 3.6

                Me.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) += CT.risultatiMensili(i).e_h_del_teleriscaldamento * 3.6
                Me.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) += CT.risultatiMensili(i).e_w_del_teleriscaldamento * 3.6

                UI.out_UnitaCalcoloH_2013.Qdel_i_TELERAFFRESCAMENTO(i) += CT.risultatiMensili(i).e_h_del_teleraffrescamento * 3.6
                UI.out_UnitaCalcoloW_2013.Qdel_i_TELERAFFRESCAMENTO(i) += CT.risultatiMensili(i).e_w_del_teleraffrescamento * 3.6

                Me.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) += CT.risultatiMensili(i).e_h_del_teleraffrescamento * 3.6
                Me.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) += CT.risultatiMensili(i).e_w_del_teleraffrescamento * 3.6

                UI.out_UnitaCalcoloH_2013.Qdel_i_CARBONE(i) += CT.risultatiMensili(i).e_h_del_carbone * 3.6
                UI.out_UnitaCalcoloW_2013.Qdel_i_CARBONE(i) += CT.risultatiMensili(i).e_w_del_carbone * 3.6

                Me.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_CARBONE(i) += CT.risultatiMensili(i).e_h_del_carbone * 3.6
                Me.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_CARBONE(i) += CT.risultatiMensili(i).e_w_del_carbone * 3.6

                UI.out_UnitaCalcoloH_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) += CT.risultatiMensili(i).e_h_del_rsu * 3.6
                UI.out_UnitaCalcoloW_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) += CT.risultatiMensili(i).e_w_del_rsu * 3.6

                Me.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) += CT.risultatiMensili(i).e_h_del_rsu * 3.6
                Me.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) += CT.risultatiMensili(i).e_w_del_rsu * 3.6

            Next
        Next

        ' Reached even after errors were skipped, because `On Error Resume Next` never leaves the
        ' function early.
        CaricaDaXML_CentraleTermica = True

    End Function

    ''' <summary>
    ''' The unit arrays are overwritten (`=`) for all six services H, W, C, L, V and T, while the
    ''' centralized arrays are accumulated (`+=`). Loading several units therefore leaves each unit
    ''' with only its own values, and the centralized totals with the sum of all of them.
    ''' </summary>
    Private Function CaricaDaXML_Output(ByRef UI As Archivi.Edificio.UnitàImmobiliare, iCalcolo As CENED_2_0.calcolo) As Boolean
        On Error Resume Next
        CaricaDaXML_Output = False
        If iCalcolo.datiOutput Is Nothing Then Return False
        With iCalcolo.datiOutput
            For i As Integer = 0 To 11
                ' Each yearly value becomes twelve equal monthly shares: `e_p_h_ren` = 100 gives
                ' 100 × 3.6 / 12 = 30 in every month.
                UI.out_UnitaCalcoloH_2013.Qp_ren(i) = .e_p_h_ren * 3.6 / 12
                UI.out_UnitaCalcoloW_2013.Qp_ren(i) = .e_p_w_ren * 3.6 / 12
                UI.out_UnitaCalcoloC_2013.Qp_ren(i) = .e_p_c_ren * 3.6 / 12
                UI.out_UnitaCalcoloL_2013.Qp_ren(i) = .e_p_l_ren * 3.6 / 12
                UI.out_UnitaCalcoloV_2013.Qp_ren(i) = .e_p_v_ren * 3.6 / 12
                UI.out_UnitaCalcoloT_2013.Qp_ren(i) = .e_p_t_ren * 3.6 / 12

                Me.UnitaCalcoloH_CENTRALIZZATA.Qp_ren(i) += .e_p_h_ren * 3.6 / 12
                Me.UnitaCalcoloW_CENTRALIZZATA.Qp_ren(i) += .e_p_w_ren * 3.6 / 12
                Me.UnitaCalcoloC_CENTRALIZZATA.Qp_ren(i) += .e_p_c_ren * 3.6 / 12
                Me.UnitaCalcoloL_CENTRALIZZATA.Qp_ren(i) += .e_p_l_ren * 3.6 / 12
                Me.UnitaCalcoloV_CENTRALIZZATA.Qp_ren(i) += .e_p_v_ren * 3.6 / 12
                Me.UnitaCalcoloT_CENTRALIZZATA.Qp_ren(i) += .e_p_t_ren * 3.6 / 12

                ' The non-renewable values follow the same rule as the renewable block above:
                ' overwrite on the unit, add on the centralized arrays.
                UI.out_UnitaCalcoloH_2013.Qp_nren(i) = .e_p_h_nren * 3.6 / 12
                UI.out_UnitaCalcoloW_2013.Qp_nren(i) = .e_p_w_nren * 3.6 / 12
                UI.out_UnitaCalcoloC_2013.Qp_nren(i) = .e_p_c_nren * 3.6 / 12
                UI.out_UnitaCalcoloL_2013.Qp_nren(i) = .e_p_l_nren * 3.6 / 12
                UI.out_UnitaCalcoloV_2013.Qp_nren(i) = .e_p_v_nren * 3.6 / 12
                UI.out_UnitaCalcoloT_2013.Qp_nren(i) = .e_p_t_nren * 3.6 / 12

                Me.UnitaCalcoloH_CENTRALIZZATA.Qp_nren(i) += .e_p_h_nren * 3.6 / 12
                Me.UnitaCalcoloW_CENTRALIZZATA.Qp_nren(i) += .e_p_w_nren * 3.6 / 12
                Me.UnitaCalcoloC_CENTRALIZZATA.Qp_nren(i) += .e_p_c_nren * 3.6 / 12
                Me.UnitaCalcoloL_CENTRALIZZATA.Qp_nren(i) += .e_p_l_nren * 3.6 / 12
                Me.UnitaCalcoloV_CENTRALIZZATA.Qp_nren(i) += .e_p_v_nren * 3.6 / 12
                Me.UnitaCalcoloT_CENTRALIZZATA.Qp_nren(i) += .e_p_t_nren * 3.6 / 12
            Next

        End With

        ' Only a missing `datiOutput` returns False. Any other failure is skipped and the function
        ' still reports True.
        CaricaDaXML_Output = True

    End Function

#End Region

    ''' <summary>
    ''' Always returns a 12-element array. If no name in `variabili` matches exactly twelve rows,
    ''' the array stays all zeros.
    ''' </summary>
    Private Function GetValori(table As DataTable, gruppo As Integer, id As Integer, conversione As Boolean, ParamArray variabili() As String) As Single()
        On Error Resume Next
        ' `gruppo` and `id` are fixed into the filter now. `{0}` is filled in with each candidate
        ' variable name inside the loop. All three values are compared as quoted strings.
        Dim queryString As String = "ID = '" & gruppo & "' AND indice = '" & id & "' AND [NOME VARIABILE] = '{0}'"
        Dim _FieldName As String = "VALORE"
        Dim Rows() As DataRow = New DataRow(11) {}
        Dim valori() As Single = New Single(11) {}

        ' Names are tried in the order given, and the first one that yields exactly twelve rows
        ' wins (`Exit For`). A name with 11 or 13 rows is passed over.
        For Each _NomeVariabile In variabili
            Rows = table.Select(String.Format(queryString, _NomeVariabile))
            If Rows.Count = 12 Then
                For i = 0 To 11
                    ' Rows are used in the order `Select` returns them, so month i is simply the
                    ' i-th row. `Val` turns text that is not numeric into 0. The factor is 3.6
                    ' when `conversione` is set, 1.0 otherwise.
                    valori(i) = Val(Rows(i)(_FieldName)) * IIf(conversione, 3.6, 1.0)
                Next
                Exit For
            End If
        Next

        Return valori

    End Function

    ''' <summary>
    ''' Unlike `GetValori`, this returns one value per matching row with no scaling, so the length
    ''' depends on the data. It returns an empty array when nothing matches or an exception occurs.
    ''' </summary>
    Private Function GetValoriBIN(table As DataTable, gruppo As Integer, id As Integer, variabili As String) As Single()
        Try
            Dim _FieldName As String = "VALORE"
            ' `indice` must begin with `id` followed by " - ". With `id` = 3, "3 - 1" and "3 - 12"
            ' match but "31 - 1" does not. A null `indice` throws inside `StartsWith`, which the
            ' `Catch` turns into an empty result.
            Dim Rows() As DataRow = table.AsEnumerable.Where(Function(r) r.Field(Of String)("ID") = gruppo AndAlso _
                                                             r.Field(Of String)("indice").StartsWith(id & " - ") AndAlso _
                                                             r.Field(Of String)("NOME VARIABILE") = variabili).ToArray
            ' Checking the count first avoids allocating `New Single(-1)`. An empty result goes to
            ' the shared empty return below.
            If Rows.Count > 0 Then
                Dim valori() As Single = New Single(Rows.Count - 1) {}

                For i = 0 To Rows.Count - 1
                    ' Rows keep the order produced by the `Where` enumeration over the table.
                    valori(i) = Val(Rows(i)(_FieldName))
                Next

                Return valori
            Else
                Return New Single() {}
            End If

        Catch ex As Exception
            ' Every failure yields the same empty array as "no match", so callers cannot tell the
            ' two apart.
            Return New Single() {}
        End Try

    End Function

End Class
