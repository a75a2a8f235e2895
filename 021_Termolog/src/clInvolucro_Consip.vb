''' <summary>
''' Computes the building-envelope steps of a diagnosis run by overriding selected steps of
''' clInvolucro_2017, working per heated zone, per dispersion or per pair of heated zone and
''' adjacent zone. The constructor fixes the base class to a full, as-built, effective-envelope
''' calculation. It reads the project's intervention type once into two flags, and these later
''' choose between two capacity factors and two intermittency methods. Each override writes its
''' results into the output objects of those items and a text log, and adds zone results into the
''' class-level outINV and outINV_H totals. Every method starts with On Error Resume Next, so a
''' failing statement is skipped and the run carries on.
''' </summary>
Public Class clInvolucro_Consip
    Inherits clInvolucro_2017

    ''' <summary>
    ''' Set in the constructor when the project's Legge90 intervention type is NN_Diagnosi_CONSIP_2.
    ''' Together with Consip3 it selects FattoreStrutturaConsip2 for capacity and the table-based
    ''' intermittency factor.
    ''' </summary>
    Private Consip2 As Boolean = False
    Private Consip3 As Boolean = False

    Public Sub New(_Edificio As Archivi.Edificio.Edificio,
                   _progettoCorrente As Archivi.clProgetto,
                   _folderTemp As String,
                   _GUID As String)

        ' The base is always set to the whole calculation, the Legge90 as-built case and the
        ' effective envelope. A caller of this constructor cannot choose other modes.
        MyBase.New(_Edificio,
                   _progettoCorrente,
                   _folderTemp,
                   _GUID,
                   Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto,
                   Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO)

        ' Both flags compare the same enum value, so at most one of them is true. When neither is
        ' true, the older capacity factor and the tau-based intermittency branch are used.
        Consip2 = (_progettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2)
        Consip3 = (_progettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3)


    End Sub

    ''' <summary>
    ''' Replaces the base capacity step. After updating the progress status, it hands each heated
    ''' zone to the private per-zone routine, which also adds to the building total.
    ''' </summary>
    Protected Overrides Sub INVOLUCRO_CapacitaTermica()

        On Error Resume Next
        AggiornaStato(My.Resources.Calcolo_capacità_termica_tabel)

        For Each ZR In ZoneRiscaldate_INV
            'calcolo delle capacità termiche delle zone
            INVOLUCRO_CapacitaTermica_ZoneRiscaldate(ZR)

        Next

    End Sub
    ''' <summary>
    ''' Gets a zone's thermal capacity as useful area times a per-area structure factor, adds it to
    ''' the building-wide Cm_sc_J_K and writes a text report named after the zone. Example: 100 m²
    ''' with a factor of 165000 gives 16,500,000 J/K.
    ''' </summary>
    Private Sub INVOLUCRO_CapacitaTermica_ZoneRiscaldate(ByVal ZR As Archivi.Edificio.clZonaRiscaldata_11300)

        On Error Resume Next
        Dim sb As New System.Text.StringBuilder
        sb.Append("Zona riscaldata: ")
        sb.AppendLine(ZR.Descrizione)
        sb.AppendLine(String.Empty)

        ' Both Consip2 and Consip3 use FattoreStrutturaConsip2. Every other intervention type uses
        ' FattoreStrutturaConsip.
        If (Consip2 OrElse Consip3) Then
            ZR.outINV.Cm_J_K = ZR.SupUtile * ZR.FattoreStrutturaConsip2
        Else
            ZR.outINV.Cm_J_K = ZR.SupUtile * ZR.FattoreStrutturaConsip
        End If
        ' The building total is only ever increased here. It therefore equals the sum over the
        ' zones only if it holds zero before the zone loop starts.
        outINV.Cm_sc_J_K += ZR.outINV.Cm_J_K
        sb.Append("Capacità termica della zona [J/K]: ")
        sb.AppendLine(ZR.outINV.Cm_J_K)

        swrScriviTXT("CapacitaTermica_Zona_" & ZR.Descrizione, sb.ToString)
        sb.Clear()
        sb = Nothing

    End Sub

    ''' <summary>
    ''' Runs the complete 2013 ventilation calculation for each heated zone and uses the returned
    ''' text as that zone's report. The unheated and sunspace zones are passed in. Mechanical
    ''' ventilation is enabled only when a diagnosis is running and DIAGNOSI_VentilazioneMeccanica
    ''' is set.
    ''' </summary>
    Protected Overrides Sub INVOLUCRO_CalcoloVentilazione(ByVal scriviTxt As Boolean)

        On Error Resume Next
        Dim sb As New System.Text.StringBuilder

        For Each ZR In ZoneRiscaldate_INV
            sb.Append("ZONA RISCALDATA: ")
            sb.AppendLine(ZR.Descrizione)

            'VENTILAZIONE
            sb.AppendLine(ZR.Ventilazione_CalcoloCompleto_2013(ZoneNON_e_SerreSolari_INV, StoCalcolando_DIAGNOSI AndAlso DIAGNOSI_VentilazioneMeccanica, True, False))

            ' The builder is cleared after every zone, whether or not a file is written, so each
            ' report holds only that zone's text.
            If scriviTxt Then swrScriviTXT("Trasmissione_CalcoloVentilazione_" & ZR.Descrizione, sb.ToString)

            sb.Clear()
        Next

        sb = Nothing

    End Sub
    ''' <summary>
    ''' The body is empty, so this class replaces the base computation of outdoor air and apparent
    ''' sky temperature with nothing.
    ''' </summary>
    Protected Overrides Sub INVOLUCRO_Temperatura_AriaEsterna_Temperatura_ApparenteCielo()
        On Error Resume Next

    End Sub
    ''' <summary>
    ''' Moves solar gains from an adjacent unheated zone or sunspace into a heated zone, month by
    ''' month. Heating and cooling are handled separately. Each runs only when the pair record's Hiu
    ''' for that season is positive, and only for months flagged for that season.
    ''' </summary>
    Protected Overrides Sub INVOLUCRO_Ombreggiamenti_Extraflusso_Apporti_Solari_ZNR_ZR(ByRef ZR As Archivi.Edificio.clZonaRiscaldata_11300,
                                                                                        ByVal ZNR As Archivi.Edificio.clZonaConfinante,
                                                                                        sb As System.Text.StringBuilder)
        On Error Resume Next

        ' The pair record holds bprimo_trl and Hiu for this heated zone and ZNR, found by the ZNR
        ' Id. Without it there is nothing to share, so the routine returns early.
        Dim ZR_PerOgniZnr_serraSolare As Archivi.Edificio.clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare = ZR.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR.Id)

        If ZR_PerOgniZnr_serraSolare Is Nothing Then Exit Sub

        Dim nMese As Int16
        Dim Qr_Raff As Single
        Dim QsolIR_Raff, QsolIWR_Raff As Double

        '=============================================================================
        '==========================RISCALDAMENTO
        '=============================================================================
        If ZR_PerOgniZnr_serraSolare.Hiu_Risc_2013 > 0 Then

            sb.AppendLine("La ZNR scambia con la ZR [Riscaldamento]: " &
                                  ZR.Descrizione & " - bprimo_trl Risc: " &
                                  ZR_PerOgniZnr_serraSolare.bprimo_trl_Risc_2013)
            For nMese = 0 To 11
                If progettoCorrente.MeseRiscaldato(nMese) Then
                    sb.Append("Mese: ")
                    sb.AppendLine(MonthName(nMese + 1))

                    ' The Qr share is set to 0 but still added and logged, so the report keeps its
                    ' row while the radiation term adds nothing to Qr_Risc_Potenza_2013.
                    Dim Qr_Risc As Single = 0
                    ZR.outINV.Qr_Risc_Potenza_2013(nMese) += Qr_Risc
                    Dim QsolIR_Risc, QsolIWR_Risc As Double

                    sb.Append("Qr Risc [W] di competenza della ZR (ZNR.Qr_Risc(nMese) * bprimo_trl Risc): ")
                    sb.AppendLine(Qr_Risc)
                    sb.AppendLine(String.Empty)

                    ' External and internal solar gains of the ZNR are scaled by the same
                    ' bprimo_trl factor. Example: Qsol_e 200 and Qsol_i 50 with bprimo_trl 0.4
                    ' give 80 + 20 = 100, added to that month's QSol_Da_ZNR_H_2013.
                    QsolIR_Risc = ZNR.outINV_ZNR_Serra.Qsol_e_risc(nMese) * ZR_PerOgniZnr_serraSolare.bprimo_trl_Risc_2013
                    QsolIWR_Risc = ZNR.outINV_ZNR_Serra.Qsol_i_risc(nMese) * ZR_PerOgniZnr_serraSolare.bprimo_trl_Risc_2013

                    'modifica 19/01/2023
                    ZR.outINV.QSol_Da_ZNR_H_2013(nMese) += (QsolIR_Risc + QsolIWR_Risc)

                    sb.Append("Qsol,e Risc di competenza della ZR (ZNR.Qsol_e_risc(nMese) * bprimo_trl Risc): ")
                    sb.AppendLine(QsolIR_Risc)
                    sb.Append("Qsol,i Risc di competenza della ZR (ZNR.Qsol_i_risc(nMese) * bprimo_trl Risc): ")
                    sb.AppendLine(QsolIWR_Risc)
                    sb.AppendLine(String.Empty)

                End If
            Next
        End If
        '=============================================================================
        '==========================RAFFRESCAMENTO
        '=============================================================================
        If ZR_PerOgniZnr_serraSolare.Hiu_Raff_2013 > 0 Then

            sb.AppendLine("La ZNR scambia con la ZR [Raffrescamento]: " &
                                  ZR.Descrizione & " - bprimo_trl Raff: " &
                                  ZR_PerOgniZnr_serraSolare.bprimo_trl_Raff_2013)

            For nMese = 0 To 11
                If progettoCorrente.MeseRaffrescato(nMese) Then
                    sb.Append("Mese: ")
                    sb.AppendLine(MonthName(nMese + 1))

                    ' Cooling mirrors heating but uses the cooling factor, the cooling months and
                    ' the cooling arrays. Its result accumulates into QSol_Da_ZNR_C_2013.
                    Qr_Raff = 0
                    ZR.outINV.Qr_Raff_Potenza_2013(nMese) += Qr_Raff

                    sb.Append("Qr Raff [W] di competenza della ZR (ZNR.Qr_Raff(nMese) * bprimo_trl Raff): ")
                    sb.AppendLine(Qr_Raff)
                    sb.AppendLine(String.Empty)

                    QsolIR_Raff = ZNR.outINV_ZNR_Serra.Qsol_e_raff(nMese) * ZR_PerOgniZnr_serraSolare.bprimo_trl_Raff_2013
                    QsolIWR_Raff = ZNR.outINV_ZNR_Serra.Qsol_i_raff(nMese) * ZR_PerOgniZnr_serraSolare.bprimo_trl_Raff_2013

                    'modifica 19/01/2023
                    ZR.outINV.QSol_Da_ZNR_C_2013(nMese) += (QsolIR_Raff + QsolIWR_Raff)

                    sb.Append("Qsol,e Raff di competenza della ZR (ZNR.Qsol_e_raff(nMese) * bprimo_trl Raff): ")
                    sb.AppendLine(QsolIR_Raff)
                    sb.Append("Qsol,i Raff di competenza della ZR (ZNR.Qsol_i_raff(nMese) * bprimo_trl Raff): ")
                    sb.AppendLine(QsolIWR_Raff)
                    sb.AppendLine(String.Empty)


                End If
            Next
        End If
    End Sub



    ''' <summary>
    ''' Computes the values for one window dispersion: frame fraction, July aperture totals, monthly
    ''' shading factors and solar aperture areas for heating and cooling, and Rse. For dispersions
    ''' facing outside it also logs the extra-flux terms. The month loop reads G_gl and FShWith from
    ''' disp.OutINV, so those arrays must hold monthly values by then.
    ''' </summary>
    Protected Overrides Sub INVOLUCRO_Ombreggiamenti_Extraflusso_Finestra(ByRef ZR As Archivi.Edificio.clZonaRiscaldata_11300,
                                                                          ByRef locale As Archivi.Edificio.clLocale_11300,
                                                                          ByRef disp As Archivi.Edificio.clDispersione_11300,
                                                                          disp_OK_Risc As Boolean,
                                                                          disp_OK_Raff As Boolean,
                                                                          sb As System.Text.StringBuilder)


        On Error Resume Next

        Dim fin As Archivi.Elementi.Finestra

        'finestra
        fin = dict_FINESTRE(disp.IDStruttura)
        ' The dictionary lookup is by the dispersion's structure Id. Under On Error Resume Next a
        ' missing key skips the assignment and leaves fin as Nothing, so this check ends the
        ' routine.
        If fin Is Nothing Then Exit Sub

        Dim Ug As Double = fin.primoVetro.Ug
        Dim Af As Double
        ' For a double window, the smaller frame area of the two geometries is used.
        If fin.Doppio Then
            If fin.primoGeometria.Af < fin.secondoGeometria.Af Then
                Af = fin.primoGeometria.Af
            Else
                Af = fin.secondoGeometria.Af
            End If
        Else
            Af = fin.primoGeometria.Af
        End If

        ' Frame fraction is the total frame area of all elements over the net area. Example: 2
        ' elements with Af 0.3 on 2.4 m² give 0.25, so 75% of the area counts as glazing in the
        ' aperture formulas below.
        disp.OutINV.Ff_2013 = (disp.NElementi * Af) / disp.AreaNetta
        sb.Append("Af: ")
        sb.AppendLine(Af)
        sb.Append("Ff: ")
        sb.AppendLine(disp.OutINV.Ff_2013)

        Dim nMese As Int16
        Dim G_gl_all_est_lug(11) As Single
        Dim G_gl_all_ovest_lug(11) As Single

        ' Movable shading, Fsol and then the July aperture are computed and logged in this order.
        ' The July value must be filled before it is added to the totals just below.
        sb.AppendLine(INVOLUCRO_SchermatureMobili(disp, fin))

        sb.AppendLine(INVOLUCRO_ApportiSolari_Calcola_Fsol_est(disp))

        sb.AppendLine(INVOLUCRO_ApportiSolari_Calcola_Asol_est_LUGLIO(fin, disp))

        ' The same July aperture is added to both the room total and the zone total.
        locale.outINV.Asol_est_LUGLIO += disp.OutINV.Asol_est_LUGLIO
        ZR.outINV.Asol_est_LUGLIO += disp.OutINV.Asol_est_LUGLIO

        ' Only windows marked as part of the intervention add their closure delta, which is
        ' evaluated for the project's istanzaComune.
        If fin.StrutturaOggettoIntervento Then
            ZR.outINV.DeltaChiusure += fin.DeltaChiusura(progettoCorrente.istanzaComune)
        End If
        For nMese = 0 To 11

            sb.Append("Mese: ")
            sb.AppendLine(MonthName(nMese + 1))

            ' AlfaSol is computed for every month, whatever the season flags. Only heating or
            ' cooling months then use it.
            disp.OutINV.AlfaSol(nMese) = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(nMese, disp.OutINV.G_gl(nMese), progettoCorrente, fin)
            sb.Append("AlfaSol : ")
            sb.AppendLine(disp.OutINV.AlfaSol(nMese))

            If progettoCorrente.MeseRiscaldato(nMese) Then
                ' When Shading_Control holds, the shading factor is fixed at 1. Otherwise the
                ' shaded share FShWith is weighted by 1 minus AlfaSol. Example: FShWith 0.6 and
                ' AlfaSol 0.5 give 1 - 0.6 × 0.5 = 0.7.
                If Shading_Control(disp) Then
                    disp.OutINV.FShGl_Risc(nMese) = 1
                Else
                    disp.OutINV.FShGl_Risc(nMese) = 1 - disp.OutINV.FShWith(nMese) * (1 - disp.OutINV.AlfaSol(nMese))
                End If
                ' Aperture area is shading factor × G_gl × net area × glazed share. Example: 0.7 ×
                ' 0.6 × 2.4 × 0.75 = 0.756 m². Unlike the opaque routine, disp_OK_Risc and
                ' disp_OK_Raff do not gate these writes.
                disp.OutINV.ASol_Risc(nMese) = disp.OutINV.FShGl_Risc(nMese) * disp.OutINV.G_gl(nMese) * disp.AreaNetta * (1 - disp.OutINV.Ff_2013)
            End If
            If progettoCorrente.MeseRaffrescato(nMese) Then
                If Shading_Control(disp) Then
                    disp.OutINV.FShGl_Raff(nMese) = 1
                Else
                    disp.OutINV.FShGl_Raff(nMese) = 1 - disp.OutINV.FShWith(nMese) * (1 - disp.OutINV.AlfaSol(nMese))
                End If

                disp.OutINV.ASol_Raff(nMese) = disp.OutINV.FShGl_Raff(nMese) * disp.OutINV.G_gl(nMese) * disp.AreaNetta * (1 - disp.OutINV.Ff_2013)
            End If

            ' Logging uses the same month flags as the calculation, so only months that were
            ' computed are printed.
            If progettoCorrente.MeseRiscaldato(nMese) Then
                sb.Append("FShGl,Risc: ")
                sb.AppendLine(disp.OutINV.FShGl_Risc(nMese))
                sb.Append("ASol,Risc: ")
                sb.AppendLine(disp.OutINV.ASol_Risc(nMese))
            End If
            If progettoCorrente.MeseRaffrescato(nMese) Then
                sb.Append("FShGl,Raff: ")
                sb.AppendLine(disp.OutINV.FShGl_Raff(nMese))
                sb.Append("ASol,Raff: ")
                sb.AppendLine(disp.OutINV.ASol_Raff(nMese))
            End If

        Next

        ' Rse is computed after the monthly loop, because nothing in that loop needs it.
        INVOLUCRO_ApportiSolari_Calcola_RSE(disp)
        sb.Append("Rse: ")
        sb.AppendLine(disp.OutINV.Rse)

        ' Compares case-insensitively with the text form of the esterno direction. Only
        ' dispersions facing outside get the extra-flux section.
        If disp.Verso.ToUpper = Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.esterno).ToUpper Then
            sb.AppendLine(String.Empty)
            sb.AppendLine("Dispersione verso ESTERNO => EXTRAFLUSSO")
            ' Window emissivity is taken from the window record. Opaque elements use a fixed 0.9
            ' instead.
            disp.OutINV.Epsilon = fin.Epsilon
            sb.Append("Epsilon : ")
            sb.AppendLine(disp.OutINV.Epsilon)
            sb.AppendLine(INVOLUCRO_Extraflusso(disp))
            For nMese = 0 To 11
                sb.AppendLine(String.Empty)
                sb.Append("Mese: ")
                sb.AppendLine(MonthName(nMese + 1))
                ' The plain And evaluates both operands. Qr is stored as zero only for months of
                ' the season that are also enabled for this dispersion.
                If progettoCorrente.MeseRiscaldato(nMese) And disp_OK_Risc Then

                    disp.OutINV.Qr_Risc_2013(nMese) = 0I
                    sb.Append("Qr Risc [W]: ")
                    sb.AppendLine(disp.OutINV.Qr_Risc_2013(nMese))
                End If
                If progettoCorrente.MeseRaffrescato(nMese) And disp_OK_Raff Then

                    disp.OutINV.Qr_Raff_2013(nMese) = 0I
                    sb.Append("Qr Raff [W]:  ")
                    sb.AppendLine(disp.OutINV.Qr_Raff_2013(nMese))
                End If
                sb.AppendLine(String.Empty)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Opaque counterpart of the window routine. It computes Fer and Rse, then a monthly Sfi term
    ''' and aperture areas, and finally the extra-flux section for dispersions facing outside.
    ''' </summary>
    Protected Overrides Sub INVOLUCRO_Ombreggiamenti_Extraflusso_Opaca(ByRef ZR As Archivi.Edificio.clZonaRiscaldata_11300,
                                                                       ByRef locale As Archivi.Edificio.clLocale_11300,
                                                                       ByRef disp As Archivi.Edificio.clDispersione_11300,
                                                                       disp_OK_Risc As Boolean,
                                                                       disp_OK_Raff As Boolean,
                                                                       sb As System.Text.StringBuilder)

        On Error Resume Next
        sb.AppendLine(INVOLUCRO_ApportiSolari_Coefficiente_Fer(disp))

        ' Ground-facing structures get a fixed Rse of 0.04. All others use the shared Rse
        ' calculation.
        If disp.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO Then
            disp.OutINV.Rse = 0.04
        Else
            INVOLUCRO_ApportiSolari_Calcola_RSE(disp)
        End If
        sb.Append("Rse: ")
        sb.AppendLine(disp.OutINV.Rse)

        Dim nMese As Int16
        For nMese = 0 To 11
            sb.AppendLine(String.Empty)
            sb.Append("Mese: ")
            sb.AppendLine(MonthName(nMese + 1))

            ' AlfaSol is set to 0 for every month, so Sfi and both aperture areas come out as 0
            ' whatever U and Rse are.
            disp.OutINV.AlfaSol(nMese) = 0
            sb.Append("AlfaSol: ")
            sb.AppendLine(disp.OutINV.AlfaSol(nMese))
            ' Sfi is AlfaSol × U × Rse, with U taken for this dispersion and month.
            disp.OutINV.Sfi(nMese) = disp.OutINV.AlfaSol(nMese) * U(disp, nMese) * disp.OutINV.Rse
            sb.Append("Sfi: ")
            sb.AppendLine(disp.OutINV.Sfi(nMese))
            If progettoCorrente.MeseRiscaldato(nMese) And disp_OK_Risc Then
                ' Aperture area is Sfi × net area × Fer. It is written only for months of the
                ' season and only when the dispersion is enabled for that season.
                disp.OutINV.ASol_Risc(nMese) = disp.OutINV.Sfi(nMese) * disp.AreaNetta * disp.OutINV.Fer
                sb.Append("ASol,Risc: ")
                sb.AppendLine(disp.OutINV.ASol_Risc(nMese))
            End If
            If progettoCorrente.MeseRaffrescato(nMese) And disp_OK_Raff Then
                disp.OutINV.ASol_Raff(nMese) = disp.OutINV.Sfi(nMese) * disp.AreaNetta * disp.OutINV.Fer
                sb.Append("ASol,Raff: ")
                sb.AppendLine(disp.OutINV.ASol_Raff(nMese))
            End If

        Next

        If disp.Verso.ToUpper = Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.esterno).ToUpper Then
            sb.AppendLine(String.Empty)
            sb.AppendLine("Dispersione verso ESTERNO => EXTRAFLUSSO")
            ' Opaque surfaces facing outside use a fixed emissivity of 0.9 for the extra-flux
            ' calculation.
            disp.OutINV.Epsilon = 0.9
            sb.Append("Epsilon : ")
            sb.AppendLine(disp.OutINV.Epsilon)
            sb.AppendLine(INVOLUCRO_Extraflusso(disp))


            For nMese = 0 To 11
                sb.AppendLine(String.Empty)
                sb.Append("Mese: ")
                sb.AppendLine(MonthName(nMese + 1))
                If progettoCorrente.MeseRiscaldato(nMese) And disp_OK_Risc Then

                    disp.OutINV.Qr_Risc_2013(nMese) = 0I
                    sb.Append("Qr Risc [W]: ")
                    sb.AppendLine(disp.OutINV.Qr_Risc_2013(nMese))
                End If
                If progettoCorrente.MeseRaffrescato(nMese) And disp_OK_Raff Then

                    disp.OutINV.Qr_Raff_2013(nMese) = 0I
                    sb.Append("Qr Raff [W]: ")
                    sb.AppendLine(disp.OutINV.Qr_Raff_2013(nMese))
                End If


                sb.AppendLine(String.Empty)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets the zone's first and last heating days from the day and month fields of the project's
    ''' istanzaComune. The year is fixed, so only day and month carry information.
    ''' </summary>
    Protected Overrides Sub INVOLUCRO_Ricerca_GiornoRiscaldamento_ZR(ByRef ZR As Archivi.Edificio.clZonaRiscaldata_11300,
                                                                     sb As System.Text.StringBuilder)
        On Error Resume Next
        'GiornoINIZIALE_RISC
        sb.AppendLine("========================================================================")
        ' CDate reads the composed day/month/year text with the current culture's date order. If
        ' the parse fails, the error is skipped and the previous value stays.
        ZR.outINV.primoGiornoH = CDate(progettoCorrente.istanzaComune.GiornoINIZIALE_RISC & "/" &
                              progettoCorrente.istanzaComune.MeseINIZIALE_RISC & "/2010")
        sb.Append("PRIMO Giorno Riscaldamento: ")
        sb.AppendLine(Format(ZR.outINV.primoGiornoH, "dd/MM/yyyy"))

        ZR.outINV.ultimoGiornoH = CDate(progettoCorrente.istanzaComune.GiornoFINALE_RISC & "/" &
                              progettoCorrente.istanzaComune.MeseFINALE_RISC & "/2010")
        sb.Append("ULTIMO Giorno Riscaldamento: ")
        sb.AppendLine(Format(ZR.outINV.ultimoGiornoH, "dd/MM/yyyy"))
        'GiornoFINALE_RISC
        sb.AppendLine("========================================================================")
        sb.AppendLine(String.Empty)
    End Sub


    ''' <summary>
    ''' Turns each month's heating need QH_nd into the intermittency-corrected QHmens, floored at 0,
    ''' and adds it to the class-level outINV_H total. The correction factor comes either from a
    ''' table or from a per-month formula.
    ''' </summary>
    Protected Overrides Sub INVOLUCRO_Intermittenza_ZR(ByRef ZR As Archivi.Edificio.clZonaRiscaldata_11300,
                                          sb As System.Text.StringBuilder)
        On Error Resume Next

        sb.Append("Zona riscaldata: ")
        sb.AppendLine(ZR.Descrizione)

        ' Consip2 and Consip3 use one table value of a_star_H for all twelve months. Other
        ' intervention types derive it per month from tau, gammaH_EFF and the weekly operating
        ' hours.
        If (Consip2 OrElse Consip3) Then
            'NUOVA CONSIP2017
            Dim aStarH As Single = Me.INVOLUCRO_Calcola_a_star_H(ZR.Classificazione, ZR.TipoStrutturaConsip, ZR.ORErgConsip)
            sb.Append("Struttura: ")
            sb.AppendLine(ZR.TipoStrutturaConsip.ToString)
            sb.Append("ORERG: ")
            sb.AppendLine(ZR.ORErgConsip)
            sb.Append("a_star_H: ")
            sb.AppendLine(aStarH)
            sb.AppendLine(String.Empty)

            Dim nMese As Int16
            For nMese = 0 To 11
                sb.Append("Mese: ")
                sb.AppendLine(MonthName(nMese + 1))

                ZR.outINV_CONSIP.a_star_H(nMese) = aStarH

                ' The corrected monthly need is a_star_H × QH_nd. Example: 0.61362 × 1000 gives
                ' about 613.6.
                ZR.outINV_CONSIP.QHmens(nMese) = ZR.outINV_CONSIP.a_star_H(nMese) * ZR.outINV.risultatiH.QH_nd(nMese)

                ' A negative QH_nd would give a negative corrected need, so it is raised to 0
                ' before the yearly total is updated.
                If ZR.outINV_CONSIP.QHmens(nMese) < 0 Then ZR.outINV_CONSIP.QHmens(nMese) = 0

                sb.Append("QH nd: ")
                sb.AppendLine(ZR.outINV.risultatiH.QH_nd(nMese))
                sb.Append("QH_mens: ")
                sb.AppendLine(ZR.outINV_CONSIP.QHmens(nMese))
                sb.AppendLine(String.Empty)

                'TOTALE AnnoConsiderato
                outINV_H.QHmens(nMese) += ZR.outINV_CONSIP.QHmens(nMese)

            Next


        Else
            'VECCHIA CONSIP2015 - DECRETO NON CONSIP 2018
            ZR.outINV_CONSIP.fh = ZR.hSettConsip / 168.0
            ' fh above is the weekly operating hours over the 168 hours in a week. For example, 84
            ' hours gives 0.5.
            sb.Append("hsett: ")
            sb.AppendLine(ZR.hSettConsip)
            sb.Append("fh: ")
            sb.AppendLine(ZR.outINV_CONSIP.fh)
            sb.AppendLine(String.Empty)

            Dim nMese As Int16
            For nMese = 0 To 11
                sb.Append("Mese: ")
                sb.AppendLine(MonthName(nMese + 1))

                ' Example: tau 30, gammaH_EFF 0.5, fh 0.5 gives 1 - 3 * 0.5 * 0.5 * 0.5 = 0.625,
                ' which lies within the limits below. fh = 1 removes the correction term entirely.
                ZR.outINV_CONSIP.a_star_H(nMese) = 1 - (3 * (15 / ZR.outINV.tau_Risc(nMese)) * ZR.outINV.risultatiH.gammaH_EFF(nMese)) * (1 - ZR.outINV_CONSIP.fh)

                ' Keeps a_star_H within fh to 1 before it scales the monthly need.
                If ZR.outINV_CONSIP.a_star_H(nMese) < ZR.outINV_CONSIP.fh Then ZR.outINV_CONSIP.a_star_H(nMese) = ZR.outINV_CONSIP.fh
                If ZR.outINV_CONSIP.a_star_H(nMese) > 1 Then ZR.outINV_CONSIP.a_star_H(nMese) = 1

                sb.Append("tau: ")
                sb.AppendLine(ZR.outINV.tau_Risc(nMese))
                sb.Append("gammaH EFFETTIVO: ")
                sb.AppendLine(ZR.outINV.risultatiH.gammaH_EFF(nMese))
                sb.Append("a_star_H: ")
                sb.AppendLine(ZR.outINV_CONSIP.a_star_H(nMese))

                ' Same product and zero floor as the table branch, but here each month uses its
                ' own clamped a_star_H.
                ZR.outINV_CONSIP.QHmens(nMese) = ZR.outINV_CONSIP.a_star_H(nMese) * ZR.outINV.risultatiH.QH_nd(nMese)

                If ZR.outINV_CONSIP.QHmens(nMese) < 0 Then ZR.outINV_CONSIP.QHmens(nMese) = 0

                sb.Append("QH nd: ")
                sb.AppendLine(ZR.outINV.risultatiH.QH_nd(nMese))
                sb.Append("QH_mens: ")
                sb.AppendLine(ZR.outINV_CONSIP.QHmens(nMese))
                sb.AppendLine(String.Empty)

                'TOTALE AnnoConsiderato
                outINV_H.QHmens(nMese) += ZR.outINV_CONSIP.QHmens(nMese)

            Next
        End If
        sb.AppendLine(String.Empty)

    End Sub
    ''' <summary>
    ''' Looks up a_star_H from a table. Classification E_1_1 returns 1. Otherwise the structure type
    ''' selects a row and ORErg selects one of five bands: below 6, below 9, below 12, below 15, and
    ''' 15 or more. Example: Media with ORErg 10 falls in the below-12 band and returns 0.61362.
    ''' </summary>
    Private Function INVOLUCRO_Calcola_a_star_H(ByVal E_CLASSIFICAZIONE As Archivi.clProgetto.E_CLASSIFICAZIONE,
                                                ByVal TipoStrutturaConsip2 As Archivi.Edificio.clZonaRiscaldata_11300.E_STRUTTURA_CONSIP,
                                                ByVal ORErg As Single
                                               ) As Single

        On Error Resume Next
        If E_CLASSIFICAZIONE = Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1 Then Return 1

        Select Case TipoStrutturaConsip2
            ' Structure types listed in the same Case share one row of values.
            Case Archivi.Edificio.clZonaRiscaldata_11300.E_STRUTTURA_CONSIP.MoltoLeggera,
                 Archivi.Edificio.clZonaRiscaldata_11300.E_STRUTTURA_CONSIP.Leggera
                Select Case ORErg
                    Case Is < 6
                        Return 0.19999
                    Case Is < 9
                        Return 0.41342
                    Case Is < 12
                        Return 0.52341
                    Case Is < 15
                        Return 0.63339
                    Case Else
                        Return 0.85335
                End Select
            Case Archivi.Edificio.clZonaRiscaldata_11300.E_STRUTTURA_CONSIP.Leggera_Media
                Select Case ORErg
                    Case Is < 6
                        Return 0.29535
                    Case Is < 9
                        Return 0.468935
                    Case Is < 12
                        Return 0.568515
                    Case Is < 15
                        Return 0.668085
                    Case Else
                        Return 0.86723
                End Select
            Case Archivi.Edificio.clZonaRiscaldata_11300.E_STRUTTURA_CONSIP.Media
                Select Case ORErg
                    Case Is < 6
                        Return 0.39071
                    Case Is < 9
                        Return 0.52445
                    Case Is < 12
                        Return 0.61362
                    Case Is < 15
                        Return 0.70278
                    Case Else
                        Return 0.88111
                End Select
            Case Archivi.Edificio.clZonaRiscaldata_11300.E_STRUTTURA_CONSIP.Media_Pesante
                Select Case ORErg
                    Case Is < 6
                        Return 0.537235
                    Case Is < 9
                        Return 0.638815
                    Case Is < 12
                        Return 0.706535
                    Case Is < 15
                        Return 0.774255
                    Case Else
                        Return 0.92127
                End Select
            Case Archivi.Edificio.clZonaRiscaldata_11300.E_STRUTTURA_CONSIP.Pesante,
                 Archivi.Edificio.clZonaRiscaldata_11300.E_STRUTTURA_CONSIP.MoltoPesante
                Select Case ORErg
                    Case Is < 6
                        Return 0.68376
                    Case Is < 9
                        Return 0.75318
                    Case Is < 12
                        Return 0.79945
                    Case Is < 15
                        Return 0.84573
                    Case Else
                        Return 0.96143
                End Select
            ' A structure type outside the listed ones returns 0, which makes every month's QHmens
            ' for the zone 0.
            Case Else
                Return 0
        End Select

    End Function


End Class
