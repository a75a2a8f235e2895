' Distributes a central plant's cogeneration energy, month by month, over the building units it
' serves. Epix5_Cogenerazione runs once per central plant (CT). For each month it collects the
' units whose active heating, hot-water or cooling branches draw from that plant, sums their gross
' electrical Phv figures into CT.out.Q_Phv_el_in, and then calls the electrical and the fuel
' reproportioning routines for every unit and enabled service.
' Epix5_Riproporziono_Combustibili_Da_Cogenerazione uses that monthly sum as the denominator of
' each unit's share, so the sum must be rebuilt before any reproportioning call. Both methods
' write to the shared swrScrivi log, which only Epix5_Cogenerazione opens and closes, and only
' when AbilitaTXT is set.
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports TERMOLOG.Archivi.Edificio


Partial Public Class cl11300_2017
    Inherits cl11300


    ''' <summary>
    ''' Charges one unit and one service, for one month, with its share of the fuel burnt by each
    ''' cogeneration generator of the plant. The share comes from a ratio of electrical figures. It
    ''' is added to the unit's per-service totals, to the building-level reference totals and to the
    ''' per-fuel buckets. Every update uses +=, so calling this twice for the same unit, month and
    ''' service counts the fuel twice.
    ''' </summary>
    Private Sub Epix5_Riproporziono_Combustibili_Da_Cogenerazione(ByRef UI As Archivi.Edificio.UnitàImmobiliare, nMese As Integer, CT As Archivi.cl_CentraleTermica, singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO)

        ' A statement that raises a runtime error is skipped and execution continues with the next
        ' one. A failing lookup or a missing output object therefore does not stop the remaining
        ' generators or services.
        On Error Resume Next


        ' The service-specific output objects are chosen below. They are the unit's Phv output,
        ' the unit's calculation output, and the matching building-level output that collects the
        ' same amounts for the whole building.
        Dim cluiPhv_Servizio_OUT As Archivi.Edificio.clUI_OUTPUT_Phv_PerServizio = Nothing
        Dim uoutCalcolo_Servizio As Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio = Nothing
        Dim uoutCalcolo_Servizio_EpRif As Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio = Nothing

        ' Each service value maps to the _2013 outputs with the same letter. For a value that
        ' matches none of these cases, all three variables stay Nothing.
        Select Case singoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                cluiPhv_Servizio_OUT = UI.outPhv_H_2013
                uoutCalcolo_Servizio = UI.out_UnitaCalcoloH_2013
                uoutCalcolo_Servizio_EpRif = Edificio.out_UnitaCalcoloH_2013
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                cluiPhv_Servizio_OUT = UI.outPhv_W_2013
                uoutCalcolo_Servizio = UI.out_UnitaCalcoloW_2013
                uoutCalcolo_Servizio_EpRif = Edificio.out_UnitaCalcoloW_2013
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                cluiPhv_Servizio_OUT = UI.outPhv_C_2013
                uoutCalcolo_Servizio = UI.out_UnitaCalcoloC_2013
                uoutCalcolo_Servizio_EpRif = Edificio.out_UnitaCalcoloC_2013
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.L
                cluiPhv_Servizio_OUT = UI.outPhv_L_2013
                uoutCalcolo_Servizio = UI.out_UnitaCalcoloL_2013
                uoutCalcolo_Servizio_EpRif = Edificio.out_UnitaCalcoloL_2013
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.V
                cluiPhv_Servizio_OUT = UI.outPhv_V_2013
                uoutCalcolo_Servizio = UI.out_UnitaCalcoloV_2013
                uoutCalcolo_Servizio_EpRif = Edificio.out_UnitaCalcoloV_2013
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.T
                cluiPhv_Servizio_OUT = UI.outPhv_T_2013
                uoutCalcolo_Servizio = UI.out_UnitaCalcoloT_2013
                uoutCalcolo_Servizio_EpRif = Edificio.out_UnitaCalcoloT_2013
        End Select


        ' The table header is written only for H. H is the first service Epix5_Cogenerazione calls
        ' for each unit, so each unit's rows for all its services appear under a single header.
        ' swrScrivi must already be open, which Epix5_Cogenerazione does when AbilitaTXT is set.
        If AbilitaTXT = True AndAlso singoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.H Then
            ' The rule width of 118 matches a row: two 20-character columns plus three
            ' 24-character columns make 112, plus six pipe characters.
            swrScrivi.WriteLine(StrDup(118, "-"))
            swrScrivi.WriteLine(String.Format("|{0}|{1}|{2}|{3}|{4}|", _
                                 CentraStringa("Generatore", 20), _
                                 CentraStringa("Combustibile", 20), _
                                 CentraStringa("Qdel", 24), _
                                 CentraStringa("Qp_i_ren", 24), _
                                 CentraStringa("Qp_i_nren", 24)))
            swrScrivi.WriteLine(StrDup(118, "-"))
        End If

        ' This is the fraction of the plant's cogeneration fuel that belongs to this unit and
        ' service in this month.
        Dim rapportoCorrettivo_Cogenerazione_Mese As Double


        ' A zero total means no served unit reported gross electrical Phv this month. The ratio is
        ' then forced to zero rather than dividing by zero, so nothing is charged.
        If CT.out.Q_Phv_el_in(nMese) = 0.0 Then
            rapportoCorrettivo_Cogenerazione_Mese = 0.0
        Else
            ' The numerator is this unit's service-specific gross Phv electricity. The denominator
            ' is the sum of the unit-level values that Epix5_Cogenerazione rebuilds each month.
            ' Example: the unit's H figure is 300 and the plant total is 1200, so the ratio is
            ' 0.25.
            rapportoCorrettivo_Cogenerazione_Mese = cluiPhv_Servizio_OUT.Qel_AlLordo_Phv(nMese) / CT.out.Q_Phv_el_in(nMese)
        End If

        Dim Q_Phv_combustibile_Single_Gen_4EP2 As Double


        ' Every generator of the plant is examined. Its XML description gives the category and
        ' fuel, and its calculation object gives the monthly inputs and primary-energy factors.
        ' The two lookups use different keys: GUID_XML for the XML description and the DB ID for
        ' the calculation object.
        For Each generatore_DB As Archivi.clGeneratore_DB In CT.generatori_DB

            Dim generatoreXML As Archivi.clGeneratoreBase_XML = CT.generatori_XML.FindByGUID_XML(generatore_DB.GUID_XML)
            Dim genCalcolo As Archivi.clGeneratore_Calcolo_2013 = CT.generatori_CALCOLO.FindBy_ID_DB(generatore_DB.ID)

            ' Only generators in the cogeneration category contribute. Others are ignored here.
            If generatoreXML.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE Then

                ' The generator's electrical-side fuel input for the month is summed over its H, W
                ' and C outputs, whatever singoloServizio is. Each service call therefore starts
                ' from the same generator total, and the service only selects where the result is
                ' added.
                Q_Phv_combustibile_Single_Gen_4EP2 = genCalcolo.outH.Qgn_in_el(nMese) + genCalcolo.outW.Qgn_in_el(nMese) + genCalcolo.outC.Qgn_in_el(nMese)

                ' The ratio is applied to that total. Continuing the example: inputs of 400 + 200
                ' + 0 give 600, and 600 × 0.25 charges 150 to this unit and service.
                Q_Phv_combustibile_Single_Gen_4EP2 = Q_Phv_combustibile_Single_Gen_4EP2 * rapportoCorrettivo_Cogenerazione_Mese

                If generatoreXML.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE Then

                    'Se è congeneratore riproporziono anche il quantitativo di combustibile rispetto a quanto ne cede
                    'in funzione della parte Phv per i servizi elettrici associati a tale Cogeneratore (in produzione)
                    uoutCalcolo_Servizio.Qp_ren(nMese) += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPren      'Quantitativo di fonte RINNOVABILE RIPRORPIETATO a tale servizio alle UI
                    ' Primary energy is split by the generator's renewable and non-renewable
                    ' factors. Example: with FPren 0 and FPnren 1.1, the 150 adds 0 to Qp_ren and
                    ' 165 to Qp_nren.
                    uoutCalcolo_Servizio.Qp_nren(nMese) += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPnren        'Quantitativo di fonte NON RINNOVABILE tenuto conto dei rendimenti del generatore RIRPROPRIATO a tale servizio alle UI
                    ' The same amounts go into the building-level output for the service. After
                    ' all served units are processed, it holds the sum of their charges.
                    uoutCalcolo_Servizio_EpRif.Qp_ren(nMese) += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPren
                    uoutCalcolo_Servizio_EpRif.Qp_nren(nMese) += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPnren

                    ' The per-fuel breakdown and the log row need the generator's fuel to be
                    ' registered in iCombustibili. If it is not, the totals above are still
                    ' updated but no fuel bucket is touched.
                    If iCombustibili.ContainsKey(generatoreXML.Combustibile) Then

                        If AbilitaTXT = True Then
                            ' One row is logged per generator, unit and service, with the charged
                            ' fuel and its renewable and non-renewable primary energy. The values
                            ' are padded to the column widths of the header.
                            swrScrivi.WriteLine(String.Format("|{0}|{1}|{2}|{3}|{4}|", _
                                                   generatoreXML.NomeGeneratore.PadRight(20, " "), _
                                                   iCombustibili(generatoreXML.Combustibile).Categoria.ToString.PadRight(20, " "), _
                                                   Q_Phv_combustibile_Single_Gen_4EP2.ToString.PadLeft(24, " "), _
                                                   (Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPren).ToString.PadLeft(24, " "), _
                                                   (Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPnren).ToString.PadLeft(24, " ")))
                        End If

                        'Sommiamo sulle idonee valorizzazioni
                        Select Case iCombustibili(generatoreXML.Combustibile).Categoria

                            ' The Qdel_i_ delivered quantities are indexed by month. The Qp_i_
                            ' primary-energy fields are not indexed, so they keep adding over
                            ' every month and every call for this output object.
                            Case Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA
                                uoutCalcolo_Servizio.Qdel_i_BIOMASSA_SOLIDA(nMese) += Q_Phv_combustibile_Single_Gen_4EP2
                                uoutCalcolo_Servizio.Qp_i_nren_BIOMASSA_SOLIDA += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPnren
                                uoutCalcolo_Servizio.Qp_i_ren_BIOMASSA_SOLIDA += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPren

                            ' Electricity as a fuel category feeds no per-fuel bucket, although
                            ' its Qp_ren and Qp_nren were already added above.
                            Case Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica

                            ' Each fuel case follows the same pattern: the month's delivered
                            ' quantity grows by the charged fuel, and the two primary-energy
                            ' totals grow by the fuel times FPnren and FPren.
                            Case Archivi.clCombustibile.E_CATEGORIA.GAS_NATURALE
                                uoutCalcolo_Servizio.Qdel_i_GAS_NATURALE(nMese) += Q_Phv_combustibile_Single_Gen_4EP2
                                uoutCalcolo_Servizio.Qp_i_nren_GAS_NATURALE += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPnren
                                uoutCalcolo_Servizio.Qp_i_ren_GAS_NATURALE += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPren

                            Case Archivi.clCombustibile.E_CATEGORIA.GASOLIO
                                uoutCalcolo_Servizio.Qdel_i_GASOLIO(nMese) += Q_Phv_combustibile_Single_Gen_4EP2
                                uoutCalcolo_Servizio.Qp_i_nren_GASOLIO += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPnren
                                uoutCalcolo_Servizio.Qp_i_ren_GASOLIO += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPren

                            Case Archivi.clCombustibile.E_CATEGORIA.GPL
                                uoutCalcolo_Servizio.Qdel_i_GPL(nMese) += Q_Phv_combustibile_Single_Gen_4EP2
                                uoutCalcolo_Servizio.Qp_i_nren_GPL += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPnren
                                uoutCalcolo_Servizio.Qp_i_ren_GPL += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPren

                            Case Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                                uoutCalcolo_Servizio.Qdel_i_OLIO_COMBUSTIBILE(nMese) += Q_Phv_combustibile_Single_Gen_4EP2
                                uoutCalcolo_Servizio.Qp_i_nren_OLIO_COMBUSTIBILE += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPnren
                                uoutCalcolo_Servizio.Qp_i_ren_OLIO_COMBUSTIBILE += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPren

                            Case Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO
                                uoutCalcolo_Servizio.Qdel_i_TELERISCALDAMENTO(nMese) += Q_Phv_combustibile_Single_Gen_4EP2
                                uoutCalcolo_Servizio.Qp_i_nren_TELERISCALDAMENTO += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPnren
                                uoutCalcolo_Servizio.Qp_i_ren_TELERISCALDAMENTO += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPren

                            Case Archivi.clCombustibile.E_CATEGORIA.CARBONE
                                uoutCalcolo_Servizio.Qdel_i_CARBONE(nMese) += Q_Phv_combustibile_Single_Gen_4EP2
                                uoutCalcolo_Servizio.Qp_i_nren_CARBONE += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPnren
                                uoutCalcolo_Servizio.Qp_i_ren_CARBONE += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPren

                            Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                                uoutCalcolo_Servizio.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(nMese) += Q_Phv_combustibile_Single_Gen_4EP2
                                uoutCalcolo_Servizio.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPnren
                                uoutCalcolo_Servizio.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPren

                            Case Archivi.clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                                uoutCalcolo_Servizio.Qdel_i_RIFIUTI_SOLIDI_URBANI(nMese) += Q_Phv_combustibile_Single_Gen_4EP2
                                uoutCalcolo_Servizio.Qp_i_nren_RIFIUTI_SOLIDI_URBANI += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPnren
                                uoutCalcolo_Servizio.Qp_i_ren_RIFIUTI_SOLIDI_URBANI += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPren

                            Case Archivi.clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO
                                uoutCalcolo_Servizio.Qdel_i_TELERAFFRESCAMENTO(nMese) += Q_Phv_combustibile_Single_Gen_4EP2
                                uoutCalcolo_Servizio.Qp_i_nren_TELERAFFRESCAMENTO += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPnren
                                uoutCalcolo_Servizio.Qp_i_ren_TELERAFFRESCAMENTO += Q_Phv_combustibile_Single_Gen_4EP2 * genCalcolo.FPren


                        End Select

                    End If

                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Runs the cogeneration distribution for one plant over the twelve months. For each month it
    ''' finds the served units, rebuilds the plant's gross electrical total from them, then
    ''' reproportions electricity and fuel onto each unit for H and W, and for C, L, V and T when
    ''' the project has those systems.
    ''' </summary>
    Private Sub Epix5_Cogenerazione(ByRef CT As Archivi.cl_CentraleTermica)

        ' Runtime errors are skipped statement by statement, so a failure for one unit or month
        ' does not abort the remaining months.
        On Error Resume Next

        Dim nomeFile As String


        If AbilitaTXT = True Then
            ' One log file per plant, named after the plant. The False argument to the
            ' StreamWriter overwrites any earlier file instead of appending. The writer stays in
            ' the shared swrScrivi field so the fuel routine can write to it.
            nomeFile = Me.CreaNomeTxt_2013("Cogenerazione_Centrale_" & CT.Nome, False)
            swrScrivi = New System.IO.StreamWriter(nomeFile & ".txt", False)

        End If

        If AbilitaTXT = True Then
            ' The log states its units: cogeneration figures in kWh, Epix figures in MJ.
            swrScrivi.WriteLine("Cogenerazione: kWh - Epix: MJ")
            swrScrivi.WriteLine("")
            swrScrivi.WriteLine("-Epix passa i dati al Cogenerazione-")
            swrScrivi.WriteLine("")
            swrScrivi.WriteLine("-Cogenerazione passa i dati a Epix-")
        End If

        ' Months are zero-based indexes into the monthly arrays. MonthName needs 1 to 12, hence
        ' nMese + 1.
        For nMese As Integer = 0 To 11

            If AbilitaTXT = True Then swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1))

            Dim UI_Output_2013_SetTemp As Dictionary(Of String, String)

            ' In the NeutraAgnostica calculation mode the unlock factor is 1.0, so the
            ' multiplication leaves Q_Phv_el_out as it was.
            If Me.CosaCalcolo = Archivi.ClGlobal.E_COSA_CALCOLO.NeutraAgnostica Then

                'Se NeutraAgnostica ho la-termotecnica come esce dal gestionale senza particolari accorgimenti
                'lo sblocco arriva fino a Epix!
                Dim fSblocco As Double = 1.0

                CT.out.Q_Phv_el_out(nMese) = CT.out.Q_Phv_el_out(nMese) * fSblocco

            End If

            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Q el CG out totale prodotto da Cogenerazione [MJ]:" & CT.out.Q_Phv_el_out(nMese))
                swrScrivi.WriteLine("-Devo riproporzionare il dato sulle UI servite-")
                If AbilitaTXT = True Then swrScrivi.WriteLine("")
                swrScrivi.WriteLine("")
            End If


            'RISCALDAMENTO
            UI_Output_2013_SetTemp = New Dictionary(Of String, String)

            ' A unit is served for heating if any heated zone belonging to it has an active
            ' STATODIFATTO H branch whose system GUID equals the plant's H system GUID.
            If CT.Serve_H = True Then

                ' The scan checks every unit against every heated zone. Once a matching branch is
                ' found for a unit, both the branch loop and the zone loop stop, because one match
                ' is enough to include the unit.
                For Index_interno As Integer = 0 To Edificio.UnitàImmobiliari.Count - 1

                    Dim trovato_in_questa_UI As Boolean = False

                    For indexZona As Integer = 0 To Me.ZoneRiscaldate.Count - 1

                        If ZoneRiscaldate(indexZona).GUID_UI = Edificio.UnitàImmobiliari(Index_interno).GUID Then

                            'Ciclo su tutte le ramificazioni di tipo H di questa ZT
                            For Each ramo As Archivi.cl_Ramificazione_H In ZoneRiscaldate(indexZona).Get_Ramificazioni_H_Attive("STATODIFATTO")

                                ' This is the first branch that draws from this plant, so the unit
                                ' is added if it is not already present and the search for this
                                ' unit ends.
                                If ramo.GUID_SI = CT.GUID_SI_H Then

                                    'Ho trovato la PRIMA ramificazione che preleva dalla CT considerata...stop

                                    If UI_Output_2013_SetTemp.ContainsKey(Edificio.UnitàImmobiliari(Index_interno).GUID) = False Then
                                        UI_Output_2013_SetTemp.Add(Edificio.UnitàImmobiliari(Index_interno).GUID, Edificio.UnitàImmobiliari(Index_interno).GUID)
                                    End If
                                    trovato_in_questa_UI = True
                                    Exit For

                                End If

                            Next

                        End If

                        ' This leaves the zone loop for this unit, since further zones could only
                        ' confirm a unit already recorded.
                        If trovato_in_questa_UI = True Then Exit For

                    Next

                Next

            End If


            'ACQUA SANITARIA
            If CT.Serve_W = True Then

                ' Hot water uses the same heated zones as heating but checks W branches against
                ' the plant's W system GUID. Units already added for H are skipped by the
                ' ContainsKey test.
                For Index_interno As Integer = 0 To Edificio.UnitàImmobiliari.Count - 1

                    Dim trovato_in_questa_UI As Boolean = False

                    For indexZona As Integer = 0 To Me.ZoneRiscaldate.Count - 1

                        If ZoneRiscaldate(indexZona).GUID_UI = Edificio.UnitàImmobiliari(Index_interno).GUID Then

                            'Ciclo su tutte le ramificazioni di tipo W di questa ZT
                            For Each ramo As Archivi.cl_Ramificazione_W In ZoneRiscaldate(indexZona).Get_Ramificazioni_W_Attive("STATODIFATTO")

                                If ramo.GUID_SI = CT.GUID_SI_W Then

                                    'Ho trovato la PRIMA ramificazione che preleva dalla CT considerata...stop

                                    If UI_Output_2013_SetTemp.ContainsKey(Edificio.UnitàImmobiliari(Index_interno).GUID) = False Then
                                        UI_Output_2013_SetTemp.Add(Edificio.UnitàImmobiliari(Index_interno).GUID, Edificio.UnitàImmobiliari(Index_interno).GUID)
                                    End If
                                    trovato_in_questa_UI = True
                                    Exit For

                                End If

                            Next

                        End If

                        If trovato_in_questa_UI = True Then Exit For

                    Next

                Next

            End If

            'RAFFRESCAMENTO
            If CT.Serve_C = True Then

                ' Cooling scans the cooled zones instead, matching C branches against the plant's
                ' C system GUID.
                For Index_interno As Integer = 0 To Edificio.UnitàImmobiliari.Count - 1

                    Dim trovato_in_questa_UI As Boolean = False

                    For indexZona As Integer = 0 To Me.ZoneRaffrescate.Count - 1

                        If ZoneRaffrescate(indexZona).GUID_UI = Edificio.UnitàImmobiliari(Index_interno).GUID Then

                            'Ciclo su tutte le ramificazioni di tipo C di questa ZT
                            For Each ramo As Archivi.cl_Ramificazione_C In ZoneRaffrescate(indexZona).Get_Ramificazioni_C_Attive("STATODIFATTO")

                                If ramo.GUID_SI = CT.GUID_SI_C Then

                                    'Ho trovato la PRIMA ramificazione che preleva dalla CT considerata...stop

                                    If UI_Output_2013_SetTemp.ContainsKey(Edificio.UnitàImmobiliari(Index_interno).GUID) = False Then
                                        UI_Output_2013_SetTemp.Add(Edificio.UnitàImmobiliari(Index_interno).GUID, Edificio.UnitàImmobiliari(Index_interno).GUID)
                                    End If
                                    trovato_in_questa_UI = True
                                    Exit For

                                End If

                            Next

                        End If

                        If trovato_in_questa_UI = True Then Exit For

                    Next

                Next

            End If

            'Setto a zero per uscire dall'epix5
            CT.out.Q_Phv_el_in(nMese) = 0.0



            For Each uis As KeyValuePair(Of String, String) In UI_Output_2013_SetTemp

                Dim ui As Archivi.Edificio.UnitàImmobiliare = Edificio.UnitàImmobiliari.Find(uis.Value)
                ' Each served unit's gross electrical Phv for the month is added. Example: units
                ' with 300 and 900 give a total of 1200.
                CT.out.Q_Phv_el_in(nMese) += ui.outPhv_Qel_AlLordo_Phv(nMese)

            Next

            ' All electrical reproportioning for the month finishes before the fuel loop starts.
            ' Both loops read the same monthly total built above.
            For Each uis As KeyValuePair(Of String, String) In UI_Output_2013_SetTemp

                Dim ui As Archivi.Edificio.UnitàImmobiliare = Edificio.UnitàImmobiliari.Find(uis.Value)
                If AbilitaTXT = True Then
                    swrScrivi.WriteLine("Riproporziono su: " & ui.Nome)
                End If
                ' H and W are always reproportioned. C, L, V and T only when the project flag says
                ' the building has the matching system.
                Epix5_Riproporziono_Elettrico_Da_Cogenerazione(ui, nMese, CT, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
                Epix5_Riproporziono_Elettrico_Da_Cogenerazione(ui, nMese, CT, Archivi.clDati.E_SINGOLO_SERVIZIO.W)
                If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
                    Epix5_Riproporziono_Elettrico_Da_Cogenerazione(ui, nMese, CT, Archivi.clDati.E_SINGOLO_SERVIZIO.C)
                End If
                If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then
                    Epix5_Riproporziono_Elettrico_Da_Cogenerazione(ui, nMese, CT, Archivi.clDati.E_SINGOLO_SERVIZIO.L)
                End If
                If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then
                    Epix5_Riproporziono_Elettrico_Da_Cogenerazione(ui, nMese, CT, Archivi.clDati.E_SINGOLO_SERVIZIO.V)
                End If
                If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then
                    Epix5_Riproporziono_Elettrico_Da_Cogenerazione(ui, nMese, CT, Archivi.clDati.E_SINGOLO_SERVIZIO.T)
                End If

            Next
            If AbilitaTXT = True Then swrScrivi.WriteLine("")

            ' The fuel loop calls the services in the same order as the electrical loop, with H
            ' first, so the fuel table header is logged once per unit before its rows.
            For Each uis As KeyValuePair(Of String, String) In UI_Output_2013_SetTemp

                Dim ui As Archivi.Edificio.UnitàImmobiliare = Edificio.UnitàImmobiliari.Find(uis.Value)
                If AbilitaTXT = True Then
                    swrScrivi.WriteLine("Riproporziono combustibili su: " & ui.Nome)
                End If
                Epix5_Riproporziono_Combustibili_Da_Cogenerazione(ui, nMese, CT, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
                Epix5_Riproporziono_Combustibili_Da_Cogenerazione(ui, nMese, CT, Archivi.clDati.E_SINGOLO_SERVIZIO.W)
                If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
                    Epix5_Riproporziono_Combustibili_Da_Cogenerazione(ui, nMese, CT, Archivi.clDati.E_SINGOLO_SERVIZIO.C)
                End If
                If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then
                    Epix5_Riproporziono_Combustibili_Da_Cogenerazione(ui, nMese, CT, Archivi.clDati.E_SINGOLO_SERVIZIO.L)
                End If
                If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then
                    Epix5_Riproporziono_Combustibili_Da_Cogenerazione(ui, nMese, CT, Archivi.clDati.E_SINGOLO_SERVIZIO.V)
                End If
                If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then
                    Epix5_Riproporziono_Combustibili_Da_Cogenerazione(ui, nMese, CT, Archivi.clDati.E_SINGOLO_SERVIZIO.T)
                End If

            Next
            If AbilitaTXT = True Then swrScrivi.WriteLine("")

        Next

        ' The writer opened for this plant is closed only when logging was enabled, because
        ' swrScrivi is created only in that case.
        If AbilitaTXT = True Then
            swrScrivi.Close()
        End If


    End Sub

End Class
