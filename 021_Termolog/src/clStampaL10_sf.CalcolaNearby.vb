' Builds one total for a single service and a single energy-performance table by filling twelve
' indexed values and adding them up, and returns the label of that total's unit through the ByRef
' um argument. The service picks which centralization flag on p_ed decides the path. When that
' flag is set, most tables copy the plant-wide calculation objects held by
' Risultati_DettagliImpianto_2013; otherwise values are accumulated from the per-unit results of
' each UnitàImmobiliare in its UnitàImmobiliari list. In the per-unit path the heating flag alone
' decides whether every included unit is summed or only the unit whose GUID equals guidUI, and
' units are filtered throughout by the class's default indexer Me(GUID). The table value chooses
' both the result array read and the unit label, and On Error Resume Next covers the whole
' function, so a failing statement is skipped and a number is still returned.
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports System.Web
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Strumenti
Imports Syncfusion.DocIO.DLS.Fields
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.GridHelperClasses.Windows
Imports TERMOLOG.Archivi.Edificio
Imports LibraryEvidenzia
Partial Public Class clStampaL10_sf

    ''' <summary>
    ''' Returns the sum of twelve per-index values for the given service and table. um is
    ''' overwritten only by cases that assign it, so for the three Ep tables, both QR cases and any
    ''' table not listed, the caller's string comes back unchanged. guidUI matters only in the
    ''' per-unit path when heating is not centralized. A table matched by no Case leaves all twelve
    ''' slots at zero, and the function returns 0.
    ''' </summary>
    Private Function CalcolaNearby(singoloServizio As clDati.E_SINGOLO_SERVIZIO, qualeTabella As clGriglia_EnergiaPrimaria.E_TABELLA, ByRef um As String, Risultati_DettagliImpianto_2013 As clSalvataggio_DettagliImpianto_2013, guidUI As String) As Double
        ' Under Resume Next a statement that throws is skipped and execution goes on with the next
        ' one. If a unit's result object is Nothing, for example, the += on it fails and that slot
        ' keeps its previous total. Errors therefore show up only as missing contributions, never
        ' as exceptions seen by the caller.
        On Error Resume Next
        ' valori(11) declares indices 0 to 11, twelve slots that all start at 0.0. Every branch
        ' below writes into these slots by the same index i, and the loop at the end adds them
        ' into the returned value.
        Dim valori(11) As Double
        ' Starts False, so a service not matched by the Select below, such as T, always takes the
        ' per-unit Else path. That is why only the Else branch has Case T arms.
        Dim CENTRALIZZATO As Boolean = False
        ' Chooses the centralization flag that governs this service. V and L read the heating flag
        ' just as H does, so for those three services CENTRALIZZATO and centralizzatoH always hold
        ' the same value.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                ' Heating flag: when True, H in every table except grid electricity reads the
                ' plant-wide objects instead of the units.
                CENTRALIZZATO = p_ed.CENTRALIZZATO_Riscaldamento
            Case clDati.E_SINGOLO_SERVIZIO.W
                ' W depends only on the ACS flag, so it can go to the per-unit path while heating
                ' is centralized. In that case centralizzatoH still makes it sum every unit.
                CENTRALIZZATO = p_ed.CENTRALIZZATO_ACS
            Case clDati.E_SINGOLO_SERVIZIO.C
                ' Cooling has its own flag, read from the same building object p_ed.
                CENTRALIZZATO = p_ed.CENTRALIZZATO_Raffrescamento
            Case clDati.E_SINGOLO_SERVIZIO.V
                CENTRALIZZATO = p_ed.CENTRALIZZATO_Riscaldamento
            Case clDati.E_SINGOLO_SERVIZIO.L
                CENTRALIZZATO = p_ed.CENTRALIZZATO_Riscaldamento
        End Select
        ' Read separately because the per-unit path always decides between "all units" and "one
        ' unit" on the heating flag, whatever service is being printed. Example: ACS not
        ' centralized but heating centralized sends service W to the Else branch, where it still
        ' sums every included unit and ignores guidUI.
        Dim centralizzatoH As Boolean = p_ed.CENTRALIZZATO_Riscaldamento
        ' True means the plant-wide UnitaCalcolo…_CENTRALIZZATA objects supply the values for
        ' every table except grid electricity, which still walks the units.
        If CENTRALIZZATO Then
            ' Each Case fills all twelve slots and most then set um. A table not listed here
            ' leaves valori at zero.
            Select Case qualeTabella
                ' Grid electricity is the only table in the centralized path that is accumulated
                ' over units. Every unit that passes the Me(GUID) filter contributes, and guidUI
                ' is not consulted.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_Energia_elettrica_rete
                    ' CType views UnitàImmobiliari as a List(Of UnitàImmobiliare) so each element
                    ' is typed. Iteration follows list order, which does not affect a plain sum.
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        ' The class's default indexer is read with the unit's GUID. A False result
                        ' skips the unit, so it contributes nothing to any slot.
                        If Me(ui.GUID) = False Then Continue For
                        ' Adds this unit's twelve values into the running totals. With two
                        ' included units holding 36 and 72 at index 0, slot 0 ends at 10 + 20 =
                        ' 30.
                        For i As Integer = 0 To 11
                            Select Case singoloServizio
                                Case clDati.E_SINGOLO_SERVIZIO.H
                                    ' Dividing by 3.6 converts MJ to kWh, since 1 kWh = 3.6 MJ,
                                    ' which matches the kWh label written after the loop. A stored
                                    ' 36 becomes 10.
                                    valori(i) += ui.outCG_H_2013.Qel_ScopertoDaCG(i) / 3.6
                                Case clDati.E_SINGOLO_SERVIZIO.W
                                    valori(i) += ui.outCG_W_2013.Qel_ScopertoDaCG(i) / 3.6
                                Case clDati.E_SINGOLO_SERVIZIO.C
                                    valori(i) += ui.outCG_C_2013.Qel_ScopertoDaCG(i) / 3.6
                                Case clDati.E_SINGOLO_SERVIZIO.V
                                    valori(i) += ui.outCG_L_2013.Qel_ScopertoDaCG(i) / 3.6
                                Case clDati.E_SINGOLO_SERVIZIO.L
                                    valori(i) += ui.outCG_V_2013.Qel_ScopertoDaCG(i) / 3.6
                            End Select
                        Next
                    Next
                    ' Written after the unit loop, so the label is set even when no unit passed
                    ' the filter and the total stays 0.
                    um = clGriglia_Base.E_UM.kWh.ToString
                ' Fuel tables in the centralized path use plain assignment, not +=. There is a
                ' single plant-wide source per service, so each slot is simply overwritten with
                ' that object's value at the same index. The units list is not read here.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GAS_NATURALE
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                ' Each Case line reads the centralized calculation object named on
                                ' it, index by index. A service with no matching Case, such as T,
                                ' would leave the slot at 0, but T never reaches this branch.
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                        End Select
                    Next
                    ' Natural gas is labelled MJ and its stored values are used as they are, with
                    ' no conversion factor, unlike the 3.6 division applied to grid electricity.
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' Diesel follows the same copy pattern from the Qdel_i_GASOLIO arrays, and its
                ' total is labelled MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GASOLIO
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                ' Twelve assignments per call, one per index. A failing read
                                ' leaves that slot at 0 because nothing was added before.
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' GPL copies Qdel_i_GPL from the centralized object chosen by service; the label
                ' is MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GPL
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GPL(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GPL(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GPL(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GPL(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GPL(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' Fuel oil reads the Qdel_i_OLIO_COMBUSTIBILE arrays with the same per-service
                ' selection and the MJ label.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' Solid biomass copies Qdel_i_BIOMASSA_SOLIDA, index for index, labelled MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' District heating copies Qdel_i_TELERISCALDAMENTO and is labelled kWh without any
                ' division. Unlike grid electricity, no 3.6 factor is applied, so the stored
                ' figures are reported as read.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                        End Select
                    Next
                    ' kWh here, while the combustible fuels above use MJ; callers must read um to
                    ' know which unit the returned total is in.
                    um = clGriglia_Base.E_UM.kWh.ToString
                ' Coal follows the fuel pattern with Qdel_i_CARBONE and the MJ label.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_CARBONE
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_CARBONE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_CARBONE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_CARBONE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_CARBONE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_CARBONE(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' Liquid or gaseous biomass copies Qdel_i_BIOMASSA_LIQUIDA_GASSOSA and is labelled
                ' MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' Municipal solid waste copies Qdel_i_RIFIUTI_SOLIDI_URBANI and is labelled MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' District cooling copies Qdel_i_TELERAFFRESCAMENTO and, like district heating, is
                ' labelled kWh with no conversion.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.kWh.ToString
                ' In-situ production from heat pumps reads the Qos_POMPE arrays of the centralized
                ' objects and is labelled MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Producibilita_InSitu_PerServizio_Pompe
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qos_POMPE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qos_POMPE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qos_POMPE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qos_POMPE(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qos_POMPE(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' Two table values share this arm. In-situ solar production and on-site solar
                ' electricity both return the same Q_sol_out arrays, so they always yield equal
                ' totals, labelled kWh.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Producibilita_InSitu_PerServizio_Sol, clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Q_sol_out(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Q_sol_out(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Q_sol_out(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Q_sol_out(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Q_sol_out(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.kWh.ToString
                ' The three primary-energy tables copy Qp_ren, Qp_nren and QpTot but assign no
                ' label, leaving um as the caller passed it.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Ep_rinnovabile
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qp_ren(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qp_ren(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qp_ren(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qp_ren(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qp_ren(i)
                        End Select
                    Next
                ' Non-renewable primary energy comes from Qp_nren of the centralized object for
                ' the service; um is not touched.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Ep_non_rinnovabile
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qp_nren(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qp_nren(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qp_nren(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qp_nren(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qp_nren(i)
                        End Select
                    Next
                ' Total primary energy copies QpTot per index, again without setting um.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Ep_totale
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.QpTot(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.QpTot(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.QpTot(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.QpTot(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.QpTot(i)
                        End Select
                    Next
                ' In the centralized path QR is read ready-made from the QR arrays. No ratio is
                ' computed here, unlike the per-unit path, and um is left unchanged.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.QR
                    For i As Integer = 0 To 11
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.QR(i)
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.QR(i)
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.QR(i)
                            Case clDati.E_SINGOLO_SERVIZIO.V
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.QR(i)
                            Case clDati.E_SINGOLO_SERVIZIO.L
                                valori(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.QR(i)
                        End Select
                    Next
            End Select
        Else
            ' Per-unit path: every table accumulates with += over the units list. Service T gets
            ' its own arms here, reading the …T_2013 result objects.
            Select Case qualeTabella
                ' Grid electricity reads each unit's outCG_…_2013.Qel_ScopertoDaCG and converts it
                ' with the same 3.6 division as the centralized path, so one slot receives 10 kWh
                ' from a stored 36.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_Energia_elettrica_rete
                    ' The same units list is walked for every table in this branch, filtered first
                    ' by Me(GUID).
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        ' An excluded unit is skipped before the guidUI test, so if the unit named
                        ' by guidUI is itself excluded, nothing is added and the total is 0.
                        If Me(ui.GUID) = False Then Continue For
                        ' With heating centralized every included unit passes; otherwise only the
                        ' unit whose GUID equals guidUI does. Example: units A, B, C with guidUI =
                        ' B and heating not centralized: A fails the test, B is summed, and the
                        ' loop then stops without looking at C.
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            ' Declared as Int16 outside the For; values 0 to 11 fit easily and
                            ' index valori like the Integer counters used elsewhere.
                            Dim i As Int16
                            For i = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.outCG_H_2013.Qel_ScopertoDaCG(i) / 3.6
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.outCG_W_2013.Qel_ScopertoDaCG(i) / 3.6
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.outCG_C_2013.Qel_ScopertoDaCG(i) / 3.6
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.outCG_L_2013.Qel_ScopertoDaCG(i) / 3.6
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.outCG_V_2013.Qel_ScopertoDaCG(i) / 3.6
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        ' T is handled only in this branch, because CENTRALIZZATO
                                        ' is never set for it.
                                        valori(i) += ui.outCG_T_2013.Qel_ScopertoDaCG(i) / 3.6
                                End Select
                            Next
                            ' When only one unit is wanted, leaving the For Each after the first
                            ' match stops the scan early. If two units shared the guidUI GUID,
                            ' only the first in list order would be counted.
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                    ' Set after the loop whether or not any unit matched guidUI; a GUID found
                    ' nowhere gives 0 kWh.
                    um = clGriglia_Base.E_UM.kWh.ToString
                ' Natural gas per unit sums out_UnitaCalcolo…_2013.Qdel_i_GAS_NATURALE over the
                ' selected units, so with heating centralized the result is the building total
                ' rather than one unit's share.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GAS_NATURALE
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        ' Accumulates rather than assigns, because several units
                                        ' can feed the same slot when centralizzatoH is True.
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Qdel_i_GAS_NATURALE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Qdel_i_GAS_NATURALE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Qdel_i_GAS_NATURALE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Qdel_i_GAS_NATURALE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Qdel_i_GAS_NATURALE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Qdel_i_GAS_NATURALE(i)
                                End Select
                            Next
                            ' Same early exit as for electricity: in single-unit mode at most one
                            ' unit contributes.
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                    ' Labelled MJ, as in the centralized gas case, with no conversion applied.
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' Diesel per unit sums Qdel_i_GASOLIO with the same all-units or single-unit rule
                ' and the MJ label.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GASOLIO
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Qdel_i_GASOLIO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Qdel_i_GASOLIO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Qdel_i_GASOLIO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Qdel_i_GASOLIO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Qdel_i_GASOLIO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Qdel_i_GASOLIO(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' GPL per unit sums Qdel_i_GPL from each selected unit's result object for the
                ' service.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GPL
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Qdel_i_GPL(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Qdel_i_GPL(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Qdel_i_GPL(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Qdel_i_GPL(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Qdel_i_GPL(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Qdel_i_GPL(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' Fuel oil per unit sums Qdel_i_OLIO_COMBUSTIBILE, labelled MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' Solid biomass per unit sums Qdel_i_BIOMASSA_SOLIDA over the selected units.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' District heating per unit sums Qdel_i_TELERISCALDAMENTO and is labelled kWh with
                ' no division, matching the centralized arm.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Qdel_i_TELERISCALDAMENTO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Qdel_i_TELERISCALDAMENTO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Qdel_i_TELERISCALDAMENTO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Qdel_i_TELERISCALDAMENTO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Qdel_i_TELERISCALDAMENTO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Qdel_i_TELERISCALDAMENTO(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                    um = clGriglia_Base.E_UM.kWh.ToString
                ' Coal per unit sums Qdel_i_CARBONE, labelled MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_CARBONE
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Qdel_i_CARBONE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Qdel_i_CARBONE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Qdel_i_CARBONE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Qdel_i_CARBONE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Qdel_i_CARBONE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Qdel_i_CARBONE(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' Liquid or gaseous biomass per unit sums Qdel_i_BIOMASSA_LIQUIDA_GASSOSA,
                ' labelled MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' Municipal solid waste per unit sums Qdel_i_RIFIUTI_SOLIDI_URBANI, labelled MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' District cooling per unit sums Qdel_i_TELERAFFRESCAMENTO and is labelled kWh.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                    um = clGriglia_Base.E_UM.kWh.ToString
                ' Heat-pump production per unit sums Qos_POMPE over the selected units, labelled
                ' MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Producibilita_InSitu_PerServizio_Pompe
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Qos_POMPE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Qos_POMPE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Qos_POMPE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Qos_POMPE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Qos_POMPE(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Qos_POMPE(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString
                ' Both solar tables again share one arm and sum Q_sol_out per unit, so their
                ' totals match for the same service and guidUI.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Producibilita_InSitu_PerServizio_Sol, clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Q_sol_out(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Q_sol_out(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Q_sol_out(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Q_sol_out(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Q_sol_out(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Q_sol_out(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                    um = clGriglia_Base.E_UM.kWh.ToString
                ' Renewable primary energy per unit sums Qp_ren; as in the centralized path, um is
                ' left as passed in.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Ep_rinnovabile
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Qp_ren(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Qp_ren(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Qp_ren(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Qp_ren(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Qp_ren(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Qp_ren(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                ' Non-renewable primary energy per unit sums Qp_nren, with no label assigned.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Ep_non_rinnovabile
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.Qp_nren(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.Qp_nren(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.Qp_nren(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.Qp_nren(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.Qp_nren(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.Qp_nren(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                ' Total primary energy per unit sums QpTot, with no label assigned.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Ep_totale
                    For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                        If Me(ui.GUID) = False Then Continue For
                        If centralizzatoH OrElse ui.GUID = guidUI Then
                            For i As Integer = 0 To 11
                                Select Case singoloServizio
                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        valori(i) += ui.out_UnitaCalcoloH_2013.QpTot(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        valori(i) += ui.out_UnitaCalcoloW_2013.QpTot(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        valori(i) += ui.out_UnitaCalcoloC_2013.QpTot(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        valori(i) += ui.out_UnitaCalcoloL_2013.QpTot(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        valori(i) += ui.out_UnitaCalcoloV_2013.QpTot(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        valori(i) += ui.out_UnitaCalcoloT_2013.QpTot(i)
                                End Select
                            Next
                            If Not centralizzatoH Then Exit For
                        End If
                    Next
                ' The per-unit QR is derived rather than read: for each index it sums total and
                ' renewable primary energy over the selected units, then takes their ratio as a
                ' percentage.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.QR
                    ' Local buffers, fresh for each call, so the sums start at zero before the
                    ' ratio is taken.
                    Dim QpTot(11) As Double
                    Dim Qp_ren(11) As Double
                    ' The loop order is swapped compared with the other cases. The index loop is
                    ' outer and the unit loop inner, so the whole units list is walked twelve
                    ' times and both sums for index i are complete before the ratio at that index
                    ' is computed.
                    For i As Integer = 0 To 11
                        For Each ui As UnitàImmobiliare In CType(Risultati_DettagliImpianto_2013.UnitàImmobiliari, List(Of UnitàImmobiliare))
                            If Me(ui.GUID) = False Then Continue For
                            ' Same selection rule as the other tables: all included units when
                            ' heating is centralized, otherwise only the guidUI unit.
                            If centralizzatoH OrElse ui.GUID = guidUI Then

                                Select Case singoloServizio

                                    Case clDati.E_SINGOLO_SERVIZIO.H
                                        ' Both totals come from the same unit and the same index,
                                        ' so numerator and denominator always cover the same set
                                        ' of units.
                                        QpTot(i) += ui.out_UnitaCalcoloH_2013.QpTot(i)
                                        Qp_ren(i) += ui.out_UnitaCalcoloH_2013.Qp_ren(i)
                                    Case clDati.E_SINGOLO_SERVIZIO.W
                                        QpTot(i) += ui.out_UnitaCalcoloW_2013.QpTot(i)
                                        Qp_ren(i) += ui.out_UnitaCalcoloW_2013.Qp_ren(i)

                                    Case clDati.E_SINGOLO_SERVIZIO.C
                                        QpTot(i) += ui.out_UnitaCalcoloC_2013.QpTot(i)
                                        Qp_ren(i) += ui.out_UnitaCalcoloC_2013.Qp_ren(i)

                                    Case clDati.E_SINGOLO_SERVIZIO.V
                                        QpTot(i) += ui.out_UnitaCalcoloL_2013.QpTot(i)
                                        Qp_ren(i) += ui.out_UnitaCalcoloL_2013.Qp_ren(i)

                                    Case clDati.E_SINGOLO_SERVIZIO.L
                                        QpTot(i) += ui.out_UnitaCalcoloV_2013.QpTot(i)
                                        Qp_ren(i) += ui.out_UnitaCalcoloV_2013.Qp_ren(i)

                                    Case clDati.E_SINGOLO_SERVIZIO.T
                                        ' Service T reads the …T_2013 results here as well, since
                                        ' T always arrives in the per-unit path.
                                        QpTot(i) += ui.out_UnitaCalcoloT_2013.QpTot(i)
                                        Qp_ren(i) += ui.out_UnitaCalcoloT_2013.Qp_ren(i)

                                End Select
                                ' Exit For leaves only the innermost loop, the For Each over
                                ' units. The outer index loop carries on, so the single-unit scan
                                ' restarts for each of the twelve indices.
                                If Not centralizzatoH Then Exit For
                            End If
                        Next
                        ' Renewable share in percent. With Qp_ren 30 and QpTot 120 at an index, 30
                        ' / 120 * 100 = 25. Double division by zero does not throw: 0/0 gives NaN
                        ' and a positive value over 0 gives Infinity, and the next line tests the
                        ' result.
                        valori(i) = Qp_ren(i) / QpTot(i) * 100
                        ' A result that fails the isNumero test is replaced by 0, so such an index
                        ' adds nothing to the final sum.
                        If Not isNumero(valori(i)) Then valori(i) = 0
                    Next
            End Select
        End If
        ' Accumulator for the returned total, starting at 0.
        Dim valore As Double = 0
        ' Adds the twelve slots whatever table filled them. For QR this sums twelve percentages,
        ' so twelve indices at 25 each return 300.
        For i As Integer = 0 To 11
            valore += valori(i)
        Next
        ' The unit of this number is whatever um now holds: kWh or MJ as set above, or the
        ' caller's own string for tables that leave um unassigned.
        Return valore
    End Function
End Class
