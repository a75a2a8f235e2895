' Computes each heated zone's heat-transfer coefficients and writes each step to text reports.
' INVOLUCRO_Calcolo_H_ZoneRiscaldate sorts every room dispersion by the side it faces. It adds Hd,
' Htia, Hg or Htiu into the dispersion, the room, the zone, the building totals and per-neighbour
' records. INVOLUCRO_Ventilazione_PerZR_PerZNR_Serra later reads the Htiu stored in those
' per-neighbour records to form Hiu, so it has to run after the transmission pass. All totals are
' only ever added to, so they must start from zero. Every method uses On Error Resume Next, so a
' failing statement is skipped and the report goes on.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Partial Public Class clInvolucro_2017
    Inherits clInvolucro

    ''' <summary>
    ''' For each heated zone this first lists its ventilation links and sunspace losses. It then
    ''' walks every dispersion of every room, picks one branch by the dispersion's side and adds the
    ''' resulting coefficient into the totals. It ends with a per-zone summary, and all zones go
    ''' into a single "H_ZoneRiscaldate" report.
    ''' </summary>
    Private Sub INVOLUCRO_Calcolo_H_ZoneRiscaldate()
        ' Any runtime error only skips the statement that raised it. A failed lookup therefore
        ' leaves the affected coefficient or total at its previous value instead of stopping the
        ' calculation.
        On Error Resume Next
        Dim str As New Text.StringBuilder

        For Each objZRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
            'scrivo il nome della zona riscaldata oggetto del calcolo
            str.Append("ZONA RISCALDATA: ")
            str.AppendLine(objZRiscaldata.Descrizione)
            'per ogni ZR scrivo i nomi delle zone non riscaldate e serre solari
            str.AppendLine(String.Empty)
            For Each objZnr_e_S_solari As Archivi.Edificio.clZonaConfinante In ZoneNON_e_SerreSolari_INV
                ' The four checks cover each pair of service (heating, cooling) and flow kind
                ' (indirect flows toward the neighbour, direct exhaust through it). They only add
                ' report lines and change no values.
                If objZRiscaldata.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO, objZnr_e_S_solari.Id) Then
                    str.Append("Il servizio di ventilazione RISCALDAMENTO di almeno un suo locale ha portate indirette verso: ")
                    str.AppendLine(objZnr_e_S_solari.Descrizione)
                End If
                If objZRiscaldata.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RAFFRESCAMENTO, objZnr_e_S_solari.Id) Then
                    str.Append("Il servizio di ventilazione RAFFRESCAMENTO di almeno un suo locale ha portate indirette verso: ")
                    str.AppendLine(objZnr_e_S_solari.Descrizione)
                End If
                If objZRiscaldata.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO, objZnr_e_S_solari.Id) Then
                    str.Append("Il servizio di ventilazione RISCALDAMENTO di almeno un suo locale espelle attraverso: ")
                    str.AppendLine(objZnr_e_S_solari.Descrizione)
                End If
                If objZRiscaldata.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RAFFRESCAMENTO, objZnr_e_S_solari.Id) Then
                    str.Append("Il servizio di ventilazione RAFFRESCAMENTO di almeno un suo locale espelle attraverso: ")
                    str.AppendLine(objZnr_e_S_solari.Descrizione)
                End If

                If objZnr_e_S_solari.EUnaSerraSolare = True Then
                    ' Sunspace losses are looked up by the neighbour's description, while the
                    ' ventilation checks above use its Id.
                    If objZRiscaldata.HoDispersioniVersoQuestaZNR_SerraSolare(objZnr_e_S_solari.Descrizione) = True Then
                        str.Append("La zona riscaldata ha dispersioni verso la serra solare: ")
                        str.AppendLine(objZnr_e_S_solari.Descrizione)
                    End If
                End If
            Next
            str.AppendLine(String.Empty)

            'per ogni ZR scrivo le dispersioni dei loro locali
            For Each objLI As Archivi.Edificio.clLocale_11300 In objZRiscaldata.collLocali
                'scrivo il nome del locale oggetto del calcolo
                str.Append("LOCALE: ")
                str.AppendLine(objLI.Descrizione)
                'per ogni LOCALE scrivo le dispersioni del locale
                str.AppendLine(String.Empty)
                For i As Int16 = 0 To objLI.collDispersioni.Count - 1
                    Dim ogg As Archivi.Edificio.clDispersione_11300 = objLI.collDispersioni(i)
                    ' In the improved scenario a window's U is replaced from dict_FINESTRE, keyed
                    ' by the structure Id, before any coefficient is built. Every H computed below
                    ' for that window then uses the improved U.
                    If ogg.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                        'WINDOWS
                        If StoCalcolandoScenario_Migliorato Then ogg.U = dict_FINESTRE(ogg.IDStruttura).U
                    End If

                    str.AppendLine("Dispersione: " & ogg.Elemento_Disperdente & " - Area dispersione: " & Format(ogg.AreaNetta, "#,##0.00"))
                    str.AppendLine("Verso: " & ogg.Verso & " - Direzione: " & ogg.Direzione)
                    str.AppendLine("Gamma: " & ogg.gamma & " - Beta: " & ogg.beta)
                    str.AppendLine(String.Empty)
                    ' These three flags only label the dispersion in the report; the branch that
                    ' actually computes a coefficient is chosen further down.
                    If ogg.Verso_Edificio_Confinante_Riscaldato(progettoCorrente) = True Then
                        str.AppendLine($"Dispersione verso edificio confinante riscaldato")
                        str.AppendLine(String.Empty)
                    End If
                    If ogg.Verso_ZNR = True Then
                        str.AppendLine($"Dispersione verso zona non riscaldata")
                        str.AppendLine(String.Empty)
                    End If
                    If ogg.Verso_SerraSolare = True Then
                        str.AppendLine($"Dispersione verso serra solare")
                        str.AppendLine(String.Empty)
                    End If

                    ' The comparison ignores case, so any casing of the external label matches.
                    ' External dispersions produce Hd, while every other side goes to the Else
                    ' branch.
                    If ogg.Verso.ToLower = clGlobal.VERSO_DaEnumAStringa(clGlobal.E_VERSO.ESTERNO).ToLower Then
                        'SOMMO i dati dell'oggetto dispersione alla zona riscaldata
                        For mese = 0 To 11
                            If progettoCorrente.MeseRiscaldato(mese) = True Then
                                str.Append("Mese: ")
                                str.AppendLine(MonthName(mese + 1))

                                ' Heating Hd is stored per month because the U passed to Hix
                                ' depends on the month. It is multiplied by the thermal-bridge
                                ' increase factor. Months that are not heated are never written or
                                ' added.
                                ogg.OutINV.Hd_Risc(mese) = ogg.Hix(U(ogg, mese)) * ogg.cambiaU_per_MaggiorazionePT(progettoCorrente)
                                ' The same value is added to the room, the zone and the building
                                ' heating total (HD_sc). A total that did not start at zero would
                                ' double-count.
                                objLI.outINV.Hd_Risc(mese) += ogg.OutINV.Hd_Risc(mese)
                                objZRiscaldata.outINV.Hd_Risc(mese) += ogg.OutINV.Hd_Risc(mese)
                                outINV_H.HD_sc(mese) += ogg.OutINV.Hd_Risc(mese)
                                ' Windows also feed the Hd_Risc_Serramenti subtotal. This is a
                                ' share of Hd_Risc, which already includes them, not an extra
                                ' amount.
                                If ogg.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                                    objLI.outINV.Hd_Risc_Serramenti(mese) += ogg.OutINV.Hd_Risc(mese)
                                    objZRiscaldata.outINV.Hd_Risc_Serramenti(mese) += ogg.OutINV.Hd_Risc(mese)
                                    str.Append("Hd dispersione Risc (serramento): ")
                                    str.AppendLine(ogg.OutINV.Hd_Risc(mese))
                                Else
                                    str.Append("Hd dispersione Risc: ")
                                    str.AppendLine(ogg.OutINV.Hd_Risc(mese))
                                End If

                                str.AppendLine(String.Empty)
                            End If
                        Next
                        ' Cooling Hd is a single value taken with the U of month index 0. It is
                        ' computed whatever the cooled months are and goes into the cooling result
                        ' outINV_C, not outINV_H.
                        ogg.OutINV.Hd_Raff = ogg.Hix(U(ogg, 0)) * ogg.cambiaU_per_MaggiorazionePT(progettoCorrente)
                        objLI.outINV.Hd_Raff += ogg.OutINV.Hd_Raff
                        objZRiscaldata.outINV.Hd_Raff += ogg.OutINV.Hd_Raff

                        outINV_C.HD_sc += ogg.OutINV.Hd_Raff
                        str.Append("Hd dispersione Raff: ")
                        str.AppendLine(ogg.OutINV.Hd_Raff)
                    Else
                        'sono nelle dispersioni diverse dall'ESTERNO
                        If ogg.Verso_Edificio_Confinante_Riscaldato(progettoCorrente) Then
                            ' Htia uses the month-0 U and the thermal-bridge factor, like cooling
                            ' Hd.
                            ogg.OutINV.Htia = ogg.Hix(U(ogg, 0)) * ogg.cambiaU_per_MaggiorazionePT(progettoCorrente)
                            objLI.outINV.Htia += ogg.OutINV.Htia
                            objZRiscaldata.outINV.Htia += ogg.OutINV.Htia
                            outINV.HTia_sc += ogg.OutINV.Htia

                            ' The building is matched by the Verso text. Its per-zone record
                            ' gathers the same Htia, which the summary prints for each building.
                            ' If FindByID_App finds nothing, the error is skipped and that record
                            ' is left unchanged.
                            Dim objZC As clZonaConfinante = EdificiConfinanti_INV.Find(ogg.Verso)
                            If objZC IsNot Nothing Then
                                Dim ogg3 As clZR_OUTPUT_INV_PerOgni_EdificioConfinante = objZRiscaldata.coll_OUT_INV_PerOgni_EdificioConfinante_2013.FindByID_App(objZC.Id)
                                ogg3.Htia += ogg.OutINV.Htia
                            End If

                            str.Append("Htia dispersione: ")
                            str.AppendLine(ogg.OutINV.Htia)
                        ElseIf ogg.Verso.ToLower = clGlobal.VERSO_DaEnumAStringa(clGlobal.E_VERSO.TERRENO).ToLower Then
                            ' Ground losses use the cambiaU_per_Btrg factor instead of the
                            ' thermal-bridge factor, and they add into the room, zone and building
                            ' Hg totals.
                            ogg.OutINV.Hg = ogg.Hix(U(ogg, 0)) * ogg.cambiaU_per_Btrg(progettoCorrente)
                            objLI.outINV.Hg += ogg.OutINV.Hg
                            objZRiscaldata.outINV.Hg += ogg.OutINV.Hg
                            outINV.Hg_sc += ogg.OutINV.Hg

                            str.Append("Hg dispersione: ")
                            str.AppendLine(ogg.OutINV.Hg)
                        Else
                            If ogg.Verso_ZNR OrElse ogg.Verso_SerraSolare Then
                                ' Htiu is added to the per-neighbour record, the room and the
                                ' building total, but not to the zone's own outINV. The zone's
                                ' Htiu exists only per neighbour, in
                                ' coll_OUT_INV_PerOgni_ZNR_SerraSolare.
                                ogg.OutINV.Htiu = ogg.Hix(U(ogg, 0)) * ogg.cambiaU_per_MaggiorazionePT(progettoCorrente)
                                Dim objZC2 As clZonaConfinante = ZoneNON_e_SerreSolari_INV.Find(ogg.Verso)
                                If objZC2 IsNot Nothing Then
                                    Dim ogg2 As clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare = objZRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(objZC2.Id)
                                    ' This per-neighbour Htiu is what
                                    ' INVOLUCRO_Ventilazione_PerZR_PerZNR_Serra adds to Hviu to
                                    ' get Hiu.
                                    ogg2.Htiu += ogg.OutINV.Htiu
                                End If

                                objLI.outINV.Htiu += ogg.OutINV.Htiu
                                outINV.HTiu_sc += ogg.OutINV.Htiu

                                str.Append("Htiu dispersione: ")
                                str.AppendLine(ogg.OutINV.Htiu)
                            End If
                        End If
                    End If

                    ' Separately from Htia, Ha is built month by month for heated and cooled
                    ' months: coefficient × thermal-bridge factor × that building's Ba for the
                    ' month and season. For example, 10 W/K with a January Ba_Risc of 0.5 adds 5
                    ' to Ha_risc(0).
                    If ogg.Verso_Edificio_Confinante_Riscaldato(progettoCorrente) Then
                        Dim objZC As clZonaConfinante = EdificiConfinanti_INV.Find(ogg.Verso)
                        If objZC IsNot Nothing Then
                            For mese = 0 To 11
                                If progettoCorrente.MeseRiscaldato(mese) Then
                                    objZRiscaldata.outINV.Ha_risc(mese) += ogg.Hix(U(ogg, mese)) * ogg.cambiaU_per_MaggiorazionePT(progettoCorrente) * objZRiscaldata.coll_OUT_INV_PerOgni_EdificioConfinante_2013.FindByID_App(objZC.Id).Ba_Risc_2013(mese)
                                End If
                                If progettoCorrente.MeseRaffrescato(mese) Then
                                    objZRiscaldata.outINV.Ha_raff(mese) += ogg.Hix(U(ogg, mese)) * ogg.cambiaU_per_MaggiorazionePT(progettoCorrente) * objZRiscaldata.coll_OUT_INV_PerOgni_EdificioConfinante_2013.FindByID_App(objZC.Id).Ba_Raff_2013(mese)
                                End If
                            Next
                        End If
                    End If

                    str.AppendLine(String.Empty)

                Next
            Next
            str.AppendLine(String.Empty)
            str.AppendLine("RIASSUNTO ZONA RISCALDATA:")

            For mese = 0 To 11
                ' The month header is printed only when the month is heated or cooled. Heating
                ' lines and cooling lines are then printed under their own month flags.
                If progettoCorrente.MeseRiscaldato(mese) = True OrElse progettoCorrente.MeseRaffrescato(mese) = True Then
                    str.Append("Mese: ")
                    str.AppendLine(MonthName(mese + 1))
                End If
                If progettoCorrente.MeseRiscaldato(mese) = True Then
                    str.Append("Trasmissione verso ESTERNO [riscaldamento] - Hd: ")
                    str.AppendLine(objZRiscaldata.outINV.Hd_Risc(mese))

                    str.Append("Trasmissione verso EDIFICI CONFINANTI [riscaldamento] - Ha: ")
                    str.AppendLine(objZRiscaldata.outINV.Ha_risc(mese))
                End If

                If progettoCorrente.MeseRaffrescato(mese) = True Then
                    str.Append("Trasmissione verso EDIFICI CONFINANTI [raffrescamento] - Ha: ")
                    str.AppendLine(objZRiscaldata.outINV.Ha_raff(mese))
                End If

                str.AppendLine(String.Empty)

            Next
            str.Append("Trasmissione verso ESTERNO [raffrescamento] - Hd: ")
            str.AppendLine(objZRiscaldata.outINV.Hd_Raff)

            str.Append("Trasmissione verso TERRENO - Hg: ")
            str.AppendLine(objZRiscaldata.outINV.Hg)

            ' The label says adjoining zones, but the value printed is the zone's total Htia
            ' toward adjoining heated buildings.
            str.Append("Trasmissione verso ZONE CONFINANTI - Htia: ")
            str.AppendLine(objZRiscaldata.outINV.Htia)

            str.AppendLine("Trasmissione verso EDIFICI CONFINANTI:")

            For Each objZc As Archivi.Edificio.clZonaConfinante In EdificiConfinanti_INV
                str.Append("Verso ")
                str.AppendLine(objZc.Descrizione)
                str.Append("Htia: ")
                ' Each building's Htia comes from the per-zone record filled in the Htia branch.
                ' It is the zone's Htia split by neighbour.
                str.AppendLine(objZRiscaldata.coll_OUT_INV_PerOgni_EdificioConfinante_2013.FindByID_App(objZc.Id).Htia)
                str.AppendLine(String.Empty)
            Next

            str.AppendLine("Trasmissione verso ZONE NON RISCALDATE / SERRE SOLARI:")
            For Each objZc As Archivi.Edificio.clZonaConfinante In ZoneNON_e_SerreSolari_INV
                str.Append("Verso ")
                str.AppendLine(objZc.Descrizione)
                str.Append("Htiu: ")
                ' Each neighbour's Htiu comes from its per-zone record. Together these are the
                ' zone's whole Htiu, which is never stored on the zone itself.
                str.AppendLine(objZRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(objZc.Id).Htiu)
                str.AppendLine(String.Empty)
            Next

            str.AppendLine(String.Empty)
            str.AppendLine(String.Empty)
        Next 'zr

        ' The report is written once, after every heated zone has been added to the same builder.
        swrScriviTXT("H_ZoneRiscaldate", str.ToString)
        str.Clear()
        str = Nothing
    End Sub

    ''' <summary>
    ''' For each heated zone the full ventilation calculation is delegated to
    ''' Ventilazione_CalcoloCompleto_2013, and the text it returns is appended. It receives the
    ''' unheated zones and sunspaces, a flag that is true only when running a diagnosis with
    ''' mechanical ventilation, False, and the Lombardy flag.
    ''' </summary>
    Protected Overridable Sub INVOLUCRO_CalcoloVentilazione(scriviTxt As Boolean)
        On Error Resume Next
        Dim str As New Text.StringBuilder
        For Each objZRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
            'scrivo il nome della zona riscaldata oggetto del calcolo
            str.Append("ZONA RISCALDATA: ")
            str.AppendLine(objZRiscaldata.Descrizione)

            str.AppendLine(objZRiscaldata.Ventilazione_CalcoloCompleto_2013(ZoneNON_e_SerreSolari_INV, StoCalcolando_DIAGNOSI AndAlso DIAGNOSI_VentilazioneMeccanica, False, StoCalcolando_LOMBARDIA))
            ' When scriviTxt is False the calculation still runs for every zone; only the per-zone
            ' file, named after the zone description, is skipped.
            If scriviTxt Then
                swrScriviTXT("Trasmissione_CalcoloVentilazione_" & objZRiscaldata.Descrizione, str.ToString)
            End If
            ' Clearing the builder for each zone keeps each file limited to its own zone.
            str.Clear()
        Next 'zr
        str = Nothing
    End Sub

    ''' <summary>
    ''' For every pair of heated zone and unheated zone or sunspace, this computes ventilation Hviu
    ''' as air heat capacity per m³/s × Qve, for heating and for cooling. It then forms Hiu = Hviu +
    ''' Htiu in that pair's output record. It relies on Htiu already having been accumulated by
    ''' INVOLUCRO_Calcolo_H_ZoneRiscaldate.
    ''' </summary>
    Private Sub INVOLUCRO_Ventilazione_PerZR_PerZNR_Serra()
        On Error Resume Next
        Dim str As New Text.StringBuilder

        str.Append("Capacità termica per m³/s: ")
        str.AppendLine(function_CapacitaTermicaAria_per_m3s)
        str.AppendLine(String.Empty)

        ' OZ is the output record of the current pair; it is reused across pairs and all results
        ' are written directly into it.
        Dim OZ As Archivi.Edificio.clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare

        For Each objZRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
            For Each objZC As Archivi.Edificio.clZonaConfinante In ZoneNON_e_SerreSolari_INV
                ' If no record exists for the pair, every statement that uses OZ fails and is
                ' skipped. The report then shows empty values for that pair.
                OZ = objZRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(objZC.Id)

                If objZC.EUnaSerraSolare Then
                    str.AppendLine("PER ZONA RISCALDATA: " & objZRiscaldata.Descrizione & " PER SERRA SOLARE: " & objZC.Descrizione)
                Else
                    str.AppendLine("PER ZONA RISCALDATA: " & objZRiscaldata.Descrizione & " PER ZONA NON RISCALDATA: " & objZC.Descrizione)
                End If

                ' The case is worked out only when the zone has indirect or direct heating flows
                ' for this neighbour. Otherwise Qve_Risc_2013 and Hviu_Risc_2013 keep whatever the
                ' record already held, and they are still printed below.
                If objZRiscaldata.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO, objZC.Id) OrElse
