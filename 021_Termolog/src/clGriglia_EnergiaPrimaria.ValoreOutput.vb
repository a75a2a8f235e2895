' Builds the twelve monthly values that one grid row shows for one building service, picking the
' source by which table is asked for. Electrical tables are summed over every property unit and
' return at once. Every other table is read either from the building-wide centralised calculation
' object or summed over the units, depending on whether the global building data marks that
' service as centralised. Consumption and cost tables then run a last step that divides the energy
' by a fuel's calorific value, and for costs multiplies by its unit price. The caller can pass a
' dictionary that caches those fuel figures across calls.
Imports System
Imports System.Collections.Generic

Imports System.Data.SqlServerCe
Imports Syncfusion
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Programma
Imports System.Runtime.InteropServices

Partial Public Class clGriglia_EnergiaPrimaria
    Inherits clGriglia_Base

  ''' <summary>
  ''' Fills valore(0..11) in place for the service singoloServizio and the table qualeTabella,
  ''' scaling every energy term by coeff_Um. The caller's array is written through ByRef, so its old
  ''' contents are lost. datiCombustibili is optional: when it is Nothing, consumption and cost
  ''' tables keep the plain energy values. When it is passed, the dictionary is both read and
  ''' written, so a caller that reuses it across calls looks up each fuel's calorific value and
  ''' price only once. The QR table yields a percentage that coeff_Um does not scale.
  ''' </summary>
  Public Shared Sub SettaValoreOutput_PerServizio(ByVal DettagliImpianto As clSalvataggio_DettagliImpianto_2013, ByVal coeff_Um As Double, ByRef valore() As Double, ByVal qualeTabella As E_TABELLA, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, Optional ByVal datiCombustibili As Dictionary(Of E_TABELLA, Tuple(Of Double, Double, String)) = Nothing)
    ' --------------------------------------------------------------------------------------------------
    ' (InUtilizzo)
    ' Setta il Valore per tutti i valori al mese per il servizio indicato
    '
    ' (InIngresso)
    ' qualeTabella
    ' --------------------------------------------------------------------------------------------------
    On Error Resume Next

    ' With On Error Resume Next above, a failing statement is skipped and the next one runs, so a
    ' month whose source read fails keeps what it already holds. Clearing the first twelve slots
    ' first means that value is zero, and that the += sums below start from zero instead of adding
    ' onto the caller's old data.
    Array.Clear(valore, 0, 12)    ' Resetta il tutto

    ' The electrical tables in this Select are built per unit whatever the building's
    ' centralisation flags say, and each branch returns straight away. Because they never reach
    ' the centralised split or the price step, changing their sources here cannot affect fuel
    ' rows.
    Select Case qualeTabella
      ' Uses the gross electrical need with generation left out. FabbisogniTotali below reads the
      ' plain Qel_AlLordo_Phv series instead, so the two rows differ only by that exclusion.
      Case E_TABELLA.Fabbisogno_Energia_elettrica_Ausiliari
        ' -----------------------------------------------
        ' FABBISOGNO ELETTRICO DEI VARI SERVIZI
        ' -----------------------------------------------
        ' La ripartizione è per ogni singolo servizio
        ' (Non è ripartito tra riscaldamento e ACS (no semiDistribuiti)
        ' -----------------------------------------------
        For Each Ui As Termolog.Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          ' The service is tested inside the month loop, so only one of the six outputs is read
          ' per call. A singoloServizio outside H, W, C, L, V and T matches no Case, and the row
          ' stays at the zeros set by Array.Clear.
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              ' Each unit adds its own month m, scaled by coeff_Um. For example, two units with
              ' 100 and 60 and a coeff_Um of 0.5 give valore(m) = 50 + 30 = 80.
              valore(m) += Ui.outPhv_H_2013.Qel_AlLordo_Phv_EsclusaGenerazione(m) * coeff_Um

            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.outPhv_W_2013.Qel_AlLordo_Phv_EsclusaGenerazione(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.outPhv_C_2013.Qel_AlLordo_Phv_EsclusaGenerazione(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.outPhv_L_2013.Qel_AlLordo_Phv_EsclusaGenerazione(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.outPhv_V_2013.Qel_AlLordo_Phv_EsclusaGenerazione(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.outPhv_T_2013.Qel_AlLordo_Phv_EsclusaGenerazione(m) * coeff_Um
            End Select
          Next
        Next
        ' Returning here keeps this table out of the centralised split and the fuel price step
        ' that follow the Select.
        Exit Sub

      ' Sums the gross electrical need per unit, including the part met by generation, for the
      ' chosen service.
      Case E_TABELLA.FabbisogniTotali_Energia_elettrica
        ' -----------------------------------------------
        ' Fabbisogno Energia elettrica rete (non ripartita)
        ' -----------------------------------------------
        For Each Ui As Termolog.Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.outPhv_H_2013.Qel_AlLordo_Phv(m) * coeff_Um

            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.outPhv_W_2013.Qel_AlLordo_Phv(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.outPhv_C_2013.Qel_AlLordo_Phv(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.outPhv_L_2013.Qel_AlLordo_Phv(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.outPhv_V_2013.Qel_AlLordo_Phv(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.outPhv_T_2013.Qel_AlLordo_Phv(m) * coeff_Um
            End Select
          Next
        Next
        ' An early return, as for every electrical branch; these tables are never split by
        ' centralisation.
        Exit Sub

      ' Adds the photovoltaic output that each unit's Phv result assigns to this service, per
      ' month.
      Case E_TABELLA.Producibilita_InSitu_PerServizio_Phv
        ' -----------------------------------------------
        ' Phv per servizio
        ' -----------------------------------------------
        For Each Ui As Termolog.Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.outPhv_H_2013.Qel_Phv_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.outPhv_W_2013.Qel_Phv_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.outPhv_C_2013.Qel_Phv_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.outPhv_L_2013.Qel_Phv_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.outPhv_V_2013.Qel_Phv_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.outPhv_T_2013.Qel_Phv_out(m) * coeff_Um
            End Select
          Next
        Next
        Exit Sub

      ' Same pattern as the Phv row, but reads each unit's cogeneration output object instead of
      ' the photovoltaic one.
      Case E_TABELLA.Producibilita_InSitu_PerServizio_CG
        ' -----------------------------------------------
        ' CG per servizio
        ' -----------------------------------------------
        For Each Ui As Termolog.Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.outCG_H_2013.Qel_CG_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.outCG_W_2013.Qel_CG_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.outCG_C_2013.Qel_CG_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.outCG_L_2013.Qel_CG_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.outCG_V_2013.Qel_CG_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.outCG_T_2013.Qel_CG_out(m) * coeff_Um
            End Select
          Next
        Next
        Exit Sub

      ' Energy used at once is the share of need covered by photovoltaics plus the share covered
      ' by cogeneration, both taken for the same service and month.
      Case E_TABELLA.ImmediatamenteUtilizzata_Energia_elettrica
        ' -----------------------------------------------
        ' ili: Immediatamente Utilizzata 
        ' -----------------------------------------------
        For Each Ui As Termolog.Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              ' For example, if a unit's heating month has 40 covered by Phv and 15 covered by CG,
              ' with coeff_Um 1, then 55 is added to valore(m) for that unit.
              valore(m) += (Ui.outPhv_H_2013.Qel_CopertoDaPhv(m) + Ui.outCG_H_2013.Qel_CopertoDaCG(m)) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += (Ui.outPhv_W_2013.Qel_CopertoDaPhv(m) + Ui.outCG_W_2013.Qel_CopertoDaCG(m)) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += (Ui.outPhv_C_2013.Qel_CopertoDaPhv(m) + Ui.outCG_C_2013.Qel_CopertoDaCG(m)) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += (Ui.outPhv_L_2013.Qel_CopertoDaPhv(m) + Ui.outCG_L_2013.Qel_CopertoDaCG(m)) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += (Ui.outPhv_V_2013.Qel_CopertoDaPhv(m) + Ui.outCG_V_2013.Qel_CopertoDaCG(m)) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += (Ui.outPhv_T_2013.Qel_CopertoDaPhv(m) + Ui.outCG_T_2013.Qel_CopertoDaCG(m)) * coeff_Um
            End Select
          Next
        Next
        Exit Sub

      ' Gives only the Phv-covered part that the row above combines with CG, so the Phv and CG
      ' delivered-on-site rows add up to the immediately-used row.
      Case E_TABELLA.Delivered_OnSite_Energia_elettrica_Phv
        ' -----------------------------------------------
        ' Delivered OnSite Energia elettrica Phv
        ' -----------------------------------------------
        For Each Ui As Termolog.Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.outPhv_H_2013.Qel_CopertoDaPhv(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.outPhv_W_2013.Qel_CopertoDaPhv(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.outPhv_C_2013.Qel_CopertoDaPhv(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.outPhv_L_2013.Qel_CopertoDaPhv(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.outPhv_V_2013.Qel_CopertoDaPhv(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.outPhv_T_2013.Qel_CopertoDaPhv(m) * coeff_Um
            End Select
          Next
        Next
        Exit Sub

      ' The CG counterpart of the Phv delivered-on-site row, reading Qel_CopertoDaCG per unit and
      ' service.
      Case E_TABELLA.Delivered_OnSite_Energia_elettrica_CG
        ' -----------------------------------------------
        ' Delivered OnSite Energia elettrica CG
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.outCG_H_2013.Qel_CopertoDaCG(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.outCG_W_2013.Qel_CopertoDaCG(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.outCG_C_2013.Qel_CopertoDaCG(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.outCG_L_2013.Qel_CopertoDaCG(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.outCG_V_2013.Qel_CopertoDaCG(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.outCG_T_2013.Qel_CopertoDaCG(m) * coeff_Um
            End Select
          Next
        Next
        Exit Sub

      ' Reads each unit's pump on-site output from its calculation unit. This happens per unit
      ' whatever the centralisation flag says, unlike Producibilita_InSitu_PerServizio_Pompe,
      ' which goes through the centralised split below.
      Case E_TABELLA.Delivered_OnSite_Energia_elettrica_Pompe
        ' -----------------------------------------------
        ' Delivered OnSite Energia elettrica Pompe
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qos_POMPE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qos_POMPE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qos_POMPE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qos_POMPE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qos_POMPE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qos_POMPE(m) * coeff_Um
            End Select
          Next
        Next
        Exit Sub

      ' Two tables share one sum here, so their rows always show the same numbers. Each month gets
      ' the Phv surplus plus the CG surplus of every unit.
      Case E_TABELLA.Exported_Energia_elettrica_rete, E_TABELLA.Eccesso_Energia_elettrica
        ' --------------------------------------------------------
        ' Exported Energia elettrica 
        ' ------
        ' EccedenteDaPhv Energia elettrica 
        ' --------------------------------------------------------
        For Each Ui As Termolog.Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              ' For example, a month with a Phv surplus of 12 and a CG surplus of 3 adds 15 times
              ' coeff_Um for that unit.
              valore(m) += (Ui.outPhv_H_2013.Qel_EccedenzaDaPhv(m) + Ui.outCG_H_2013.Qel_EccedenzaDaCG(m)) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += (Ui.outPhv_W_2013.Qel_EccedenzaDaPhv(m) + Ui.outCG_W_2013.Qel_EccedenzaDaCG(m)) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += (Ui.outPhv_C_2013.Qel_EccedenzaDaPhv(m) + Ui.outCG_C_2013.Qel_EccedenzaDaCG(m)) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += (Ui.outPhv_L_2013.Qel_EccedenzaDaPhv(m) + Ui.outCG_L_2013.Qel_EccedenzaDaCG(m)) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += (Ui.outPhv_V_2013.Qel_EccedenzaDaPhv(m) + Ui.outCG_V_2013.Qel_EccedenzaDaCG(m)) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += (Ui.outPhv_T_2013.Qel_EccedenzaDaPhv(m) + Ui.outCG_T_2013.Qel_EccedenzaDaCG(m)) * coeff_Um
            End Select
          Next
        Next
        Exit Sub

      ' Both tables take the need left uncovered after cogeneration, summed over the units.
      Case E_TABELLA.Integrare_Energia_elettrica, E_TABELLA.Delivered_Nearby_Energia_elettrica_rete
        ' -------------------------------------------------------
        ' Integrare Energia elettrica
        ' ------
        ' EccedenteDaCG Energia elettrica 
        ' -----
        ' Delivered Nearby Energia elettrica rete
        ' -------------------------------------------------------
        For Each Ui As Termolog.Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.outCG_H_2013.Qel_ScopertoDaCG(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.outCG_W_2013.Qel_ScopertoDaCG(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.outCG_C_2013.Qel_ScopertoDaCG(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.outCG_L_2013.Qel_ScopertoDaCG(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.outCG_V_2013.Qel_ScopertoDaCG(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.outCG_T_2013.Qel_ScopertoDaCG(m) * coeff_Um
            End Select
          Next
        Next
        ' Within this branch the test always holds, because the branch is only entered for these
        ' two tables. So these tables also return here without reaching the code below.
        If qualeTabella = E_TABELLA.Integrare_Energia_elettrica Or qualeTabella = E_TABELLA.Delivered_Nearby_Energia_elettrica_rete Then Exit Sub

      ' Every table not handled above falls through to the centralisation step. Tables that match
      ' no Case there either keep the zeros from Array.Clear, yet they can still reach the price
      ' step at the end.
      Case Else
        ' Tratto tutti i casi possibili che sono centralizzati
        ' verificando non sia uno SM

    End Select


      ' ---------------------------------------------------------------
      ' In ogni caso se impianto centralizzato lo ripartisco su
      ' tutti gli appartamenti
      ' ---------------------------------------------------------------
      Dim Centralizzato As Boolean = False

      ' The flag comes from the shared ClGlobal.edificio, not from DettagliImpianto, so the global
      ' building must be the one this plant belongs to. A service that matches no Case leaves the
      ' flag False and takes the per-unit branch.
      Select Case singoloServizio
      Case clDati.E_SINGOLO_SERVIZIO.H
        Centralizzato = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
      Case clDati.E_SINGOLO_SERVIZIO.W
        Centralizzato = ClGlobal.edificio.CENTRALIZZATO_ACS
      Case clDati.E_SINGOLO_SERVIZIO.C
        Centralizzato = ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
      Case clDati.E_SINGOLO_SERVIZIO.L
        ' Services L, V and T follow the heating flag, just as H does. Only W and C have flags of
        ' their own.
        Centralizzato = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
      Case clDati.E_SINGOLO_SERVIZIO.V
        Centralizzato = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
      Case clDati.E_SINGOLO_SERVIZIO.T
        Centralizzato = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
      End Select

    ' ------------------------------------------------
    ' Se è centralizzato 
    ' ------------------------------------------------
    If Centralizzato = True Then
      ' For a centralised service, values come from the single building-level calculation object
      ' for that service. They are assigned with = rather than summed, since there is one source
      ' and not one per unit.
      Select Case qualeTabella
      ' Delivered nearby, consumption and cost share one source, the delivered energy of that
      ' fuel. They diverge only in the final step, where consumption is divided by NCI and cost is
      ' also multiplied by PUE.
      Case E_TABELLA.Delivered_Nearby_GAS_NATURALE, E_TABELLA.Consumo_GAS_NATURALE, E_TABELLA.Costo_GAS_NATURALE
        ' -----------------------------------------------
        ' Delivered_Nearby Gas Naturale
        ' -----------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            ' The assignment overwrites the cleared zero. If the centralised object for this
            ' service is missing, the statement fails under On Error Resume Next and that month
            ' stays 0.
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) * coeff_Um
          End Select
        Next

      ' Diesel oil, handled like natural gas: the three related tables read Qdel_i_GASOLIO and are
      ' told apart only in the price step.
      Case E_TABELLA.Delivered_Nearby_GASOLIO, E_TABELLA.Consumo_GASOLIO, E_TABELLA.Costo_GASOLIO
        ' ------------------------------------------
        ' Delivered_Nearby Gasolio
        ' ------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GASOLIO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GASOLIO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GASOLIO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GASOLIO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GASOLIO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_GASOLIO(i) * coeff_Um
          End Select
        Next

      ' LPG, handled like the other fuels, reading Qdel_i_GPL from the centralised object of the
      ' chosen service.
      Case E_TABELLA.Delivered_Nearby_GPL, E_TABELLA.Consumo_GPL, E_TABELLA.Costo_GPL
        ' ------------------------------------------
        ' Delivered_Nearby_GPL
        ' ------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GPL(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GPL(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GPL(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GPL(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GPL(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_GPL(i) * coeff_Um
          End Select
        Next

      ' Fuel oil, reading Qdel_i_OLIO_COMBUSTIBILE from the centralised object. The price step
      ' later picks the Olio_combustibile category for these tables.
      Case E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE, E_TABELLA.Consumo_OLIO_COMBUSTIBILE, E_TABELLA.Costo_OLIO_COMBUSTIBILE
        ' -----------------------------------------------
        ' Delivered_Nearby Olio Combustibile
        ' -----------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
          End Select
        Next

      ' Solid biomass, reading Qdel_i_BIOMASSA_SOLIDA. Its delivered, consumption and cost rows
      ' share these figures before the price step.
      Case E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA, E_TABELLA.Consumo_BIOMASSA_SOLIDA, E_TABELLA.Costo_BIOMASSA_SOLIDA
        ' -----------------------------------------------
        ' Delivered_Nearby Biomassa solida
        ' -----------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
          End Select
        Next

      ' District heating, reading Qdel_i_TELERISCALDAMENTO from the centralised object of
      ' whichever service is asked for, including the cooling service C.
      Case E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO, E_TABELLA.Consumo_TELERISCALDAMENTO, E_TABELLA.Costo_TELERISCALDAMENTO
        ' -----------------------------------------------
        ' Delivered_Nearby TeleRiscaldamento
        ' -----------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
          End Select
        Next

      ' Coal, reading Qdel_i_CARBONE, with the same three-table grouping as the other fuels.
      Case E_TABELLA.Delivered_Nearby_CARBONE, E_TABELLA.Consumo_CARBONE, E_TABELLA.Costo_CARBONE
        ' -----------------------------------------------
        ' Delivered_Nearby Carbone
        ' -----------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_CARBONE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_CARBONE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_CARBONE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_CARBONE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_CARBONE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_CARBONE(i) * coeff_Um
          End Select
        Next

      ' Liquid or gaseous biomass, reading Qdel_i_BIOMASSA_LIQUIDA_GASSOSA. It is paired later
      ' with the Biomassa_liquida_o_gassosa category.
      Case E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Consumo_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Costo_BIOMASSA_LIQUIDA_GASSOSA
        ' -----------------------------------------------
        ' Delivered_Nearby Biomassa Liquida Gassosa
        ' -----------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
          End Select
        Next

      ' Municipal solid waste, reading Qdel_i_RIFIUTI_SOLIDI_URBANI, with the same grouping.
      Case E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Consumo_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Costo_RIFIUTI_SOLIDI_URBANI
        ' -----------------------------------------------
        ' Delivered_Nearby Rifiuti Solidi Urbani
        ' -----------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
          End Select
        Next

      ' District cooling, reading Qdel_i_TELERAFFRESCAMENTO from the centralised object of the
      ' chosen service.
      Case E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO, E_TABELLA.Consumo_TELERAFFRESCAMENTO, E_TABELLA.Costo_TELERAFFRESCAMENTO
        ' -----------------------------------------------
        ' Delivered_Nearby TeleRaffrescamento
        ' -----------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
          End Select
        Next

      ' Pump on-site output taken from the centralised object. The per-unit branch below sums the
      ' same field over the units instead.
      Case E_TABELLA.Producibilita_InSitu_PerServizio_Pompe
        ' -----------------------------------------------
        ' Producibilità insitu per servizio Pompe
        ' -----------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qos_POMPE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qos_POMPE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qos_POMPE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qos_POMPE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qos_POMPE(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qos_POMPE(i) * coeff_Um
          End Select
        Next

      ' The solar thermal output Q_sol_out feeds both the in-situ production row and the
      ' delivered-on-site row.
      Case E_TABELLA.Producibilita_InSitu_PerServizio_Sol, E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol
        ' -----------------------------------------------
        ' Producibilità insitu per servizio Sol
        ' -----------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Q_sol_out(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Q_sol_out(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Q_sol_out(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Q_sol_out(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Q_sol_out(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Q_sol_out(i) * coeff_Um
          End Select
        Next

      ' Renewable primary energy of the centralised object, per month.
      Case E_TABELLA.Ep_rinnovabile
        ' -----------------------------------------------
        ' Ep rinnovabile
        ' -----------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qp_ren(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qp_ren(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qp_ren(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qp_ren(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qp_ren(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qp_ren(i) * coeff_Um
          End Select
        Next

      ' Non-renewable primary energy, read the same way as the renewable part above.
      Case E_TABELLA.Ep_non_rinnovabile
        ' -----------------------------------------------
        ' Ep non rinnovabile
        ' -----------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qp_nren(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qp_nren(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qp_nren(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qp_nren(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qp_nren(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qp_nren(i) * coeff_Um
          End Select
        Next

      ' Total primary energy. The QR case below divides the renewable series by this one.
      Case E_TABELLA.Ep_totale
        ' -----------------------------------------------
        ' Ep totale
        ' -----------------------------------------------
        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.QpTot(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.W
            valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.QpTot(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.C
            valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.QpTot(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.L
            valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.QpTot(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.V
            valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.QpTot(i) * coeff_Um
          Case clDati.E_SINGOLO_SERVIZIO.T
            valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.QpTot(i) * coeff_Um
          End Select
        Next

      ' QR is a renewable share in percent, so coeff_Um is not applied. The ratio is unitless and
      ' would not change with the energy unit.
      Case E_TABELLA.QR

        ' The arrays start at zero, so each month's += reads just the one centralised value. The
        ' same code shape as the per-unit QR, where several units add up.
        Dim TOT(11) As Double
        Dim REN(11) As Double

        For i As Int16 = 0 To 11
          Select Case singoloServizio
          Case clDati.E_SINGOLO_SERVIZIO.H
            TOT(i) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.QpTot(i)
            REN(i) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qp_ren(i)
          Case clDati.E_SINGOLO_SERVIZIO.W
            TOT(i) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.QpTot(i)
            REN(i) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qp_ren(i)
          Case clDati.E_SINGOLO_SERVIZIO.C
            TOT(i) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.QpTot(i)
            REN(i) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qp_ren(i)
          Case clDati.E_SINGOLO_SERVIZIO.L
            TOT(i) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.QpTot(i)
            REN(i) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qp_ren(i)
          Case clDati.E_SINGOLO_SERVIZIO.V
            TOT(i) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.QpTot(i)
            REN(i) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qp_ren(i)
          Case clDati.E_SINGOLO_SERVIZIO.T
            TOT(i) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.QpTot(i)
            REN(i) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qp_ren(i)
          End Select

          ' For example, REN 30 and TOT 120 give 30 / 120 * 100 = 25 percent.
          valore(i) = ((REN(i) / TOT(i)) * 100)

          ' Double division by zero gives NaN or an infinity rather than raising an error.
          ' isNumero decides whether the quotient is kept, and a month it rejects shows 0.
          If isNumero(valore(i)) = False Then valore(i) = 0

        Next

    End Select

    ' -----------------------------------------------
    ' Se non è centralizzato
    ' -----------------------------------------------
    Else

      ' A service that is not centralised has its values on each unit, so every branch here sums
      ' with += over DettagliImpianto.UnitàImmobiliari. With no units the row stays at zero.
      Select Case qualeTabella
      ' Same three-table grouping as in the centralised branch, but each unit adds its own
      ' delivered natural gas for the month.
      Case E_TABELLA.Delivered_Nearby_GAS_NATURALE, E_TABELLA.Consumo_GAS_NATURALE, E_TABELLA.Costo_GAS_NATURALE
        ' -----------------------------------------------
        ' Delivered_Nearby Gas Naturale
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              ' For example, three units with 200, 150 and 0 in January and coeff_Um 1 give
              ' valore(0) = 350.
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qdel_i_GAS_NATURALE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qdel_i_GAS_NATURALE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qdel_i_GAS_NATURALE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qdel_i_GAS_NATURALE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qdel_i_GAS_NATURALE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qdel_i_GAS_NATURALE(m) * coeff_Um
            End Select
          Next
        Next

      ' Per-unit diesel oil, summed over the units.
      Case E_TABELLA.Delivered_Nearby_GASOLIO, E_TABELLA.Consumo_GASOLIO, E_TABELLA.Costo_GASOLIO
        ' ------------------------------------------
        ' Delivered_Nearby Gasolio
        ' ------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qdel_i_GASOLIO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qdel_i_GASOLIO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qdel_i_GASOLIO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qdel_i_GASOLIO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qdel_i_GASOLIO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qdel_i_GASOLIO(m) * coeff_Um
            End Select
          Next
        Next

      ' Per-unit LPG, summed over the units.
      Case E_TABELLA.Delivered_Nearby_GPL, E_TABELLA.Consumo_GPL, E_TABELLA.Costo_GPL
        ' ------------------------------------------
        ' Delivered_Nearby_GPL
        ' ------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qdel_i_GPL(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qdel_i_GPL(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qdel_i_GPL(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qdel_i_GPL(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qdel_i_GPL(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qdel_i_GPL(m) * coeff_Um
            End Select
          Next
        Next

      ' Per-unit fuel oil, summed over the units.
      Case E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE, E_TABELLA.Consumo_OLIO_COMBUSTIBILE, E_TABELLA.Costo_OLIO_COMBUSTIBILE
        ' -----------------------------------------------
        ' Delivered_Nearby Olio Combustibile
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qdel_i_OLIO_COMBUSTIBILE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qdel_i_OLIO_COMBUSTIBILE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qdel_i_OLIO_COMBUSTIBILE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qdel_i_OLIO_COMBUSTIBILE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qdel_i_OLIO_COMBUSTIBILE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qdel_i_OLIO_COMBUSTIBILE(m) * coeff_Um
            End Select
          Next
        Next

      ' Per-unit solid biomass, summed over the units.
      Case E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA, E_TABELLA.Consumo_BIOMASSA_SOLIDA, E_TABELLA.Costo_BIOMASSA_SOLIDA
        ' -----------------------------------------------
        ' Delivered_Nearby Biomassa solida
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_SOLIDA(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_SOLIDA(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qdel_i_BIOMASSA_SOLIDA(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qdel_i_BIOMASSA_SOLIDA(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qdel_i_BIOMASSA_SOLIDA(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qdel_i_BIOMASSA_SOLIDA(m) * coeff_Um
            End Select
          Next
        Next

      ' Per-unit district heating, summed over the units.
      Case E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO, E_TABELLA.Consumo_TELERISCALDAMENTO, E_TABELLA.Costo_TELERISCALDAMENTO
        ' -----------------------------------------------
        ' Delivered_Nearby TeleRiscaldamento
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qdel_i_TELERISCALDAMENTO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qdel_i_TELERISCALDAMENTO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qdel_i_TELERISCALDAMENTO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qdel_i_TELERISCALDAMENTO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qdel_i_TELERISCALDAMENTO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qdel_i_TELERISCALDAMENTO(m) * coeff_Um
            End Select
          Next
        Next

      ' Per-unit coal, summed over the units.
      Case E_TABELLA.Delivered_Nearby_CARBONE, E_TABELLA.Consumo_CARBONE, E_TABELLA.Costo_CARBONE
        ' -----------------------------------------------
        ' Delivered_Nearby Carbone
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qdel_i_CARBONE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qdel_i_CARBONE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qdel_i_CARBONE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qdel_i_CARBONE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qdel_i_CARBONE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qdel_i_CARBONE(m) * coeff_Um
            End Select
          Next
        Next

      ' Per-unit liquid or gaseous biomass, summed over the units.
      Case E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Consumo_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Costo_BIOMASSA_LIQUIDA_GASSOSA
        ' -----------------------------------------------
        ' Delivered_Nearby Biomassa Liquida Gassosa
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(m) * coeff_Um
            End Select
          Next
        Next

      ' Per-unit municipal solid waste, summed over the units.
      Case E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Consumo_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Costo_RIFIUTI_SOLIDI_URBANI
        ' -----------------------------------------------
        ' Delivered_Nearby Rifiuti Solidi Urbani
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(m) * coeff_Um
            End Select
          Next
        Next

      ' Per-unit district cooling, summed over the units.
      Case E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO, E_TABELLA.Consumo_TELERAFFRESCAMENTO, E_TABELLA.Costo_TELERAFFRESCAMENTO
        ' -----------------------------------------------
        ' Delivered_Nearby TeleRaffrescamento
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qdel_i_TELERAFFRESCAMENTO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qdel_i_TELERAFFRESCAMENTO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qdel_i_TELERAFFRESCAMENTO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qdel_i_TELERAFFRESCAMENTO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qdel_i_TELERAFFRESCAMENTO(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qdel_i_TELERAFFRESCAMENTO(m) * coeff_Um
            End Select
          Next
        Next

      ' Per-unit pump output. It has the same source as Delivered_OnSite_Energia_elettrica_Pompe
      ' in the first Select, but here it is reached only when the service is not centralised.
      Case E_TABELLA.Producibilita_InSitu_PerServizio_Pompe
        ' -----------------------------------------------
        ' OnSite_Pompe
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qos_POMPE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qos_POMPE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qos_POMPE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qos_POMPE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qos_POMPE(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qos_POMPE(m) * coeff_Um
            End Select
          Next
        Next

      ' Per-unit solar thermal output, shared by the in-situ and delivered-on-site Sol tables.
      Case E_TABELLA.Producibilita_InSitu_PerServizio_Sol, E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol
        ' -----------------------------------------------
        ' Producibilità Insitu Sol
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Q_sol_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Q_sol_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Q_sol_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Q_sol_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Q_sol_out(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Q_sol_out(m) * coeff_Um
            End Select
          Next
        Next

      ' Renewable primary energy summed over the units.
      Case E_TABELLA.Ep_rinnovabile
        ' -----------------------------------------------
        ' Ep rinnovabile
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qp_ren(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qp_ren(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qp_ren(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qp_ren(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qp_ren(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qp_ren(m) * coeff_Um
            End Select
          Next
        Next

      ' Non-renewable primary energy summed over the units.
      Case E_TABELLA.Ep_non_rinnovabile
        ' -----------------------------------------------
        ' Ep non rinnovabile
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.Qp_nren(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.Qp_nren(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.Qp_nren(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.Qp_nren(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.Qp_nren(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.Qp_nren(m) * coeff_Um
            End Select
          Next
        Next

      ' Total primary energy summed over the units.
      Case E_TABELLA.Ep_totale
        ' -----------------------------------------------
        ' Ep totale
        ' -----------------------------------------------
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              valore(m) += Ui.out_UnitaCalcoloH_2013.QpTot(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.W
              valore(m) += Ui.out_UnitaCalcoloW_2013.QpTot(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.C
              valore(m) += Ui.out_UnitaCalcoloC_2013.QpTot(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.L
              valore(m) += Ui.out_UnitaCalcoloL_2013.QpTot(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.V
              valore(m) += Ui.out_UnitaCalcoloV_2013.QpTot(m) * coeff_Um
            Case clDati.E_SINGOLO_SERVIZIO.T
              valore(m) += Ui.out_UnitaCalcoloT_2013.QpTot(m) * coeff_Um
            End Select
          Next
        Next

      ' Totals are built over all units first and divided only afterwards. The share is then the
      ' building's ratio and not an average of each unit's percentages.
      Case E_TABELLA.QR

        Dim TOT(11) As Double
        Dim REN(11) As Double

        ' Every unit adds its total and renewable primary energy for the chosen service into the
        ' month's running sums.
        For Each Ui As Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
          For m As Int16 = 0 To 11
            Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
              TOT(m) += Ui.out_UnitaCalcoloH_2013.QpTot(m)
              REN(m) += Ui.out_UnitaCalcoloH_2013.Qp_ren(m)
            Case clDati.E_SINGOLO_SERVIZIO.W
              TOT(m) += Ui.out_UnitaCalcoloW_2013.QpTot(m)
              REN(m) += Ui.out_UnitaCalcoloW_2013.Qp_ren(m)
            Case clDati.E_SINGOLO_SERVIZIO.C
              TOT(m) += Ui.out_UnitaCalcoloC_2013.QpTot(m)
              REN(m) += Ui.out_UnitaCalcoloC_2013.Qp_ren(m)
            Case clDati.E_SINGOLO_SERVIZIO.L
              TOT(m) += Ui.out_UnitaCalcoloL_2013.QpTot(m)
              REN(m) += Ui.out_UnitaCalcoloL_2013.Qp_ren(m)
            Case clDati.E_SINGOLO_SERVIZIO.V
              TOT(m) += Ui.out_UnitaCalcoloV_2013.QpTot(m)
              REN(m) += Ui.out_UnitaCalcoloV_2013.Qp_ren(m)
            Case clDati.E_SINGOLO_SERVIZIO.T
              TOT(m) += Ui.out_UnitaCalcoloT_2013.QpTot(m)
              REN(m) += Ui.out_UnitaCalcoloT_2013.Qp_ren(m)
            End Select
          Next
        Next

        ' The division waits until the sums are complete. For example, units with REN/TOT of 10/40
        ' and 30/60 give 40/100 = 40 percent, not the 37.5 that averaging 25 and 50 would give.
        For m As Int16 = 0 To 11
          valore(m) = ((REN(m) / TOT(m)) * 100)
          ' A month with zero total primary energy cannot yield a usable ratio, and isNumero
          ' turning the result into 0 keeps the row numeric.
          If isNumero(valore(m)) = False Then valore(m) = 0
        Next

    End Select

    End If
    ' ===========================================================
    ' Ora se devo gestire i costi che passano per datiCombustibili
    ' Non ho un prezzo: attingere da datiCombustibili
    ' ===========================================================
    If datiCombustibili Is Nothing Then Exit Sub
    ' --------------------------------------------
    ' Verifico che sia un Consumo/Costo 
    ' --------------------------------------------
    If TabellaIsConsumo(qualeTabella) = False AndAlso TabellaIsCosto(qualeTabella) = False Then Exit Sub
    ' --------------------------------------------
    ' Bene devo moltiplicare per il costo
    ' tranne che per elettricità che moltiplito per 1
    '   --> devo solo dividerlo dal costo al dettaglio
    '   N.B. Siccome è un Consumo (e non costo)
    '   La trasformazione è già fatta
    ' --------------------------------------------
    Dim NCI As Double = 0
    ' NCI divides the energy to give a fuel quantity and PUE is the price per unit of that
    ' quantity. Both start at 0, so when no source supplies them the zero check below leaves
    ' valore as plain energy. Only consumption or cost tables with a dictionary passed reach here.
    Dim PUE As Double = 0
    Dim unità_prezzo As String = String.Empty

    ' This relies on each Consumo table being followed in E_TABELLA by the matching Costo table.
    ' For example, Consumo_GPL + 1 is taken as Costo_GPL, so consumption and cost share one cache
    ' entry and one category lookup.
    Dim TABELLA As E_TABELLA = IIf(TabellaIsConsumo(qualeTabella), qualeTabella + 1, qualeTabella)
    ' -----------------------------------------------
    ' Se sono sulla tabella di COSTO vedo se 
    ' è passata l'informazione su questa tabella
    ' -----------------------------------------------
    If datiCombustibili IsNot Nothing AndAlso datiCombustibili.ContainsKey(TABELLA) Then
      ' A cached entry skips the category lookup. Item1 is the calorific value and Item2 the
      ' price, in the order they are stored further down.
      NCI = datiCombustibili(TABELLA).Item1
      PUE = datiCombustibili(TABELLA).Item2
      ' :::::::::::::::::::::::::::::::::::::
      ' Ho già per la tabella preso le info
      ' :::::::::::::::::::::::::::::::::::::

    Else

      ' Only Costo tables are listed, which works because consumption tables were shifted onto
      ' their Costo key above. A key that matches no Case leaves NCI at 0, and that zero is still
      ' cached, so later calls with that key also stop at the zero check.
      Select Case TABELLA

        ' NCI, PUE and unità_prezzo are passed to informazioniCategoria, and whatever they hold
        ' afterwards is what gets cached under TABELLA.
        Case E_TABELLA.Costo_GAS_NATURALE
          clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Gas_naturale, NCI, String.Empty, PUE, unità_prezzo, 0, False, 0)
        Case E_TABELLA.Costo_GASOLIO
          clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Gasolio, NCI, String.Empty, PUE, unità_prezzo, 0, False, 0)

        Case E_TABELLA.Costo_GPL
          clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.GPL, NCI, String.Empty, PUE, unità_prezzo, 0, False, 0)
        Case E_TABELLA.Costo_OLIO_COMBUSTIBILE
          clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Olio_combustibile, NCI, String.Empty, PUE, unità_prezzo, 0, False, 0)
        Case E_TABELLA.Costo_BIOMASSA_SOLIDA
          clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Biomassa_solida, NCI, String.Empty, PUE, unità_prezzo, 0, False, 0)

        Case E_TABELLA.Costo_TELERISCALDAMENTO
          clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Teleriscaldamento, NCI, String.Empty, PUE, unità_prezzo, 0, False, 0)
        Case E_TABELLA.Costo_CARBONE
          clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Carbone, NCI, String.Empty, PUE, unità_prezzo, 0, False, 0)
        Case E_TABELLA.Costo_BIOMASSA_LIQUIDA_GASSOSA
          clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, NCI, String.Empty, PUE, unità_prezzo, 0, False, 0)
        Case E_TABELLA.Costo_Energia_elettrica_rete
          ' After the lookup NCI is forced to 1, so electricity consumption keeps the energy value
          ' as it is and its cost is that energy times PUE.
          clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Energia_elettrica, NCI, String.Empty, PUE, unità_prezzo, 0, False, 0)
          NCI = 1
        Case E_TABELLA.Costo_RIFIUTI_SOLIDI_URBANI
          clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, NCI, String.Empty, PUE, unità_prezzo, 0, False, 0)
        ' Once the Select is done, the figures are written into the caller's dictionary under
        ' TABELLA. Later calls for other services or rows with the same key then read the cache
        ' instead of calling informazioniCategoria again.
        Case E_TABELLA.Costo_TELERAFFRESCAMENTO
          clCombustibile.informazioniCategoria(clCombustibile.E_CATEGORIA.Teleraffrescamento, NCI, String.Empty, PUE, unità_prezzo, 0, False, 0)
      End Select
      ' -----------------------------------------------
      ' Metto nel pool per il prossimo mese
      ' -----------------------------------------------
      If datiCombustibili IsNot Nothing Then datiCombustibili(TABELLA) = New Tuple(Of Double, Double, String)(NCI, PUE, unità_prezzo)
    End If
    ' -----------------------------------------------
    ' Se è Zero Esco
    ' -----------------------------------------------
    If NCI = 0 Then Exit Sub


    ' The zero check just above prevents division by zero here. A fuel with no calorific value
    ' shows its energy unchanged.
    If TabellaIsConsumo(qualeTabella) = True Then
      ' -----------------------------------------------
      ' E' una tabella di consumo
      ' Divido per l'NCI
      ' -----------------------------------------------
      For m As Int16 = 0 To 11
        ' For example, 1000 energy units with an NCI of 10 become a consumption of 100.
        valore(m) = valore(m) / NCI
      Next
    End If

    ' Cost tables never pass the consumption test above, so valore still holds energy here and NCI
    ' is applied only once.
    If TabellaIsCosto(qualeTabella) = True Then
      ' -----------------------------------------------
      ' E' una tabella di costo
      ' Divido per l'NCI e moltiplico per il prezzo
      ' -----------------------------------------------
      For m As Int16 = 0 To 11
        ' Division comes before multiplication, left to right. With 1000 energy units, NCI 10 and
        ' PUE 0.8, the month costs 1000 / 10 * 0.8 = 80.
        valore(m) = valore(m) / NCI * PUE
      Next
    End If

  End Sub

End Class
