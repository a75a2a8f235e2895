' Builds up to five certificate detail records for the building's generators: two for heating, two
' for cooling and one for hot water. These are returned through the ByRef parameters, and a slot
' left unfilled stays Nothing. Active thermal plants are first sorted by the service they provide.
' Each group is then scanned in order, and a plant counts only if an active branch in a zone
' passing the unit filter points at its system GUID. Qualifying generators fill the slots in turn,
' and each filled record gets the plant's summed seasonal output. The slot flags Salva1 and Salva2
' are shared by all three sections and are reset between them. Heating and hot water run a second,
' looser pass when the first pass filled nothing.
Namespace Elementi
Partial Public Class Attestato


#Region "APE 2015"

    ''' <summary>
    ''' GUID_UI selects one building unit, and an empty value means the whole building. PerXML
    ''' currently leads to the same name assignment either way. veneto is not read in this body.
    ''' </summary>
    Private Sub APE2015_Generatori(ByVal GUID_UI As String, ByRef APE_IMPIANTO_H_1 As cl_L90_DATI_DETTAGLIO_IMPIANTO, ByRef APE_IMPIANTO_H_2 As cl_L90_DATI_DETTAGLIO_IMPIANTO, ByRef APE_IMPIANTO_C_1 As cl_L90_DATI_DETTAGLIO_IMPIANTO, ByRef APE_IMPIANTO_C_2 As cl_L90_DATI_DETTAGLIO_IMPIANTO, ByRef APE_IMPIANTO_W_1 As cl_L90_DATI_DETTAGLIO_IMPIANTO, ByVal veneto As Boolean, Optional ByVal PerXML As Boolean = False)

        ' Any runtime error in a statement is ignored and execution continues with the next
        ' statement, so a record can come back partly filled instead of the method failing.
        On Error Resume Next

        ' The outputs are cleared first because callers read Nothing as an empty slot. The retry
        ' tests further down also rely on H_1 and W_1 starting as Nothing.
        APE_IMPIANTO_H_1 = Nothing
        APE_IMPIANTO_H_2 = Nothing
        APE_IMPIANTO_C_1 = Nothing
        APE_IMPIANTO_C_2 = Nothing
        APE_IMPIANTO_W_1 = Nothing

        Dim qGn As Double
        Dim Dati_Impianto As cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing
        Dim Salva1, Salva2, ValoriDaAssegnare, SecondoTentativo As Boolean
        Dim NuovoGeneratore As Boolean = False
        Dim ValoriSetteAssegnati As Boolean


        '//////////////////////////////////////////////////
        '//////////////////////////////////////////////////
        '//////////////////////////////////////////////////
        '//////////////HEEEASTINGGGGGGGGGG/////////////////
        '//////////////////////////////////////////////////
        '//////////////////////////////////////////////////
        '//////////////////////////////////////////////////

        Dim COLLEZIONE_CT_H, COLLEZIONE_CT_C, COLLEZIONE_CT_W As New Archivi.cl_CollezioneCentraleTermica
        ' Both states default to STATODIFATTO. When the program marks the building as having no
        ' heating or no hot-water system, and some plant serving that service is in state
        ' SENZAIMPIANTO, that service's state switches to SENZAIMPIANTO before the active plants
        ' are fetched.
        Dim StatoIMPsenzaImpianto_H As String = "STATODIFATTO"
        Dim StatoIMPsenzaImpianto_W As String = "STATODIFATTO"

        If Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Or Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
            For Each CT_test In Archivi.ClGlobal.edificio.CentraliTermiche
                If CT_test.Serve_H = True And CT_test.Stato = "SENZAIMPIANTO" Then
                    StatoIMPsenzaImpianto_H = "SENZAIMPIANTO"
                End If
                If CT_test.Serve_W = True And CT_test.Stato = "SENZAIMPIANTO" Then
                    StatoIMPsenzaImpianto_W = "SENZAIMPIANTO"
                End If

            Next
        End If

        ' The heating and hot-water states chosen above, plus STATODIFATTO, are passed as filters,
        ' so plants recorded as having no system can still be returned for those services.
        Dim listaCT_attive = Archivi.ClGlobal.edificio.Get_CentraliTermiche_Attive(Archivi.ClGlobal.prog, StatoIMPsenzaImpianto_H, StatoIMPsenzaImpianto_W, "STATODIFATTO", Nothing)

        ' Each active plant is placed in the collection for its service, and the three sections
        ' below then scan those collections independently.
        For Each CT As Archivi.cl_CentraleTermica In listaCT_attive
            Select Case CT.Servizio
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                    COLLEZIONE_CT_H.Add(CT)
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                    COLLEZIONE_CT_C.Add(CT)
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    COLLEZIONE_CT_W.Add(CT)
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                    COLLEZIONE_CT_H.Add(CT)
                    COLLEZIONE_CT_W.Add(CT)

            End Select
        Next

        ' At most two passes run. The second pass happens only when the first pass left heating
        ' slot 1 empty, and it sets NuovoGeneratore to relax the matching rules.
        Do

            ' Plants are visited in collection order, so an earlier qualifying plant claims slot 1
            ' and a later one can only take slot 2.
            For Each CT_H_2013 In COLLEZIONE_CT_H

                '//////////////////////////////////////////////////
                '//////////////////////////////////////////////////
                '//////////////////////////////////////////////////
                '//////////////////RISCALDAMENTOOOOOO///////////////
                '//////////////////////////////////////////////////
                '//////////////////////////////////////////////////
                '//////////////////////////////////////////////////

                ValoriSetteAssegnati = False

                ' A plant qualifies only if some zone passing the unit filter has an active branch
                ' whose GUID_SI equals the plant's heating system GUID. The zone filter passes
                ' every zone when GUID_UI is empty. Otherwise it passes zones of that unit, or
                ' every zone when the whole building is requested and heating is centralised.
                For it As Integer = 0 To ZoneRiscaldate.Count - 1
                    If GUID_UI = "" OrElse (GUID_UI <> "" AndAlso (ZoneRiscaldate.Item(it).GUID_UI = GUID_UI OrElse (interoEdificio = True And Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento))) Then

                        For Each ram As Archivi.cl_Ramificazione_H In ZoneRiscaldate.Item(it).Get_Ramificazioni_H_Attive("STATODIFATTO")
                            If ram.boolAttiva_2013 Then
                                If ram.GUID_SI = CT_H_2013.GUID_SI_H Then
                                    ValoriSetteAssegnati = True
                                    Exit For
                                End If
                            End If
                        Next


                        If ValoriSetteAssegnati Then
                            Exit For
                        End If

                    End If
                Next

                ' On the retry pass the zone-branch match is ignored and every heating plant is
                ' considered.
                If NuovoGeneratore Then
                    ValoriSetteAssegnati = True
                End If

                If ValoriSetteAssegnati = False Then
                    Continue For
                End If


                Dati_Impianto = Nothing
                ' An empty generator list is treated like a missing one, so the plant gets the
                ' simulated absent-system record instead of being skipped with no record.
                If CT_H_2013.generatori_XML IsNot Nothing AndAlso CT_H_2013.generatori_XML.Count = 0 Then
                    CT_H_2013.generatori_XML = Nothing
                End If

                If CT_H_2013.generatori_XML Is Nothing AndAlso Salva1 Then
                    ' Slot 1 already holds a generator record and is kept.
                ElseIf CT_H_2013.generatori_XML Is Nothing Then

                    '        '///////////
                    '        '////////////IMPIANTO A 11300//////////////////////////////////////////
                    '        '///////////

                    APE_IMPIANTO_H_1 = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                    ' This simulated record does not set Salva1, so a later plant with real
                    ' generators can still replace it. It does, however, make H_1 non-Nothing, and
                    ' that stops the retry pass.
                    Dati_Impianto = APE_IMPIANTO_H_1

                    Dati_Impianto.TipoDiImpianto = "Impianto simulato in quanto assente"
                    Dati_Impianto.TipoXMLAPE = 0

                    ' IIf falls back to 1920 when the construction year is 0. For example,
                    ' AnnoCostruzione 0 gives 1920, while 1975 gives 1975.
                    Dati_Impianto.AnnoInstallazione = IIf(Archivi.ClGlobal.prog.AnnoCostruzione = 0, 1920, Archivi.ClGlobal.prog.AnnoCostruzione)

                    Dati_Impianto.VettoreEnergetico = String.Empty
                    Dati_Impianto.CodiceCatastoRegionaleImpiantiTermici = String.Empty
                    Dati_Impianto.Pn = 0


                Else

                    For Each gen In CT_H_2013.generatori_XML

                        If gen.Serve_H Then

                            ' A generator is used when it serves heating and is either flagged for
                            ' the certificate, of category 7, or met during the retry pass, where
                            ' any heating generator is accepted.
                            If NuovoGeneratore OrElse gen.boolUtilizzaPerAPE OrElse gen.categoria = 7 Then

                                ' The first accepted generator fills slot 1 and the second fills
                                ' slot 2. After that ValoriDaAssegnare stays False, so later
                                ' generators are ignored and Dati_Impianto keeps pointing at the
                                ' last record filled.
                                If Salva1 = False Then

                                    Salva1 = True
                                    ValoriDaAssegnare = True
                                    APE_IMPIANTO_H_1 = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                                    Dati_Impianto = APE_IMPIANTO_H_1

                                    ' Category 7 is the case the code labels as an absent system.
                                    ' Taking it into slot 1 turns the retry mode off, so the
                                    ' remaining generators and plants again need the flag or
                                    ' category 7.
                                    If gen.categoria = 7 Then
                                        'impianto assente
                                        NuovoGeneratore = False
                                    End If

                                Else
                                    If Salva2 = False Then

                                        Salva2 = True
                                        ValoriDaAssegnare = True
                                        APE_IMPIANTO_H_2 = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                                        Dati_Impianto = APE_IMPIANTO_H_2

                                    End If

                                End If

                                If ValoriDaAssegnare Then
                                    ValoriDaAssegnare = False


                                    If PerXML Then
                                        Dati_Impianto.TipoDiImpianto = gen.NomeGenerico
                                    Else
                                        Dati_Impianto.TipoDiImpianto = gen.NomeGenerico

                                    End If

                                    ' The XML type code comes from ConvertiCategoria and is set
                                    ' before the category 7 override below changes only the
                                    ' displayed name.
                                    Dati_Impianto.TipoXMLAPE = ConvertiCategoria(gen)

                                    If gen.categoria = 7 Then
                                        Dati_Impianto.TipoDiImpianto = "Impianto simulato in quanto assente"
                                    End If

                                    ' Installation years below 1800 are replaced by the same
                                    ' construction-year fallback used for simulated records. For
                                    ' example, 0 becomes AnnoCostruzione, or 1920 when that is
                                    ' also 0.
                                    If gen.AnnoInstallazione < 1800 Then
                                        Dati_Impianto.AnnoInstallazione = IIf(Archivi.ClGlobal.prog.AnnoCostruzione = 0, 1920, Archivi.ClGlobal.prog.AnnoCostruzione)
                                    Else
                                        Dati_Impianto.AnnoInstallazione = gen.AnnoInstallazione
                                    End If

                                    If gen.Combustibile.Contains("(") Then
                                        ' Only the text before the first "(" is kept, including
                                        ' any trailing space. For example, "Gas (rete)" becomes
                                        ' "Gas ".
                                        Dati_Impianto.VettoreEnergetico = gen.Combustibile.Split("(")(0)
                                    Else
                                        Dati_Impianto.VettoreEnergetico = gen.Combustibile
                                    End If

                                    Dati_Impianto.CodiceCatastoRegionaleImpiantiTermici = gen.CodiceCatastoRegionaleImpiantiTermici
                                    Dati_Impianto.Pn = gen.Pn(False, False)
                                    ' The guid links the record back to the XML generator it was
                                    ' built from.
                                    Dati_Impianto.guid = gen.GUID_XML

                                End If


                            End If

                        End If

                    Next

                End If

                ' qGn is recomputed for every plant from its calculation generators. It is written
                ' only to the record created during this plant's visit, because Dati_Impianto was
                ' reset to Nothing at the start of the visit.
                qGn = 0
                If CT_H_2013.generatori_CALCOLO IsNot Nothing Then
                    For Each gen In CT_H_2013.generatori_CALCOLO
                        ' With centralised heating each seasonal output is scaled by fattoreH. For
                        ' example, two generators of 1800 with a factor of 0.5 sum to 1800, and
                        ' the division by 3.6 below then stores 500.
                        qGn += (gen.outH.Qgn_out_Stagionale * IIf(Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento, risultati_2013.fattoreH, 1))
                    Next
                End If

                If Dati_Impianto IsNot Nothing Then
                    Dati_Impianto.Qgnout = qGn / 3.6
                End If

                ' Scanning stops once both heating slots are taken, so later plants cannot
                ' overwrite them.
                If Salva1 And Salva2 Then
                    Exit For
                End If

            Next

            ' The retry pass runs only once, and only if slot 1 is still Nothing. A simulated
            ' record or a filled slot 1 ends the loop.
            If SecondoTentativo = False AndAlso NuovoGeneratore = False AndAlso APE_IMPIANTO_H_1 Is Nothing Then
                NuovoGeneratore = True
                SecondoTentativo = True
            Else
                Exit Do
            End If

        Loop

        ' The flags are reset so that cooling starts with both slots free and in normal, non-retry
        ' mode.
        NuovoGeneratore = False
        SecondoTentativo = False
        Salva1 = False
        Salva2 = False


        '//////////////////////////////////////////////////
        '//////////////////////////////////////////////////
        '//////////////////////////////////////////////////
        '//////////////OROOOOOOOOOOOOOO///////////////////////
        '//////////////////////////////////////////////////
        '//////////////////////////////////////////////////
        '//////////////////////////////////////////////////


        For Each CT_C_2013 In COLLEZIONE_CT_C

            ValoriSetteAssegnati = False
            For it As Integer = 0 To ZoneRiscaldate.Count - 1

                ' The cooling filter is looser than the heating one. It passes every zone when
                ' GUID_UI is empty or the building has exactly one unit, and when the whole
                ' building is requested it passes every zone without checking centralisation.
                If (GUID_UI = "" OrElse Archivi.ClGlobal.edificio.UnitàImmobiliari.Count = 1) OrElse (GUID_UI <> "" AndAlso (ZoneRiscaldate.Item(it).GUID_UI = GUID_UI OrElse (interoEdificio = True))) Then

                    ' Only zones that actually have cooling are searched for a branch pointing at
                    ' this plant's cooling system GUID.
                    If ZoneRiscaldate.Item(it).boolRaffrescamentoPresente Then

                        For Each ram As Archivi.cl_Ramificazione_C In ZoneRiscaldate.Item(it).Get_Ramificazioni_C_Attive("STATODIFATTO")
                            If ram.boolAttiva_2013 Then
                                If ram.GUID_SI = CT_C_2013.GUID_SI_C Then
                                    ValoriSetteAssegnati = True
                                    Exit For
                                End If
                            End If
                        Next

                        If ValoriSetteAssegnati Then
                            Exit For
                        End If

                    End If
                End If

            Next

            ' NuovoGeneratore is always False here, because cooling has no retry pass. This branch
            ' therefore never forces a match in this section.
            If NuovoGeneratore Then
                ValoriSetteAssegnati = True
            End If

            If ValoriSetteAssegnati = False Then
                Continue For
            End If

            Dati_Impianto = Nothing
            If CT_C_2013.generatori_XML Is Nothing AndAlso Salva1 Then
                ' Slot 1 already holds a generator record and is kept.
            ElseIf CT_C_2013.generatori_XML Is Nothing Then

                '        '///////////
                '        '////////////IMPIANTO A 11300//////////////////////////////////////////
                '        '///////////

                APE_IMPIANTO_C_1 = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                ' As with heating, this simulated record leaves Salva1 untouched, so a later plant
                ' can replace it.
                Dati_Impianto = APE_IMPIANTO_C_1

                Dati_Impianto.TipoDiImpianto = "Impianto simulato in quanto assente"
                Dati_Impianto.TipoXMLAPE = 0

                Dati_Impianto.AnnoInstallazione = IIf(Archivi.ClGlobal.prog.AnnoCostruzione = 0, 1920, Archivi.ClGlobal.prog.AnnoCostruzione)

                Dati_Impianto.VettoreEnergetico = String.Empty
                Dati_Impianto.CodiceCatastoRegionaleImpiantiTermici = String.Empty
                Dati_Impianto.Pn = 0


            Else
                For Each gen In CT_C_2013.generatori_XML

                    ' Null entries in the generator list are skipped rather than read.
                    If gen Is Nothing Then Continue For

                    If gen.Serve_C = True Then

                        ' A plant with a single generator in its list has that generator marked
                        ' for the certificate. The flag is set on the generator object itself, so
                        ' the mark remains after this call.
                        If CT_C_2013.generatori_XML.Count = 1 Then
                            gen.boolUtilizzaPerAPE = True
                        End If


                        ' Unlike heating, cooling never accepts a generator just because of retry
                        ' mode. It must be flagged or be of category 7.
                        If gen.boolUtilizzaPerAPE OrElse gen.categoria = 7 Then
                            If Salva1 = False Then

                                Salva1 = True
                                ValoriDaAssegnare = True
                                APE_IMPIANTO_C_1 = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                                Dati_Impianto = APE_IMPIANTO_C_1

                            Else
                                If Salva2 = False Then

                                    Salva2 = True
                                    ValoriDaAssegnare = True
                                    APE_IMPIANTO_C_2 = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                                    Dati_Impianto = APE_IMPIANTO_C_2

                                End If

                            End If

                            If ValoriDaAssegnare Then
                                ValoriDaAssegnare = False

                                If PerXML Then
                                    Dati_Impianto.TipoDiImpianto = gen.NomeGenerico
                                Else
                                    Dati_Impianto.TipoDiImpianto = gen.NomeGenerico

                                End If
                                Dati_Impianto.TipoXMLAPE = ConvertiCategoria(gen)

                                If gen.categoria = 7 Then
                                    Dati_Impianto.TipoDiImpianto = "Impianto simulato in quanto assente"
                                End If

                                If gen.AnnoInstallazione < 1800 Then
                                    Dati_Impianto.AnnoInstallazione = IIf(Archivi.ClGlobal.prog.AnnoCostruzione = 0, 1920, Archivi.ClGlobal.prog.AnnoCostruzione)
                                Else
                                    Dati_Impianto.AnnoInstallazione = gen.AnnoInstallazione
                                End If

                                If gen.Combustibile.Contains("(") Then
                                    Dati_Impianto.VettoreEnergetico = gen.Combustibile.Split("(")(0)
                                Else
                                    Dati_Impianto.VettoreEnergetico = gen.Combustibile
                                End If

                                ' For category 7 the energy carrier is cleared here, unlike in the
                                ' heating section, which keeps the fuel text.
                                If gen.categoria = 7 Then
                                    Dati_Impianto.VettoreEnergetico = ""
                                End If

                                Dati_Impianto.CodiceCatastoRegionaleImpiantiTermici = gen.CodiceCatastoRegionaleImpiantiTermici
                                Dati_Impianto.Pn = gen.Pn(False, False)
                                Dati_Impianto.guid = gen.GUID_XML

                            End If

                        End If

                    End If

                Next
            End If

            ' Cooling output is scaled by fattoreC only when cooling is centralised. Otherwise
            ' each generator contributes its raw seasonal value.
            qGn = 0
            If CT_C_2013.generatori_CALCOLO IsNot Nothing Then
                For Each gen In CT_C_2013.generatori_CALCOLO
                    qGn += (gen.outC.Qgn_out_Stagionale * IIf(Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento, risultati_2013.fattoreC, 1))
                Next
            End If

            If Dati_Impianto IsNot Nothing Then
                Dati_Impianto.Qgnout = qGn / 3.6
            End If

            ' Once both cooling slots are filled, the remaining plants are not examined.
            If Salva1 And Salva2 Then
                Exit For
            End If

        Next


        ' Salva1 and Salva2 are deliberately not reset here. The hot-water loop clears Salva1
        ' itself on each pass, and hot water never uses Salva2.
        NuovoGeneratore = False
        SecondoTentativo = False


        '//////////////////////////////////////////////////
        '//////////////////////////////////////////////////
        '//////////////////////////////////////////////////
        '//////////////CHEEEEEE/////////////////
        '//////////////////////////////////////////////////
        '//////////////////////////////////////////////////
        '//////////////////////////////////////////////////


        Do
            ' When a single unit is requested, a non-residential unit without hot water gets no
            ' hot-water record. The method returns with W_1 still Nothing.
            If GUID_UI <> "" AndAlso Not interoEdificio Then
                If Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(GUID_UI).ACSassente(Archivi.ClGlobal.prog) AndAlso Not Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(GUID_UI).E_Residenziale(Archivi.ClGlobal.prog) Then
                    Return
                End If
            End If

            ' Salva1 is cleared on every pass, because the cooling section may have left it set
            ' and hot water has only one slot.
            Salva1 = False
            For Each CT_W_2013 In COLLEZIONE_CT_W

                ValoriSetteAssegnati = False
                For it As Integer = 0 To ZoneRiscaldate.Count - 1

                    ' This uses the same zone filter as cooling: every zone when GUID_UI is empty
                    ' or there is only one unit, otherwise that unit's zones, or all zones for the
                    ' whole building.
                    If (GUID_UI = "" OrElse Archivi.ClGlobal.edificio.UnitàImmobiliari.Count = 1) OrElse (GUID_UI <> "" AndAlso (ZoneRiscaldate.Item(it).GUID_UI = GUID_UI OrElse (interoEdificio = True))) Then


                        ' On the retry pass, a plant in state SENZAIMPIANTO qualifies as soon as
                        ' any zone passes the filter, even without a matching branch.
                        If CT_W_2013.Stato = "SENZAIMPIANTO" Then
                            If NuovoGeneratore Then
                                ValoriSetteAssegnati = True
                            End If
                        End If


                        ' Zones flagged as having no hot water are not searched for branches
                        ' pointing at this plant's hot-water system GUID.
                        If ZoneRiscaldate.Item(it).boolACSassente = False Then

                            For Each ram As Archivi.cl_Ramificazione_W In ZoneRiscaldate.Item(it).Get_Ramificazioni_W_Attive("STATODIFATTO")
                                If ram.boolAttiva_2013 Then
                                    If ram.GUID_SI = CT_W_2013.GUID_SI_W Then
                                        ValoriSetteAssegnati = True
                                        Exit For
                                    End If
                                End If
                            Next

                            If ValoriSetteAssegnati = True Then
                                Exit For
                            End If

                        End If
                    End If

                Next

                If ValoriSetteAssegnati = False Then
                    Continue For

                End If


                Dati_Impianto = Nothing
                ' Unlike heating and cooling, this test does not check Salva1. Any qualifying
                ' plant without generators therefore overwrites W_1 with a simulated record, and
                ' since Salva1 stays False, later plants can overwrite it again.
                If CT_W_2013.generatori_XML Is Nothing Then

                    '        '///////////
                    '        '////////////IMPIANTO A 11300//////////////////////////////////////////
                    '        '///////////

                    APE_IMPIANTO_W_1 = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                    Dati_Impianto = APE_IMPIANTO_W_1

                    Dati_Impianto.TipoDiImpianto = "Impianto simulato in quanto assente"
                    Dati_Impianto.TipoXMLAPE = 0

                    Dati_Impianto.AnnoInstallazione = IIf(Archivi.ClGlobal.prog.AnnoCostruzione = 0, 1920, Archivi.ClGlobal.prog.AnnoCostruzione)

                    Dati_Impianto.VettoreEnergetico = String.Empty
                    Dati_Impianto.CodiceCatastoRegionaleImpiantiTermici = String.Empty
                    Dati_Impianto.Pn = 0

                Else
                    For Each gen In CT_W_2013.generatori_XML

                        If gen.Serve_W = True Then

                            ' Hot water has one slot, so only the first accepted generator fills a
                            ' record. The retry pass accepts any generator that serves hot water.
                            If NuovoGeneratore OrElse gen.boolUtilizzaPerAPE OrElse gen.categoria = 7 Then
                                If Salva1 = False Then

                                    Salva1 = True
                                    ValoriDaAssegnare = True
                                    APE_IMPIANTO_W_1 = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                                    Dati_Impianto = APE_IMPIANTO_W_1

                                End If
                                If ValoriDaAssegnare Then
                                    ValoriDaAssegnare = False

                                    If PerXML Then
                                        Dati_Impianto.TipoDiImpianto = gen.NomeGenerico
                                    Else
                                        Dati_Impianto.TipoDiImpianto = gen.NomeGenerico

                                    End If
                                    Dati_Impianto.TipoXMLAPE = ConvertiCategoria(gen)

                                    If gen.categoria = 7 Then
                                        Dati_Impianto.TipoDiImpianto = "Impianto simulato in quanto assente"
                                    End If

                                    If gen.AnnoInstallazione < 1800 Then
                                        Dati_Impianto.AnnoInstallazione = IIf(Archivi.ClGlobal.prog.AnnoCostruzione = 0, 1920, Archivi.ClGlobal.prog.AnnoCostruzione)
                                    Else
                                        Dati_Impianto.AnnoInstallazione = gen.AnnoInstallazione
                                    End If

                                    If gen.Combustibile.Contains("(") Then
                                        Dati_Impianto.VettoreEnergetico = gen.Combustibile.Split("(")(0)
                                    Else
                                        Dati_Impianto.VettoreEnergetico = gen.Combustibile
                                    End If

                                    If gen.categoria = 7 Then
                                        Dati_Impianto.VettoreEnergetico = ""
                                    End If


                                    Dati_Impianto.CodiceCatastoRegionaleImpiantiTermici = gen.CodiceCatastoRegionaleImpiantiTermici
                                    ' Rated power is first requested with the plant's
                                    ' instantaneous-production-priority setting. When that gives
                                    ' 0, it is requested again with both options off.
                                    Dati_Impianto.Pn = gen.Pn(False, CT_W_2013.CasoHW_ConPriorita_ProduzioneIstantaneaW)
                                    If Dati_Impianto.Pn = 0 Then
                                        Dati_Impianto.Pn = gen.Pn(False, False)

                                    End If
                                    Dati_Impianto.guid = gen.GUID_XML

                                End If

                            End If
                        End If

                    Next
                End If

                qGn = 0
                If CT_W_2013.generatori_CALCOLO IsNot Nothing Then
                    For Each gen In CT_W_2013.generatori_CALCOLO
                        ' Hot-water output is scaled by fattoreW only when hot water is
                        ' centralised, and it is stored as the sum divided by 3.6.
                        qGn += (gen.outW.Qgn_out_Stagionale * IIf(Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS, risultati_2013.fattoreW, 1))
                    Next
                End If


                If Dati_Impianto IsNot Nothing Then
                    Dati_Impianto.Qgnout = qGn / 3.6
                End If

                ' Once the single hot-water slot is filled, no further plants are examined.
                If Salva1 Then
                    Exit For
                End If

            Next

            ' As with heating, one retry pass runs when W_1 is still Nothing. A simulated record
            ' counts as filled and ends the loop.
            If SecondoTentativo = False AndAlso NuovoGeneratore = False AndAlso APE_IMPIANTO_W_1 Is Nothing Then
                NuovoGeneratore = True
                SecondoTentativo = True
            Else
                Exit Do
            End If


        Loop

    End Sub

#End Region


End Class
End Namespace
