' Builds the whole-building energy certification output for the actual-state calculation by
' combining the outputs already saved for each building unit. Each unit that has a superbonus
' intervention has its output loaded from XML in the shared temp folder and certified. Its
' extensive quantities, such as energies, CO2, areas and volumes, are added to a building-level
' root. Its per-area indices are weighted by net heated area and divided back by the total once
' the loop ends. The root then gets derived efficiencies, the thermal plants of the actual state,
' a building certification (plus a Trento one when the project is in Trento) and is saved to XML.
' All inputs come through the shared ClGlobal building, project and temp folder, so the per-unit
' XML files must already exist when this runs.
Imports System.Windows.Forms
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clCertificazione_Grafici_Verifiche
Imports DevComponents
Imports System.Security.Cryptography
Imports TERMOLOG.ArchiviUI.clRelazioneUI
Imports TERMOLOG.Archivi.clThermalComputationInfo
Imports TERMOLOG.Archivi.clParentiAttrezzateMatchFilter
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO.Compression
Imports Newtonsoft.Json
Imports System.Xml.XPath

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' apeconvenevlarix turns on the conventional pre-works handling: services marked absent in the
    ''' pre-works record add nothing to the totals, and their heating, hot water and cooling results
    ''' are zeroed afterwards. scenario and _GUID_SCENARIO_ are passed unchanged to every XML name
    ''' lookup and load, so they choose which set of files is read and written. A _GUID_SCENARIO_ of
    ''' "VERIFICHE" also changes the second argument of the building certification call.
    ''' </summary>
    Private Shared Sub CreaRisultatiEdificio(Optional apeconvenevlarix As Boolean = False, Optional scenario As Boolean = False, Optional _GUID_SCENARIO_ As String = "")
        ' With On Error Resume Next, any statement that raises an error is skipped and the method
        ' carries on with the next one. A failed file copy, XML load or division therefore does
        ' not stop the rest of the aggregation or the final save.
        On Error Resume Next

        Dim root As Archivi.clCertificazione_OUTPUT
        ' This accumulator collects BlowerDoor_N50 times the unit's gross volume over the units
        ' that had a blower door test. It is turned into a volume-weighted average only for
        ' Trento, after the loop.
        Dim Certificazione_Legge90_TRENTO_Ponderata_S_H_C_UnitaImmobiliari As Single = 0, dettagli As clSalvataggio_DettagliImpianto_2013

        ' For a single-unit building with centralised heating, the building's actual-state XML is
        ' copied over the unit's file, so the unit is loaded with the building-level results in
        ' the loop below.
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
            Dim FileNameA As String = Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, scenario, False, _GUID_SCENARIO_, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
            Dim FileNameB As String = Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.UnitàImmobiliari(0).GUID, False, False, scenario, False, _GUID_SCENARIO_, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
            File.Copy(FileNameA, FileNameB, True)

        End If

        ' For a single-unit building without centralised heating, the copy goes the other way: the
        ' unit's XML overwrites the building's file. Both paths are built with the same scenario
        ' arguments as the loads that follow.
        If Not ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
            Dim FileNameA As String = Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, scenario, False, _GUID_SCENARIO_, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
            Dim FileNameB As String = Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.UnitàImmobiliari(0).GUID, False, False, scenario, False, _GUID_SCENARIO_, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
            File.Copy(FileNameB, FileNameA, True)
            FileNameA = Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, scenario, False, _GUID_SCENARIO_, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
            FileNameB = Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.UnitàImmobiliari(0).GUID, False, False, scenario, False, _GUID_SCENARIO_, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
            File.Copy(FileNameB, FileNameA, True)
        End If


        ' root is the building-level accumulator. It is keyed by the building GUID, and every
        ' total below is added into it. CancellaXML is called on it before any unit is summed, and
        ' root is written back only through SalvaXML near the end of the method.
        root = New Archivi.clCertificazione_OUTPUT(My.Resources.Resources.Intero_edificio, ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, scenario, False, _GUID_SCENARIO_, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
        root.CancellaXML()

        ' Units without InterventoSuperBonus are skipped completely. They add nothing to any
        ' total, including SNetta_H, so they also carry no weight in the area-weighted averages.
        For Each UiI In ClGlobal.edificio.UnitàImmobiliari
            If Not UiI.Dati_Aggiuntivi.InterventoSuperBonus Then Continue For

            ' Only units with a blower door test add to the numerator. The denominator used later
            ' is root.VLordo_H, which sums every counted unit. Example: units of 300 and 100
            ' volume, where only the first was tested with N50 = 2, give 600 / 400 = 1.5 if
            ' VLordo_H matches those volumes.
            If UiI.Dati_Aggiuntivi.BlowerDoorTest Then
                Certificazione_Legge90_TRENTO_Ponderata_S_H_C_UnitaImmobiliari += UiI.Dati_Aggiuntivi.BlowerDoor_N50 * UiI.VolumeLordo_H_2013
            End If

            ' The unit output is built from the unit's name and GUID and filled from its saved
            ' XML. Its certification is then run with both flags False, unlike the building call
            ' further down.
            UiI.out_Certificazione_2013 = New Archivi.clCertificazione_OUTPUT(UiI.Nome, ClGlobal.folderTemp, UiI.GUID, False, False, scenario, False, _GUID_SCENARIO_, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
            UiI.out_Certificazione_2013.CaricaDaXML()

            UiI.out_Certificazione_2013.Certificazione_Legge90 = New Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix(UiI.out_Certificazione_2013)
            DirectCast(UiI.out_Certificazione_2013.Certificazione_Legge90, Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)

            ' Aggregation rule for this block: energies, CO2, areas and volumes are summed
            ' directly, while specific indices (Ep_invol_*, Ep_*_Limite_*, ASolEst_ASupUtile, Yie)
            ' are multiplied by the unit's SNetta_H. Example: Ep_invol_H of 50 on 100 m² and 80 on
            ' 50 m² adds 5000 + 4000 = 9000, which becomes 60 after the division by 150 below the
            ' loop.
            With root
                .SNetta_H += UiI.out_Certificazione_2013.SNetta_H
                .SNetta_C += UiI.out_Certificazione_2013.SNetta_C

                .VLordo_H += UiI.out_Certificazione_2013.VLordo_H
                .VLordo_C += UiI.out_Certificazione_2013.VLordo_C
                .SLordaDisperdente += UiI.out_Certificazione_2013.SLordaDisperdente

                ' Heating, hot water and cooling indices are all weighted by SNetta_H, the heating
                ' net area, not SNetta_C. The post-loop division uses the same SNetta_H, so the
                ' weights stay consistent.
                .Ep_invol_H_limite_CER += UiI.out_Certificazione_2013.Ep_invol_H_limite_CER * UiI.out_Certificazione_2013.SNetta_H
                .Ep_invol_H_limite_PRO += UiI.out_Certificazione_2013.Ep_invol_H_limite_PRO * UiI.out_Certificazione_2013.SNetta_H
                .Ep_invol_H += UiI.out_Certificazione_2013.Ep_invol_H * UiI.out_Certificazione_2013.SNetta_H
                .Ep_invol_H_PRO_EFF += UiI.out_Certificazione_2013.Ep_invol_H_PRO_EFF * UiI.out_Certificazione_2013.SNetta_H

                ' Qhnd and its reference value are totals, so they are summed without area
                ' weighting and are not divided after the loop.
                .Qhnd += UiI.out_Certificazione_2013.Qhnd
                .Qhnd_PRO_RIF += UiI.out_Certificazione_2013.Qhnd_PRO_RIF

                .Ep_invol_W_limite_PRO += UiI.out_Certificazione_2013.Ep_invol_W_limite_PRO * UiI.out_Certificazione_2013.SNetta_H
                .Ep_invol_W += UiI.out_Certificazione_2013.Ep_invol_W * UiI.out_Certificazione_2013.SNetta_H

                .Ep_invol_C_limite_CER += UiI.out_Certificazione_2013.Ep_invol_C_limite_CER * UiI.out_Certificazione_2013.SNetta_H
                .Ep_invol_C_limite_PRO += UiI.out_Certificazione_2013.Ep_invol_C_limite_PRO * UiI.out_Certificazione_2013.SNetta_H
                .Ep_invol_C_limite_PRO_SoloRaff += UiI.out_Certificazione_2013.Ep_invol_C_limite_PRO_SoloRaff * UiI.out_Certificazione_2013.SNetta_H
                .Ep_invol_C += UiI.out_Certificazione_2013.Ep_invol_C * UiI.out_Certificazione_2013.SNetta_H
                .Ep_invol_C_PRO_EFF += UiI.out_Certificazione_2013.Ep_invol_C_PRO_EFF * UiI.out_Certificazione_2013.SNetta_H
                .Qcnd += UiI.out_Certificazione_2013.Qcnd
                .Qcnd_PRO_RIF += UiI.out_Certificazione_2013.Qcnd_PRO_RIF

                .QcndZoneRaf += UiI.out_Certificazione_2013.QcndZoneRaf
                ' Primary energy Qp_H_* is summed for every unit whatever the pre-works flags.
                ' When heating is absent in the conventional pre-works case, it is cleared only
                ' after the loop, once the efficiencies have been computed from it.
                .Qp_H_nren += UiI.out_Certificazione_2013.Qp_H_nren
                .Qp_H_ren += UiI.out_Certificazione_2013.Qp_H_ren
                .Qp_H_ren_ComuneC2 += UiI.out_Certificazione_2013.Qp_H_ren_ComuneC2
                .Qp_W_ren_ComuneC2 += UiI.out_Certificazione_2013.Qp_W_ren_ComuneC2

                .Ep_H_Limite_nren_PRO += UiI.out_Certificazione_2013.Ep_H_Limite_nren_PRO * UiI.out_Certificazione_2013.SNetta_H
                .Ep_H_Limite_ren_PRO += UiI.out_Certificazione_2013.Ep_H_Limite_ren_PRO * UiI.out_Certificazione_2013.SNetta_H
                .Ep_H_Limite_nren_CER += UiI.out_Certificazione_2013.Ep_H_Limite_nren_CER * UiI.out_Certificazione_2013.SNetta_H
                .Qsol_e_H += UiI.out_Certificazione_2013.Qsol_e_H
                .Qsol_i_H += UiI.out_Certificazione_2013.Qsol_i_H

                ' For a conventional pre-works certificate, a service absent in the pre-works
                ' state adds nothing to these totals. When apeconvenevlarix is False, every
                ' service is always summed.
                If ClGlobal.prog.AnteOperam.RISC_Presente OrElse Not apeconvenevlarix Then
                    .CO2_H += UiI.out_Certificazione_2013.CO2_H
                    ' CO2_H_nr is an area-weighted sum, and this method never divides it. CO2_H,
                    ' by contrast, is a plain sum of the unit values.
                    .CO2_H_nr += UiI.out_Certificazione_2013.CO2_H * UiI.out_Certificazione_2013.SNetta_H

                    .Qh_tr += UiI.out_Certificazione_2013.Qh_tr
                    .Qh_tr_Serramenti += UiI.out_Certificazione_2013.Qh_tr_Serramenti
                    .Qh_tr_Opache += UiI.out_Certificazione_2013.Qh_tr_Opache
                    .Qh_ve += UiI.out_Certificazione_2013.Qh_ve
                    .Qi_H += UiI.out_Certificazione_2013.Qi_H
                    .Qdel_i_GAS_NATURALE_H += UiI.out_Certificazione_2013.Qdel_i_GAS_NATURALE_H
                    .Qdel_i_GASOLIO_H += UiI.out_Certificazione_2013.Qdel_i_GASOLIO_H
                    .Qdel_i_GPL_H += UiI.out_Certificazione_2013.Qdel_i_GPL_H
                    .Qdel_i_OLIO_COMBUSTIBILE_H += UiI.out_Certificazione_2013.Qdel_i_OLIO_COMBUSTIBILE_H
                    .Qdel_i_BIOMASSA_SOLIDA_H += UiI.out_Certificazione_2013.Qdel_i_BIOMASSA_SOLIDA_H
                    .Qdel_i_TELERISCALDAMENTO_H += UiI.out_Certificazione_2013.Qdel_i_TELERISCALDAMENTO_H
                    .Qdel_i_ENERGIA_ELETTRICA_H += UiI.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_H
                    .Qdel_i_CARBONE_H += UiI.out_Certificazione_2013.Qdel_i_CARBONE_H
                    .Qdel_i_TELERAFFRESCAMENTO_H += UiI.out_Certificazione_2013.Qdel_i_TELERAFFRESCAMENTO_H
                    .Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H += UiI.out_Certificazione_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H
                    .Qdel_i_RIFIUTI_SOLIDI_URBANI_H += UiI.out_Certificazione_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI_H
                    .Qdel_i_POMPA_DI_CALORE += UiI.out_Certificazione_2013.Qdel_i_POMPA_DI_CALORE
                    .Qdel_i_EXP_ENERGIA_ELETTRICA += UiI.out_Certificazione_2013.Qdel_i_EXP_ENERGIA_ELETTRICA
                    .Qp_i_nren_BIOMASSA_SOLIDA_H += UiI.out_Certificazione_2013.Qp_i_nren_BIOMASSA_SOLIDA_H
                    .Qp_i_nren_GAS_NATURALE_H += UiI.out_Certificazione_2013.Qp_i_nren_GAS_NATURALE_H
                    .Qp_i_nren_GASOLIO_H += UiI.out_Certificazione_2013.Qp_i_nren_GASOLIO_H
                    .Qp_i_nren_GPL_H += UiI.out_Certificazione_2013.Qp_i_nren_GPL_H
                    .Qp_i_nren_OLIO_COMBUSTIBILE_H += UiI.out_Certificazione_2013.Qp_i_nren_OLIO_COMBUSTIBILE_H
                    .Qp_i_nren_TELERISCALDAMENTO_H += UiI.out_Certificazione_2013.Qp_i_nren_TELERISCALDAMENTO_H
                    .Qp_i_nren_ENERGIA_ELETTRICA_H += UiI.out_Certificazione_2013.Qp_i_nren_ENERGIA_ELETTRICA_H
                    .Qp_i_nren_CARBONE_H += UiI.out_Certificazione_2013.Qp_i_nren_CARBONE_H
                    .Qp_i_nren_TELERAFFRESCAMENTO_H += UiI.out_Certificazione_2013.Qp_i_nren_TELERAFFRESCAMENTO_H
                    .Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H += UiI.out_Certificazione_2013.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H
                    .Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H += UiI.out_Certificazione_2013.Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H
                End If

                ' Hot water primary energy and its limits are always summed, like heating. Only
                ' CO2 and the delivered-energy breakdown sit under the ACS_Presente gate below.
                .Qp_W_nren += UiI.out_Certificazione_2013.Qp_W_nren
                .Qp_W_ren += UiI.out_Certificazione_2013.Qp_W_ren

                .Ep_W_Limite_nren_PRO += UiI.out_Certificazione_2013.Ep_W_Limite_nren_PRO * UiI.out_Certificazione_2013.SNetta_H
                .Ep_W_Limite_ren_PRO += UiI.out_Certificazione_2013.Ep_W_Limite_ren_PRO * UiI.out_Certificazione_2013.SNetta_H
                .Ep_W_Limite_nren_CER += UiI.out_Certificazione_2013.Ep_W_Limite_nren_CER * UiI.out_Certificazione_2013.SNetta_H

                If ClGlobal.prog.AnteOperam.ACS_Presente OrElse Not apeconvenevlarix Then
                    .CO2_W += UiI.out_Certificazione_2013.CO2_W
                    .CO2_W_nr += UiI.out_Certificazione_2013.CO2_W * UiI.out_Certificazione_2013.SNetta_H

                    .Qhw += UiI.out_Certificazione_2013.Qhw
                    .Qdel_i_GAS_NATURALE_W += UiI.out_Certificazione_2013.Qdel_i_GAS_NATURALE_W
                    .Qdel_i_GASOLIO_W += UiI.out_Certificazione_2013.Qdel_i_GASOLIO_W
                    .Qdel_i_GPL_W += UiI.out_Certificazione_2013.Qdel_i_GPL_W
                    .Qdel_i_OLIO_COMBUSTIBILE_W += UiI.out_Certificazione_2013.Qdel_i_OLIO_COMBUSTIBILE_W
                    .Qdel_i_BIOMASSA_SOLIDA_W += UiI.out_Certificazione_2013.Qdel_i_BIOMASSA_SOLIDA_W
                    .Qdel_i_TELERISCALDAMENTO_W += UiI.out_Certificazione_2013.Qdel_i_TELERISCALDAMENTO_W
                    .Qdel_i_ENERGIA_ELETTRICA_W += UiI.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_W
                    .Qdel_i_CARBONE_W += UiI.out_Certificazione_2013.Qdel_i_CARBONE_W
                    .Qdel_i_TELERAFFRESCAMENTO_W += UiI.out_Certificazione_2013.Qdel_i_TELERAFFRESCAMENTO_W
                    .Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W += UiI.out_Certificazione_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W
                    .Qdel_i_RIFIUTI_SOLIDI_URBANI_W += UiI.out_Certificazione_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI_W


                    .Qp_i_nren_BIOMASSA_SOLIDA_W += UiI.out_Certificazione_2013.Qp_i_nren_BIOMASSA_SOLIDA_W
                    .Qp_i_nren_GAS_NATURALE_W += UiI.out_Certificazione_2013.Qp_i_nren_GAS_NATURALE_W
                    .Qp_i_nren_GASOLIO_W += UiI.out_Certificazione_2013.Qp_i_nren_GASOLIO_W
                    .Qp_i_nren_GPL_W += UiI.out_Certificazione_2013.Qp_i_nren_GPL_W
                    .Qp_i_nren_OLIO_COMBUSTIBILE_W += UiI.out_Certificazione_2013.Qp_i_nren_OLIO_COMBUSTIBILE_W
                    .Qp_i_nren_TELERISCALDAMENTO_W += UiI.out_Certificazione_2013.Qp_i_nren_TELERISCALDAMENTO_W
                    .Qp_i_nren_ENERGIA_ELETTRICA_W += UiI.out_Certificazione_2013.Qp_i_nren_ENERGIA_ELETTRICA_W
                    .Qp_i_nren_CARBONE_W += UiI.out_Certificazione_2013.Qp_i_nren_CARBONE_W
                    .Qp_i_nren_TELERAFFRESCAMENTO_W += UiI.out_Certificazione_2013.Qp_i_nren_TELERAFFRESCAMENTO_W
                    .Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W += UiI.out_Certificazione_2013.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W
                    .Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W += UiI.out_Certificazione_2013.Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W
                End If

                ' Cooling primary energy and limits are also summed without the pre-works gate and
                ' cleared after the loop when cooling is absent.
                .Qp_C_nren += UiI.out_Certificazione_2013.Qp_C_nren
                .Qp_C_ren += UiI.out_Certificazione_2013.Qp_C_ren

                .Ep_C_Limite_nren_PRO += UiI.out_Certificazione_2013.Ep_C_Limite_nren_PRO * UiI.out_Certificazione_2013.SNetta_H
                .Ep_C_Limite_ren_PRO += UiI.out_Certificazione_2013.Ep_C_Limite_ren_PRO * UiI.out_Certificazione_2013.SNetta_H
                .Ep_C_Limite_nren_CER += UiI.out_Certificazione_2013.Ep_C_Limite_nren_CER * UiI.out_Certificazione_2013.SNetta_H
                .Qsol_e_C += UiI.out_Certificazione_2013.Qsol_e_C
                .Qsol_i_C += UiI.out_Certificazione_2013.Qsol_i_C

                If ClGlobal.prog.AnteOperam.RAFF_Presente OrElse Not apeconvenevlarix Then
                    .CO2_C += UiI.out_Certificazione_2013.CO2_C
                    .CO2_C_nr += UiI.out_Certificazione_2013.CO2_C * UiI.out_Certificazione_2013.SNetta_H

                    .Qc_tr += UiI.out_Certificazione_2013.Qc_tr
                    .Qc_ve += UiI.out_Certificazione_2013.Qc_ve
                    .Qi_C += UiI.out_Certificazione_2013.Qi_C
                    .Qdel_i_GAS_NATURALE_C += UiI.out_Certificazione_2013.Qdel_i_GAS_NATURALE_C
                    .Qdel_i_GASOLIO_C += UiI.out_Certificazione_2013.Qdel_i_GASOLIO_C
                    .Qdel_i_GPL_C += UiI.out_Certificazione_2013.Qdel_i_GPL_C
                    .Qdel_i_OLIO_COMBUSTIBILE_C += UiI.out_Certificazione_2013.Qdel_i_OLIO_COMBUSTIBILE_C
                    .Qdel_i_BIOMASSA_SOLIDA_C += UiI.out_Certificazione_2013.Qdel_i_BIOMASSA_SOLIDA_C
                    .Qdel_i_TELERISCALDAMENTO_C += UiI.out_Certificazione_2013.Qdel_i_TELERISCALDAMENTO_C
                    .Qdel_i_ENERGIA_ELETTRICA_C += UiI.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_C
                    .Qdel_i_CARBONE_C += UiI.out_Certificazione_2013.Qdel_i_CARBONE_C
                    .Qdel_i_TELERAFFRESCAMENTO_C += UiI.out_Certificazione_2013.Qdel_i_TELERAFFRESCAMENTO_C
                    .Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C += UiI.out_Certificazione_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C
                    .Qdel_i_RIFIUTI_SOLIDI_URBANI_C += UiI.out_Certificazione_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI_C
                End If

                ' Ventilation, lighting and transport are gated on both the summing and, after the
                ' loop, the division. When a service is absent, its fields keep root's own values
                ' and are not zeroed explicitly. Each gate here must match its post-loop
                ' counterpart, or a sum would be left undivided or an unsummed value divided.
                If ClGlobal.prog.AnteOperam.VENT_Presente OrElse Not apeconvenevlarix Then
                    .Ep_invol_V += UiI.out_Certificazione_2013.Ep_invol_V * UiI.out_Certificazione_2013.SNetta_H
                    .Qp_V_nren += UiI.out_Certificazione_2013.Qp_V_nren
                    .Qp_V_ren += UiI.out_Certificazione_2013.Qp_V_ren
                    .CO2_V += UiI.out_Certificazione_2013.CO2_V
                    .CO2_V_nr += UiI.out_Certificazione_2013.CO2_V * UiI.out_Certificazione_2013.SNetta_H
                    .Ep_V_Limite_nren_PRO += UiI.out_Certificazione_2013.Ep_V_Limite_nren_PRO * UiI.out_Certificazione_2013.SNetta_H
                    .Ep_V_Limite_ren_PRO += UiI.out_Certificazione_2013.Ep_V_Limite_ren_PRO * UiI.out_Certificazione_2013.SNetta_H
                    .Ep_V_Limite_nren_CER += UiI.out_Certificazione_2013.Ep_V_Limite_nren_CER * UiI.out_Certificazione_2013.SNetta_H
                End If

                If ClGlobal.prog.AnteOperam.ILL_Presente OrElse Not apeconvenevlarix Then
                    .Ep_invol_L += UiI.out_Certificazione_2013.Ep_invol_L * UiI.out_Certificazione_2013.SNetta_H
                    .Qp_L_nren += UiI.out_Certificazione_2013.Qp_L_nren
                    .Qp_L_ren += UiI.out_Certificazione_2013.Qp_L_ren
                    .CO2_L += UiI.out_Certificazione_2013.CO2_L
                    .CO2_L_nr += UiI.out_Certificazione_2013.CO2_L * UiI.out_Certificazione_2013.SNetta_H
                    .Ep_L_Limite_nren_PRO += UiI.out_Certificazione_2013.Ep_L_Limite_nren_PRO * UiI.out_Certificazione_2013.SNetta_H
                    .Ep_L_Limite_ren_PRO += UiI.out_Certificazione_2013.Ep_L_Limite_ren_PRO * UiI.out_Certificazione_2013.SNetta_H
                    .Ep_L_Limite_nren_CER += UiI.out_Certificazione_2013.Ep_L_Limite_nren_CER * UiI.out_Certificazione_2013.SNetta_H
                End If

                If ClGlobal.prog.AnteOperam.TRA_Presente OrElse Not apeconvenevlarix Then
                    .Ep_invol_T += UiI.out_Certificazione_2013.Ep_invol_T * UiI.out_Certificazione_2013.SNetta_H
                    .Qp_T_nren += UiI.out_Certificazione_2013.Qp_T_nren
                    .Qp_T_ren += UiI.out_Certificazione_2013.Qp_T_ren
                    .CO2_T += UiI.out_Certificazione_2013.CO2_T
                    .CO2_T_nr += UiI.out_Certificazione_2013.CO2_T * UiI.out_Certificazione_2013.SNetta_H
                    .Ep_T_Limite_nren_PRO += UiI.out_Certificazione_2013.Ep_T_Limite_nren_PRO * UiI.out_Certificazione_2013.SNetta_H
                    .Ep_T_Limite_ren_PRO += UiI.out_Certificazione_2013.Ep_T_Limite_ren_PRO * UiI.out_Certificazione_2013.SNetta_H
                    .Ep_T_limite_nren_CER += UiI.out_Certificazione_2013.Ep_T_limite_nren_CER * UiI.out_Certificazione_2013.SNetta_H
                End If

                ' Photovoltaic and solar quantities are totals and are summed for every counted
                ' unit.
                .Q_sol_ph += UiI.out_Certificazione_2013.Q_sol_ph
                .Qdel_i_PHV += UiI.out_Certificazione_2013.Qdel_i_PHV
                .Qdel_i_SOL += UiI.out_Certificazione_2013.Qdel_i_SOL

                .Q_sol_th += UiI.out_Certificazione_2013.Q_sol_th
                ' Solar thermal percentages are area-weighted across units and divided back by
                ' SNetta_H after the loop. With two units at 30% each, the building gets 30%.
                .Percentuale_SolareTermico_H += UiI.out_Certificazione_2013.Percentuale_SolareTermico_H * UiI.out_Certificazione_2013.SNetta_H
                .Percentuale_SolareTermico_W += UiI.out_Certificazione_2013.Percentuale_SolareTermico_W * UiI.out_Certificazione_2013.SNetta_H

                .Qdel_i_SOL_H += UiI.out_Certificazione_2013.Qdel_i_SOL_H
                .Qdel_i_SOL_W += UiI.out_Certificazione_2013.Qdel_i_SOL_W

                ' Exported photovoltaic and cogeneration energy is summed for every service
                ' without the pre-works gate. The photovoltaic self-use per service below follows
                ' the same flag as its service.
                .Qdel_i_EXP_PHV_H += UiI.out_Certificazione_2013.Qdel_i_EXP_PHV_H
                .Qdel_i_EXP_PHV_W += UiI.out_Certificazione_2013.Qdel_i_EXP_PHV_W
                .Qdel_i_EXP_PHV_C += UiI.out_Certificazione_2013.Qdel_i_EXP_PHV_C
                .Qdel_i_EXP_PHV_T += UiI.out_Certificazione_2013.Qdel_i_EXP_PHV_T
                .Qdel_i_EXP_PHV_V += UiI.out_Certificazione_2013.Qdel_i_EXP_PHV_V
                .Qdel_i_EXP_PHV_L += UiI.out_Certificazione_2013.Qdel_i_EXP_PHV_L
                .Qdel_i_EXP_CG_H += UiI.out_Certificazione_2013.Qdel_i_EXP_CG_H
                .Qdel_i_EXP_CG_W += UiI.out_Certificazione_2013.Qdel_i_EXP_CG_W
                If ClGlobal.prog.AnteOperam.RISC_Presente OrElse Not apeconvenevlarix Then .Qdel_i_PHV_H += UiI.out_Certificazione_2013.Qdel_i_PHV_H
                If ClGlobal.prog.AnteOperam.ACS_Presente OrElse Not apeconvenevlarix Then .Qdel_i_PHV_W += UiI.out_Certificazione_2013.Qdel_i_PHV_W
                If ClGlobal.prog.AnteOperam.RAFF_Presente OrElse Not apeconvenevlarix Then .Qdel_i_PHV_C += UiI.out_Certificazione_2013.Qdel_i_PHV_C
                If ClGlobal.prog.AnteOperam.VENT_Presente OrElse Not apeconvenevlarix Then .Qdel_i_PHV_V += UiI.out_Certificazione_2013.Qdel_i_PHV_V
                If ClGlobal.prog.AnteOperam.ILL_Presente OrElse Not apeconvenevlarix Then .Qdel_i_PHV_L += UiI.out_Certificazione_2013.Qdel_i_PHV_L
                If ClGlobal.prog.AnteOperam.TRA_Presente OrElse Not apeconvenevlarix Then .Qdel_i_PHV_T += UiI.out_Certificazione_2013.Qdel_i_PHV_T

                ' ASolEst_ASupUtile and Yie are area-weighted here and divided by SNetta_H after
                ' the loop. DeltaChiusure, PotVent and PotIll are plain sums.
                .ASolEst_ASupUtile += UiI.out_Certificazione_2013.ASolEst_ASupUtile * UiI.out_Certificazione_2013.SNetta_H
                .Yie += UiI.out_Certificazione_2013.Yie * UiI.out_Certificazione_2013.SNetta_H
                .DeltaChiusure += UiI.out_Certificazione_2013.DeltaChiusure
                .PotVent += UiI.out_Certificazione_2013.PotVent
                .PotIll += UiI.out_Certificazione_2013.PotIll
                ' The Trento-specific primary energy totals are kept only when the project is
                ' flagged as Trento.
                If ClGlobal.prog.IsTrento Then
                    .Qp_H_nren_TRENTO += UiI.out_Certificazione_2013.Qp_H_nren_TRENTO
                    .Qp_W_nren_TRENTO += UiI.out_Certificazione_2013.Qp_W_nren_TRENTO
                    .Qp_V_nren_TRENTO += UiI.out_Certificazione_2013.Qp_V_nren_TRENTO
                End If
                .AreaOmbreggiatura += UiI.out_Certificazione_2013.AreaOmbreggiatura
                .AreaTelaio += UiI.out_Certificazione_2013.AreaTelaio
                .AreaVetro += UiI.out_Certificazione_2013.AreaVetro
            End With

        Next

        With root
            ' The classification and current sub-classification come from the project, not from
            ' the units. The ASolEst limit below is looked up from this classification.
            .Classificazione = ClGlobal.prog.Classificazione
            .SubClassificazione = ClGlobal.prog.GetClassCorrente()

            ' Each division turns an area-weighted sum back into a per-area average over all
            ' counted units, as in the 9000 / 150 = 60 example above.
            .Ep_invol_H_limite_CER /= .SNetta_H
            .Ep_invol_H_limite_PRO /= .SNetta_H
            .Ep_invol_H /= .SNetta_H
            .Ep_invol_H_PRO_EFF /= .SNetta_H
            .Ep_invol_W_limite_PRO /= .SNetta_H
            .Ep_invol_W /= .SNetta_H
            .Ep_invol_C_limite_CER /= .SNetta_H
            .Ep_invol_C_limite_PRO /= .SNetta_H
            .Ep_invol_C_limite_PRO_SoloRaff /= .SNetta_H
            .Ep_invol_C /= .SNetta_H
            .Ep_invol_C_PRO_EFF /= .SNetta_H

            ' Per-area primary energy is computed from the summed totals rather than averaged from
            ' unit indices. Example: Qp_H_nren = 54000 with SNetta_H = 100 gives 54000 / 100 / 3.6
            ' = 150.
            .Ep_H_nren = .Qp_H_nren / .SNetta_H / 3.6
            .Ep_H_ren = .Qp_H_ren / .SNetta_H / 3.6
            ' A global efficiency is the useful index divided by primary energy. With Ep_invol_H =
            ' 60 and Ep_H_nren = 150, Eta_g_H_nren = 0.4. The total version adds the renewable
            ' share to the denominator, so it is never larger when Ep_H_ren is positive.
            .Eta_g_H_nren = .Ep_invol_H / .Ep_H_nren
            .Eta_g_H_tot = .Ep_invol_H / (.Ep_H_nren + .Ep_H_ren)

            .Ep_H_Limite_nren_PRO /= .SNetta_H
            .Ep_H_Limite_ren_PRO /= .SNetta_H
            .Ep_H_Limite_nren_CER /= .SNetta_H

            ' The limit efficiencies are computed after the limit indices have been divided, so
            ' both operands are per-area averages.
            .Eta_g_H_limite_nren_CER = .Ep_invol_H_limite_CER / .Ep_H_Limite_nren_CER
            .Eta_g_H_limite_nren_PRO = .Ep_invol_H_limite_PRO / .Ep_H_Limite_nren_PRO
            .Eta_g_H_limite_vRIF_tot_PRO = .Ep_invol_H_limite_PRO / .Ep_H_Limite_tot_PRO

            ' This zeroing comes after the efficiencies above, so Eta_g_H_* keep the values
            ' computed from the unzeroed totals. Only primary energy and limits are cleared.
            If Not ClGlobal.prog.AnteOperam.RISC_Presente AndAlso apeconvenevlarix Then
                .Qp_H_nren = 0
                .Qp_H_ren = 0
                .Ep_H_nren = 0
                .Ep_H_ren = 0
                .Ep_H_Limite_nren_PRO = 0
                .Ep_H_Limite_ren_PRO = 0
                .Ep_H_Limite_nren_CER = 0
            End If

            .Ep_W_nren = .Qp_W_nren / .SNetta_H / 3.6
            .Ep_W_ren = .Qp_W_ren / .SNetta_H / 3.6
            .Eta_g_W_nren = .Ep_invol_W / .Ep_W_nren
            .Eta_g_W_tot = .Ep_invol_W / (.Ep_W_nren + .Ep_W_ren)

            .Ep_W_Limite_nren_PRO /= .SNetta_H
            .Ep_W_Limite_ren_PRO /= .SNetta_H
            .Ep_W_Limite_nren_CER /= .SNetta_H
            .Eta_g_W_limite_nren_CER = .Ep_invol_W / .Ep_W_Limite_nren_CER
            ' The project hot water limit efficiency divides by the sum of the non-renewable and
            ' renewable limits, not by the non-renewable limit alone.
            .Eta_g_W_limite_nren_PRO = .Ep_invol_W_limite_PRO / (.Ep_W_Limite_nren_PRO + .Ep_W_Limite_ren_PRO)

            ' Same order as heating: the hot water efficiencies are already set before these
            ' fields are cleared.
            If Not ClGlobal.prog.AnteOperam.ACS_Presente AndAlso apeconvenevlarix Then
                .Qp_W_nren = 0
                .Qp_W_ren = 0
                .Ep_W_nren = 0
                .Ep_W_ren = 0
                .Ep_W_Limite_nren_PRO = 0
                .Ep_W_Limite_ren_PRO = 0
                .Ep_W_Limite_nren_CER = 0
            End If

            .Ep_C_nren = .Qp_C_nren / .SNetta_H / 3.6
            .Ep_C_ren = .Qp_C_ren / .SNetta_H / 3.6
            ' Cooling efficiency uses the need of the cooled zones, converted per area in the same
            ' way as primary energy, rather than Ep_invol_C. Example: QcndZoneRaf = 10800 and
            ' SNetta_H = 100 give 30. With Ep_C_nren = 60, Eta_g_C_nren = 0.5.
            Dim EnergiaPrimariaPerRaffreddamento_ZoneRaffreddate As Double = .QcndZoneRaf / .SNetta_H / 3.6

            .Eta_g_C_nren = EnergiaPrimariaPerRaffreddamento_ZoneRaffreddate / .Ep_C_nren

            .Eta_g_C_tot = EnergiaPrimariaPerRaffreddamento_ZoneRaffreddate / (.Ep_C_nren + .Ep_C_ren)

            .Ep_C_Limite_nren_PRO /= .SNetta_H
            .Ep_C_Limite_ren_PRO /= .SNetta_H
            .Ep_C_Limite_nren_CER /= .SNetta_H
            .Eta_g_C_Limite_nren_CER = .Ep_invol_C_limite_CER / .Ep_C_Limite_nren_CER
            .Eta_g_C_Limite_nren_PRO = .Ep_invol_C_limite_PRO / .Ep_C_Limite_nren_PRO

            ' The reference total efficiency for cooling uses the cooling-only limit index,
            ' Ep_invol_C_limite_PRO_SoloRaff.
            .Eta_g_C_limite_vRIF_tot_PRO = .Ep_invol_C_limite_PRO_SoloRaff / .Ep_C_Limite_tot_PRO

            ' Cooling results are cleared after the cooling efficiencies, matching the heating and
            ' hot water blocks.
            If Not ClGlobal.prog.AnteOperam.RAFF_Presente AndAlso apeconvenevlarix Then
                .Qp_C_nren = 0
                .Qp_C_ren = 0
                .Ep_C_nren = 0
                .Ep_C_ren = 0
                .Ep_C_Limite_nren_PRO = 0
                .Ep_C_Limite_ren_PRO = 0
                .Ep_C_Limite_nren_CER = 0
            End If

            ' These gates mirror the summing gates in the loop. When the service is absent,
            ' nothing was added and nothing is divided here.
            If ClGlobal.prog.AnteOperam.VENT_Presente OrElse Not apeconvenevlarix Then
                .Ep_invol_V /= .SNetta_H
                .Ep_V_nren = root.Qp_V_nren / root.SNetta_H / 3.6
                .Ep_V_ren = root.Qp_V_ren / root.SNetta_H / 3.6

                .Ep_V_Limite_nren_PRO /= .SNetta_H
                .Ep_V_Limite_ren_PRO /= .SNetta_H
                .Ep_V_Limite_nren_CER /= .SNetta_H
            End If

            If ClGlobal.prog.AnteOperam.ILL_Presente OrElse Not apeconvenevlarix Then
                .Ep_invol_L /= .SNetta_H

                .Ep_L_nren = root.Qp_L_nren / root.SNetta_H / 3.6
                .Ep_L_ren = root.Qp_L_ren / root.SNetta_H / 3.6

                .Ep_L_Limite_nren_PRO /= .SNetta_H
                .Ep_L_Limite_ren_PRO /= .SNetta_H
                .Ep_L_Limite_nren_CER /= .SNetta_H
            End If

            If ClGlobal.prog.AnteOperam.TRA_Presente OrElse Not apeconvenevlarix Then
                .Ep_invol_T /= .SNetta_H
                .Ep_T_nren = root.Qp_T_nren / root.SNetta_H / 3.6
                .Ep_T_ren = root.Qp_T_ren / root.SNetta_H / 3.6

                .Ep_T_Limite_nren_PRO /= .SNetta_H
                .Ep_T_Limite_ren_PRO /= .SNetta_H
                .Ep_T_limite_nren_CER /= .SNetta_H
            End If

            .ASolEst_ASupUtile /= .SNetta_H
            ' The limit for ASolEst_ASupUtile is not aggregated from the units. It is computed
            ' from the project classification alone.
            .ASolEst_ASupUtile_limite_PRO = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO_ASolEst_ASupUtile_Limite(.Classificazione)

            .Yie /= .SNetta_H
            .Percentuale_SolareTermico_H /= .SNetta_H
            .Percentuale_SolareTermico_W /= .SNetta_H


            ' The blower door average is rounded to one decimal. A zero VLordo_H gives 0, which
            ' later turns the Trento weighted flag off. Example: 1000 / 400 = 2.5.
            If ClGlobal.prog.IsTrento Then
                If .VLordo_H = 0 Then
                    Certificazione_Legge90_TRENTO_Ponderata_S_H_C_UnitaImmobiliari = 0
                Else
                    Certificazione_Legge90_TRENTO_Ponderata_S_H_C_UnitaImmobiliari = Math.Round(Certificazione_Legge90_TRENTO_Ponderata_S_H_C_UnitaImmobiliari / .VLordo_H, 1)
                End If
            End If
        End With

        ' The plant details are loaded with the same calculation kind and scenario arguments as
        ' the outputs. Only plants whose Stato is exactly "STATODIFATTO" are kept.
        dettagli = New clSalvataggio_DettagliImpianto_2013(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, scenario, False, _GUID_SCENARIO_, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, False)
        dettagli.CaricaDaXML()
        For i = 0 To dettagli.CentraliTermiche.Count - 1
            If dettagli.CentraliTermiche(i).Stato <> "STATODIFATTO" Then Continue For
            ' A plant serving several services is added to each matching list, so the same plant
            ' object can appear in the heating, hot water and cooling lists at once.
            If dettagli.CentraliTermiche(i).Serve_H Then root.CentraliTermiche_H.Add(dettagli.CentraliTermiche(i))
            If dettagli.CentraliTermiche(i).Serve_W Then root.CentraliTermiche_W.Add(dettagli.CentraliTermiche(i))
            If dettagli.CentraliTermiche(i).Serve_C Then root.CentraliTermiche_C.Add(dettagli.CentraliTermiche(i))
        Next


        Dim finame As String

        ' The two images are loaded from file names supplied by the certification class and
        ' attached before Certificazione runs. They are disposed right after the certification
        ' calls, so nothing later in this method may rely on them.
        finame = Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER()
        Dim img1 As Bitmap = TERMOLOG.Strumenti.Immagini.CaricaImmagine(finame)
        finame = Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioniEnergeticheImpianti_StimaConsumiEnergia()
        Dim img2 As Bitmap = TERMOLOG.Strumenti.Immagini.CaricaImmagine(finame)

        ' The display name and GUID are set on root before its certification object is built, so
        ' the certification sees the building identity.
        root.Nome_Certificazione = "Intero edificio"
        root.GUID_Certificazione = ClGlobal.edificio.GUID
        root.Certificazione_Legge90 = New Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix(root)
        DirectCast(root.Certificazione_Legge90, Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix).imgPrestazioneGlobale = img1
        DirectCast(root.Certificazione_Legge90, Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix).imgConsumi = img2
        ' The building-level certification runs with the first flag True. The second flag is True
        ' only when _GUID_SCENARIO_ is exactly "VERIFICHE".
        DirectCast(root.Certificazione_Legge90, Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(True, (_GUID_SCENARIO_ = "VERIFICHE"))

        If ClGlobal.prog.IsTrento Then
            root.Certificazione_Legge90_TRENTO = New Archivi.clCertificazione_Immagini_Legge90_Trento(root)
            ' The second argument is True only when the rounded blower door average is above zero,
            ' which needs at least one tested unit and a non-zero VLordo_H.
            root.Certificazione_Legge90_TRENTO.Certificazione(ClGlobal.prog.AnnoCostruzione, Certificazione_Legge90_TRENTO_Ponderata_S_H_C_UnitaImmobiliari > 0, Certificazione_Legge90_TRENTO_Ponderata_S_H_C_UnitaImmobiliari)
        End If

        ' Both bitmaps are released once both certifications have run. Moving these lines above
        ' the certification calls would hand disposed images to them.
        img1.Dispose()
        img1 = Nothing
        img2.Dispose()
        img2 = Nothing

        ' Saving comes last, so the XML holds the totals, averages, zeroed services, plant lists
        ' and certification results together.
        root.SalvaXML()


        ' Only for the conventional pre-works case outside a scenario, and only when
        ' SuperBonusProgettista is off, are the results copied into the shared pre-works record.
        ' NrPertinenze is what remains after the superbonus units. Example: 5 counted units with 3
        ' in UnitàImmobiliariSuperbonus gives NrUI = 3 and NrPertinenze = 2.
        If apeconvenevlarix AndAlso Not scenario Then
            If Not ClGlobal.prog.SuperBonusProgettista Then
                ClGlobal.prog.AnteOperam.NrUI = ClGlobal.edificio.UnitàImmobiliariSuperbonus.Count
                ClGlobal.prog.AnteOperam.NrPertinenze = ClGlobal.edificio.NrUnitàImmobiliariPerSuperbonus - ClGlobal.prog.AnteOperam.NrUI
                ' The class and the winter and summer indicators are read from the building
                ' certification run above, so this step relies on that call having completed.
                ClGlobal.prog.AnteOperam.Classe = root.Certificazione_Legge90.Classe
                ClGlobal.prog.AnteOperam.QualitàInverno = root.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
                ClGlobal.prog.AnteOperam.QualitàEstate = root.Certificazione_Legge90.Indicatore_Fabbricato_Estate
            End If
        End If

    End Sub

End Class
