' Computes the Eta_e value of a branch object Ram_H, writes it into Ram_H.outEMI and returns a
' text log of the steps. The main function first handles buildings flagged as having no heating
' system by storing 1. Otherwise it picks a table value, keyed by emitter type and the
' thermal-load class in Ram_H.outCT_2013.indexCaricoTermico, and also by the room position in
' cmbHLocale when the rooms are not under 4 m. Some emitter types then set extra corrections or
' are scaled by correzione_f_emb, and one final sum applies the correction fields held in outEMI.
' The helper turns the design flow temperature into a correction between 0 and 0.02 for the
' radiator branches.
Imports Termolog.Archivi
Imports Termolog.Strumenti
Imports System.Text
Imports System.Net.Mail
Imports System.Web

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Reads its inputs from Ram_H (building flag, room-height flag, emitter enums, load class,
    ''' room position, checks) and writes its results back into Ram_H.outEMI. The returned string is
    ''' only a readable log. Callers must take the numbers from Ram_H, and indexCaricoTermico must
    ''' already be filled in, since every table lookup depends on it.
    ''' </summary>
    Private Function Epix5_H_function_EtaE_Ramificazione(ByRef Ram_H As Archivi.cl_Ramificazione_H) As String

      ' A runtime error here does not reach the caller. Execution resumes at the next statement,
      ' so a step that fails leaves its variable at its previous value, which is zero for the
      ' locals below.
      On Error Resume Next

      ' Collects the log lines, in the order the steps run, that the function returns at the end.
      Dim sb As New StringBuilder
      ' Holds the raw table value. There is no Case Else anywhere, so if the emitter type, load
      ' class or room position matches no case, it stays 0 and the result is just the sum of the
      ' corrections.
      Dim eta_da_prospetto As Double = 0
      ' Working value that takes the table value, then any f_emb scaling, then the three
      ' corrections.
      Dim eta As Double = 0

      ' For a building with no heating system, both outputs are set to exactly 1 and the function
      ' returns at once. The correction fields in outEMI are never read on this path, whatever
      ' they hold.
      If progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then

        eta_da_prospetto = 1
        eta = 1

        ' Eta_e and Eta_e_DaProspetto are equal here because no scaling or correction is applied.
        Ram_H.outEMI.Eta_e = eta
        Ram_H.outEMI.Eta_e_DaProspetto = eta_da_prospetto

        sb.Append("Eta e da prospetto: ")
        sb.AppendLine(Ram_H.outEMI.Eta_e_DaProspetto)
        sb.Append("Eta e: ")
        sb.AppendLine(Ram_H.outEMI.Eta_e)

        Return sb.ToString

      End If

      ' Rooms under 4 m use tables with one key, the load class. Taller rooms use tables with two
      ' keys, the load class and cmbHLocale, so a change to the room-height flag switches the
      ' whole lookup scheme.
      If Ram_H.LocaliHMinore4m Then

        ' VB runs only the first Case whose list holds the value. The order of the branches below
        ' therefore decides which table an emitter type gets.
        Select Case Ram_H.enum_Descrizione_Minore4

          ' Radiators on an insulated external wall are the one type under 4 m that also sets the
          ' reflective-wall, external-wall and flow-temperature corrections before the final sum.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata

            ' Three load classes map to three values. For example, Tra4e10 gives 0.97.
            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4
                eta_da_prospetto = 0.98
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10
                eta_da_prospetto = 0.97
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10
                eta_da_prospetto = 0.95

            End Select

            ' The corrections are not applied here. They are stored in outEMI and combined with
            ' eta only after the emitter Select ends.
            eta = eta_da_prospetto

            'CONTROLLO CORREZIONI AGGIUNTIVE dip.da Prospetto alfa 
            'la correzione è dovuta alla posizione del corpo scaldante
            If Ram_H.check1 Then

              ' Added to eta in the final sum. The field is set only when check1 is true and is
              ' never cleared in this function, so with check1 off the sum uses whatever
              ' outEMI.correzione_PareteRiflettente already holds.
              Ram_H.outEMI.correzione_PareteRiflettente = 0.01

            End If

            'la correzione è dovuta all'isolamento delle pareti esterne
            If Ram_H.check2 Then

              ' Subtracted in the final sum. Like the field above, it is written only when its
              ' check is set, so otherwise the existing value in outEMI stays in force.
              Ram_H.outEMI.correzione_PareteEsterna = 0.04

            End If

            'CORREZIONE DOVUTA A RADIATORI SU PARETE ESTERNA ISOLATA RISPETTO A T mandata al terminale
            Ram_H.outEMI.correzione_Tmandata = Epix5_H_function_EtaE_Ramificazione_Correzione_RadiatoriSuPareteEsternaIsolata_rispetto_TMandata(Ram_H)
            ' Logs the flow-temperature correction just computed by the helper. For example,
            ' Teta_f_des = 61 logs 0.004.
            sb.Append("Correzione 'radiatori su parete esterna isolata' rispetto alla T mandata al terminale: ")
            sb.AppendLine(Ram_H.outEMI.correzione_Tmandata)

          ' Radiators on an internal wall take only the table value. No correction field is
          ' written here, but the final sum still applies whatever the three correction fields in
          ' outEMI hold.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna

            ' The values run from 0.96 for Minore4 down to 0.92 for Maggiore10.
            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4
                eta_da_prospetto = 0.96
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10
                eta_da_prospetto = 0.95
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10
                eta_da_prospetto = 0.92

            End Select

            eta = eta_da_prospetto

          ' Same one-key lookup. A Tra4e10 load here gives 0.95.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.finestraDiImpianto

            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4
                eta_da_prospetto = 0.96
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10
                eta_da_prospetto = 0.95
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10
                eta_da_prospetto = 0.94

            End Select

            eta = eta_da_prospetto

          ' For this placement the values are 0.94, 0.93 and 0.92 across the three load classes.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.sottofinestraDiImpianto

            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4
                eta_da_prospetto = 0.94
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10
                eta_da_prospetto = 0.93
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10
                eta_da_prospetto = 0.92

            End Select

            eta = eta_da_prospetto

          ' Both emitter types in this list share one table. For example, a Maggiore10 load gives
          ' 0.9 for either.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico, _
            Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori

            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4
                eta_da_prospetto = 0.94
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10
                eta_da_prospetto = 0.92
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10
                eta_da_prospetto = 0.9

            End Select

            eta = eta_da_prospetto

          ' Fan-coil branch: after the table lookup the panel-correction routine runs and eta is
          ' multiplied by outEMI.correzione_f_emb. For example, with Tra4e10 and an f_emb of 0.99,
          ' eta becomes 0.98 * 0.99 = 0.9702 before the corrections.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori

            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4
                eta_da_prospetto = 0.99
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10
                eta_da_prospetto = 0.98
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10
                eta_da_prospetto = 0.97

            End Select

            eta = eta_da_prospetto
            ' The panel-correction call runs and its log text is appended before the next line
            ' reads correzione_f_emb from outEMI, so this order must be kept.
            sb.AppendLine(Epix5_H_function_EtaE_Ramificazione_Correzione_Pannelli(Ram_H))

            ' Only eta is scaled. Eta_e_DaProspetto later stores the unscaled table value, so the
            ' two outputs differ by this factor.
            eta = eta * Ram_H.outEMI.correzione_f_emb

          ' Trave_attiva follows the same pattern as the fan-coil branch, with a table of 0.97,
          ' 0.95 and 0.93, then the panel-correction call and the f_emb factor.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Trave_attiva, _
            Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori

            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4
                eta_da_prospetto = 0.97
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10
                eta_da_prospetto = 0.95
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10
                eta_da_prospetto = 0.93

            End Select

            eta = eta_da_prospetto
            ' The panel-correction routine is called here too, so its log text and the f_emb value
            ' it precedes apply to this branch as well.
            sb.AppendLine(Epix5_H_function_EtaE_Ramificazione_Correzione_Pannelli(Ram_H))

            ' With Minore4 and an f_emb of 1, eta stays 0.97.
            eta = eta * Ram_H.outEMI.correzione_f_emb

          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori

            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4
                eta_da_prospetto = 0.99
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10
                eta_da_prospetto = 0.98
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10
                eta_da_prospetto = 0.97

            End Select

            eta = eta_da_prospetto

        End Select

      Else

        ' For rooms of 4 m or more, each emitter type uses a table keyed first by load class and
        ' then by cmbHLocale. Only the three canalizzabile_200mc floor positions have values, so
        ' any other cmbHLocale leaves the table value at 0.
        Select Case Ram_H.enum_Descrizione_Maggiore4

          ' Both radiator placements share this table, and both set the three corrections below.
          ' Under 4 m, only the external-wall placement sets them.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013,
               Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_interna_2013

            ' The outer key is the load class, and the inner Select picks the floor position.
            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4

                ' For Minore4 the values fall by 0.02 per position: ground floor 0.96, other
                ' floors 0.94, under the roof 0.92.
                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.96

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.94

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.92

                End Select

              ' For example, Tra4e10 with canalizzabile_200mc_piano_altro gives 0.93.
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.95

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.93

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.91

                End Select

              ' The Maggiore10 row is the lowest of this table, running from 0.93 down to 0.89.
              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.93

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.91

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.89

                End Select

            End Select

            ' As in the branch for lower rooms, the corrections below are stored for the final sum
            ' rather than applied here.
            eta = eta_da_prospetto

            'CONTROLLO CORREZIONI AGGIUNTIVE dip.da Prospetto alfa 
            If Ram_H.check1 Then

              ' Same 0.01 value and same rule as for lower rooms: it is set only when check1 is
              ' true.
              Ram_H.outEMI.correzione_PareteRiflettente = 0.01

            End If

            'la correzione è dovuta all'isolamento delle pareti esterne
            If Ram_H.check2 Then

              ' The 0.04 is subtracted at the end only through the outEMI field, which keeps any
              ' earlier value when check2 is false.
              Ram_H.outEMI.correzione_PareteEsterna = 0.04

            End If

            'CORREZIONE DOVUTA A RADIATORI SU PARETE ESTERNA ISOLATA RISPETTO A T mandata al terminale
            Ram_H.outEMI.correzione_Tmandata = Epix5_H_function_EtaE_Ramificazione_Correzione_RadiatoriSuPareteEsternaIsolata_rispetto_TMandata(Ram_H)
            ' Logs the value the helper returned, based on Ram_H.Teta_f_des.
            sb.Append("Correzione 'radiatori su parete esterna isolata' rispetto alla T mandata al terminale: ")
            sb.AppendLine(Ram_H.outEMI.correzione_Tmandata)

          ' Floor panels take the table value alone. There is no panel-correction call or f_emb
          ' factor here, unlike the ceiling panel branch further down.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati

            ' For example, Maggiore10 with canalizzabile_200mc_piano_sottotetto gives 0.86, the
            ' lowest value in this function.
            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.94

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.92

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.9

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.93

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.91

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.89

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.9

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.88

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.86

                End Select


            End Select

            eta = eta_da_prospetto

          ' This table matches the previous one except for the Maggiore10 row, which is 0.02
          ' higher here: 0.92, 0.9 and 0.88.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_isolati

            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.94

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.92

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.9

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.93

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.91

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.89

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.92

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.9

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.88

                End Select


            End Select

            eta = eta_da_prospetto

          ' Fan-coils and hot-air outlets share this table. For example, Minore4 on the ground
          ' floor gives 0.97.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013, _
            Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Bocchette_in_sistemi_ad_aria_calda_2013

            ' Each step in load class lowers the values by 0.01 to 0.02. For example, piano_terra
            ' goes 0.97, 0.95, 0.93.
            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.97

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.96

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.95

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.95

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.94

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.93

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.93

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.92

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.91

                End Select


            End Select

            eta = eta_da_prospetto

          ' Active beams for taller rooms take the table value only, with no panel correction or
          ' f_emb factor.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Trave_attiva

            ' The values lie between 0.96 for Minore4 on the ground floor and 0.9 for Maggiore10
            ' under the roof.
            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.96

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.95

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.94

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.94

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.93

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.92

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.92

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.91

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.9

                End Select


            End Select

            eta = eta_da_prospetto

          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013

            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.98

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.97

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.96

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.96

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.95

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.94

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.94

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.93

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.92

                End Select


            End Select

            eta = eta_da_prospetto

          ' In this table the ground floor and other floors share the same values for Tra4e10
          ' (0.97) and Maggiore10 (0.96). Only the under-roof position is lower.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.finestraDiImpianto

            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.99

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.98

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.97

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.97

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.97

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.96

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.96

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.96

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.95

                End Select

            End Select

            eta = eta_da_prospetto

          ' Same layout as the previous table, shifted down by 0.01.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.sottofinestraDiImpianto

            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.98

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.97

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.96

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.96

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.96

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    ' For example, Tra4e10 under the roof gives 0.95.
                    eta_da_prospetto = 0.95

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.95

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.95

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.94

                End Select

            End Select

            eta = eta_da_prospetto

          ' Ventilated ceiling panels are the only emitter type for taller rooms that calls the
          ' panel-correction routine and applies the f_emb factor. For Maggiore10, all three
          ' positions give 0.95.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannello_radiante_su_SOFFITTO_Presenza_mobilio_VENTILATO

            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.98

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.97

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.96

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.96

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.96

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.95

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.95

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.95

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.95

                End Select

            End Select

            eta = eta_da_prospetto
            ' The call runs and its log text is appended before correzione_f_emb is read on the
            ' next line.
            sb.AppendLine(Epix5_H_function_EtaE_Ramificazione_Correzione_Pannelli(Ram_H))

            ' Eta_e_DaProspetto keeps the unscaled value. For example, 0.95 with an f_emb of 0.98
            ' gives an eta of 0.931.
            eta = eta * Ram_H.outEMI.correzione_f_emb

          ' Non-ventilated ceiling panels take only the table value, without the f_emb scaling
          ' used for the ventilated type.
          Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannello_radiante_su_SOFFITTO_Presenza_mobilio_non_ventilato

            ' The values range from 0.99 (Minore4, ground floor) to 0.95 (Maggiore10, under the
            ' roof).
            Select Case Ram_H.outCT_2013.indexCaricoTermico

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Minore4

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.99

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.98

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.97

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Tra4e10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.97

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.97

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.96

                End Select

              Case Archivi.cl_Ramificazione_H_OUTPUT_CaricoTermico_2013.E_indexCaricoTermico.Maggiore10

                Select Case Ram_H.cmbHLocale
                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_terra
                    eta_da_prospetto = 0.96

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_altro
                    eta_da_prospetto = 0.96

                  Case Archivi.cl_Ramificazione_H.E_Locale.canalizzabile_200mc_piano_sottotetto
                    eta_da_prospetto = 0.95

                End Select

            End Select

            eta = eta_da_prospetto

        End Select

      End If

      ' Final value = table value (times f_emb for panel types), plus the reflective-wall
      ' correction, minus the external-wall and flow-temperature corrections. Example: radiators
      ' on an insulated external wall at Pcalcolo give 0.98. With both checks set and
      ' Teta_f_des = 70 the result is 0.98 + 0.01 - 0.04 - 0.01 = 0.94.
      eta = eta + Ram_H.outEMI.correzione_PareteRiflettente
      ' All three correction fields are read for every emitter type on this path, not only the
      ' branches that wrote them in this call, because the function never resets them.
      eta = eta - Ram_H.outEMI.correzione_PareteEsterna
      eta = eta - Ram_H.outEMI.correzione_Tmandata

      ' Eta_e takes the fully corrected value, while Eta_e_DaProspetto takes the raw table value
      ' chosen above.
      Ram_H.outEMI.Eta_e = eta
      Ram_H.outEMI.Eta_e_DaProspetto = eta_da_prospetto

      ' These two log lines are the same ones the no-system path writes, so the log always ends
      ' with the same pair.
      sb.Append("Eta e da prospetto: ")
      sb.AppendLine(Ram_H.outEMI.Eta_e_DaProspetto)
      sb.Append("Eta e: ")
      sb.AppendLine(Ram_H.outEMI.Eta_e)

      ' Returns the accumulated log, which includes the text from any panel-correction call and
      ' the flow-temperature correction line.
      Return sb.ToString

    End Function

    ''' <summary>
    ''' Maps the branch's design flow temperature Ram_H.Teta_f_des to a correction that is later
    ''' subtracted from eta. It is 0 below 55, rises linearly to 0.02 at 85, and stays at 0.02 above
    ''' that.
    ''' </summary>
    Private Function Epix5_H_function_EtaE_Ramificazione_Correzione_RadiatoriSuPareteEsternaIsolata_rispetto_TMandata(ByRef Ram_H As Archivi.cl_Ramificazione_H) As Double

      ' Errors are swallowed here too. If reading Teta_f_des fails, correzione keeps its initial
      ' 0.
      On Error Resume Next

      ' Starts at 0, which is the value returned for temperatures below 55.
      Dim correzione As Double = 0

      ' The three Case ranges cover every value of Teta_f_des, so one of them always sets
      ' correzione.
      Select Case Ram_H.Teta_f_des

        ' Any temperature under 55, including values such as 54.9, gives no correction.
        Case Is < 55

          correzione = 0

        ' The range is inclusive at both ends, so exactly 55 gives 0 and exactly 85 gives 0.02.
        Case 55 To 85

          ' teta1 and teta3 are the ends of the interpolation range, and teta2 is the point being
          ' evaluated.
          Dim teta1 As Double = 55
          Dim teta2 As Double = Ram_H.Teta_f_des
          Dim teta3 As Double = 85

          ' The correction rises from 0 at teta1 to 0.02 at teta3.
          Dim corr1 As Double = 0
          Dim corr2 As Double = 0.02

          ' Linear interpolation over 30 degrees. For example, 70 gives 0.02 * 15 / 30 = 0.01, and
          ' 61 gives 0.02 * 6 / 30 = 0.004.
          correzione = (corr2 - corr1) * (teta2 - teta1) / (teta3 - teta1) + corr1

        Case Else

          ' Above 85 the correction holds at 0.02, which matches the value at the top of the
          ' range, so the result never jumps.
          correzione = 0.02

      End Select


      ' The value returned is always between 0 and 0.02.
      Return correzione

    End Function

  End Class