objZRiscaldata.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO, objZC.Id) Then
                    str.AppendLine("Ventilazione, servizio RISCALDAMENTO")
                    Select Case objZRiscaldata.Ventilazione2013_Caso_A_B_C_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO, objZC.Id)
                        ' Cases A and B compute the same thing: Qve from the indirect flows with
                        ' bve = 1, then Hviu. For example, a capacity of 1000 and a Qve of 0.02
                        ' give Hviu 20. Case C sets both to zero.
                        Case clZonaRiscaldata_11300.E_CASO_VENTILAZIONE.A
                            str.AppendLine("Caso A")
                            OZ.Qve_Risc_2013 = objZRiscaldata.Ventilazione2013_Servizio_qvekmn_effettivo_bve1_PortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO, objZC.Id)
                            OZ.Hviu_Risc_2013 = Me.function_CapacitaTermicaAria_per_m3s * OZ.Qve_Risc_2013
                        Case clZonaRiscaldata_11300.E_CASO_VENTILAZIONE.B

                            str.AppendLine("Caso B")
                            OZ.Qve_Risc_2013 = objZRiscaldata.Ventilazione2013_Servizio_qvekmn_effettivo_bve1_PortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO, objZC.Id)
                            OZ.Hviu_Risc_2013 = Me.function_CapacitaTermicaAria_per_m3s * OZ.Qve_Risc_2013
                        Case clZonaRiscaldata_11300.E_CASO_VENTILAZIONE.C

                            str.AppendLine("Caso C")
                            OZ.Qve_Risc_2013 = 0
                            OZ.Hviu_Risc_2013 = 0
                    End Select
                End If
                str.Append("Qve effettivo con bve = 1, Risc: ")
                str.AppendLine(OZ.Qve_Risc_2013)
                str.Append("Hviu, Risc: ")
                str.AppendLine(OZ.Hviu_Risc_2013)
                str.AppendLine(String.Empty)

                ' The cooling block repeats the heating logic with the RAFFRESCAMENTO service and
                ' fills the _Raff fields.
                If objZRiscaldata.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RAFFRESCAMENTO, objZC.Id) OrElse
