' Works out the forecast split of heating (cli/H), hot water (acs/W), cooling (cle/C) and
' ventilation (ve/V) costs for a condominium, storing every result on Contabilizzazione, on each
' Edificio and on each Appartamento. Energy vectors first give the energy expense and a unit cost
' per delivered energy, and the general expenses are split across services by the k factors.
' Apartment demands are then summed per building and as individual or collective use, and the
' involuntary energy is chosen by whether any apartment uses ripartitori. The cost is then charged
' either by the PrelievoVolontario percentage or in UNI 10200 mode, as demand times unit cost plus
' a millesimi share. A second pass over the buildings hands the cost pooled from public apartments
' to the others, so it must run after the first pass is complete.
Imports TERMOLOG.Strumenti
Imports System.Xml
Imports LOGICAL.Strumenti
Imports System.Xml.Serialization
Imports LOGICAL.ControlliBase
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors
Imports TERMOLOG.Archivi.Contabilizzazione


Namespace Contabilizzazione
Partial Public Class Condominio
    Implements System.Xml.Serialization.IXmlSerializable, System.ICloneable

#Region "Calcolo"


    ''' <summary>
    ''' Returns nothing. Each accumulated total is reset to zero here before it is summed, so
    ''' calling the method again recomputes the figures instead of adding to earlier ones.
    ''' </summary>
    Private Sub Calcolo_Previsionale_2013()

        ' Any statement that raises an error is skipped and execution goes on with the next one,
        ' so a failing step leaves its target with its earlier value instead of stopping the
        ' calculation.
        On Error Resume Next

        'inizializzo gli Se
        Me.Contabilizzazione.VettoriEnergetici.Se_cli = 0.0
        ' These collection-level totals are built with += in the vector loop below, so they must
        ' be zeroed first.
        Me.Contabilizzazione.VettoriEnergetici.Se_acs = 0.0
        Me.Contabilizzazione.VettoriEnergetici.Se_cle = 0.0
        Me.Contabilizzazione.VettoriEnergetici.Se_ve = 0.0

        ' Consumption totals per service, summed from each vector in the loop below.
        Me.Contabilizzazione.VettoriEnergetici.ConsumoH = 0.0
        Me.Contabilizzazione.VettoriEnergetici.ConsumoW = 0.0
        Me.Contabilizzazione.VettoriEnergetici.ConsumoC = 0.0
        Me.Contabilizzazione.VettoriEnergetici.ConsumoV = 0.0
        ' Energy totals per service, also summed from the vectors.
        Me.Contabilizzazione.VettoriEnergetici.Qve_cli = 0.0
        Me.Contabilizzazione.VettoriEnergetici.Qve_acs = 0.0
        Me.Contabilizzazione.VettoriEnergetici.Qve_cle = 0.0
        Me.Contabilizzazione.VettoriEnergetici.Qve_v = 0.0

        'TRATTAZIONE VETTORI ENERGETICI
        'Eseguo i calcoli per gli Se_cli, Se_acs, Se_cle, Se_ve 
        Dim vE As VettoreEnergetico
        ' For each vector, consumption is energy divided by PCI, and expense is consumption times
        ' the unit price c_ve. Example: Qve_cli 1000 with PCI 10 gives ConsumoH 100, and with c_ve
        ' 0.9 gives Se_cli 90.
        For Each vE In Me.Contabilizzazione.VettoriEnergetici
            ' A zero PCI is changed to 1 and stored on the vector itself, so the division cannot
            ' be by zero; consumption then equals the energy value.
            If vE.PCI = 0 Then vE.PCI = 1
            If vE.ServizioH Then
                vE.ConsumoH = vE.Qve_cli / vE.PCI
                vE.Se_cli = vE.ConsumoH * vE.c_ve
            End If
            ' A service whose flag is off does not assign its ConsumoX and Se_x here, so those
            ' keep whatever the vector already held and are still added into the totals below.
            If vE.ServizioW Then
                vE.ConsumoW = vE.Qve_acs / vE.PCI
                vE.Se_acs = vE.ConsumoW * vE.c_ve
            End If
            If vE.ServizioC Then
                vE.ConsumoC = vE.Qve_cle / vE.PCI
                vE.Se_cle = vE.ConsumoC * vE.c_ve
            End If
            If vE.ServizioV Then
                vE.ConsumoV = vE.Qve_v / vE.PCI
                vE.Se_ve = vE.ConsumoV * vE.c_ve
            End If

            ' The totals for all vectors are kept on the VettoriEnergetici collection itself and
            ' copied to Contabilizzazione just after the loop.
            Me.Contabilizzazione.VettoriEnergetici.Qve_cli += vE.Qve_cli
            Me.Contabilizzazione.VettoriEnergetici.Qve_acs += vE.Qve_acs
            Me.Contabilizzazione.VettoriEnergetici.Qve_cle += vE.Qve_cle
            Me.Contabilizzazione.VettoriEnergetici.Qve_v += vE.Qve_v

            Me.Contabilizzazione.VettoriEnergetici.Se_cli += vE.Se_cli
            Me.Contabilizzazione.VettoriEnergetici.Se_acs += vE.Se_acs
            Me.Contabilizzazione.VettoriEnergetici.Se_cle += vE.Se_cle
            Me.Contabilizzazione.VettoriEnergetici.Se_ve += vE.Se_ve

            Me.Contabilizzazione.VettoriEnergetici.ConsumoH += vE.ConsumoH
            Me.Contabilizzazione.VettoriEnergetici.ConsumoW += vE.ConsumoW
            Me.Contabilizzazione.VettoriEnergetici.ConsumoC += vE.ConsumoC
            Me.Contabilizzazione.VettoriEnergetici.ConsumoV += vE.ConsumoV
        Next

        ' The expense totals are copied onto Contabilizzazione for the later steps and for
        ' display.
        Me.Contabilizzazione.Se_cli = Me.Contabilizzazione.VettoriEnergetici.Se_cli
        Me.Contabilizzazione.Se_acs = Me.Contabilizzazione.VettoriEnergetici.Se_acs
        Me.Contabilizzazione.Se_cle = Me.Contabilizzazione.VettoriEnergetici.Se_cle
        Me.Contabilizzazione.Se_ve = Me.Contabilizzazione.VettoriEnergetici.Se_ve

        ' Ec_x is the energy the generators deliver for each service. It is the divisor of the
        ' unit cost below and the base of the involuntary energy found by difference.
        Dim Ec_cli As Double = Me.Contabilizzazione.Generatori.EnergiaServizioH
        Dim Ec_acs As Double = Me.Contabilizzazione.Generatori.EnergiaServizioW
        Dim Ec_cle As Double = Me.Contabilizzazione.Generatori.EnergiaServizioC
        Dim Ec_ve As Double = Me.Contabilizzazione.Generatori.EnergiaServizioV

        'Calcolo il c_ve
        Me.Contabilizzazione.VettoriEnergetici.c_cli = 0.0
        Me.Contabilizzazione.VettoriEnergetici.c_acs = 0.0
        Me.Contabilizzazione.VettoriEnergetici.c_cle = 0.0
        Me.Contabilizzazione.VettoriEnergetici.c_ve = 0.0
        ' Unit cost per delivered energy is expense divided by Ec. Example: Se_cli 9000 over
        ' Ec_cli 60000 gives 0.15. It stays 0 when Ec is zero or negative.
        If Ec_cli > 0 Then Me.Contabilizzazione.VettoriEnergetici.c_cli = Me.Contabilizzazione.VettoriEnergetici.Se_cli / Ec_cli
        If Ec_acs > 0 Then Me.Contabilizzazione.VettoriEnergetici.c_acs = Me.Contabilizzazione.VettoriEnergetici.Se_acs / Ec_acs
        If Ec_cle > 0 Then Me.Contabilizzazione.VettoriEnergetici.c_cle = Me.Contabilizzazione.VettoriEnergetici.Se_cle / Ec_cle
        If Ec_ve > 0 Then Me.Contabilizzazione.VettoriEnergetici.c_ve = Me.Contabilizzazione.VettoriEnergetici.Se_ve / Ec_ve

        Me.Contabilizzazione.c_cli = Me.Contabilizzazione.VettoriEnergetici.c_cli
        Me.Contabilizzazione.c_acs = Me.Contabilizzazione.VettoriEnergetici.c_acs
        Me.Contabilizzazione.c_cle = Me.Contabilizzazione.VettoriEnergetici.c_cle
        Me.Contabilizzazione.c_ve = Me.Contabilizzazione.VettoriEnergetici.c_ve

        'Calcolo Scm_cli e Scm_acs
        Dim SceCondominiali As Double = Me.Contabilizzazione.DatiGenerali.S_altre + Me.Contabilizzazione.DatiGenerali.S_cr + Me.Contabilizzazione.DatiGenerali.S_Cm

        ' The general expenses S_altre + S_cr + S_Cm are split across services by the k factors.
        ' Example: 1000 in all with k_cli 0.7 gives Scm_cli 700.
        Dim Scm_cli As Double = SceCondominiali * Me.Contabilizzazione.DatiGenerali.k_cli
        Dim Scm_acs As Double = SceCondominiali * Me.Contabilizzazione.DatiGenerali.k_acs
        Dim Scm_cle As Double = SceCondominiali * Me.Contabilizzazione.DatiGenerali.k_cle
        Dim Scm_ve As Double = SceCondominiali * Me.Contabilizzazione.DatiGenerali.k_v

        'calcol i costi Scm_cli+Se_cli Scm_acs+Se_acs Scm_cle+Se_cle
        Dim Costo_cli As Double = Me.Contabilizzazione.VettoriEnergetici.Se_cli + Scm_cli
        ' Costo_x, the service's energy expense plus its share of general expenses, is the base of
        ' the percentage split used when UNI 10200 is off.
        Dim Costo_acs As Double = Me.Contabilizzazione.VettoriEnergetici.Se_acs + Scm_acs
        Dim Costo_cle As Double = Me.Contabilizzazione.VettoriEnergetici.Se_cle + Scm_cle
        Dim Costo_ve As Double = Me.Contabilizzazione.VettoriEnergetici.Se_ve + Scm_ve

        ' The stored Scm_x holds only the S_Cm part. With Scr_x and Sce_x below it adds up to the
        ' local Scm_x, which covers all three categories.
        Me.Contabilizzazione.Scm_cli = Me.Contabilizzazione.DatiGenerali.k_cli * Me.Contabilizzazione.DatiGenerali.S_Cm
        Me.Contabilizzazione.Scm_acs = Me.Contabilizzazione.DatiGenerali.k_acs * Me.Contabilizzazione.DatiGenerali.S_Cm
        Me.Contabilizzazione.Scm_cle = Me.Contabilizzazione.DatiGenerali.k_cle * Me.Contabilizzazione.DatiGenerali.S_Cm
        Me.Contabilizzazione.Scm_ve = Me.Contabilizzazione.DatiGenerali.k_v * Me.Contabilizzazione.DatiGenerali.S_Cm

        Me.Contabilizzazione.Scr_cli = Me.Contabilizzazione.DatiGenerali.k_cli * Me.Contabilizzazione.DatiGenerali.S_cr
        Me.Contabilizzazione.Scr_acs = Me.Contabilizzazione.DatiGenerali.k_acs * Me.Contabilizzazione.DatiGenerali.S_cr
        Me.Contabilizzazione.Scr_cle = Me.Contabilizzazione.DatiGenerali.k_cle * Me.Contabilizzazione.DatiGenerali.S_cr
        Me.Contabilizzazione.Scr_ve = Me.Contabilizzazione.DatiGenerali.k_v * Me.Contabilizzazione.DatiGenerali.S_cr

        Me.Contabilizzazione.Sce_cli = Me.Contabilizzazione.DatiGenerali.k_cli * Me.Contabilizzazione.DatiGenerali.S_altre
        Me.Contabilizzazione.Sce_acs = Me.Contabilizzazione.DatiGenerali.k_acs * Me.Contabilizzazione.DatiGenerali.S_altre
        Me.Contabilizzazione.Sce_cle = Me.Contabilizzazione.DatiGenerali.k_cle * Me.Contabilizzazione.DatiGenerali.S_altre
        Me.Contabilizzazione.Sce_ve = Me.Contabilizzazione.DatiGenerali.k_v * Me.Contabilizzazione.DatiGenerali.S_altre

        ' Individual-use (q_ui) and collective-use (q_uc) demand totals, built with += in the
        ' building loop.
        Me.Contabilizzazione.q_ui_cli_tot = 0.0
        Me.Contabilizzazione.q_ui_acs_tot = 0.0
        Me.Contabilizzazione.q_ui_cle_tot = 0.0
        Me.Contabilizzazione.q_ui_ve_tot = 0.0

        Me.Contabilizzazione.q_uc_cli_tot = 0.0
        Me.Contabilizzazione.q_uc_acs_tot = 0.0
        Me.Contabilizzazione.q_uc_cle_tot = 0.0
        Me.Contabilizzazione.q_uc_ve_tot = 0.0

        'sommo i q_ui_cli e tutti
        'definisco un flag per la presenza di contabilizzazione con ripartiori nell'edificio
        Dim contabilizzazioneRipartitori As Boolean
        Dim edif As Edificio
        Dim appart As Appartamento
        'effettuo la somma per ogni edificio
        For Each edif In Me.Edifici
            ' Per-building demand totals are reset before each building's apartments are summed.
            edif.Tot_Q_ui_cli = 0.0
            edif.Tot_Q_ui_acs = 0.0
            edif.Tot_Q_ui_cle = 0.0
            edif.Tot_Q_ui_ve = 0.0

            For Each appart In edif.Appartamenti

                ' Only heating demand adds the apartment's PTub to Q_ui_cli. The same sum is used
                ' for the condominium totals below and for charging the voluntary share later.
                edif.Tot_Q_ui_cli += (appart.Q_ui_cli + appart.PTub)
                edif.Tot_Q_ui_acs += appart.Q_ui_acs
                edif.Tot_Q_ui_cle += appart.Q_ui_cle
                edif.Tot_Q_ui_ve += appart.Q_ui_ve

                'sommo i q_uc_cli e tutti
                If appart.UsoCollettivo Then
                    ' Each apartment goes into exactly one of the two totals: collective when
                    ' UsoCollettivo is set, otherwise individual. Both together make up the
                    ' measured demand.
                    Me.Contabilizzazione.q_uc_cli_tot += (appart.Q_ui_cli + appart.PTub)
                    Me.Contabilizzazione.q_uc_acs_tot += appart.Q_ui_acs
                    Me.Contabilizzazione.q_uc_cle_tot += appart.Q_ui_cle
                    Me.Contabilizzazione.q_uc_ve_tot += appart.Q_ui_ve
                Else
                    Me.Contabilizzazione.q_ui_cli_tot += (appart.Q_ui_cli + appart.PTub)
                    Me.Contabilizzazione.q_ui_acs_tot += appart.Q_ui_acs
                    Me.Contabilizzazione.q_ui_cle_tot += appart.Q_ui_cle
                    Me.Contabilizzazione.q_ui_ve_tot += appart.Q_ui_ve
                End If

                'verifico l'esistenza di contabilizzazione con ripartitori
                If appart.TipoContabilizzazioneH = Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI Then
                    ' The flag starts False, because a Boolean Dim defaults to it, and one
                    ' apartment with RIPARTITORI in any building is enough to set it.
                    contabilizzazioneRipartitori = True
                End If

            Next
        Next

        'trattamento volume involontario---------------------------------------------

        Dim Qinv_cli_B As Double
        ' Involuntary energy per service. These locals start at 0 and the heating one is summed
        ' over buildings.
        Dim Qinv_acs_B As Double
        Dim Qinv_cle_B As Double
        Dim Qinv_ve_B As Double

        'Se c'è almeno un'appartamento con ripartitori
        If contabilizzazioneRipartitori Then
            ' With ripartitori, heating involuntary energy is summed per building. In simplified
            ' mode it is fd_cli × Qh_id_cli, counted only for buildings with Qh_id_cli > 0 (e.g.
            ' 0.2 × 5000 adds 1000). Otherwise it is the building's Pd_cli.
            For Each edif In Me.Edifici
                If Me.Contabilizzazione.Contabilizzazione.InvolontarioSemplificato Then
                    'se c'è almeno un radiatore in edificio tratto inv semp
                    If edif.Qh_id_cli > 0 Then
                        'calcolo la Sommatoria dei QinvSempl
                        Qinv_cli_B += edif.fd_cli * (edif.Qh_id_cli)
                        Qinv_cle_B = 0
                    End If
                Else
                    Qinv_cli_B += edif.Pd_cli
                End If
            Next

        Else 'altrimenti tratto il volume involontario in via volontaria 

            ' Without ripartitori, heating involuntary energy is what the generators deliver minus
            ' all measured demand. Example: 60000 − (45000 + 5000) = 10000. It turns negative when
            ' measured demand is greater than Ec.
            Qinv_cli_B = Ec_cli - (Me.Contabilizzazione.q_ui_cli_tot + Me.Contabilizzazione.q_uc_cli_tot)

        End If

        'Calcolo le volumetrie totali di Qinv
        Qinv_acs_B = Ec_acs - (Me.Contabilizzazione.q_ui_acs_tot + Me.Contabilizzazione.q_uc_acs_tot)
        ' Hot water, cooling and ventilation involuntary energy is always taken by difference,
        ' whatever the ripartitori flag.
        Qinv_cle_B = Ec_cle - (Me.Contabilizzazione.q_ui_cle_tot + Me.Contabilizzazione.q_uc_cle_tot)
        Qinv_ve_B = Ec_ve - (Me.Contabilizzazione.q_ui_ve_tot + Me.Contabilizzazione.q_uc_ve_tot)

        'trattament spese previsionali-----------------------------------

        'inizializzo le spese previsionali
        Me.Contabilizzazione.Qinv_cli_t = 0.0
        ' Forecast totals are reset because the apartment loops below add into them with +=.
        Me.Contabilizzazione.Qinv_acs_t = 0.0
        Me.Contabilizzazione.Qinv_cle_t = 0.0
        Me.Contabilizzazione.Qinv_ve_t = 0.0

        Me.Contabilizzazione.SpesePrevisionali.Sui_CLI = 0.0
        Me.Contabilizzazione.SpesePrevisionali.Suc_CLI = 0.0
        Me.Contabilizzazione.SpesePrevisionali.Sp_CLI = 0.0

        Me.Contabilizzazione.SpesePrevisionali.Sui_Cle = 0.0
        Me.Contabilizzazione.SpesePrevisionali.Suc_Cle = 0.0
        Me.Contabilizzazione.SpesePrevisionali.Sp_CLE = 0.0

        Me.Contabilizzazione.SpesePrevisionali.Sui_ACS = 0.0
        Me.Contabilizzazione.SpesePrevisionali.Suc_ACS = 0.0
        Me.Contabilizzazione.SpesePrevisionali.Sp_ACS = 0.0

        Me.Contabilizzazione.SpesePrevisionali.Sui_Ve = 0.0
        Me.Contabilizzazione.SpesePrevisionali.Suc_Ve = 0.0
        Me.Contabilizzazione.SpesePrevisionali.Sp_Ve = 0.0

        ' Locals holding the chosen branch's unit cost per demand, total involuntary cost, and
        ' amount split by millesimi.
        Dim Sui_CLI_Unitario As Double
        Dim Sui_ACS_Unitario As Double
        Dim Sui_Cle_Unitario As Double
        Dim Sui_Ve_Unitario As Double

        Dim IEinvolontario_CLI As Double
        Dim IEinvolontario_ACS As Double
        Dim IEinvolontario_CLE As Double
        Dim IEinvolontario_VE As Double

        Dim Sp_CLI_mille As Double
        Dim Sp_ACS_mille As Double
        Dim Sp_CLE_mille As Double
        Dim Sp_VE_mille As Double

        'se non si utilizza UNI 10200 per la ripartizione
        If Me.Contabilizzazione.DatiGenerali.RipartizioneUNI10200 = False Then

            'CLI-----------------------------------------------
            Sui_CLI_Unitario = IIf(Me.Contabilizzazione.q_ui_cli_tot = 0, 0, Costo_cli * (Me.Contabilizzazione.DatiGenerali.PrelievoVolontario / 100) / Me.Contabilizzazione.q_ui_cli_tot)
            '---------------------------------------------------
            'ACS
            Sui_ACS_Unitario = IIf(Me.Contabilizzazione.q_ui_acs_tot = 0, 0, Costo_acs * (Me.Contabilizzazione.DatiGenerali.PrelievoVolontario / 100) / Me.Contabilizzazione.q_ui_acs_tot)

            ''CLE----------------------------------------------
            Sui_Cle_Unitario = IIf(Me.Contabilizzazione.q_ui_cle_tot = 0, 0, Costo_cle * (Me.Contabilizzazione.DatiGenerali.PrelievoVolontario / 100) / Me.Contabilizzazione.q_ui_cle_tot)

            ''Ve----------------------------------------------
            Sui_Ve_Unitario = IIf(Me.Contabilizzazione.q_ui_ve_tot = 0, 0, Costo_ve * (Me.Contabilizzazione.DatiGenerali.PrelievoVolontario / 100) / Me.Contabilizzazione.q_ui_ve_tot)

            'ripartisco il costo volontario e involontario in base a DatiGenerali.PrelievoVolontario
            IEinvolontario_CLI = (Costo_cli) * (1 - Me.Contabilizzazione.DatiGenerali.PrelievoVolontario / 100)
            ' When UNI 10200 is off, PrelievoVolontario percent of Costo_x is charged by demand at
            ' Costo × pct / q_ui_tot per unit (0 when q_ui_tot is 0), and the rest is the
            ' involuntary part. Example: Costo_cli 10000 at 70 over q_ui_cli_tot 35000 gives 0.2
            ' per unit and 3000 involuntary.
            IEinvolontario_ACS = (Costo_acs) * (1 - Me.Contabilizzazione.DatiGenerali.PrelievoVolontario / 100)
            IEinvolontario_CLE = (Costo_cle) * (1 - Me.Contabilizzazione.DatiGenerali.PrelievoVolontario / 100)
            IEinvolontario_VE = (Costo_ve) * (1 - Me.Contabilizzazione.DatiGenerali.PrelievoVolontario / 100)

            ' In this branch only the involuntary part goes by millesimi, because Costo_x already
            ' includes the general expenses.
            Sp_CLI_mille = IEinvolontario_CLI
            Sp_ACS_mille = IEinvolontario_ACS
            Sp_CLE_mille = IEinvolontario_CLE
            Sp_VE_mille = IEinvolontario_VE

        Else 'con ripartizione UNI 10200


            ' In UNI 10200 mode the voluntary unit cost is the energy unit cost c_x, so the
            ' general expenses are not in it and are added to the millesimi amount instead.
            Sui_CLI_Unitario = Me.Contabilizzazione.VettoriEnergetici.c_cli
            Sui_ACS_Unitario = Me.Contabilizzazione.VettoriEnergetici.c_acs
            Sui_Cle_Unitario = Me.Contabilizzazione.VettoriEnergetici.c_cle
            Sui_Ve_Unitario = Me.Contabilizzazione.VettoriEnergetici.c_ve

            ' The involuntary cost is involuntary energy times unit cost. Example: 10000 × 0.15 =
            ' 1500.
            IEinvolontario_CLI = Qinv_cli_B * Me.Contabilizzazione.VettoriEnergetici.c_cli
            IEinvolontario_ACS = Qinv_acs_B * Me.Contabilizzazione.VettoriEnergetici.c_acs
            IEinvolontario_CLE = Qinv_cle_B * Me.Contabilizzazione.VettoriEnergetici.c_cle
            IEinvolontario_VE = Qinv_ve_B * Me.Contabilizzazione.VettoriEnergetici.c_ve

            ' The millesimi amount is all general expenses for the service plus involuntary cost.
            ' Example: 700 + 1500 = 2200.
            Sp_CLI_mille = Scm_cli + IEinvolontario_CLI
            Sp_ACS_mille = Scm_acs + IEinvolontario_ACS
            Sp_CLE_mille = Scm_cle + IEinvolontario_CLE
            Sp_VE_mille = Scm_ve + IEinvolontario_VE

        End If

        ' Sum of the costs of public apartments across all buildings. It is filled in the first
        ' pass and handed out in the second.
        Dim totCostoH, totCostoW, totCostoC, totCostoV As Double

        'sommatoria e costo unitario---------------------------------------------------------------------
        For Each edif In Me.Edifici

            ' Per-building totals are reset before summing, so a repeat run does not double them.
            edif.Tot_Sui_CLI = 0.0
            edif.Tot_Sui_ACS = 0.0
            edif.Tot_Sui_Cle = 0.0
            edif.Tot_Sui_Ve = 0.0

            edif.Tot_Sp_CLI = 0.0
            edif.Tot_Sp_ACS = 0.0
            edif.Tot_Sp_Cle = 0.0
            edif.Tot_Sp_Ve = 0.0

            edif.TotCostoInvH = 0
            edif.TotCostoInvW = 0
            edif.TotCostoInvC = 0
            edif.TotCostoInvV = 0

            'Per ogni appartamento
            For Each appart In edif.Appartamenti

                'CLI----------------------------------------------------------------------
                appart.Spese.Sui_CLI = (appart.Q_ui_cli + appart.PTub) * Sui_CLI_Unitario
                ' The voluntary charge is demand times the unit cost, with PTub added for heating
                ' only. Example: 1200 × 0.2 = 240.
                appart.Spese.Sui_ACS = appart.Q_ui_acs * Sui_ACS_Unitario
                appart.Spese.Sui_Cle = appart.Q_ui_cle * Sui_Cle_Unitario
                appart.Spese.Sui_Ve = appart.Q_ui_ve * Sui_Ve_Unitario

                'Costo impegno involontario unitario
                appart.Spese.Sp_CLI = Sp_CLI_mille * appart.Mill_cli / 1000
                ' The millesimi charge uses each service's own millesimi out of 1000. Example:
                ' 3000 × 50 / 1000 = 150.
                appart.Spese.Sp_ACS = Sp_ACS_mille * appart.Mill_acs / 1000
                appart.Spese.Sp_CLE = Sp_CLE_mille * appart.Mill_cle / 1000
                appart.Spese.Sp_Ve = Sp_VE_mille * appart.Mill_ve / 1000

                'A. Calcolo costi inverno previsionale
                appart.CostoH = appart.Spese.Sui_CLI + appart.Spese.Sp_CLI
                ' Apartment cost per service is the voluntary charge plus the millesimi charge.
                appart.CostoW = appart.Spese.Sui_ACS + appart.Spese.Sp_ACS
                appart.CostoC = appart.Spese.Sui_Cle + appart.Spese.Sp_CLE
                appart.CostoV = appart.Spese.Sui_Ve + appart.Spese.Sp_Ve
                ' CostoInv_x is the apartment's millesimi share of the involuntary cost alone; it
                ' feeds the per-building involuntary totals.
                appart.CostoInvH = IEinvolontario_CLI * appart.Mill_cli / 1000
                appart.CostoInvW = IEinvolontario_ACS * appart.Mill_acs / 1000
                appart.CostoInvC = IEinvolontario_CLE * appart.Mill_cle / 1000
                appart.CostoInvV = IEinvolontario_VE * appart.Mill_ve / 1000

                'Costo Involontario previsionale
                '----------------------------------------------
                Me.Contabilizzazione.Qinv_cli_t += Qinv_cli_B * appart.Mill_cli / 1000
                ' The involuntary energy assigned across apartments. It equals Qinv_x_B whenever
                ' the per-service millesimi add up to 1000.
                Me.Contabilizzazione.Qinv_acs_t += Qinv_acs_B * appart.Mill_acs / 1000
                Me.Contabilizzazione.Qinv_cle_t += Qinv_cle_B * appart.Mill_cle / 1000
                Me.Contabilizzazione.Qinv_ve_t += Qinv_ve_B * appart.Mill_ve / 1000

                'Somme totali di _i pubb (Sui/Sp) appartamento pubblico
                If appart.Tipo = Appartamento.E_TIPO.PUBBLICO Then
                    'sommo i costi per gli appartamenti pubblici
                    totCostoH += appart.CostoH
                    ' A public apartment's full cost joins the pool before its Spese are zeroed,
                    ' so this order must be kept. Its CostoH..CostoV stay set.
                    totCostoW += appart.CostoW
                    totCostoC += appart.CostoC
                    totCostoV += appart.CostoV

                    ' Zeroing keeps public apartments out of the building and condominium Sui/Sp
                    ' totals just below.
                    appart.Spese.Sp_ACS = 0
                    appart.Spese.Sp_CLE = 0
                    appart.Spese.Sp_CLI = 0
                    appart.Spese.Sp_Ve = 0
                    appart.Spese.Sui_ACS = 0
                    appart.Spese.Sui_Cle = 0
                    appart.Spese.Sui_CLI = 0
                    appart.Spese.Sui_Ve = 0
                End If

                'somme per per edificio 
                edif.Tot_Sui_CLI += appart.Spese.Sui_CLI
                ' Building totals are taken after the public zeroing, so they cover only
                ' non-public apartments.
                edif.Tot_Sui_ACS += appart.Spese.Sui_ACS
                edif.Tot_Sui_Cle += appart.Spese.Sui_Cle
                edif.Tot_Sui_Ve += appart.Spese.Sui_Ve

                edif.Tot_Sp_CLI += appart.Spese.Sp_CLI
                edif.Tot_Sp_ACS += appart.Spese.Sp_ACS
                edif.Tot_Sp_Cle += appart.Spese.Sp_CLE
                edif.Tot_Sp_Ve += appart.Spese.Sp_Ve

                'per visualizzare la ripartizione del costo involontario
                edif.TotCostoInvH += appart.CostoInvH
                ' Involuntary totals include public apartments, because CostoInv_x is never
                ' zeroed.
                edif.TotCostoInvW += appart.CostoInvW
                edif.TotCostoInvC += appart.CostoInvC
                edif.TotCostoInvV += appart.CostoInvV
            Next

            'Somme totali generali (Sui/Sp) 
            Me.Contabilizzazione.SpesePrevisionali.Sui_CLI += edif.Tot_Sui_CLI
            ' Condominium totals add each building's figures on top of the reset done before the
            ' loop.
            Me.Contabilizzazione.SpesePrevisionali.Sui_ACS += edif.Tot_Sui_ACS
            Me.Contabilizzazione.SpesePrevisionali.Sui_Cle += edif.Tot_Sui_Cle
            Me.Contabilizzazione.SpesePrevisionali.Sui_Ve += edif.Tot_Sui_Ve

            Me.Contabilizzazione.SpesePrevisionali.Sp_CLI += edif.Tot_Sp_CLI
            Me.Contabilizzazione.SpesePrevisionali.Sp_ACS += edif.Tot_Sp_ACS
            Me.Contabilizzazione.SpesePrevisionali.Sp_CLE += edif.Tot_Sp_Cle
            Me.Contabilizzazione.SpesePrevisionali.Sp_Ve += edif.Tot_Sp_Ve

        Next

        'sommatoria e costo per i B cioè gli appartamenti pubblici---------------------------------------------------------------------
        For Each edif In Me.Edifici

            ' This second pass needs totCosto complete over every building, which is why it cannot
            ' merge with the first loop.
            edif.Tot_Suc_CLI = 0.0
            edif.Tot_Suc_ACS = 0.0
            edif.Tot_Suc_Cle = 0.0
            edif.Tot_Suc_Ve = 0.0

            'Per ogni appartamento
            For Each appart In edif.Appartamenti

                ' Suc is reset for every apartment, so public apartments end with 0 and add
                ' nothing to the sums below.
                appart.Spese.Suc_ACS = 0
                appart.Spese.Suc_Cle = 0
                appart.Spese.Suc_CLI = 0
                appart.Spese.Suc_Ve = 0

                'Somme totali di _c (Suc/Spc) appartamento pubblico
                If appart.Tipo <> Appartamento.E_TIPO.PUBBLICO Then
                    'se l'appartamento non è pubblico, riaggiungo ad ogni appartamento una quota dei costi degli appartamenti pubblici.
                    appart.CostoH += totCostoH * appart.Millesimi / 1000
                    ' Non-public apartments get a share of the pool by their general Millesimi,
                    ' not the per-service ones. Example: totCostoH 2000 × 40 / 1000 = 80. The
                    ' shares add up to the pool only when non-public Millesimi total 1000.
                    appart.CostoW += totCostoW * appart.Millesimi / 1000
                    appart.CostoC += totCostoC * appart.Millesimi / 1000
                    appart.CostoV += totCostoV * appart.Millesimi / 1000

                    appart.Spese.Suc_CLI = totCostoH * appart.Millesimi / 1000
                    appart.Spese.Suc_ACS = totCostoW * appart.Millesimi / 1000
                    appart.Spese.Suc_Cle = totCostoC * appart.Millesimi / 1000
                    appart.Spese.Suc_Ve = totCostoV * appart.Millesimi / 1000
                End If

                'somme per per edificio 
                edif.Tot_Suc_CLI += appart.Spese.Suc_CLI
                ' Building Suc totals are summed the same way as Sui/Sp in the first pass.
                edif.Tot_Suc_ACS += appart.Spese.Suc_ACS
                edif.Tot_Suc_Cle += appart.Spese.Suc_Cle
                edif.Tot_Suc_Ve += appart.Spese.Suc_Ve

            Next

            'Somme totali generali (Suc/Spc) 
            Me.Contabilizzazione.SpesePrevisionali.Suc_CLI += edif.Tot_Suc_CLI
            ' Condominium Suc totals, reset to zero before the first pass and added to once per
            ' building.
            Me.Contabilizzazione.SpesePrevisionali.Suc_ACS += edif.Tot_Suc_ACS
            Me.Contabilizzazione.SpesePrevisionali.Suc_Cle += edif.Tot_Suc_Cle
            Me.Contabilizzazione.SpesePrevisionali.Suc_Ve += edif.Tot_Suc_Ve

        Next

    End Sub

#End Region

End Class
End Namespace
