' Builds chapter 6 of the L10 report as a Word document through Syncfusion DocIO mail merge.
' stampaCap6 copies the chapter template to the working path and opens it. It then runs a long
' series of nested-group merges, one template region at a time, and saves the result over the same
' path. Each region is fed either a list of dictionaries or a one-table DataSet whose table name
' matches the group name in the template, and the schema argument (1, 2 or 3) decides which
' regions get rows. Because empty groups are removed, a region that receives no rows disappears,
' which is how sections meant for other schemas are dropped. Data comes from the building p_ed,
' the project p_prog, the legal checks keyed by certification GUID, the saved plant results
' reloaded from XML and the caller's dizionario.
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports System.IO
Imports System.Windows.Forms
Imports Syncfusion.XlsIO
Imports TERMOLOG_WS
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Solare
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Solare
Partial Public Class clStampaL10_sf
    ''' <summary>
    ''' Produces the merged chapter file at TemplateLavoro for the property unit UI. dizionario
    ''' supplies free-text fields looked up by upper-case keys, risultati_2013 supplies energy
    ''' totals and the certification GUID, and schema picks the report variant. Under On Error
    ''' Resume Next a statement that raises is skipped and execution continues with the next
    ''' statement, so a failed lookup, conversion or index leaves the affected value at its default
    ''' or previous content instead of stopping the report.
    ''' </summary>
    Public Sub stampaCap6(ByRef TemplateLavoro As String, dizionario As Dictionary(Of String, String), UI As Edificio.UnitàImmobiliare, risultati_2013 As clCertificazione_OUTPUT, schema As Byte)
        'ok. controllo se c'è il solare (termico) o se c'è il fotovoltaico nell'edificio
        Dim bPhv As Boolean = False
        ' Holds a percentage, not a power: the largest share of electric load covered or exceeded
        ' by PV and cogeneration found below, clamped to 100 and printed in the PercFoto column.
        Dim potenza_fotovoltaico_kWp As Double = 0
        ' Running sums over all thermal collectors that pass the filters; they are never reset
        ' between collectors, so each ratio taken inside the loop covers every collector processed
        ' so far.
        Dim Ep_gl_nren As Double = 0
        Dim Ep_gl_tot As Double = 0
        ' These three selectors are set inside the delivered-nearby loop: the energy table entry,
        ' the fuel category, and the single service handed to CalcolaNearby.
        Dim ParValue_tmp As clGriglia_EnergiaPrimaria.E_TABELLA
        Dim vettore_t As Archivi.clCombustibile.E_CATEGORIA
        Dim serv As clDati.E_SINGOLO_SERVIZIO
        On Error Resume Next
        ' The chapter template is copied over TemplateLavoro with overwrite allowed, so the merge
        ' edits a copy; the same path is opened next and written back at the end.
        Dim templateDaUsare As String = Path.Combine(Programma.Folder_Templates(), "L10_Schema123_CAP_06_sf.doc")
        File.Copy(templateDaUsare, TemplateLavoro, True)

        ' Legal checks are looked up by the certification GUID and may be Nothing; each section
        ' below that reads them tests for Nothing and falls back to dash rows or no rows.
        Dim VerificheLegge_Edificio As VerificheDiLegge.clVerificheLegge = VerificheLegge(risultati_2013.GUID_Certificazione)

        'ed carica il cap06_sf
        Dim Doc_sf As New Syncfusion.DocIO.DLS.WordDocument
        Doc_sf.Open(TemplateLavoro, FormatType.Doc)
        ' RemoveEmptyGroup makes a group region with no data rows vanish from the output. The
        ' Canc_ tables below rely on this and add a row only for the schema whose region should
        ' stay. The next two settings drop the empty paragraphs and unfilled merge fields that are
        ' left behind.
        Doc_sf.MailMerge.RemoveEmptyGroup = True
        Doc_sf.MailMerge.RemoveEmptyParagraphs = True
        Doc_sf.MailMerge.ClearFields = True
        ' Clearing MappedFields leaves no field aliases, so merge field names in the template must
        ' equal the column names and dictionary keys used below.
        Doc_sf.MailMerge.MappedFields.Clear()

        ' gruppi always holds a single DictionaryEntry whose key is the group name; it is cleared
        ' and refilled before every DataSet merge, and that key must equal the table name in the
        ' DataSet.
        Dim gruppi As New ArrayList
        Dim gruppo As DictionaryEntry

        Dim DataSet_sf As DataSet

        ' trovo i solari per questo scenario, trovo le chiamate di codice
        Dim solariTrovati As List(Of String) = solariDiScenario()
        ' Reloads the saved plant calculation for the whole building. The scenario GUID is passed
        ' only when the project is a SuperBonus certification and is an empty string otherwise.
        ' The CaricaDaXML call that follows must run before salvataggio.SolariTermici or
        ' salvataggio.UnitàImmobiliari are read.
        Dim salvataggio As New clSalvataggio_DettagliImpianto_2013(ClGlobal.E_COSA_CALCOLO.TUTTO, p_prog.SuperBonusCertificatore, False, IIf(p_prog.SuperBonusCertificatore, p_prog.SuperBonus_GUID_Scenario, ""), p_ed, p_prog, P_foldertemp, False)
        'ok. compilo 
        'per master di accumulo
        salvataggio.CaricaDaXML()

        ' CollDatiCella gets one dictionary per table row for a MailMergeDataTable; it is filled
        ' first for thermal collectors and then replaced by a fresh list for PV panels.
        Dim CollDatiCella As New List(Of IDictionary(Of String, Object))
        ' bHaSolare switches on the IntCol and QR_ACS outputs. fraz_den keeps the highest
        ' renewable share, in percent, seen across collectors, capped at 100.
        Dim bHaSolare As Boolean = False
        Dim fraz_den As Double = 0

        ' Only the active systems of the 'STATODIFATTO' set are scanned; the list is fetched once
        ' for the count test and again for the loop.
        If p_ed.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then
            For Each SolareTermico_jj In p_ed.Get_SolariTermici_Attivi("STATODIFATTO")
                ' A system named 'Solare termico scenario' is kept only for a SuperBonus
                ' certification and only when its GUID is in the scenario list. Every remaining
                ' system must then be in the scenario list, serve UI and have boolServoW set.
                If SolareTermico_jj.Nome = "Solare termico scenario" AndAlso (Not p_prog.SuperBonusCertificatore OrElse Not solariDiScenario.Contains(SolareTermico_jj.GUID)) Then Continue For
                If Not solariDiScenario.Contains(SolareTermico_jj.GUID) Then Continue For
                If Not serveUI(SolareTermico_jj, UI) Then Continue For
                If SolareTermico_jj.boolServoW = False Then Continue For

                'soddisfazione del fabbisogno di acqua calda

                Dim schedanuovaCol As New clSolare(SolareTermico_jj.nomeFileSlrX(P_foldertemp), "", P_foldertemp, False, False, False, True)
                ' A table row is added only when the collector file loads. When Carica fails, the
                ' energy sums below still run from the saved results, but this collector gets no
                ' row.
                If schedanuovaCol.Carica(True) Then
                    Dim DatoCella As New Dictionary(Of String, Object)
                    DatoCella.Add("tipocol", schedanuovaCol.NomeCollettore)
                    DatoCella.Add("TipoInstalCol", clSolarePhv.InstallazioneToString(schedanuovaCol.TipoInstallazione))
                    ' The Altro fields carry the free-text installation and support descriptions
                    ' only when the matching enum is ALTRO; otherwise they are empty strings.
                    DatoCella.Add("TipoInstalColAltro", IIf(schedanuovaCol.TipoInstallazione = clSolarePhv.E_INSTALLAZIONE.ALTRO, schedanuovaCol.TipoInstallazioneAltro, String.Empty)) 'PARAMETRO AGGIUNTO RIPUBBLICAZIONE
                    DatoCella.Add("TipoSupCol", clSolarePhv.SupportoToString(schedanuovaCol.TipoSupporto))
                    DatoCella.Add("TipoSupColAltro", IIf(schedanuovaCol.TipoSupporto = clSolarePhv.E_SUPPORTO.ALTRO, schedanuovaCol.TipoSupportoAltro, String.Empty))
                    DatoCella.Add("InclCol", schedanuovaCol.Inclinazione)
                    DatoCella.Add("OrientCol", schedanuovaCol.Azimut)
                    ' PotSol shows the total collector capture area with two decimals.
                    DatoCella.Add("PotSol", schedanuovaCol.AreaTotaleCaptazione.ToString("N2"))

                    ' The accumulator volume is taken from the building accumulator whose GUID
                    ' matches. If no accumulator matches, the row has no CapAccCol key. A second
                    ' match would make Dictionary.Add raise on the duplicate key, and the raise is
                    ' skipped, so the first match's volume stays.
                    If SolareTermico_jj.boolHoAccumulo Then
                        For indA As Integer = 0 To p_ed.Accumuli.Count - 1
                            If p_ed.Accumuli(indA).GUID = SolareTermico_jj.GUID_ACCUMULO Then
                                DatoCella.Add("CapAccCol", p_ed.Accumuli(indA).VolumeAccumulo.ToString("N2")) 'GUID_ACCUMULO
                            End If
                        Next
                    Else
                        DatoCella.Add("CapAccCol", "-")
                    End If

                    CollDatiCella.Add(DatoCella)
                End If

                ' Energy results come from the saved calculation, matched by GUID; when no match
                ' is returned, both the sums and bHaSolare are skipped for this collector.
                Dim SolareLetto As cl_SolareTermico = salvataggio.SolariTermici.Find(SolareTermico_jj.GUID)
                If SolareLetto Is Nothing = False Then
                    ' The service chosen on the collector decides which outputs count. H adds the
                    ' heating outputs, W adds the hot-water outputs, and HW adds both. In every
                    ' case the nren sum takes Q_sol_out divided by 3.6, and the total sum takes
                    ' Qgn_out undivided plus Q_sol_st_out divided by 3.6.
                    Select Case schedanuovaCol.cmbACS_Riscaldamento
                        Case clSolare.E_SERVIZIO.H
                            Ep_gl_nren += SolareLetto.outH.Q_sol_out_Stagionale / 3.6
                            Ep_gl_tot += SolareLetto.outH.Qgn_out_Stagionale
                            'col stufe
                            Ep_gl_tot += SolareLetto.outH.Q_sol_st_out_Stagionale / 3.6
                        Case clSolare.E_SERVIZIO.W
                            Ep_gl_nren += SolareLetto.outW.Q_sol_out_Stagionale / 3.6
                            Ep_gl_tot += SolareLetto.outW.Qgn_out_Stagionale
                            'col stufe
                            Ep_gl_tot += SolareLetto.outW.Q_sol_st_out_Stagionale / 3.6
                        Case clSolare.E_SERVIZIO.HW
                            Ep_gl_nren += SolareLetto.outH.Q_sol_out_Stagionale / 3.6
                            Ep_gl_nren += SolareLetto.outW.Q_sol_out_Stagionale / 3.6

                            Ep_gl_tot += SolareLetto.outH.Qgn_out_Stagionale
                            'col stufe
                            Ep_gl_tot += SolareLetto.outH.Q_sol_st_out_Stagionale / 3.6
                            'col
                            Ep_gl_tot += SolareLetto.outW.Qgn_out_Stagionale
                            'col stufe
                            Ep_gl_tot += SolareLetto.outW.Q_sol_st_out_Stagionale / 3.6
                    End Select


                    'gen uscenti utilizzabili
                    If Ep_gl_tot > 0 Then
                        ' The ratio is in percent and is guarded against a zero total. Example:
                        ' after a first collector nren is 30 and tot is 40, giving 75. A second
                        ' collector adding 10 and 60 gives 40/100 = 40, so fraz_den stays 75.
                        ' Values above 100 are clamped.
                        fraz_den = Math.Max(fraz_den, Ep_gl_nren / Ep_gl_tot * 100)
                        If fraz_den > 100 Then fraz_den = 100
                    End If



                    ' Set whenever saved results exist for a qualifying collector, even when the
                    ' total is zero and no ratio was taken.
                    bHaSolare = True
                End If
            Next

        End If
        ' With no collector rows, a single row of dashes keeps the thermal table in the document
        ' instead of letting the empty group be removed.
        If CollDatiCella.Count = 0 Then
            'aggiunta ripubblicazione una linea vuota 
            Dim DatoCella As New Dictionary(Of String, Object)
            DatoCella.Add("TipoCol", "-")
            DatoCella.Add("TipoInstalCol", "-")
            DatoCella.Add("TipoInstalColAltro", "-") 'PARAMETRO AGGIUNTO RIPUBBLICAZIONE
            DatoCella.Add("TipoSupCol", "-")
            DatoCella.Add("TipoSupColAltro", "-")
            DatoCella.Add("InclCol", "-")
            DatoCella.Add("OrientCol", "-")
            DatoCella.Add("CapAccCol", "-")
            DatoCella.Add("PotSol", "-")
            CollDatiCella.Add(DatoCella)
        End If

        ' The group name must match the region name in the template; the dictionary keys feed the
        ' merge fields inside that region.
        Dim MM_dt_cella As New Syncfusion.DocIO.DLS.MailMergeDataTable("Schema123_termico", CollDatiCella)
        Doc_sf.MailMerge.ExecuteNestedGroup(MM_dt_cella)


        ' A new list is used so the PV table does not inherit the thermal rows already merged.
        CollDatiCella = New List(Of IDictionary(Of String, Object))

        ' PV systems must be in the scenario list and serve UI; unlike thermal systems, they face
        ' no name or service filter.
        If p_ed.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count > 0 Then
            For Each PhvLetto_temp In p_ed.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                If Not solariDiScenario.Contains(PhvLetto_temp.GUID) Then Continue For
                If Not serveUI(PhvLetto_temp, UI) Then Continue For
                ' As with collectors, a table row is added only when the panel file loads; the
                ' fraction below is computed regardless.
                Dim spv As New clSolarePhv(PhvLetto_temp.nomeFileSlrY(P_foldertemp), "", P_foldertemp, False, True)
                If spv.Carica() Then

                    Dim DatoCella As New Dictionary(Of String, Object)
                    DatoCella.Add("ConColFot", clSolarePhv.ImpiantoToString(spv.TipoImpianto))
                    DatoCella.Add("TipoColFot", spv.NomeCollettore)
                    DatoCella.Add("TipoInstalColFot", clSolarePhv.InstallazioneToString(spv.TipoInstallazione))
                    DatoCella.Add("TipoInstalColFotAltro", IIf(spv.TipoInstallazione = clSolarePhv.E_INSTALLAZIONE.ALTRO, spv.TipoInstallazioneAltro, String.Empty)) 'PARAMETRO AGGIUNTO RIPUBBLICAZIONE
                    DatoCella.Add("TipoSupColFot", clSolarePhv.SupportoToString(spv.TipoSupporto))
                    DatoCella.Add("TipoSupColFotAltro", IIf(spv.TipoSupporto = clSolarePhv.E_SUPPORTO.ALTRO, spv.TipoSupportoAltro, String.Empty))
                    DatoCella.Add("InclColFot", spv.intInclinazione)
                    DatoCella.Add("OrientColFot", spv.intAzimut)
                    ' PFoto shows the peak power attributed to UI by WPiccoUI, formatted with two
                    ' decimals.
                    DatoCella.Add("PFoto", WPiccoUI(PhvLetto_temp, UI, spv.WPicco).ToString("N2"))
                    CollDatiCella.Add(DatoCella)
                End If

                'criterio
                '(a)copertura dei carichi elettrici nell'unita
                '(b)eccedenza di produzione (nel caso siano rispettati i presupposti della Deliberazione 03/2015/R/efr e ss.mm.
                'selezionata frazione
                If risultati_2013 Is Nothing OrElse p_ed.GUID = risultati_2013.GUID_Certificazione OrElse PhvLetto_temp.ServeUI(risultati_2013.GUID_Certificazione) = True Then
                    ' The numerator and denominator restart at zero for each qualifying panel. The
                    ' unit loop does not depend on the panel, so every panel yields the same ratio
                    ' and the maximum below keeps it.
                    Dim frazPhv_den As Double = 0
                    Dim FrazPhv_num As Double = 0
                    For Each UI_J In salvataggio.UnitàImmobiliari
                        ' Units are included when the default indexer Me returns True for their
                        ' GUID, or when the GUID equals the building GUID.
                        If Not Me(UI_J.GUID) AndAlso Not UI_J.GUID = p_ed.GUID Then Continue For
                        For indMese As Integer = 0 To 11
                            ' Over the 12 months, the numerator adds, for each service H, W, C, L,
                            ' V and T, the electricity covered by PV and by cogeneration plus the
                            ' excess from each.
                            FrazPhv_num += UI_J.outPhv_H_2013.Qel_CopertoDaPhv(indMese)
                            FrazPhv_num += UI_J.outCG_H_2013.Qel_CopertoDaCG(indMese)
                            FrazPhv_num += UI_J.outPhv_H_2013.Qel_EccedenzaDaPhv(indMese) 'eccedeza da prelievo
                            FrazPhv_num += UI_J.outCG_H_2013.Qel_EccedenzaDaCG(indMese)

                            FrazPhv_num += UI_J.outPhv_W_2013.Qel_CopertoDaPhv(indMese)
                            FrazPhv_num += UI_J.outCG_W_2013.Qel_CopertoDaCG(indMese)
                            FrazPhv_num += UI_J.outPhv_W_2013.Qel_EccedenzaDaPhv(indMese)
                            FrazPhv_num += UI_J.outCG_W_2013.Qel_EccedenzaDaCG(indMese)

                            FrazPhv_num += UI_J.outPhv_C_2013.Qel_CopertoDaPhv(indMese)
                            FrazPhv_num += UI_J.outCG_C_2013.Qel_CopertoDaCG(indMese)
                            FrazPhv_num += UI_J.outPhv_C_2013.Qel_EccedenzaDaPhv(indMese)
                            FrazPhv_num += UI_J.outCG_C_2013.Qel_EccedenzaDaCG(indMese)

                            FrazPhv_num += UI_J.outPhv_L_2013.Qel_CopertoDaPhv(indMese)
                            FrazPhv_num += UI_J.outCG_L_2013.Qel_CopertoDaCG(indMese)
                            FrazPhv_num += UI_J.outPhv_L_2013.Qel_EccedenzaDaPhv(indMese)
                            FrazPhv_num += UI_J.outCG_L_2013.Qel_EccedenzaDaCG(indMese)

                            FrazPhv_num += UI_J.outPhv_V_2013.Qel_CopertoDaPhv(indMese)
                            FrazPhv_num += UI_J.outCG_V_2013.Qel_CopertoDaCG(indMese)
                            FrazPhv_num += UI_J.outPhv_V_2013.Qel_EccedenzaDaPhv(indMese)
                            FrazPhv_num += UI_J.outCG_V_2013.Qel_EccedenzaDaCG(indMese)

                            FrazPhv_num += UI_J.outPhv_T_2013.Qel_CopertoDaPhv(indMese)
                            FrazPhv_num += UI_J.outCG_T_2013.Qel_CopertoDaCG(indMese)
                            FrazPhv_num += UI_J.outPhv_T_2013.Qel_EccedenzaDaPhv(indMese)
                            FrazPhv_num += UI_J.outCG_T_2013.Qel_EccedenzaDaCG(indMese)


                            ' The denominator adds, for each service, the covered PV, the covered
                            ' cogeneration and the portion left uncovered by cogeneration, but no
                            ' excess.
                            frazPhv_den += UI_J.outPhv_H_2013.Qel_CopertoDaPhv(indMese)
                            frazPhv_den += UI_J.outCG_H_2013.Qel_CopertoDaCG(indMese)
                            frazPhv_den += UI_J.outCG_H_2013.Qel_ScopertoDaCG(indMese)

                            frazPhv_den += UI_J.outPhv_W_2013.Qel_CopertoDaPhv(indMese)
                            frazPhv_den += UI_J.outCG_W_2013.Qel_CopertoDaCG(indMese)
                            frazPhv_den += UI_J.outCG_W_2013.Qel_ScopertoDaCG(indMese)

                            frazPhv_den += UI_J.outPhv_C_2013.Qel_CopertoDaPhv(indMese)
                            frazPhv_den += UI_J.outCG_C_2013.Qel_CopertoDaCG(indMese)
                            frazPhv_den += UI_J.outCG_C_2013.Qel_ScopertoDaCG(indMese)

                            frazPhv_den += UI_J.outPhv_L_2013.Qel_CopertoDaPhv(indMese)
                            frazPhv_den += UI_J.outCG_L_2013.Qel_CopertoDaCG(indMese)
                            frazPhv_den += UI_J.outCG_L_2013.Qel_ScopertoDaCG(indMese)

                            frazPhv_den += UI_J.outPhv_V_2013.Qel_CopertoDaPhv(indMese)
                            frazPhv_den += UI_J.outCG_V_2013.Qel_CopertoDaCG(indMese)
                            frazPhv_den += UI_J.outCG_V_2013.Qel_ScopertoDaCG(indMese)

                            frazPhv_den += UI_J.outPhv_T_2013.Qel_CopertoDaPhv(indMese)
                            frazPhv_den += UI_J.outCG_T_2013.Qel_CopertoDaCG(indMese)
                            frazPhv_den += UI_J.outCG_T_2013.Qel_ScopertoDaCG(indMese)
                        Next
                    Next
                    If frazPhv_den > 0 Then
                        ' Example: covered PV plus covered cogeneration is 400, excess is 100 and
                        ' uncovered is 500. The numerator is 500 and the denominator is 900,
                        ' giving 55.56%. A zero denominator leaves the value unchanged, and any
                        ' result above 100 is clamped.
                        potenza_fotovoltaico_kWp = System.Math.Max(potenza_fotovoltaico_kWp, FrazPhv_num / frazPhv_den * 100)
                        If potenza_fotovoltaico_kWp > 100 Then potenza_fotovoltaico_kWp = 100
                    End If


                    ' bPhv enables the PercFoto value even when the denominator was zero and the
                    ' percentage stayed 0.
                    bPhv = True

                End If
            Next
        End If

        ' With no panel rows, a single row of dashes keeps the PV table visible.
        If CollDatiCella.Count = 0 Then

            'aggiunta ripubblicazione una linea vuota 
            Dim DatoCella As New Dictionary(Of String, Object)
            DatoCella.Add("ConColFot", "-")
            DatoCella.Add("TipoColFot", "-")
            DatoCella.Add("TipoInstalColFot", "-")
            DatoCella.Add("TipoInstalColFotAltro", "-") 'PARAMETRO AGGIUNTO RIPUBBLICAZIONE
            DatoCella.Add("TipoSupColFot", "-")
            DatoCella.Add("TipoSupColFotAltro", "-")
            DatoCella.Add("InclColFot", "-")
            DatoCella.Add("OrientColFot", "-")
            DatoCella.Add("PFoto", "-")
            CollDatiCella.Add(DatoCella)
        End If

        MM_dt_cella = New Syncfusion.DocIO.DLS.MailMergeDataTable("Schema123_fotovoltaico", CollDatiCella)
        Doc_sf.MailMerge.ExecuteNestedGroup(MM_dt_cella)



        ' Schema 1 shows only the internal-partition transmittance table; schema 2 rebuilds the
        ' same table later alongside its other checks.
        If schema = 1 Then

            DataSet_sf = New DataSet
            DataSet_sf.Tables.Add("Ver_TRAM_INT")
            DataSet_sf.Tables("Ver_TRAM_INT").Columns.Add("Ver_TRAM_INT", GetType(String))
            DataSet_sf.Tables("Ver_TRAM_INT").Columns.Add("Valore_Ver_TRAM_INT", GetType(String))
            DataSet_sf.Tables("Ver_TRAM_INT").Columns.Add("Limite_Ver_TRAM_INT", GetType(String))
            DataSet_sf.Tables("Ver_TRAM_INT").Columns.Add("Verificato_VER_TRAM_INT", GetType(String))

            gruppi.Clear()
            gruppo = New DictionaryEntry("Ver_TRAM_INT", String.Empty)
            gruppi.Add(gruppo)

            ' When the check is required, each verified element becomes a row with three decimals;
            ' a required check with no elements leaves the table empty, so the region is removed.
            If VerificheLegge_Edificio Is Nothing = False AndAlso VerificheLegge_Edificio.TrasmittanzaPartizioni.VerificaRichiesta = True Then
                For Each verifica As VerificheDiLegge.clElementoVerificatoValorePrima In VerificheLegge_Edificio.TrasmittanzaPartizioni.ElementiVerificati
                    DataSet_sf.Tables("Ver_TRAM_INT").Rows.Add(verifica.Descrizione, verifica.Valore.ToString("N3"), verifica.Limite.ToString("N3"), verifica.Verificato_ToString)
                Next
            Else
                DataSet_sf.Tables("Ver_TRAM_INT").Rows.Add("-", "-", "-", "-")
            End If
            Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)
        End If
        ' The nZEB table is always created, but it gets a row only for schema 1; for the other
        ' schemas the empty group deletes the nZEB region.
        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("Canc_Schema1_nzeb")
        DataSet_sf.Tables("Canc_Schema1_nzeb").Columns.Add("EdificioNZEB", GetType(String))
        DataSet_sf.Tables("Canc_Schema1_nzeb").Columns.Add("DescrizioneEdificioNZEB", GetType(String))


        gruppi.Clear()
        gruppo = New DictionaryEntry("Canc_Schema1_nzeb", String.Empty)
        gruppi.Add(gruppo)


        If schema = 1 Then
            Dim edificionzeb As String = String.Empty
            Dim descrizioneEdificioZeb As String = String.Empty
            ' For Emilia-Romagna the field shows a Yes/No checkbox text with the chosen box
            ' marked. Elsewhere it holds "X" only for an nZEB building and stays empty otherwise.
            If p_prog.IsEmiliaRomagna Then
                If p_prog.EdificioEnergiaQuasiZero Then
                    edificionzeb = "[x] Si       [ ] No"
                Else
                    edificionzeb = "[ ] Si       [x] No"
                End If
            Else
                If p_prog.EdificioEnergiaQuasiZero Then
                    edificionzeb = "X"
                End If
            End If
            ' The description text depends only on regioneLombardia, not on the decree chosen for
            ' the template.
            If Not regioneLombardia Then
                descrizioneEdificioZeb = "- tutti i requisiti previsti dalla lettera b), del comma 2, del paragrafo 3.3 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005, secondo i valori vigenti dal 1° gennaio 2019 per gli edifici pubblici e dal 1° gennaio 2021 per tutti gli altri edifici; - gli obblighi di integrazione delle fonti rinnovabili nel rispetto dei principi minimi di cui all’allegato 3, paragrafo 1, lettera c), del decreto legislativo 3 marzo 2011, n.28 e s.m.i."
                '  REGIONE LOMBARDIA Frasi NZEB 1)     Dlgs 3 marzo 2011, n. 28 (impianti a fonti rinnovabili), Allegato 3, paragrafo 1, lettera c):
                ' maggior dettaglio  "c) inziale criterio di copertura pari al 35% dei consumi di:
                '• acqua calda sanitaria
                '• riscaldamento
                '• raffrescamento invernale (non negli edifici residenziali).
            Else
                '  REGIONE LOMBARDIA Frasi NZEB 2) Verifica della lettera b) del punto 6.13 dell’Allegato 1 del Decreto Attuativo 6480 05/08/2015 della DGR 3868 17/07/2015 :
                '• che si approfondisce nel secondo comma del paragrafo specifico "per quanto concerne il punto b ... " Paragrafo 8.6 dell'allegato B
                '  REGIONE LOMBARDIA Frasi NZEB 2 a) Dalla DGR 3868 del 17.7.2015, Allegato 1  punto 6.13, lettera d): al termine attuative di quanto indicato nel presente paragrafo saranno emanati specifici decreti della Direzione generale competente in materia di criteri, attuativi, specifiche tecniche, modelli di calcolo e metodi operativi.
                'ultimo comma del punto 6.13 Allegato 1
                'DGR 3868 del 17.7.2015 , Allegato 1  punto 6.13, lettera b): Nel presente paragrafo sono quindi specificati i requisiti cui devono soddisfare gli edifici nZEB, che valgono come riferimento per gli edifici esistenti in caso di ristrutturazioni integrali o demolizioni con ricostruzioni
                '  REGIONE LOMBARDIA Frasi NZEB 2 b) Dalla DGR 3868 del 17.7.2015, Allegato 1  punto 6.13:
                'c) gli obblighi di integrazione delle fonti rinnovabili sono disciplinate come previsto dai  successivi   paragrafi di cui al presente punto 6.13.

                descrizioneEdificioZeb = "- tutti i requisiti previsti dalla lettera b) del punto 6.13 dell’Allegato 1 del decreto attuativo della DGR 3868 del 17.7.2015 - gli obblighi di integrazione delle fonti rinnovabili previsti dalla lettera c) del punto 6.13 dell’Allegato 1 del decreto attuativo della DGR 3868 del 17.7.2015."
            End If
            ' The row is added only inside the schema 1 branch, which keeps the region for schema
            ' 1 alone.
            DataSet_sf.Tables("Canc_Schema1_nzeb").Rows.Add(edificionzeb, descrizioneEdificioZeb)
        End If
        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

        'qua cancella Canc_Schema3_intro 
        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("Canc_Schema3_intro")
        DataSet_sf.Tables("Canc_Schema3_intro").Columns.Add("Schema3Cap6", GetType(String))
        DataSet_sf.Tables("Canc_Schema3_intro").Columns.Add("Presenza_Comma1_Punto5_3Allegato1", GetType(String))
        DataSet_sf.Tables("Canc_Schema3_intro").Columns.Add("EseguitaDiagnosiEnergetica", GetType(String))
        DataSet_sf.Tables("Canc_Schema3_intro").Columns.Add("DescDiagnosiEnergetica", GetType(String))


        gruppi.Clear()
        gruppo = New DictionaryEntry("Canc_Schema3_intro", String.Empty)
        gruppi.Add(gruppo)


        If schema = 3 Then
            Dim Schema3Cap6 As String = String.Empty
            ' The intro sentence is chosen by DecretoTemplate. Trento and any unlisted decree
            ' leave it empty while still producing a row.
            Select Case DecretoTemplate
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                 clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                 clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX

                    Schema3Cap6 = "Si è in presenza del caso di cui al comma 1 del punto 5.3 dell’Allegato 1 al decreto sui requisiti minimi di cui all’articolo 4, comma 1 del dlgs 192/2005:"
                Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    Schema3Cap6 = "Si è in presenza del caso di cui al punto 11.4, punto A dell’allegato alla d.G.r. 272/2016:"
                Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                    Schema3Cap6 = "Si è in presenza del caso di cui al punto 8.5 dell’Allegato 1 del decreto attuativo della DGR 3868 del 17.7.2015:"
                Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
            End Select
            Dim Presenza_Comma1_Punto5_3Allegato1 As String = String.Empty
            Dim EseguitaDiagnosiEnergetica As String = String.Empty
            Dim DescDiagnosiEnergetica As String = String.Empty
            ' Each optional field is read from dizionario by its upper-case key and stays empty
            ' when the key is absent.
            If dizionario.ContainsKey("PRESENZA_COMMA1_PUNTO5_3ALLEGATO1") Then
                Presenza_Comma1_Punto5_3Allegato1 = dizionario("PRESENZA_COMMA1_PUNTO5_3ALLEGATO1")
            End If
            If dizionario.ContainsKey("ESEGUITADIAGNOSIENERGETICA") Then
                EseguitaDiagnosiEnergetica = dizionario("ESEGUITADIAGNOSIENERGETICA")
            End If
            If dizionario.ContainsKey("DESCDIAGNOSIENERGETICA") Then
                DescDiagnosiEnergetica = dizionario("DESCDIAGNOSIENERGETICA")
            End If
            DataSet_sf.Tables("Canc_Schema3_intro").Rows.Add(Schema3Cap6, Presenza_Comma1_Punto5_3Allegato1, EseguitaDiagnosiEnergetica, DescDiagnosiEnergetica)
        End If
        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

        ' Schema 2 merges five check tables in turn: surface condensation, interstitial
        ' condensation, structure transmittance, solar transmission and partition transmittance.
        ' Each table gets a fresh DataSet and its own group name.
        If schema = 2 Then
            DataSet_sf = New DataSet
            DataSet_sf.Tables.Add("Ver_COND_SUP")
            DataSet_sf.Tables("Ver_COND_SUP").Columns.Add("Ver_COND_SUP", GetType(String))
            DataSet_sf.Tables("Ver_COND_SUP").Columns.Add("Valore_COND_SUP", GetType(String))
            DataSet_sf.Tables("Ver_COND_SUP").Columns.Add("Limite_COND_SUP", GetType(String))
            DataSet_sf.Tables("Ver_COND_SUP").Columns.Add("Verificato_COND_SUP", GetType(String))

            gruppi.Clear()
            gruppo = New DictionaryEntry("Ver_COND_SUP", String.Empty)
            gruppi.Add(gruppo)

            ' The condensation tables fall back to a dash row when the check is missing, not
            ' required or has no elements. The transmittance tables test only the first two
            ' conditions.
            If VerificheLegge_Edificio Is Nothing = False AndAlso VerificheLegge_Edificio.CondensaSuperficiale.VerificaRichiesta = True AndAlso VerificheLegge_Edificio.CondensaSuperficiale.ElementiVerificati.Count > 0 Then
                For Each verifica As VerificheDiLegge.clElementoVerificato In VerificheLegge_Edificio.CondensaSuperficiale.ElementiVerificati
                    DataSet_sf.Tables("Ver_COND_SUP").Rows.Add(verifica.Nome, verifica.Valore.ToString("N2"), verifica.Limite.ToString("N2"), verifica.Verificato_ToString)
                Next
            Else
                DataSet_sf.Tables("Ver_COND_SUP").Rows.Add("-", "-", "-", "-")
            End If
            Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)


            DataSet_sf = New DataSet
            DataSet_sf.Tables.Add("Ver_COND_INT")
            DataSet_sf.Tables("Ver_COND_INT").Columns.Add("Ver_COND_INT", GetType(String))
            DataSet_sf.Tables("Ver_COND_INT").Columns.Add("Valore_COND_INT", GetType(String))
            DataSet_sf.Tables("Ver_COND_INT").Columns.Add("Limite_COND_INT", GetType(String))
            DataSet_sf.Tables("Ver_COND_INT").Columns.Add("Verificato_COND_INT", GetType(String))

            gruppi.Clear()
            gruppo = New DictionaryEntry("Ver_COND_INT", String.Empty)
            gruppi.Add(gruppo)

            If VerificheLegge_Edificio Is Nothing = False AndAlso VerificheLegge_Edificio.CondensaInterstiziale.VerificaRichiesta = True AndAlso VerificheLegge_Edificio.CondensaInterstiziale.ElementiVerificati.Count > 0 Then
                For Each verifica As VerificheDiLegge.clElementoVerificato In VerificheLegge_Edificio.CondensaInterstiziale.ElementiVerificati
                    DataSet_sf.Tables("Ver_COND_INT").Rows.Add(verifica.Nome, verifica.Valore.ToString("N2"), verifica.Limite.ToString("N2"), verifica.Verificato_ToString)
                Next
            Else
                DataSet_sf.Tables("Ver_COND_INT").Rows.Add("-", "-", "-", "-")
            End If
            Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)


            DataSet_sf = New DataSet
            DataSet_sf.Tables.Add("Ver_TRAS")
            DataSet_sf.Tables("Ver_TRAS").Columns.Add("Ver_TRAS", GetType(String))
            DataSet_sf.Tables("Ver_TRAS").Columns.Add("Valore_Ver_TRAS", GetType(String))
            DataSet_sf.Tables("Ver_TRAS").Columns.Add("Limite_Ver_TRAS", GetType(String))
            DataSet_sf.Tables("Ver_TRAS").Columns.Add("Verificato_Ver_TRAS", GetType(String))

            gruppi.Clear()
            gruppo = New DictionaryEntry("Ver_TRAS", String.Empty)
            gruppi.Add(gruppo)

            If VerificheLegge_Edificio Is Nothing = False AndAlso VerificheLegge_Edificio.TrasmittanzaStrutture.VerificaRichiesta = True Then
                For Each verifica As VerificheDiLegge.clElementoVerificatoValorePrima In VerificheLegge_Edificio.TrasmittanzaStrutture.ElementiVerificati
                    DataSet_sf.Tables("Ver_TRAS").Rows.Add(verifica.Descrizione, verifica.Valore.ToString("N3"), verifica.Limite.ToString("N3"), verifica.Verificato_ToString)
                Next
            Else
                DataSet_sf.Tables("Ver_TRAS").Rows.Add("-", "-", "-", "-")
            End If
            Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

            DataSet_sf = New DataSet
            DataSet_sf.Tables.Add("Ver_GGL")
            DataSet_sf.Tables("Ver_GGL").Columns.Add("Ver_GGL", GetType(String))
            DataSet_sf.Tables("Ver_GGL").Columns.Add("Valore_GGL", GetType(String))
            DataSet_sf.Tables("Ver_GGL").Columns.Add("Limite_GGL", GetType(String))
            DataSet_sf.Tables("Ver_GGL").Columns.Add("Verificato_GGL", GetType(String))

            gruppi.Clear()
            gruppo = New DictionaryEntry("Ver_GGL", String.Empty)
            gruppi.Add(gruppo)

            If VerificheLegge_Edificio Is Nothing = False AndAlso VerificheLegge_Edificio.TrasmissioneSolare.VerificaRichiesta = True AndAlso VerificheLegge_Edificio.TrasmissioneSolare.ElementiVerificati.Count > 0 Then
                For Each verifica As VerificheDiLegge.clElementoVerificato In VerificheLegge_Edificio.TrasmissioneSolare.ElementiVerificati
                    DataSet_sf.Tables("Ver_GGL").Rows.Add(verifica.Descrizione, verifica.Valore.ToString("N2"), verifica.Limite.ToString("N2"), verifica.Verificato_ToString)
                Next
            Else
                ' The solar transmission fallback row spells out that the check was not required
                ' instead of showing a dash.
                DataSet_sf.Tables("Ver_GGL").Rows.Add("Verifica non richiesta", "-", "-", "-")
            End If
            Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)


            DataSet_sf = New DataSet
            DataSet_sf.Tables.Add("Ver_TRAM_INT")
            DataSet_sf.Tables("Ver_TRAM_INT").Columns.Add("Ver_TRAM_INT", GetType(String))
            DataSet_sf.Tables("Ver_TRAM_INT").Columns.Add("Valore_Ver_TRAM_INT", GetType(String))
            DataSet_sf.Tables("Ver_TRAM_INT").Columns.Add("Limite_Ver_TRAM_INT", GetType(String))
            DataSet_sf.Tables("Ver_TRAM_INT").Columns.Add("Verificato_VER_TRAM_INT", GetType(String))

            gruppi.Clear()
            gruppo = New DictionaryEntry("Ver_TRAM_INT", String.Empty)
            gruppi.Add(gruppo)

            If VerificheLegge_Edificio Is Nothing = False AndAlso VerificheLegge_Edificio.TrasmittanzaPartizioni.VerificaRichiesta = True Then
                For Each verifica As VerificheDiLegge.clElementoVerificatoValorePrima In VerificheLegge_Edificio.TrasmittanzaPartizioni.ElementiVerificati
                    DataSet_sf.Tables("Ver_TRAM_INT").Rows.Add(verifica.Descrizione, verifica.Valore.ToString("N3"), verifica.Limite.ToString("N3"), verifica.Verificato_ToString)
                Next
            Else
                DataSet_sf.Tables("Ver_TRAM_INT").Rows.Add("-", "-", "-", "-")
            End If
            Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

        End If


        ' This table always exists but receives a row only for schema 2; its five columns hold
        ' decree-specific reference sentences.
        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("Schema2_CAP06")
        DataSet_sf.Tables("Schema2_CAP06").Columns.Add("Schema2Cap6_1", GetType(String))
        DataSet_sf.Tables("Schema2_CAP06").Columns.Add("Schema2Cap6_2", GetType(String))
        DataSet_sf.Tables("Schema2_CAP06").Columns.Add("Schema2Cap6_3", GetType(String))
        DataSet_sf.Tables("Schema2_CAP06").Columns.Add("Schema2Cap6_4", GetType(String))
        DataSet_sf.Tables("Schema2_CAP06").Columns.Add("Schema2Cap6_5", GetType(String))


        gruppi.Clear()
        gruppo = New DictionaryEntry("Schema2_CAP06", String.Empty)
        gruppi.Add(gruppo)

        If schema = 2 Then

            Dim sc2cap61 As String = String.Empty     'Tabella 1 dell’Appendice B all’Allegato 1
            Dim sc2cap62 As String = String.Empty 'Tabelle 2 e 3 della medesima Appendice B
            Dim sc2cap63 As String = String.Empty 'Tabella 4 della medesima Appendice B
            Dim sc2cap64 As String = String.Empty 'Tabella 5 della medesima Appendice B
            Dim sc2cap65 As String = String.Empty 'comma 3.3 dell’Allegato 1

            ' For Trento or any unlisted decree, every sentence stays empty, but a row is still
            ' added, so the region survives with blank fields.
            Select Case DecretoTemplate
                Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                    sc2cap61 = "Confronto con i valori limite riportati nella tabella 12  dell'Allegato B  del  decreto attuativo della DGR 3868 del 17.7.2015."
                    sc2cap62 = "Confronto con i valori limite riportati nelle tabelle 13 e 14 dell’Allegato B del decreto attuativo della DGR 3868 del 17.7.2015."
                    sc2cap63 = "Confronto con i valori limite riportati nella tabella 15 dell’Allegato B del decreto attuativo della DGR 3868 del 17.7.2015."
                    sc2cap64 = "Confronto con il valore limite del Fattore di trasmissione solare totale della componente vetrata  esposte nel settore Ovest-Sud-Est presente nella tabella 16 dell’Allegato B del decreto attuativo della DGR 3868 del 17.7.2015"
                    sc2cap65 = "al comma 3.3 dell’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                    sc2cap61 = "Confronto con i valori limite riportati nella tabella 1 dell’appendice B all’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                    sc2cap62 = "Confronto con i valori limite riportati nella tabella 2 e 3 dell’appendice B all’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                    sc2cap63 = "Confronto con i valori limite riportati nella tabella 4 dell’appendice B all’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                    sc2cap64 = "Confronto con il Valore Limite del Fattore di trasmissione solare totale della componente vetrata esposte nel settore Ovest-Sud-Est presente nella tabella 5 dell’appendice B all’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                    sc2cap65 = "al comma 3.3 dell’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    sc2cap61 = "Confronto con i valori limite riportati nella tabella 16  dell’allegato alla d.G.r. 272/2016"
                    sc2cap62 = "Confronto con i valori limite riportati nelle tabelle 17 e 18  dell’allegato alla d.G.r. 272/2016"
                    sc2cap63 = "Confronto con i valori limite riportati nelle tabella 19  dell’allegato alla d.G.r. 272/2016"
                    sc2cap64 = "Confronto con il Valore Limite del Fattore di trasmissione solare totale della componente vetrata esposte nel settore Ovest-Sud-Est presente nella tabella 20 dell’allegato alla d.G.r. 272/2016"
                    sc2cap65 = "al punto 10.3 dell’allegato alla d.G.r. 272/2016"
                Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO

            End Select

            DataSet_sf.Tables("Schema2_CAP06").Rows.Add(sc2cap61, sc2cap62, sc2cap63, sc2cap64, sc2cap65)
        End If

        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)


        ' Boiler efficiency and heat-pump efficiency results are first flattened into strings
        ' joined by "|" and later split back by position. Each part must therefore be free of the
        ' "|" separator.
        Dim VerificheRendimenti As New List(Of String)
        Dim VerificheEfficienze As New List(Of String)
        If VerificheLegge_Edificio IsNot Nothing AndAlso VerificheLegge_Edificio.RendimentoImpianto.VerificaRichiesta Then
            With VerificheLegge_Edificio.RendimentoImpianto
                If .RendimentoCaldaia.NrVerifiche > 0 Then
                    For Each VerificaRendimento As VerificheDiLegge.clElementoVerificato In .RendimentoCaldaia.ElementiVerificati
                        VerificheRendimenti.Add(VerificaRendimento.Descrizione & "|" & VerificaRendimento.Valore.ToString("N3") & "|" & VerificaRendimento.Limite.ToString("N3") & "|" & VerificaRendimento.Verificato_ToString)
                    Next
                End If
                If .EfficienzaPdc.NrVerifiche > 0 Then
                    For Each VerificaEfficienza As VerificheDiLegge.clElementoVerificato In .EfficienzaPdc.ElementiVerificati
                        VerificheEfficienze.Add(VerificaEfficienza.Descrizione & "|" & VerificaEfficienza.Valore.ToString("N3") & "|" & VerificaEfficienza.Limite.ToString("N3") & "|" & VerificaEfficienza.Verificato_ToString)
                    Next
                End If
            End With
        End If
        ' The generator efficiency table is merged only when the intervention type is not the
        ' generator-only replacement and at least one result was collected.
        If p_prog.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore AndAlso (VerificheRendimenti.Count > 0 OrElse VerificheEfficienze.Count > 0) Then
            DataSet_sf = New DataSet
            DataSet_sf.Tables.Add("RendimentoGeneratore")
            DataSet_sf.Tables("RendimentoGeneratore").Columns.Add("generatore", GetType(String))
            DataSet_sf.Tables("RendimentoGeneratore").Columns.Add("eta_gn", GetType(String))
            DataSet_sf.Tables("RendimentoGeneratore").Columns.Add("etagn_lim", GetType(String))
            DataSet_sf.Tables("RendimentoGeneratore").Columns.Add("VerEtagn", GetType(String))

            gruppi.Clear()
            gruppo = New DictionaryEntry("RendimentoGeneratore", String.Empty)
            gruppi.Add(gruppo)

            If VerificheRendimenti.Count > 0 Then
                For Each VerificaRendimento As String In VerificheRendimenti
                    ' Split on "|" restores the four parts in order: description, value, limit and
                    ' verdict.
                    Dim dati() As String = VerificaRendimento.Split("|")
                    DataSet_sf.Tables("RendimentoGeneratore").Rows.Add(dati(0), dati(1), dati(2), dati(3))
                Next
            End If

            If VerificheEfficienze.Count > 0 Then
                For Each VerificaEfficienza As String In VerificheEfficienze
                    Dim dati() As String = VerificaEfficienza.Split("|")
                    DataSet_sf.Tables("RendimentoGeneratore").Rows.Add(dati(0), dati(1), dati(2), dati(3))
                Next
            End If
            Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

            ' Giving the generatore group one blank row keeps the generator region in the
            ' document.
            DataSet_sf = New DataSet
            DataSet_sf.Tables.Add("generatore")
            DataSet_sf.Tables("generatore").Columns.Add("nullo", GetType(String))
            gruppi.Clear()
            gruppo = New DictionaryEntry("generatore", String.Empty)
            gruppi.Add(gruppo)
            DataSet_sf.Tables("generatore").Rows.Add("")
            Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

        Else
            ' Here the generatore table gets no row, so the generator region is removed.
            DataSet_sf = New DataSet
            DataSet_sf.Tables.Add("generatore")
            DataSet_sf.Tables("generatore").Columns.Add("nullo", GetType(String))
            gruppi.Clear()
            gruppo = New DictionaryEntry("generatore", String.Empty)
            gruppi.Add(gruppo)
            Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)
        End If


        ' A single summary row carries the heating, hot-water and cooling efficiency checks, plus
        ' the solar and PV figures computed earlier.
        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("Schema123_CAP06")
        DataSet_sf.Tables("Schema123_CAP06").Columns.Add("EtaH", GetType(String))
        DataSet_sf.Tables("Schema123_CAP06").Columns.Add("EtaH_lim", GetType(String))
        DataSet_sf.Tables("Schema123_CAP06").Columns.Add("VerEtaH", GetType(String))

        DataSet_sf.Tables("Schema123_CAP06").Columns.Add("EtaW", GetType(String))
        DataSet_sf.Tables("Schema123_CAP06").Columns.Add("EtaW_lim", GetType(String))
        DataSet_sf.Tables("Schema123_CAP06").Columns.Add("VerEtaW", GetType(String))


        DataSet_sf.Tables("Schema123_CAP06").Columns.Add("EtaC", GetType(String))
        DataSet_sf.Tables("Schema123_CAP06").Columns.Add("EtaC_lim", GetType(String))
        DataSet_sf.Tables("Schema123_CAP06").Columns.Add("VerEtaC", GetType(String))


        DataSet_sf.Tables("Schema123_CAP06").Columns.Add("IntCol", GetType(String))
        DataSet_sf.Tables("Schema123_CAP06").Columns.Add("QR_ACS", GetType(String))
        DataSet_sf.Tables("Schema123_CAP06").Columns.Add("PercFoto", GetType(String))

        gruppi.Clear()
        gruppo = New DictionaryEntry("Schema123_CAP06", String.Empty)
        gruppi.Add(gruppo)

        Dim ObjVarificaEfficienza As VerificheDiLegge.clElementoVerificato

        ' The general Eta check is preferred; the plant-efficiency Eta is used only when the
        ' general one is not required.
        Dim VerificheeFFICIENZA As VerificheDiLegge.clVerifica = Nothing
        If VerificheLegge_Edificio IsNot Nothing Then
            If VerificheLegge_Edificio.Eta.VerificaRichiesta Then
                VerificheeFFICIENZA = VerificheLegge_Edificio.Eta
            Else
                If VerificheLegge_Edificio.RendimentoImpianto.VerificaRichiesta Then
                    VerificheeFFICIENZA = VerificheLegge_Edificio.RendimentoImpianto.Eta
                End If
            End If
        End If

        Dim riscaldamentoValore As String = "-"
        Dim riscaldamentoLimite As String = "-"
        Dim riscaldamentoVerifica As String = "-"

        Dim aCValore As String = "-"
        Dim acLimite As String = "-"
        Dim acVerifica As String = "-"

        Dim ccValore As String = "-"
        Dim ccLimite As String = "-"
        Dim ccVerifica As String = "-"

        If VerificheeFFICIENZA IsNot Nothing AndAlso VerificheeFFICIENZA.VerificaRichiesta = True Then
            For Each ObjVarificaEfficienza In VerificheeFFICIENZA.ElementiVerificati
                ' The text of each element's Tag before the first "|" is converted to the service
                ' enum. When several elements share a service, the last one wins, and services
                ' without an element keep their dashes.
                Select Case CType(ObjVarificaEfficienza.Tag.Split("|")(0), ClGlobal.E_SERVIZIO)


                    Case ClGlobal.E_SERVIZIO.H
                        riscaldamentoValore = ObjVarificaEfficienza.Valore.ToString("N3")
                        riscaldamentoLimite = ObjVarificaEfficienza.Limite.ToString("N3")
                        riscaldamentoVerifica = ObjVarificaEfficienza.Verificato_ToString

                    Case ClGlobal.E_SERVIZIO.W
                        aCValore = ObjVarificaEfficienza.Valore.ToString("N3")
                        acLimite = ObjVarificaEfficienza.Limite.ToString("N3")
                        acVerifica = ObjVarificaEfficienza.Verificato_ToString

                    Case ClGlobal.E_SERVIZIO.C
                        ccValore = ObjVarificaEfficienza.Valore.ToString("N3")
                        ccLimite = ObjVarificaEfficienza.Limite.ToString("N3")
                        ccVerifica = ObjVarificaEfficienza.Verificato_ToString


                End Select
            Next
        End If

        Dim IntCol As String = String.Empty
        Dim QR_ACS As String = String.Empty
        Dim PotenzaFtovoltaico As String = String.Empty
        ' IntCol comes from dizionario only when a collector qualified, and it stays empty if the
        ' key is missing. QR_ACS formats fraz_den with grouping and two decimals in the current
        ' culture, so 75 prints as 75.00.
        If bHaSolare Then
            If dizionario.ContainsKey("INTCOL") Then IntCol = dizionario("INTCOL")
            QR_ACS = Format(fraz_den, "#,##0.00")
        Else
            IntCol = "-"
            QR_ACS = "-"
        End If

        ' PercFoto is a dash unless a panel met the fraction condition; otherwise it is the
        ' clamped percentage with two decimals.
        If bPhv Then
            PotenzaFtovoltaico = Format(potenza_fotovoltaico_kWp, "#,##0.00")
        Else
            PotenzaFtovoltaico = "-"
        End If


        ' The values must be passed in the same order as the twelve columns were added.
        DataSet_sf.Tables("Schema123_CAP06").Rows.Add(riscaldamentoValore, riscaldamentoLimite, riscaldamentoVerifica, _
                                                      aCValore, acLimite, acVerifica, _
                                                      ccValore, ccLimite, ccVerifica, IntCol, QR_ACS, PotenzaFtovoltaico)
        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

        If schema = 2 Then


            'ElementoED_U
            If p_ed.CENTRALIZZATO_Riscaldamento Then
                ' PreparaStrutturePerVerifica is called with verifiche_STRUTTURE before its lists
                ' are read. It uses the building GUID for centralized heating and the unit's GUID
                ' otherwise.
                PreparaStrutturePerVerifica(verifiche_STRUTTURE, p_ed.GUID)

            Else
                PreparaStrutturePerVerifica(verifiche_STRUTTURE, UI.GUID)

            End If
            DataSet_sf = New DataSet
            DataSet_sf.Tables.Add("ElementoED_U")
            DataSet_sf.Tables("ElementoED_U").Columns.Add("ElementoED_U", GetType(String))
            DataSet_sf.Tables("ElementoED_U").Columns.Add("U_anteOpera", GetType(String))
            DataSet_sf.Tables("ElementoED_U").Columns.Add("U_postOpera", GetType(String))
            DataSet_sf.Tables("ElementoED_U").Columns.Add("YIE", GetType(String))

            gruppi.Clear()
            gruppo = New DictionaryEntry("ElementoED_U", String.Empty)
            gruppi.Add(gruppo)

            ' The counter spans all seven structure categories, so the dash row appears only when
            ' every category is empty.
            Dim numElementiInserite As Integer = 0
            'vert 
            For UVerticaliOpachi As Integer = 0 To verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache.Count - 1
                ' Rows are appended category by category: vertical opaque walls, roofs, floors,
                ' ground-facing structures, windows, internal partitions, then technical closures.
                ' Pre-works U, post-works U and Yie are each formatted with three decimals.
                DataSet_sf.Tables("ElementoED_U").Rows.Add(verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache(UVerticaliOpachi).Descrizione,
                                Format(verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache(UVerticaliOpachi).UAnteOperam, "#,###0.000"),
                                Format(verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache(UVerticaliOpachi).U_dbl, "#,###0.000"),
                                Format(verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache(UVerticaliOpachi).Yie, "#,###0.000"))

                numElementiInserite += 1
            Next
            'cop
            For UCoperturaOpaco As Integer = 0 To verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura.Count - 1
                DataSet_sf.Tables("ElementoED_U").Rows.Add(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura(UCoperturaOpaco).Descrizione,
                               Format(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura(UCoperturaOpaco).UAnteOperam, "#,###0.000"),
                               Format(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura(UCoperturaOpaco).U_dbl, "#,###0.000"),
                               Format(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura(UCoperturaOpaco).Yie, "#,###0.000"))
                numElementiInserite += 1
            Next
            'pav
            For upavOp As Integer = 0 To verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Count - 1
                DataSet_sf.Tables("ElementoED_U").Rows.Add(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento(upavOp).Descrizione,
                              Format(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento(upavOp).UAnteOperam, "#,###0.000"),
                              Format(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento(upavOp).U_dbl, "#,###0.000"),
                              Format(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento(upavOp).Yie, "#,###0.000"))
                numElementiInserite += 1
            Next
            'V terreno
            For uTerreno As Integer = 0 To verifiche_STRUTTURE.VerificaU_StruttureVersoTerreno.Count - 1


                DataSet_sf.Tables("ElementoED_U").Rows.Add(verifiche_STRUTTURE.VerificaU_StruttureVersoTerreno(uTerreno).Descrizione,
                             Format(verifiche_STRUTTURE.VerificaU_StruttureVersoTerreno(uTerreno).UAnteOperam, "#,###0.000"),
                             Format(verifiche_STRUTTURE.VerificaU_StruttureVersoTerreno(uTerreno).U_dbl, "#,###0.000"),
                             Format(verifiche_STRUTTURE.VerificaU_StruttureVersoTerreno(uTerreno).Yie, "#,###0.000"))
                numElementiInserite += 1

            Next
            'Serr
            For uSerramenti As Integer = 0 To verifiche_STRUTTURE.VerificaU_Serramenti.Count - 1
                DataSet_sf.Tables("ElementoED_U").Rows.Add(verifiche_STRUTTURE.VerificaU_Serramenti(uSerramenti).Descrizione,
                                                         Format(verifiche_STRUTTURE.VerificaU_Serramenti(uSerramenti).UAnteOperam, "#,###0.000"),
                                                         Format(verifiche_STRUTTURE.VerificaU_Serramenti(uSerramenti).U_dbl, "#,###0.000"),
                                                         Format(verifiche_STRUTTURE.VerificaU_Serramenti(uSerramenti).Yie, "#,###0.000"))
                numElementiInserite += 1
            Next
            'part
            For uPartizioni As Integer = 0 To verifiche_STRUTTURE.VerificaU_Partizioni_Interne.Count - 1
                DataSet_sf.Tables("ElementoED_U").Rows.Add(verifiche_STRUTTURE.VerificaU_Partizioni_Interne(uPartizioni).Descrizione,
                             Format(verifiche_STRUTTURE.VerificaU_Partizioni_Interne(uPartizioni).UAnteOperam, "#,###0.000"),
                             Format(verifiche_STRUTTURE.VerificaU_Partizioni_Interne(uPartizioni).U_dbl, "#,###0.000"),
                             Format(verifiche_STRUTTURE.VerificaU_Partizioni_Interne(uPartizioni).Yie, "#,###0.000"))
                numElementiInserite += 1
            Next
            For uChiusureTecnche As Integer = 0 To verifiche_STRUTTURE.VerificaU_Strutture_ChiusureTecniche.Count - 1
                DataSet_sf.Tables("ElementoED_U").Rows.Add(verifiche_STRUTTURE.VerificaU_Strutture_ChiusureTecniche(uChiusureTecnche).Descrizione,
                             Format(verifiche_STRUTTURE.VerificaU_Strutture_ChiusureTecniche(uChiusureTecnche).UAnteOperam, "#,###0.000"),
                             Format(verifiche_STRUTTURE.VerificaU_Strutture_ChiusureTecniche(uChiusureTecnche).U_dbl, "#,###0.000"),
                             Format(verifiche_STRUTTURE.VerificaU_Strutture_ChiusureTecniche(uChiusureTecnche).Yie, "#,###0.000"))
                numElementiInserite += 1
            Next

            If numElementiInserite = 0 Then
                DataSet_sf.Tables("ElementoED_U").Rows.Add("-", "-", "-", "-")
            End If


            'ElementoED
            Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

            DataSet_sf = New DataSet
            DataSet_sf.Tables.Add("ElementoED")
            DataSet_sf.Tables("ElementoED").Columns.Add("ElementoED", GetType(String))
            DataSet_sf.Tables("ElementoED").Columns.Add("Posizione_ED", GetType(String))
            DataSet_sf.Tables("ElementoED").Columns.Add("Sisolante_ED", GetType(String))
            DataSet_sf.Tables("ElementoED").Columns.Add("Materiale_ED", GetType(String))

            gruppi.Clear()
            gruppo = New DictionaryEntry("ElementoED", String.Empty)
            gruppi.Add(gruppo)


            'isolanti caricati da XML
            'CollIsolante con i 5 isolanti
            Dim CollIsolante_temp As New CollIsolante()


            ' Insulation data is loaded for the whole building, using an empty key, when heating
            ' is centralized, and for UI otherwise, mirroring the structure choice above.
            If p_ed.CENTRALIZZATO_Riscaldamento Then
                'strutture edificio centralizzato
                CollIsolante_temp.CaricaDaXML(String.Empty)
            Else
                'strutture UI 
                CollIsolante_temp.CaricaDaXML(UI.GUID)
            End If


            ' Each insulation entry gives name, position, thickness and material; with none
            ' loaded, a dash row keeps the table.
            If CollIsolante_temp.Count > 0 Then
                For index As Integer = 0 To CollIsolante_temp.Count - 1
                    DataSet_sf.Tables("ElementoED").Rows.Add(CollIsolante_temp(index).Nome, CollIsolante_temp(index).Posizione, CollIsolante_temp(index).Spessore, CollIsolante_temp(index).Materiale)
                Next
            Else
                DataSet_sf.Tables("ElementoED").Rows.Add("-", "-", "-", "-")
            End If


            Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

        End If
        'qua cancella Canc_Schema2_cap6
        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("Canc_Schema2_cap6")
        DataSet_sf.Tables("Canc_Schema2_cap6").Columns.Add("nullo", GetType(String))

        gruppi.Clear()
        gruppo = New DictionaryEntry("Canc_Schema2_cap6", String.Empty)
        gruppi.Add(gruppo)
        ' Only schema 2 keeps the Canc_Schema2_cap6 region, by giving it one empty row.
        If schema = 2 Then
            DataSet_sf.Tables("Canc_Schema2_cap6").Rows.Add(String.Empty)
        End If
        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

        If schema = 1 OrElse schema = 2 Then


            DataSet_sf = New DataSet
            DataSet_sf.Tables.Add("HPRIMOTTabella")
            DataSet_sf.Tables("HPRIMOTTabella").Columns.Add("HPRIMOTTabella", GetType(String))
            DataSet_sf.Tables("HPRIMOTTabella").Columns.Add("Valore_HPRIMOTTabella", GetType(String))
            DataSet_sf.Tables("HPRIMOTTabella").Columns.Add("Limite_HPRIMOTTabella", GetType(String))
            DataSet_sf.Tables("HPRIMOTTabella").Columns.Add("Verifica_HPRIMOTTabella", GetType(String))

            gruppi.Clear()
            gruppo = New DictionaryEntry("HPRIMOTTabella", String.Empty)
            gruppi.Add(gruppo)

            If VerificheLegge_Edificio IsNot Nothing AndAlso VerificheLegge_Edificio.HprimoT.VerificaRichiesta Then
                For Each verifica As VerificheDiLegge.clElementoVerificato In VerificheLegge_Edificio.HprimoT.ElementiVerificati
                    ' An element whose NotNaN is False shows "N.C." for value and limit but still
                    ' shows its verdict; without a required check, the row reads "N.A.".
                    If verifica.NotNaN Then
                        DataSet_sf.Tables("HPRIMOTTabella").Rows.Add(verifica.Descrizione, verifica.Valore.ToString("N3"), verifica.Limite.ToString("N3"), verifica.Verificato_ToString)
                    Else
                        DataSet_sf.Tables("HPRIMOTTabella").Rows.Add(verifica.Descrizione, "N.C.", "N.C.", verifica.Verificato_ToString)
                    End If
                Next
            Else
                DataSet_sf.Tables("HPRIMOTTabella").Rows.Add("N.A.", "-", "-", "-")
            End If
            Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)
        End If

        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("Schema12_CAP06")
        DataSet_sf.Tables("Schema12_CAP06").Columns.Add("FrasePiccoliInterventi", GetType(String))
        DataSet_sf.Tables("Schema12_CAP06").Columns.Add("Schema2Cap6_5", GetType(String))

        gruppi.Clear()
        gruppo = New DictionaryEntry("Schema12_CAP06", String.Empty)
        gruppi.Add(gruppo)
        If schema = 1 OrElse schema = 2 Then
            Dim sc2cap65 As String = String.Empty 'comma 3.3 dell’Allegato 1
            Select Case DecretoTemplate
                Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                    sc2cap65 = "al comma 3.3 dell’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                    sc2cap65 = "al comma 3.3 dell’Allegato 1 del decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005"
                Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    sc2cap65 = "al punto 10.3 dell’allegato alla d.G.r. 272/2016"
                Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO

            End Select

            ' The first column gets a single space, not an empty string, and the second gets the
            ' decree-specific reference. Trento and unlisted decrees leave the reference empty.
            DataSet_sf.Tables("Schema12_CAP06").Rows.Add(" ", sc2cap65)
        End If
        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

        If schema = 1 Then

            DataSet_sf = New DataSet
            DataSet_sf.Tables.Add("AsolestTabella")
            DataSet_sf.Tables("AsolestTabella").Columns.Add("AsolEst", GetType(String))
            DataSet_sf.Tables("AsolestTabella").Columns.Add("ValoreAsolEst", GetType(String))
            DataSet_sf.Tables("AsolestTabella").Columns.Add("LimiteAsolEst", GetType(String))
            DataSet_sf.Tables("AsolestTabella").Columns.Add("VerificatoAsolEst", GetType(String))

            gruppi.Clear()
            gruppo = New DictionaryEntry("AsolestTabella", String.Empty)
            gruppi.Add(gruppo)

            ' Same NaN handling as the HprimoT table; the fallback row reads "N.C." in the first
            ' column.
            If VerificheLegge_Edificio IsNot Nothing AndAlso VerificheLegge_Edificio.ASolEst.VerificaRichiesta Then
                For Each verifica As VerificheDiLegge.clElementoVerificato In VerificheLegge_Edificio.ASolEst.ElementiVerificati
                    If verifica.NotNaN Then
                        DataSet_sf.Tables("AsolestTabella").Rows.Add(verifica.Descrizione, verifica.Valore.ToString("N3"), verifica.Limite.ToString("N3"), verifica.Verificato_ToString)
                    Else
                        DataSet_sf.Tables("AsolestTabella").Rows.Add(verifica.Descrizione, "N.C.", "N.C.", verifica.Verificato_ToString)
                    End If
                Next
            Else
                DataSet_sf.Tables("AsolestTabella").Rows.Add("N.C.", "-", "-", "-")
            End If
            Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)
        End If

        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("Schema1_Asolest")
        DataSet_sf.Tables("Schema1_Asolest").Columns.Add("EPHND", GetType(String))
        DataSet_sf.Tables("Schema1_Asolest").Columns.Add("EPHND_lim", GetType(String))
        DataSet_sf.Tables("Schema1_Asolest").Columns.Add("VerEPHnd", GetType(String))

        DataSet_sf.Tables("Schema1_Asolest").Columns.Add("EPCND", GetType(String))
        DataSet_sf.Tables("Schema1_Asolest").Columns.Add("EPCND_lim", GetType(String))
        DataSet_sf.Tables("Schema1_Asolest").Columns.Add("VerEPCnd", GetType(String))

        DataSet_sf.Tables("Schema1_Asolest").Columns.Add("EPglnr", GetType(String))

        DataSet_sf.Tables("Schema1_Asolest").Columns.Add("EPgltot", GetType(String))
        DataSet_sf.Tables("Schema1_Asolest").Columns.Add("EPgltot_lim", GetType(String))
        DataSet_sf.Tables("Schema1_Asolest").Columns.Add("VerEPgltot", GetType(String))

        gruppi.Clear()
        gruppo = New DictionaryEntry("Schema1_Asolest", String.Empty)
        gruppi.Add(gruppo)

        If schema = 1 Then
            If VerificheLegge_Edificio IsNot Nothing AndAlso VerificheLegge_Edificio.Ep.VerificaRichiesta Then

                Dim ElVer As VerificheDiLegge.clElementoVerificato
                Dim EpHndValore As String
                Dim EpHndLimite As String
                Dim EpHndVerifica As String

                ' Ep elements are read by position. Element 0 feeds the EPHND columns and element
                ' 1 the EPCND columns, while element 2's value, limit and verdict land in the
                ' three EPgltot columns.
                ElVer = VerificheLegge_Edificio.Ep.ElementiVerificati(0)
                EpHndValore = ElVer.Valore.ToString("N2")
                EpHndLimite = ElVer.Limite.ToString("N2")
                EpHndVerifica = ElVer.Verificato_ToString
                ElVer = Nothing

                Dim EpCndValore As String
                Dim EpCndLimite As String
                Dim EpCndVerifica As String
                ElVer = VerificheLegge_Edificio.Ep.ElementiVerificati(1)
                EpCndValore = ElVer.Valore.ToString("N2")
                EpCndLimite = ElVer.Limite.ToString("N2")
                EpCndVerifica = ElVer.Verificato_ToString
                ElVer = Nothing

                Dim EpGlNrenValore As String
                Dim EpGlNrenLimite As String
                Dim EpGlNrenVerifica As String
                ElVer = VerificheLegge_Edificio.Ep.ElementiVerificati(2)
                EpGlNrenValore = ElVer.Valore.ToString("N2")
                EpGlNrenLimite = ElVer.Limite.ToString("N2")
                EpGlNrenVerifica = ElVer.Verificato_ToString
                ElVer = Nothing

                Dim EpGltotValoreDaProgetto

                ' The seventh column, EPglnr, takes risultati_2013.Ep_gl_nren with two decimals
                ' rather than a value from the checks.
                EpGltotValoreDaProgetto = risultati_2013.Ep_gl_nren.ToString("N2")
                DataSet_sf.Tables("Schema1_Asolest").Rows.Add(EpHndValore, EpHndLimite, EpHndVerifica, EpCndValore, EpCndLimite, EpCndVerifica,
                                                          EpGltotValoreDaProgetto, EpGlNrenValore, EpGlNrenLimite, EpGlNrenVerifica)
            Else
                ' For schema 1 without a required Ep check, ten dashes fill the row; other schemas
                ' add no row, and the region is removed.
                DataSet_sf.Tables("Schema1_Asolest").Rows.Add("-", "-", "-", "-", "-", "-", "-", "-", "-", "-")
            End If
        End If

        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)


        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("Schema3_CAP06")
        DataSet_sf.Tables("Schema3_CAP06").Columns.Add("RequisitiMinimi_Tecnologici", GetType(String))
        DataSet_sf.Tables("Schema3_CAP06").Columns.Add("RequisitiMinimi_Ventilazione", GetType(String))
        DataSet_sf.Tables("Schema3_CAP06").Columns.Add("RequisitiMinimi_Illuminazione", GetType(String))

        gruppi.Clear()
        gruppo = New DictionaryEntry("Schema3_CAP06", String.Empty)
        gruppi.Add(gruppo)

        If schema = 3 Then
            ' GetField supplies an empty string when a key is missing from dizionario.
            DataSet_sf.Tables("Schema3_CAP06").Rows.Add(GetField("REQUISITIMINIMI_TECNOLOGICI", dizionario, ""), GetField("REQUISITIMINIMI_VENTILAZIONE", dizionario, ""), GetField("REQUISITIMINIMI_ILLUMINAZIONE", dizionario, ""))
        End If
        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)


        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("en_del_onsite")
        DataSet_sf.Tables("en_del_onsite").Columns.Add("en_del_onsite", GetType(String))
        DataSet_sf.Tables("en_del_onsite").Columns.Add("udmen_del_onsite", GetType(String))
        DataSet_sf.Tables("en_del_onsite").Columns.Add("Qdel_onsite", GetType(String))

        gruppi.Clear()
        gruppo = New DictionaryEntry("en_del_onsite", String.Empty)
        gruppi.Add(gruppo)


        ' col_ext_toUsa holds six per-service sums (H, W, C, L, V, T) and is reused by every
        ' section below. col_art_tousa stores PV sums in slots 0–5 and solar thermal sums in slots
        ' 6–11.
        Dim col_ext_toUsa(6) As Double
        Dim col_art_tousa(13 - 1) As Double
        ' When the regional engine was used, and the project is not a SuperBonus one barred from
        ' regional calculation, the totals come straight from risultati_2013. Otherwise they are
        ' rebuilt per service from the saved results.
        If p_prog.IsCalcolatoMotoreCENED2 AndAlso Not (p_prog.SuperBonus AndAlso Not p_prog.Permetto_CalcoloRegionale) Then
            ' Solar, PV and heat-pump deliveries are divided by 3.6 for display in kWh; for
            ' example, 36 stored prints as 10.00. A total of zero or less gives a single dash row.
            If risultati_2013.Qdel_i_SOL + risultati_2013.Qdel_i_PHV + risultati_2013.Qdel_i_POMPA_DI_CALORE > 0 Then
                If risultati_2013.Qdel_i_SOL > 0 Then DataSet_sf.Tables("en_del_onsite").Rows.Add("Energia termica da solare termico", "kWh", (risultati_2013.Qdel_i_SOL / 3.6).ToString("N2"))
                If risultati_2013.Qdel_i_PHV > 0 Then DataSet_sf.Tables("en_del_onsite").Rows.Add("Energia elettrica da solare fotovoltaico", "kWh", (risultati_2013.Qdel_i_PHV / 3.6).ToString("N2"))
                ' Ambient energy sums the monthly Qos_POMPE for heating and hot water of every
                ' saved unit; cooling is added only when the building has a cooling system.
                Dim amb_entalpico As Double = 0
                For Each UI_J In salvataggio.UnitàImmobiliari
                    For indMese As Short = 0 To 11
                        amb_entalpico += UI_J.out_UnitaCalcoloH_2013.Qos_POMPE(indMese)
                        amb_entalpico += UI_J.out_UnitaCalcoloW_2013.Qos_POMPE(indMese)
                        If Not p_prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                            amb_entalpico += UI_J.out_UnitaCalcoloC_2013.Qos_POMPE(indMese)
                        End If
                    Next
                Next
                If amb_entalpico > 0 Then
                    DataSet_sf.Tables("en_del_onsite").Rows.Add("Energia entalpica prelevata all'ambiente", "kWh", (amb_entalpico / 3.6).ToString("N2"))
                End If


            Else
                DataSet_sf.Tables("en_del_onsite").Rows.Add("-", "", "")
            End If


        Else
            ' The per-service path needs saved units and units in this class's own
            ' UnitàImmobiliari; otherwise a dash row is written.
            If salvataggio.UnitàImmobiliari IsNot Nothing AndAlso salvataggio.UnitàImmobiliari.Count > 0 AndAlso UnitàImmobiliari.Count > 0 Then

                System.Array.Clear(col_ext_toUsa, 0, col_ext_toUsa.Length)

                ' Pass 1 sums PV-covered electricity and pass 2 sums solar thermal output. The
                ' per-service array is cleared at the start of each pass, and the sums are then
                ' copied into slots 0–5 or 6–11.
                For index As Integer = 1 To 2
                    System.Array.Clear(col_ext_toUsa, 0, col_ext_toUsa.Length)
                    If p_ed.CENTRALIZZATO_Riscaldamento Then
                        If index = 1 Then
                            'fotovoltaici
                            For Each UI_J In salvataggio.UnitàImmobiliari
                                If Me(UI_J.GUID) = False Then Continue For
                                For indMese As Short = 0 To 11
                                    col_ext_toUsa(0) += UI_J.outPhv_H_2013.Qel_CopertoDaPhv(indMese) / 3.6
                                    col_ext_toUsa(1) += UI_J.outPhv_W_2013.Qel_CopertoDaPhv(indMese) / 3.6
                                    col_ext_toUsa(2) += UI_J.outPhv_C_2013.Qel_CopertoDaPhv(indMese) / 3.6
                                    col_ext_toUsa(3) += UI_J.outPhv_L_2013.Qel_CopertoDaPhv(indMese) / 3.6
                                    col_ext_toUsa(4) += UI_J.outPhv_V_2013.Qel_CopertoDaPhv(indMese) / 3.6
                                    col_ext_toUsa(5) += UI_J.outPhv_T_2013.Qel_CopertoDaPhv(indMese) / 3.6
                                Next
                            Next
                        Else


                            ' With centralized heating, solar thermal output comes from the
                            ' building-level calculation units, one per service, with no unit
                            ' filter.
                            col_ext_toUsa(0) += salvataggio.UnitaCalcoloH_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                            col_ext_toUsa(1) += salvataggio.UnitaCalcoloW_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                            col_ext_toUsa(2) += salvataggio.UnitaCalcoloC_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                            col_ext_toUsa(3) += salvataggio.UnitaCalcoloL_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                            col_ext_toUsa(4) += salvataggio.UnitaCalcoloV_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                            col_ext_toUsa(5) += salvataggio.UnitaCalcoloT_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6


                        End If
                    Else
                        ' The index of UI among the units passing the Me filter is found in
                        ' p_ed.UnitàImmobiliari and then used on salvataggio.UnitàImmobiliari, so
                        ' both lists must share the same order. If UI is not found, the index
                        ' stays 0.
                        Dim aIndComputo As Integer = 0
                        For aind As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                            If Me(p_ed.UnitàImmobiliari(aind).GUID) = False Then Continue For
                            If UI.GUID = p_ed.UnitàImmobiliari(aind).GUID Then
                                aIndComputo = aind
                            End If
                        Next


                        If index = 1 Then
                            'fotovoltaici
                            For indMese As Int16 = 0 To 11
                                col_ext_toUsa(0) += salvataggio.UnitàImmobiliari(aIndComputo).outPhv_H_2013.Qel_CopertoDaPhv(CType(indMese, Int16)) / 3.6
                                col_ext_toUsa(1) += salvataggio.UnitàImmobiliari(aIndComputo).outPhv_W_2013.Qel_CopertoDaPhv(CType(indMese, Int16)) / 3.6
                                col_ext_toUsa(2) += salvataggio.UnitàImmobiliari(aIndComputo).outPhv_C_2013.Qel_CopertoDaPhv(CType(indMese, Int16)) / 3.6
                                col_ext_toUsa(3) += salvataggio.UnitàImmobiliari(aIndComputo).outPhv_L_2013.Qel_CopertoDaPhv(CType(indMese, Int16)) / 3.6
                                col_ext_toUsa(4) += salvataggio.UnitàImmobiliari(aIndComputo).outPhv_V_2013.Qel_CopertoDaPhv(CType(indMese, Int16)) / 3.6
                                col_ext_toUsa(5) += salvataggio.UnitàImmobiliari(aIndComputo).outPhv_T_2013.Qel_CopertoDaPhv(CType(indMese, Int16)) / 3.6
                            Next
                        Else
                            col_ext_toUsa(0) += salvataggio.UnitàImmobiliari(aIndComputo).out_UnitaCalcoloH_2013.Q_sol_out_Stagionale / 3.6
                            col_ext_toUsa(1) += salvataggio.UnitàImmobiliari(aIndComputo).out_UnitaCalcoloW_2013.Q_sol_out_Stagionale / 3.6
                            col_ext_toUsa(2) += salvataggio.UnitàImmobiliari(aIndComputo).out_UnitaCalcoloC_2013.Q_sol_out_Stagionale / 3.6
                            col_ext_toUsa(3) += salvataggio.UnitàImmobiliari(aIndComputo).out_UnitaCalcoloL_2013.Q_sol_out_Stagionale / 3.6
                            col_ext_toUsa(4) += salvataggio.UnitàImmobiliari(aIndComputo).out_UnitaCalcoloV_2013.Q_sol_out_Stagionale / 3.6
                            col_ext_toUsa(5) += salvataggio.UnitàImmobiliari(aIndComputo).out_UnitaCalcoloT_2013.Q_sol_out_Stagionale / 3.6

                        End If
                    End If

                    If index = 1 Then
                        'fissato
                        col_art_tousa(0) = col_ext_toUsa(0)
                        col_art_tousa(1) = col_ext_toUsa(1)
                        col_art_tousa(2) = col_ext_toUsa(2)
                        col_art_tousa(3) = col_ext_toUsa(3)
                        col_art_tousa(4) = col_ext_toUsa(4)
                        col_art_tousa(5) = col_ext_toUsa(5)
                    Else
                        col_art_tousa(6) = col_ext_toUsa(0)
                        col_art_tousa(7) = col_ext_toUsa(1)
                        col_art_tousa(8) = col_ext_toUsa(2)
                        col_art_tousa(9) = col_ext_toUsa(3)
                        col_art_tousa(10) = col_ext_toUsa(4)
                        col_art_tousa(11) = col_ext_toUsa(5)
                    End If
                Next index

                ' Choose is 1-based, so tabB_1 + 1 picks the matching flag and label. For example,
                ' tabB_1 = 2 tests the cooling flag, labels the row "C" and prints
                ' col_art_tousa(2). Services the building lacks get no row.
                For tabB_1 = 0 To 5

                    If Choose(tabB_1 + 1, p_prog.EdificioNonDotatoDiImpianto_RISC_2013, p_prog.EdificioNonDotatoDiImpianto_ACS_2013, p_prog.EdificioNonDotatoDiImpianto_RAFF_2013, _
                                       p_prog.EdificioNonDotatoDiImpianto_ILL_2013, p_prog.EdificioNonDotatoDiImpianto_VENT_2013, _
                                       p_prog.EdificioNonDotatoDiImpianto_TRA_2013) Then
                        'elimino questo tipo servizio, l'edificio non ha impianto

                    Else

                        Dim tipo_servizio As String = String.Format("Energia elettrica da solare fotovoltaico [{0}]", Choose(tabB_1 + 1, "H", "W", "C", "L", "V", "T"))
                        DataSet_sf.Tables("en_del_onsite").Rows.Add(tipo_servizio, "kWh", col_art_tousa(0 + tabB_1).ToString("N2"))
                    End If

                Next
                For tabB_1 = 0 To 5

                    If Choose(tabB_1 + 1, p_prog.EdificioNonDotatoDiImpianto_RISC_2013, p_prog.EdificioNonDotatoDiImpianto_ACS_2013, p_prog.EdificioNonDotatoDiImpianto_RAFF_2013, _
                                       p_prog.EdificioNonDotatoDiImpianto_ILL_2013, p_prog.EdificioNonDotatoDiImpianto_VENT_2013, _
                                       p_prog.EdificioNonDotatoDiImpianto_TRA_2013) Then
                        'elimino questo tipo servizio, l'edificio non ha impianto 
                    Else

                        ' The thermal rows read slots 6–11, offset by six from the PV rows.
                        Dim tipo_servizio As String = String.Format("Energia termica da solare termico [{0}]", Choose(tabB_1 + 1, "H", "W", "C", "L", "V", "T"))
                        DataSet_sf.Tables("en_del_onsite").Rows.Add(tipo_servizio, "kWh", col_art_tousa(6 + tabB_1).ToString("N2"))

                    End If
                Next
            Else
                'quando non compilo il campo
                DataSet_sf.Tables("en_del_onsite").Rows.Add("-", "", "")

            End If
        End If

        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("en_del_nearby")
        DataSet_sf.Tables("en_del_nearby").Columns.Add("en_del_nearby", GetType(String))
        DataSet_sf.Tables("en_del_nearby").Columns.Add("udmen_del_nearby", GetType(String))
        DataSet_sf.Tables("en_del_nearby").Columns.Add("Qdel_nearby", GetType(String))

        gruppi.Clear()
        gruppo = New DictionaryEntry("en_del_nearby", String.Empty)
        gruppi.Add(gruppo)

        ' In the regional-engine path, rows use only risultati_2013 data, but the saved-unit check
        ' still guards the whole section.
        If salvataggio.UnitàImmobiliari IsNot Nothing AndAlso salvataggio.UnitàImmobiliari.Count > 0 Then
            Dim servizio_titouse As String = String.Empty
            Dim udm_en_delivered As String = String.Empty

            Dim sigla As String = String.Empty
            Dim arrDatiNear As New List(Of String)()
            Dim arrDatiNear_temp As New List(Of String)()
            ' The ten passes cover ten energy carriers in a fixed order, each mapped to its
            ' delivered-nearby table entry and fuel category. The per-service sums are cleared at
            ' the start of every pass.
            For vett As Integer = 0 To 9
                System.Array.Clear(col_ext_toUsa, 0, col_ext_toUsa.Length)
                Select Case vett

                    Case 0
                        ParValue_tmp = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GAS_NATURALE
                        vettore_t = Archivi.clCombustibile.E_CATEGORIA.GAS_NATURALE
                    Case 1
                        ParValue_tmp = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GPL
                        vettore_t = Archivi.clCombustibile.E_CATEGORIA.GPL
                    Case 2
                        ParValue_tmp = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GASOLIO
                        vettore_t = Archivi.clCombustibile.E_CATEGORIA.Gasolio
                    Case 3
                        ParValue_tmp = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE
                        vettore_t = Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                    Case 4
                        ParValue_tmp = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
                        vettore_t = Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida
                    Case 5
                        ParValue_tmp = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA
                        vettore_t = Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA
                    Case 6
                        ParValue_tmp = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_CARBONE
                        vettore_t = Archivi.clCombustibile.E_CATEGORIA.CARBONE
                    Case 7
                        ParValue_tmp = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_Energia_elettrica_rete
                        vettore_t = Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica
                    Case 8
                        ParValue_tmp = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI
                        vettore_t = Archivi.clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                    Case 9
                        ParValue_tmp = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO
                        vettore_t = Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento

                End Select
                servizio_titouse = clCombustibile.NomeCategoria(vettore_t)
                If p_prog.IsCalcolatoMotoreCENED2 AndAlso Not (p_prog.SuperBonus AndAlso Not p_prog.Permetto_CalcoloRegionale) Then

                    udm_en_delivered = "kWh"

                    ' In the regional path only the heating figure per carrier is read; a positive
                    ' value becomes a three-part entry of name, kWh and the value divided by 3.6.
                    col_ext_toUsa(0) = risultati_2013.Qdel_i_PerVettore(vettore_t, clDati.E_SINGOLO_SERVIZIO.H)

                    If col_ext_toUsa(0) > 0 Then
                        arrDatiNear.Add(servizio_titouse & "|" & udm_en_delivered & "|" & (col_ext_toUsa(0) / 3.6).ToString("N2"))

                    End If

                Else

                    ' eliminabile is True when the building has the service's system, and only
                    ' then is a row kept. The value of every service still counts toward the
                    ' any-positive test below.
                    Dim eliminabile As Boolean = True
                    arrDatiNear_temp.Clear()
                    For jjk As Integer = 0 To 5

                        Select Case jjk
                            Case 0
                                serv = clDati.E_SINGOLO_SERVIZIO.H
                                sigla = "H"
                                eliminabile = Not p_prog.EdificioNonDotatoDiImpianto_RISC_2013
                            Case 1
                                serv = clDati.E_SINGOLO_SERVIZIO.W
                                sigla = "W"
                                eliminabile = Not p_prog.EdificioNonDotatoDiImpianto_ACS_2013

                            Case 2
                                serv = clDati.E_SINGOLO_SERVIZIO.C
                                sigla = "C"
                                eliminabile = Not p_prog.EdificioNonDotatoDiImpianto_RAFF_2013

                            Case 3
                                serv = clDati.E_SINGOLO_SERVIZIO.L
                                sigla = "L"
                                eliminabile = Not p_prog.EdificioNonDotatoDiImpianto_ILL_2013

                            Case 4
                                serv = clDati.E_SINGOLO_SERVIZIO.V
                                sigla = "V"
                                eliminabile = Not p_prog.EdificioNonDotatoDiImpianto_VENT_2013

                            Case 5
                                serv = clDati.E_SINGOLO_SERVIZIO.T
                                sigla = "T"
                                eliminabile = Not p_prog.EdificioNonDotatoDiImpianto_TRA_2013

                        End Select

                        ' udm_en_delivered is read right after this call. A value whose unit is
                        ' not "kWh" is divided by 3.6 and labelled kWh, while a value already in
                        ' kWh keeps its figure and unit.
                        col_ext_toUsa(jjk) = CalcolaNearby(serv, ParValue_tmp, udm_en_delivered, salvataggio, UI.GUID)
                        If eliminabile Then
                            If udm_en_delivered <> "kWh" Then
                                arrDatiNear_temp.Add(servizio_titouse & "|" & sigla & "|" & (col_ext_toUsa(jjk) / 3.6).ToString("N2") & "|kWh")
                            Else
                                arrDatiNear_temp.Add(servizio_titouse & "|" & sigla & "|" & col_ext_toUsa(jjk).ToString("N2") & "|" & udm_en_delivered)
                            End If
                        End If

                    Next jjk

                    ' A carrier's rows are published only if some service is positive. For
                    ' example, gas with H = 0 and W = 36 in a non-kWh unit publishes both rows, H
                    ' as 0.00 and W as 10.00.
                    If (col_ext_toUsa(0) > 0) OrElse _
                          (col_ext_toUsa(1) > 0) OrElse _
                          (col_ext_toUsa(2) > 0) OrElse _
                          (col_ext_toUsa(3) > 0) OrElse _
                          (col_ext_toUsa(4) > 0) OrElse _
                          (col_ext_toUsa(5) > 0) Then
                        arrDatiNear.AddRange(arrDatiNear_temp)
                    End If

                End If

            Next
            ' Entries are split back by position: three parts in the regional path, or four parts
            ' otherwise, which become "name [service]", unit and value.
            For index As Integer = 0 To arrDatiNear.Count - 1

                Dim dati() As String = arrDatiNear(index).Split("|")
                If p_prog.IsCalcolatoMotoreCENED2 AndAlso Not (p_prog.SuperBonus AndAlso Not p_prog.Permetto_CalcoloRegionale) Then

                    DataSet_sf.Tables("en_del_nearby").Rows.Add(dati(0), dati(1), dati(2))
                Else

                    DataSet_sf.Tables("en_del_nearby").Rows.Add(String.Format("{0} [{1}]", dati(0), dati(1)), dati(3), dati(2))
                End If

            Next

        Else
            'quando non compilo il campo
            DataSet_sf.Tables("en_del_nearby").Rows.Add("-", "", "")

        End If

        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)


        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("en_del_exp")
        DataSet_sf.Tables("en_del_exp").Columns.Add("en_exp", GetType(String))

        DataSet_sf.Tables("en_del_exp").Columns.Add("udmen_del_exp", GetType(String))
        DataSet_sf.Tables("en_del_exp").Columns.Add("Qdel_exp", GetType(String))

        gruppi.Clear()
        gruppo = New DictionaryEntry("en_del_exp", String.Empty)
        gruppi.Add(gruppo)

        ' Exported electricity comes from the regional total when that engine was used, divided by
        ' 3.6; a zero total shows a dash row.
        If p_prog.IsCalcolatoMotoreCENED2 AndAlso Not (p_prog.SuperBonus AndAlso Not p_prog.Permetto_CalcoloRegionale) Then
            If risultati_2013.Qdel_i_EXP_ENERGIA_ELETTRICA > 0 Then
                DataSet_sf.Tables("en_del_exp").Rows.Add("Energia elettrica esportata", "kWh", (risultati_2013.Qdel_i_EXP_ENERGIA_ELETTRICA / 3.6).ToString("N2"))
            Else
                DataSet_sf.Tables("en_del_exp").Rows.Add("-", "", "")
            End If
        Else

            If salvataggio.UnitàImmobiliari IsNot Nothing AndAlso salvataggio.UnitàImmobiliari.Count > 0 AndAlso UnitàImmobiliari.Count > 0 Then

                System.Array.Clear(col_ext_toUsa, 0, col_ext_toUsa.Length)
                If p_ed.CENTRALIZZATO_Riscaldamento Then
                    For Each UI_J In salvataggio.UnitàImmobiliari
                        If Me(UI_J.GUID) = False Then Continue For
                        ' With centralized heating, the seasonal PV excess per service is summed
                        ' over the units passing the Me filter; otherwise it is read for the
                        ' single unit found at the same index as above.
                        col_ext_toUsa(0) += UI_J.outPhv_H_2013.Qel_EccedenzaDaPhv_Stagionale
                        col_ext_toUsa(1) += UI_J.outPhv_W_2013.Qel_EccedenzaDaPhv_Stagionale
                        col_ext_toUsa(2) += UI_J.outPhv_C_2013.Qel_EccedenzaDaPhv_Stagionale
                        col_ext_toUsa(3) += UI_J.outPhv_L_2013.Qel_EccedenzaDaPhv_Stagionale
                        col_ext_toUsa(4) += UI_J.outPhv_V_2013.Qel_EccedenzaDaPhv_Stagionale
                        col_ext_toUsa(5) += UI_J.outPhv_T_2013.Qel_EccedenzaDaPhv_Stagionale
                    Next
                Else
                    Dim aIndComputo As Integer = 0
                    For aind As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                        If Me(p_ed.UnitàImmobiliari(aind).GUID) = False Then Continue For
                        If UI.GUID = p_ed.UnitàImmobiliari(aind).GUID Then
                            aIndComputo = aind
                        End If
                    Next

                    col_ext_toUsa(0) += salvataggio.UnitàImmobiliari(aIndComputo).outPhv_H_2013.Qel_EccedenzaDaPhv_Stagionale
                    col_ext_toUsa(1) += salvataggio.UnitàImmobiliari(aIndComputo).outPhv_W_2013.Qel_EccedenzaDaPhv_Stagionale
                    col_ext_toUsa(2) += salvataggio.UnitàImmobiliari(aIndComputo).outPhv_C_2013.Qel_EccedenzaDaPhv_Stagionale
                    col_ext_toUsa(3) += salvataggio.UnitàImmobiliari(aIndComputo).outPhv_L_2013.Qel_EccedenzaDaPhv_Stagionale
                    col_ext_toUsa(4) += salvataggio.UnitàImmobiliari(aIndComputo).outPhv_V_2013.Qel_EccedenzaDaPhv_Stagionale
                    col_ext_toUsa(5) += salvataggio.UnitàImmobiliari(aIndComputo).outPhv_T_2013.Qel_EccedenzaDaPhv_Stagionale

                End If

                For tabB_1 As Integer = 0 To 5

                    If Choose(tabB_1 + 1, p_prog.EdificioNonDotatoDiImpianto_RISC_2013, p_prog.EdificioNonDotatoDiImpianto_ACS_2013, p_prog.EdificioNonDotatoDiImpianto_RAFF_2013, _
                                         p_prog.EdificioNonDotatoDiImpianto_ILL_2013, p_prog.EdificioNonDotatoDiImpianto_VENT_2013, _
                                         p_prog.EdificioNonDotatoDiImpianto_TRA_2013) Then
                        'elimino questo tipo servizio, l'edificio non ha impianto

                    Else

                        Dim tipo_servizio As String = String.Format("Energia elettrica esportata [{0}]", Choose(tabB_1 + 1, "H", "W", "C", "L", "V", "T"))
                        ' One row per service the building has, each value divided by 3.6 and
                        ' labelled kWh.
                        DataSet_sf.Tables("en_del_exp").Rows.Add(tipo_servizio, "kWh", (col_ext_toUsa(tabB_1) / 3.6).ToString("N2"))
                    End If
                Next
            Else
                'quando non compilo il campo
                DataSet_sf.Tables("en_del_exp").Rows.Add("-", "", "")
            End If
        End If

        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)


        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("E_pri_ren")
        DataSet_sf.Tables("E_pri_ren").Columns.Add("Servizio", GetType(String))
        DataSet_sf.Tables("E_pri_ren").Columns.Add("En_pri_ren", GetType(String))
        gruppi.Clear()
        gruppo = New DictionaryEntry("E_pri_ren", String.Empty)
        gruppi.Add(gruppo)

        System.Array.Clear(col_ext_toUsa, 0, col_ext_toUsa.Length)
        ' Renewable primary energy per service is copied into the shared array in H, W, C, L, V, T
        ' order, matching the Choose labels below.
        col_ext_toUsa(0) = risultati_2013.Ep_H_ren
        col_ext_toUsa(1) = risultati_2013.Ep_W_ren
        col_ext_toUsa(2) = risultati_2013.Ep_C_ren
        col_ext_toUsa(3) = risultati_2013.Ep_L_ren
        col_ext_toUsa(4) = risultati_2013.Ep_V_ren
        col_ext_toUsa(5) = risultati_2013.Ep_T_ren

        Dim numerorighe As Integer = 0
        ' Heating and hot water are always listed; cooling, lighting, ventilation and transport
        ' are skipped when the building has no such system.
        For tabB_1 As Integer = 0 To 5
            If tabB_1 = 2 AndAlso p_prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then ' servizio C ma edificio non dotato
                Continue For
            ElseIf tabB_1 = 3 AndAlso p_prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
                Continue For
            ElseIf tabB_1 = 4 AndAlso p_prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                Continue For
            ElseIf tabB_1 = 5 AndAlso p_prog.EdificioNonDotatoDiImpianto_TRA_2013 Then
                Continue For
            End If

            DataSet_sf.Tables("E_pri_ren").Rows.Add(Choose(tabB_1 + 1, "Riscaldamento", "Acqua calda sanitaria", "Raffrescamento", "Illuminazione", "Ventilazione", "Trasporto"), col_ext_toUsa(tabB_1).ToString("N2"))
            numerorighe += 1
        Next
        If numerorighe = 0 Then
            DataSet_sf.Tables("E_pri_ren").Rows.Add("-", "-")
        End If
        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)


        numerorighe = 0
        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("E_pri_nren2")
        DataSet_sf.Tables("E_pri_nren2").Columns.Add("Servizio", GetType(String))
        DataSet_sf.Tables("E_pri_nren2").Columns.Add("En_pri_nren", GetType(String))
        gruppi.Clear()
        gruppo = New DictionaryEntry("E_pri_nren2", String.Empty)
        gruppi.Add(gruppo)

        System.Array.Clear(col_ext_toUsa, 0, col_ext_toUsa.Length)
        ' Non-renewable primary energy follows the same service order and skip rules as the
        ' renewable table.
        col_ext_toUsa(0) = risultati_2013.Ep_H_nren
        col_ext_toUsa(1) = risultati_2013.Ep_W_nren
        col_ext_toUsa(2) = risultati_2013.Ep_C_nren
        col_ext_toUsa(3) = risultati_2013.Ep_L_nren
        col_ext_toUsa(4) = risultati_2013.Ep_V_nren
        col_ext_toUsa(5) = risultati_2013.Ep_T_nren


        For tabB_1 As Integer = 0 To 5
            If tabB_1 = 2 AndAlso p_prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then ' servizio C ma edificio non dotato
                Continue For
            ElseIf tabB_1 = 3 AndAlso p_prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
                Continue For
            ElseIf tabB_1 = 4 AndAlso p_prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                Continue For
            ElseIf tabB_1 = 5 AndAlso p_prog.EdificioNonDotatoDiImpianto_TRA_2013 Then
                Continue For
            End If
            DataSet_sf.Tables("E_pri_nren2").Rows.Add(Choose(tabB_1 + 1, "Riscaldamento", "Acqua calda sanitaria", "Raffrescamento", "Illuminazione", "Ventilazione", "Trasporto"), col_ext_toUsa(tabB_1).ToString("N2"))
            numerorighe += 1
        Next
        If numerorighe = 0 Then
            DataSet_sf.Tables("E_pri_nren2").Rows.Add("-", "-")
        End If
        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

        numerorighe = 0
        DataSet_sf = New DataSet
        DataSet_sf.Tables.Add("E_pri_tot")
        DataSet_sf.Tables("E_pri_tot").Columns.Add("Servizio", GetType(String))
        DataSet_sf.Tables("E_pri_tot").Columns.Add("En_pri_tot", GetType(String))
        gruppi.Clear()
        gruppo = New DictionaryEntry("E_pri_tot", String.Empty)
        gruppi.Add(gruppo)

        System.Array.Clear(col_ext_toUsa, 0, col_ext_toUsa.Length)
        ' Total primary energy uses the same order and skip rules; numerorighe is reset before
        ' each of these tables.
        col_ext_toUsa(0) = risultati_2013.Ep_H_tot
        col_ext_toUsa(1) = risultati_2013.Ep_W_tot
        col_ext_toUsa(2) = risultati_2013.Ep_C_tot
        col_ext_toUsa(3) = risultati_2013.Ep_L_tot
        col_ext_toUsa(4) = risultati_2013.Ep_V_tot
        col_ext_toUsa(5) = risultati_2013.Ep_T_tot


        For tabB_1 As Integer = 0 To 5

            If tabB_1 = 2 AndAlso p_prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then ' servizio C ma edificio non dotato
                Continue For
            ElseIf tabB_1 = 3 AndAlso p_prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
                Continue For
            ElseIf tabB_1 = 4 AndAlso p_prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                Continue For
            ElseIf tabB_1 = 5 AndAlso p_prog.EdificioNonDotatoDiImpianto_TRA_2013 Then
                Continue For
            End If
            DataSet_sf.Tables("E_pri_tot").Rows.Add(Choose(tabB_1 + 1, "Riscaldamento", "Acqua calda sanitaria", "Raffrescamento", "Illuminazione", "Ventilazione", "Trasporto"), col_ext_toUsa(tabB_1).ToString("N2"))
            numerorighe += 1

        Next
        If numerorighe = 0 Then
            DataSet_sf.Tables("E_pri_tot").Rows.Add("-", "-")
        End If
        Doc_sf.MailMerge.ExecuteNestedGroup(DataSet_sf, gruppi)

        ' The merged document overwrites the working copy, and the method's only result is the
        ' file at TemplateLavoro.
        Doc_sf.Save(TemplateLavoro)
        Doc_sf.Close()

    End Sub

End Class