objZRiscaldata.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RAFFRESCAMENTO, objZC.Id) Then
                    str.AppendLine("Ventilazione, servizio RAFFRESCAMENTO")
                    Select Case objZRiscaldata.Ventilazione2013_Caso_A_B_C_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RAFFRESCAMENTO, objZC.Id)
                        Case clZonaRiscaldata_11300.E_CASO_VENTILAZIONE.A
                            str.AppendLine("Caso A")
                            OZ.Qve_Raff_2013 = objZRiscaldata.Ventilazione2013_Servizio_qvekmn_effettivo_bve1_PortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RAFFRESCAMENTO, objZC.Id)
                            OZ.Hviu_Raff_2013 = Me.function_CapacitaTermicaAria_per_m3s * OZ.Qve_Raff_2013
                        Case clZonaRiscaldata_11300.E_CASO_VENTILAZIONE.B
                            str.AppendLine("Caso B")
                            OZ.Qve_Raff_2013 = objZRiscaldata.Ventilazione2013_Servizio_qvekmn_effettivo_bve1_PortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RAFFRESCAMENTO, objZC.Id)
                            OZ.Hviu_Raff_2013 = Me.function_CapacitaTermicaAria_per_m3s * OZ.Qve_Raff_2013
                        Case clZonaRiscaldata_11300.E_CASO_VENTILAZIONE.C
                            str.AppendLine("Caso C")
                            OZ.Qve_Raff_2013 = 0
                            OZ.Hviu_Raff_2013 = 0

                    End Select
                End If

                str.Append("Qve effettivo con bve = 1, Raff: ")
                str.AppendLine(OZ.Qve_Raff_2013)
                str.Append("Hviu, Raff: ")
                str.AppendLine(OZ.Hviu_Raff_2013)
                str.AppendLine(String.Empty)

                ' The same Htiu goes into both seasons, so Hiu_Risc and Hiu_Raff differ only by
                ' their Hviu. For example, Htiu 8, Hviu_Risc 20 and Hviu_Raff 0 give Hiu_Risc 28
                ' and Hiu_Raff 8.
                OZ.Hiu_Risc_2013 = OZ.Hviu_Risc_2013 + OZ.Htiu
                OZ.Hiu_Raff_2013 = OZ.Hviu_Raff_2013 + OZ.Htiu
                str.Append("Hiu, Risc: ")
                str.AppendLine(OZ.Hiu_Risc_2013)
                str.Append("Hiu, Raff: ")
                str.AppendLine(OZ.Hiu_Raff_2013)
                str.AppendLine(String.Empty)
            Next
            str.AppendLine(String.Empty)
        Next 'zr
        OZ = Nothing
        ' All pairs of all heated zones go into one "Ventilazione_PerZR_PerZNR_Serra" report.
        swrScriviTXT("Ventilazione_PerZR_PerZNR_Serra", str.ToString)
        str.Clear()
        str = Nothing
    End Sub


End Class
