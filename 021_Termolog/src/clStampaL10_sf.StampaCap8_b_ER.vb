' Builds one chapter of a certificate report by filling a Word template through Syncfusion DocIO
' mail merge. stampaCap8_b_ER copies the default template over the working file and opens it. It
' then runs a series of nested-group merges: first the solar-thermal and photovoltaic lists, then
' the main "Schema2_ER" group, then the emission, on-site, nearby and exported energy tables. Each
' table section builds a new DataSet whose single table name matches a merge group, and registers
' that name in the shared _array before calling ExecuteNestedGroup. A calculation object loaded
' from XML (UnitàSolare) supplies the coverage percentages and the three energy tables; it exists
' only outside the new-construction case, and when it is Nothing each energy table prints a single
' "-" row. The merged document is saved back to the working path, and the stamp image is disposed
' last.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.IG.Comando_Dettagli
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS

Partial Public Class clStampaL10_sf

    ''' <summary>
    ''' Writes the chapter into TemplateLavoro, which is overwritten. Texts come from dizionario
    ''' through getField, with "" as the fallback. The stamp image path comes from dizionarioim
    ''' under the key "TIMBRO". uI is the unit the chapter is printed for and selects zones, systems
    ''' and result rows. risultati_2013 may be Nothing, and then the photovoltaic coverage test
    ''' always passes.
    ''' </summary>
    Private Sub stampaCap8_b_ER(TemplateLavoro As String, dizionario As Dictionary(Of String, String), dizionarioim As Dictionary(Of String, String), uI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, risultati_2013 As TERMOLOG.Archivi.clCertificazione_OUTPUT, schema As Byte)
        'subroutine con input TemplateLavoro (stringa con il nome del file del template), dizionario (dizionario con il valore da stampare), dizionarioim (dizionario con il nome delle immagini)

        On Error Resume Next

        ' The working file is always replaced by a fresh copy of the default template. Anything
        ' TemplateLavoro held before is lost, and the same path is later opened, merged and saved.
        Dim Templatedefault As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "L10_Schema2_CAP_08b_ER_sf.doc")
        IO.File.Copy(Templatedefault, TemplateLavoro, overwrite:=True)

        ' True only for the new-construction intervention type when neither generator substitution
        ' nor plant involvement is set. In that case every section gets blank rows and the two
        ' solar list merges are skipped. UnitàSolare also stays Nothing, so the three energy
        ' tables print one "-" row each.
        Dim boolcomeCOSTRUZIONE_NUOVA As Boolean
        boolcomeCOSTRUZIONE_NUOVA = (p_prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione) _
                                    AndAlso (Not p_prog.boolSostituzione_Generatore) _
                                    AndAlso (Not p_prog.boolIntervento_Coinvolge_Impianto)

        'Apro il file di template
        Dim objDoc = New WordDocument()
        ' The copy made above is the file opened here, so the merge works on a template copy and
        ' never on the default template.
        objDoc.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

        ' Groups and paragraphs left without data are removed, and unmerged fields are cleared, so
        ' missing values vanish from the output instead of leaving field codes. MappedFields is
        ' emptied so column and dictionary names must equal the template field names exactly.
        objDoc.MailMerge.RemoveEmptyGroup = True
        objDoc.MailMerge.RemoveEmptyParagraphs = True
        objDoc.MailMerge.ClearFields = True
        objDoc.MailMerge.MappedFields.Clear()


        ' Holds one DictionaryEntry whose key names the table to merge as a group, with an empty
        ' command string. It is cleared and refilled before every ExecuteNestedGroup(ds, _array),
        ' so each call merges only that section's table.
        Dim _array As New ArrayList

        Dim ds As DataSet
        Dim de As DictionaryEntry

        'CAPITOLO 09A

        'Note del Certificatore

        ds = New DataSet
        ' Column order is significant: both Rows.Add calls for this table pass values by position.
        ' The table has 50 columns, the last holding an Image, so a column added or moved here
        ' must be matched in both calls.
        ds.Tables.Add("Schema2_ER")
        ds.Tables("Schema2_ER").Columns.Add("Cond1", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("Cond2", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("Inter", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("Est1", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("Est2", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("EstInter", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("Desc_telege", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("CentralinaReg", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("NlivregCentr", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("AltraReg", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DescAltro", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DescReg", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DescAppContZona", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("NappReg", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DescReg2", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("NlivregZona", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DescRegZona", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DescBACS", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("CondEvac", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("TrattAcqua", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("IsolTubaz", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("PPT", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("PTG", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("PTD", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("PTC", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("PTS", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("Deschschema", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("Deschfotovoltaico", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("PercFoto", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("Deschsolare", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("Integrazione", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("QR_ACS", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DescIllumina", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DeschASC", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("ASC1", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("ASC2", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("sistemiAltaEff", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DatiStudio_Titolo", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DatiStudio_nome", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DatiStudio_Cognome", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DatiStudio_Alboprof_N", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DatiStudio_Alboprof", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DLIsolamentoEdificio", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("DLIsolamentoEdificio2", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("tecnicocertificatore", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("naccreditamento", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("Data_doc", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("modificaClasse", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("noModificaClasse", GetType(String))
        ds.Tables("Schema2_ER").Columns.Add("Timbro", GetType(System.Drawing.Image))

        _array.Clear()
        de = New DictionaryEntry("Schema2_ER", String.Empty)
        _array.Add(de)

        ' These three values and the stamp are read before the branch because both the blank row
        ' and the full row use them.
        Dim modificaClasse As String = getField("modificaClasse", dizionario, "")
        Dim noModificaClasse As String = getField("noModificaClasse", dizionario, "")
        Dim Data_doc As String = getField("Data_doc", dizionario, "")
        Dim Timbro As Image = Nothing
        ' The stamp is loaded only when the key exists and its path is not empty. Otherwise Timbro
        ' stays Nothing, the image field receives Nothing, and the Dispose at the end is skipped.
        If dizionarioim.ContainsKey("TIMBRO") Then
            'verifico che esiste il file immagine applicato prima di caricarlo
            If dizionarioim("TIMBRO") <> "" Then
                Timbro = Immagini.CaricaImmagine(dizionarioim("TIMBRO"))
            End If
        End If

        ' Declared outside the If so the energy sections after it can test it. It remains Nothing
        ' when boolcomeCOSTRUZIONE_NUOVA is True.
        Dim UnitàSolare As TERMOLOG.clSalvataggio_DettagliImpianto_2013 = Nothing

        If boolcomeCOSTRUZIONE_NUOVA Then
            ' The 46 empty strings fill Cond1 through naccreditamento. The last four columns still
            ' get the date, the two class texts and the stamp, so a new-construction chapter keeps
            ' its signature block.
            ds.Tables("Schema2_ER").Rows.Add("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", Data_doc, modificaClasse, noModificaClasse, Timbro)
        Else
            Dim Cond1 As String
            Dim Cond2 As String
            Dim Inter As String
            Dim Est1 As String
            Dim Est2 As String
            Dim EstInter As String
            Dim Desc_telege As String
            Dim CentralinaReg As String
            Dim NlivregCentr As String
            Dim AltraReg As String
            Dim DescAltro As String
            Dim DescReg As String
            Dim DescAppContZona As String
            Dim NappReg As String
            Dim DescReg2 As String
            Dim NlivregZona As String
            Dim DescRegZona As String
            Dim DescBACS As String
            Dim CondEvac As String
            Dim TrattAcqua As String
            Dim IsolTubaz As String
            Dim PPT As String
            Dim PTG As String
            Dim PTD As String
            Dim PTC As String
            Dim PTS As String
            Dim Deschschema As String
            Dim Deschfotovoltaico As String
            Dim PercFoto As String
            Dim Deschsolare As String
            Dim Integrazione As String
            Dim QR_ACS As String
            Dim DescIllumina As String
            Dim DeschASC As String
            Dim ASC1 As String
            Dim ASC2 As String
            Dim sistemiAltaEff As String
            Dim DatiStudio_nome As String
            Dim DatiStudio_Alboprof_N As String
            Dim DatiStudio_Alboprof As String
            Dim DLIsolamentoEdificio As String
            Dim DLIsolamentoEdificio2 As String
            Dim tecnicocertificatore As String
            Dim naccreditamento As String

            'note e progettista qua

            ''dati solare termico
            '--------------------

            'tabella pannelli solari - passare come parametro l'unita immobiliare
            'contatrici variabili dentro cicli annidati
            'ciclo sui solari in base se servono o no
            'ciclo sui fotovoltaici in base a se servono o no

            Dim listaSolariDiScenario As List(Of String) = Me.solariDiScenario()
            ' The calculation is always built for the stato di fatto case. The scenario GUID is
            ' passed only when SuperBonusCertificatore is set, and "" otherwise.
            Dim tipoCertSola As TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO = TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
            UnitàSolare = New TERMOLOG.clSalvataggio_DettagliImpianto_2013(tipoCertSola,
            p_prog.SuperBonusCertificatore,
            False,
            IIf(p_prog.SuperBonusCertificatore, p_prog.SuperBonus_GUID_Scenario, ""),
            p_ed,
            p_prog,
            Me.P_foldertemp,
            False)
            ' Must run before SolariTermici or UnitàImmobiliari are read, here or in the energy
            ' sections below, since every coverage and energy value comes from this loaded object.
            UnitàSolare.CaricaDaXML() 'carica tutti i dati dell'unità di calcolo associata all'edificio

            ' Each dictionary becomes one row of the "Schema2_termico" group, and its keys must
            ' equal the field names inside that group of the template.
            Dim elencoImpSolarTerm As New List(Of IDictionary(Of String, Object))

            ''giro su tutti i pannelli solari
            Dim bolTrovatoSolareScenario As Boolean = False
            ' perc_R_H0 is rebuilt from running totals after each system. bolTrovatoSolareScenario
            ' decides at QR_ACS whether a number or "-" is printed.
            Dim perc_R_H0 As Double = 0
            Dim copertoSolare As Double = 0
            Dim fabbisognoSolare As Double = 0

            If p_ed.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then
                For Each sol As cl_SolareTermico In p_ed.Get_SolariTermici_Attivi("STATODIFATTO")  'in solare_page_L10_base ho messo le condizioni su basso e alto fusto

                    ' Combined with the Else branch, a system passes only if its GUID is in
                    ' solariDiScenario(). A system named "Solare termico scenario" also needs
                    ' SuperBonusCertificatore to be set.
                    If sol.Nome = "Solare termico scenario" AndAlso (Not p_prog.SuperBonusCertificatore OrElse Not solariDiScenario().Contains(sol.GUID)) Then
                        Continue For
                    Else
                        'salto anche se il solare non è il scenario ed è uno di quelli di scenario
                        If Not solariDiScenario().Contains(sol.GUID) Then
                            Continue For
                        End If

                    End If

                    'skippo il solare se non dovrebbe avere efficienze attribuite nella UI
                    If Not serveUI(sol, uI) Then
                        Continue For
                    End If

                    'skippo se è solo foto
                    If Not sol.boolServoW Then
                        Continue For
                    End If

                    Dim sol1 As Archivi.Solare.clSolare
                    ' The system's detail file is read from the temp folder. Only the row depends
                    ' on esitoLettura; the coverage block below runs even when reading failed,
                    ' using whatever sol1.cmbACS_Riscaldamento then holds.
                    sol1 = New Archivi.Solare.clSolare(sol.nomeFileSlrX(Me.P_foldertemp), "", Me.P_foldertemp, False, False, False, True)
                    Dim esitoLettura = sol1.Carica(True)

                    If esitoLettura = True Then

                        Dim dtAcs As New Dictionary(Of String, Object)
                        dtAcs.Add("Tipocollettore", sol1.NomeCollettore)
                        ' For the ALTRO installation type, the free text is appended after " - "
                        ' to the type name. The support type below follows the same pattern.
                        If sol1.TipoInstallazione = Archivi.Solare.clSolarePhv.E_INSTALLAZIONE.ALTRO Then
                            dtAcs.Add("Tipoinstallazione", TERMOLOG.Archivi.Solare.clSolarePhv.InstallazioneToString(sol1.TipoInstallazione) & " - " & sol1.TipoInstallazioneAltro)
                        Else
                            dtAcs.Add("Tipoinstallazione", TERMOLOG.Archivi.Solare.clSolarePhv.InstallazioneToString(sol1.TipoInstallazione))
                        End If

                        If sol1.TipoSupporto = Archivi.Solare.clSolarePhv.E_SUPPORTO.ALTRO Then
                            dtAcs.Add("Tiposupporto", TERMOLOG.Archivi.Solare.clSolarePhv.SupportoToString(sol1.TipoSupporto) & " - " & sol1.TipoSupportoAltro)
                        Else
                            dtAcs.Add("Tiposupporto", TERMOLOG.Archivi.Solare.clSolarePhv.SupportoToString(sol1.TipoSupporto))
                        End If
                        dtAcs.Add("InclCol", sol1.Inclinazione)
                        dtAcs.Add("Orientamento", sol1.Azimut)
                        ' "N2" formats with two decimals using the current culture's separators,
                        ' as do the other ToString("N2") calls in this method.
                        dtAcs.Add("PotSol", sol1.AreaTotaleCaptazione.ToString("N2"))

                        ' The storage volume is taken from the entry in p_ed.Accumuli whose GUID
                        ' equals GUID_ACCUMULO. If none matches, the key is not added; when the
                        ' system has no storage, "-" is printed.
                        If sol.boolHoAccumulo Then
                            Dim ia As Integer
                            For ia = 0 To (p_ed.Accumuli.Count - 1)
                                If p_ed.Accumuli(ia).GUID = sol.GUID_ACCUMULO Then
                                    dtAcs.Add("CapAccCol", p_ed.Accumuli(ia).VolumeAccumulo.ToString("N2"))
                                End If
                            Next
                        Else
                            dtAcs.Add("CapAccCol", "-")
                        End If

                        elencoImpSolarTerm.Add(dtAcs)

                    End If
                    '-----------------------------------------------------
                    'CALCOLO PERCENTUALE COPERTURA SOLARE TERMICO SCENARIO
                    '-----------------------------------------------------
                    'sommare alla coperzione i vari settori
                    Dim pSol As TERMOLOG.Archivi.cl_SolareTermico

                    ' The looked-up object comes from UnitàSolare's own list, so only systems
                    ' present in the loaded calculation add to coverage. A service value other
                    ' than H, W or HW adds nothing but still sets the found flag.
                    pSol = UnitàSolare.SolariTermici.Find(sol.GUID)
                    If Not pSol Is Nothing Then
                        Select Case sol1.cmbACS_Riscaldamento
                            Case TERMOLOG.Archivi.Solare.clSolare.E_SERVIZIO.H
                                ' Covered energy is Q_sol_out divided by 3.6. Demand is Qgn_out as
                                ' read plus Q_sol_st_out divided by 3.6. HW adds both the H and
                                ' the W terms to each total.
                                copertoSolare += pSol.outH.Q_sol_out_Stagionale / 3.6
                                fabbisognoSolare += pSol.outH.Qgn_out_Stagionale
                                fabbisognoSolare += pSol.outH.Q_sol_st_out_Stagionale / 3.6
                            Case TERMOLOG.Archivi.Solare.clSolare.E_SERVIZIO.W
                                copertoSolare += pSol.outW.Q_sol_out_Stagionale / 3.6
                                fabbisognoSolare += pSol.outW.Qgn_out_Stagionale
                                fabbisognoSolare += pSol.outW.Q_sol_st_out_Stagionale / 3.6
                            Case TERMOLOG.Archivi.Solare.clSolare.E_SERVIZIO.HW
                                copertoSolare += pSol.outH.Q_sol_out_Stagionale / 3.6
                                copertoSolare += pSol.outW.Q_sol_out_Stagionale / 3.6
                                fabbisognoSolare += pSol.outH.Qgn_out_Stagionale
                                fabbisognoSolare += pSol.outH.Q_sol_st_out_Stagionale / 3.6
                                fabbisognoSolare += pSol.outW.Qgn_out_Stagionale
                                fabbisognoSolare += pSol.outW.Q_sol_st_out_Stagionale / 3.6
                        End Select

                        If fabbisognoSolare > 0 Then
                            ' copertoSolare and fabbisognoSolare are never reset between
                            ' systems, so each step divides running totals, and the last step
                            ' gives total covered over total demand. Example: 200/400 gives 50,
                            ' then adding 100/600 gives 300/1000 = 30, and 30 is printed. The
                            ' result is capped at 100.
                            perc_R_H0 = (copertoSolare / fabbisognoSolare) * 100

                            If perc_R_H0 > 100 Then perc_R_H0 = 100
                        End If
                        ' Set even when demand is still zero, so a single system with no demand
                        ' prints "0.00" rather than "-".
                        bolTrovatoSolareScenario = True
                    End If
                Next
            End If

            'in caso di nessun pannello solare passo un dictionary con valori vuoti
            If elencoImpSolarTerm.Count = 0 Then

                Dim dtAcs As New Dictionary(Of String, Object)
                dtAcs.Add("Tipocollettore", "-")
                dtAcs.Add("Tipoinstallazione", "-")
                dtAcs.Add("Tiposupporto", "-")
                dtAcs.Add("InclCol", "-")
                dtAcs.Add("Orientamento", "-")
                dtAcs.Add("CapAccCol", "-")
                dtAcs.Add("PotSol", "-")
                elencoImpSolarTerm.Add(dtAcs)

            End If


            'passo il dictionary come parametro iniziale del dataset
            Dim dtMerg_solare As New MailMergeDataTable("Schema2_termico", elencoImpSolarTerm)
            ' Merging this group now, before the main Schema2_ER merge at the end of the branch,
            ' fills the solar-thermal table region of the template first.
            objDoc.MailMerge.ExecuteNestedGroup(dtMerg_solare)


            ''-----------------------------------------------------
            ''fine solare termico scenario/ inizio fotovoltaico
            ''-----------------------------------------------------

            '4. codice per FOTOVOLTAICO SCENARIO (inzio)
            Dim elencoImpSolarEl As New List(Of IDictionary(Of String, Object))

            'uso come riferimento 15600 dichiarazione variabili comprese
            ''Ciclo sui campi

            Dim bolTrovatosolarefoto_scenario As Boolean = False
            ' The value kept is the largest ratio found over qualifying systems, capped at 100. It
            ' is printed only when bolTrovatosolarefoto_scenario is True.
            Dim perc_solare_foto_scenario As Double = 0

            If p_ed.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count > 0 Then
                For Each sol As cl_SolareFotovoltaico In p_ed.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False) 'in solare_page_L10_base ho messo le condizioni su basso e alto fusto

                    ' Only photovoltaic systems whose GUID is in solariDiScenario() and that
                    ' serveUI accepts for uI are listed or counted.
                    If Not solariDiScenario().Contains(sol.GUID) Then
                        Continue For
                    End If

                    'skippo il solare se non dovrebbe avere efficienze attribuite nella UI
                    If Not serveUI(sol, uI) Then
                        Continue For
                    End If

                    'carico la rete di scambio 

                    Dim sol1 As New Archivi.Solare.clSolarePhv(sol.nomeFileSlrY(Me.P_foldertemp), "", Me.P_foldertemp, False, True)
                    If sol1.Carica = True Then
                        Dim dtFotovoltaico As New Dictionary(Of String, Object)
                        dtFotovoltaico.Add("Connessioneimpianto", TERMOLOG.Archivi.Solare.clSolarePhv.ImpiantoToString(sol1.TipoImpianto))

                        'controllo se il pannello solare aveva il db
                        Dim descPannello As String = ""
                        ' With a positive IdCollettore, the module type is read from the database
                        ' panel. Otherwise it comes from the embedded pannelloFv when present.
                        ' With neither, descPannello stays "" and Tipomoduli ends with a space.
                        If sol1.IdCollettore > 0 Then
                            Dim pann As New clPannelloFotovoltaico
                            pann.readFromDB(sol1.IdCollettore, Nothing)
                            descPannello = TERMOLOG.Archivi.Solare.clSolarePhv.FromTipoToStringa(pann.Tipo)
                        Else
                            If Not IsNothing(sol1.pannelloFv) Then
                                descPannello = TERMOLOG.Archivi.Solare.clSolarePhv.FromTipoToStringa(sol1.pannelloFv.Tipo)
                            End If
                        End If

                        dtFotovoltaico.Add("Tipomoduli", sol1.NomeCollettore & " " & descPannello)

                        If sol1.TipoInstallazione = Archivi.Solare.clSolarePhv.E_INSTALLAZIONE.ALTRO Then
                            dtFotovoltaico.Add("TipoinstallazioneFoto", TERMOLOG.Archivi.Solare.clSolarePhv.InstallazioneToString(sol1.TipoInstallazione) & " - " & sol1.TipoInstallazioneAltro)
                        Else
                            dtFotovoltaico.Add("TipoinstallazioneFoto", TERMOLOG.Archivi.Solare.clSolarePhv.InstallazioneToString(sol1.TipoInstallazione))
                        End If

                        If sol1.TipoSupporto = Archivi.Solare.clSolarePhv.E_SUPPORTO.ALTRO Then
                            dtFotovoltaico.Add("TiposupportoFoto", TERMOLOG.Archivi.Solare.clSolarePhv.SupportoToString(sol1.TipoSupporto) & " - " & sol1.TipoSupportoAltro)
                        Else
                            dtFotovoltaico.Add("TiposupportoFoto", TERMOLOG.Archivi.Solare.clSolarePhv.SupportoToString(sol1.TipoSupporto))
                        End If
                        dtFotovoltaico.Add("InclColFot", sol1.intInclinazione)
                        dtFotovoltaico.Add("OrientColFot", sol1.intAzimut)
                        ' The printed power is the value WPiccoUI returns for this system and unit
                        ' from sol1.WPicco, formatted with two decimals.
                        dtFotovoltaico.Add("PFoto", Me.WPiccoUI(sol, uI, sol1.WPicco).ToString("N2"))

                        elencoImpSolarEl.Add(dtFotovoltaico)

                    End If
                    '-----------------------------------------------------
                    'CALCOLO PERCENTUALE COPERTURA FOTOVOLTAICO SCENARIO
                    '-----------------------------------------------------
                    'sommare alla coperzione i vari settori

                    'CALCOLO PERCENTUALE COPERTURA FOTOVOLTAICO SCENARIO
                    If risultati_2013 Is Nothing OrElse (p_ed.GUID = risultati_2013.GUID_Certificazione) OrElse sol.ServeUI(risultati_2013.GUID_Certificazione) Then

                        ' Both sums restart for each system but are built from all qualifying
                        ' units of UnitàSolare rather than from this system. Every qualifying
                        ' system therefore yields the same ratio, and Math.Max keeps it.
                        Dim sommaCoperto As Double = 0
                        Dim sommaFabbisogno As Double = 0



                        '----------------------------------------------------------------------------
                        'PERCENTUALE COPERTURA FOTOVOLTAICO
                        '----------------------------------------------------------------------------

                        'ciclo sulle Unita immobiliari che servono (devo farlo perchè sommo i coperto e i fabbisogni
                        For Each elem_UnitàImmobiliare In UnitàSolare.UnitàImmobiliari

                            ' A unit is summed if Me(GUID) is True or if its GUID equals the
                            ' building GUID; every other unit is skipped.
                            If Me(elem_UnitàImmobiliare.GUID) = False AndAlso elem_UnitàImmobiliare.GUID <> p_ed.GUID Then
                                Continue For
                            End If

                            Dim iimese As Integer
                            ' For each of the 12 months and each of the six services, covered adds
                            ' Phv and CG covered plus both surpluses, while demand adds both
                            ' covered parts plus the CG uncovered part. Example: covered 500,
                            ' surplus 300, uncovered 100 give 800/600 = 133.3, which the cap below
                            ' turns into 100.
                            For iimese = 0 To 11

                                'nuclei abitativi
                                sommaCoperto += elem_UnitàImmobiliare.outPhv_H_2013.Qel_CopertoDaPhv(iimese) + elem_UnitàImmobiliare.outCG_H_2013.Qel_CopertoDaCG(iimese) + elem_UnitàImmobiliare.outPhv_H_2013.Qel_EccedenzaDaPhv(iimese) + elem_UnitàImmobiliare.outCG_H_2013.Qel_EccedenzaDaCG(iimese)
                                sommaCoperto += elem_UnitàImmobiliare.outPhv_W_2013.Qel_CopertoDaPhv(iimese) + elem_UnitàImmobiliare.outCG_W_2013.Qel_CopertoDaCG(iimese) + elem_UnitàImmobiliare.outPhv_W_2013.Qel_EccedenzaDaPhv(iimese) + elem_UnitàImmobiliare.outCG_W_2013.Qel_EccedenzaDaCG(iimese)
                                sommaCoperto += elem_UnitàImmobiliare.outPhv_C_2013.Qel_CopertoDaPhv(iimese) + elem_UnitàImmobiliare.outCG_C_2013.Qel_CopertoDaCG(iimese) + elem_UnitàImmobiliare.outPhv_C_2013.Qel_EccedenzaDaPhv(iimese) + elem_UnitàImmobiliare.outCG_C_2013.Qel_EccedenzaDaCG(iimese)
                                sommaCoperto += elem_UnitàImmobiliare.outPhv_L_2013.Qel_CopertoDaPhv(iimese) + elem_UnitàImmobiliare.outCG_L_2013.Qel_CopertoDaCG(iimese) + elem_UnitàImmobiliare.outPhv_L_2013.Qel_EccedenzaDaPhv(iimese) + elem_UnitàImmobiliare.outCG_L_2013.Qel_EccedenzaDaCG(iimese)
                                sommaCoperto += elem_UnitàImmobiliare.outPhv_V_2013.Qel_CopertoDaPhv(iimese) + elem_UnitàImmobiliare.outCG_V_2013.Qel_CopertoDaCG(iimese) + elem_UnitàImmobiliare.outPhv_V_2013.Qel_EccedenzaDaPhv(iimese) + elem_UnitàImmobiliare.outCG_V_2013.Qel_EccedenzaDaCG(iimese)
                                sommaCoperto += elem_UnitàImmobiliare.outPhv_T_2013.Qel_CopertoDaPhv(iimese) + elem_UnitàImmobiliare.outCG_T_2013.Qel_CopertoDaCG(iimese) + elem_UnitàImmobiliare.outPhv_T_2013.Qel_EccedenzaDaPhv(iimese) + elem_UnitàImmobiliare.outCG_T_2013.Qel_EccedenzaDaCG(iimese)

                                sommaFabbisogno += elem_UnitàImmobiliare.outPhv_H_2013.Qel_CopertoDaPhv(iimese) + elem_UnitàImmobiliare.outCG_H_2013.Qel_CopertoDaCG(iimese) + elem_UnitàImmobiliare.outCG_H_2013.Qel_ScopertoDaCG(iimese)
                                sommaFabbisogno += elem_UnitàImmobiliare.outPhv_W_2013.Qel_CopertoDaPhv(iimese) + elem_UnitàImmobiliare.outCG_W_2013.Qel_CopertoDaCG(iimese) + elem_UnitàImmobiliare.outCG_W_2013.Qel_ScopertoDaCG(iimese)
                                sommaFabbisogno += elem_UnitàImmobiliare.outPhv_C_2013.Qel_CopertoDaPhv(iimese) + elem_UnitàImmobiliare.outCG_C_2013.Qel_CopertoDaCG(iimese) + elem_UnitàImmobiliare.outCG_C_2013.Qel_ScopertoDaCG(iimese)
                                sommaFabbisogno += elem_UnitàImmobiliare.outPhv_L_2013.Qel_CopertoDaPhv(iimese) + elem_UnitàImmobiliare.outCG_L_2013.Qel_CopertoDaCG(iimese) + elem_UnitàImmobiliare.outCG_L_2013.Qel_ScopertoDaCG(iimese)
                                sommaFabbisogno += elem_UnitàImmobiliare.outPhv_V_2013.Qel_CopertoDaPhv(iimese) + elem_UnitàImmobiliare.outCG_V_2013.Qel_CopertoDaCG(iimese) + elem_UnitàImmobiliare.outCG_V_2013.Qel_ScopertoDaCG(iimese)
                                sommaFabbisogno += elem_UnitàImmobiliare.outPhv_T_2013.Qel_CopertoDaPhv(iimese) + elem_UnitàImmobiliare.outCG_T_2013.Qel_CopertoDaCG(iimese) + elem_UnitàImmobiliare.outCG_T_2013.Qel_ScopertoDaCG(iimese)

                            Next

                        Next

                        If sommaFabbisogno > 0 Then
                            perc_solare_foto_scenario = Math.Max(perc_solare_foto_scenario, (sommaCoperto / sommaFabbisogno) * 100)

                            If perc_solare_foto_scenario > 100 Then perc_solare_foto_scenario = 100
                        End If
                        'inizializzo la flag
                        bolTrovatosolarefoto_scenario = True

                    End If
                Next
            End If 'fine ciclo sui fotovoltaici per la percentuale di fabbisogno

            'aggiungo dataset con fotovoltaico 
            If elencoImpSolarEl.Count = 0 Then
                Dim dtFotovoltaico As New Dictionary(Of String, Object)
                dtFotovoltaico.Add("Connessioneimpianto", "-")
                dtFotovoltaico.Add("Tipomoduli", "-")
                dtFotovoltaico.Add("TipoinstallazioneFoto", "-")
                dtFotovoltaico.Add("TiposupportoFoto", "-")
                dtFotovoltaico.Add("InclColFot", "-")
                dtFotovoltaico.Add("OrientColFot", "-")
                dtFotovoltaico.Add("PFoto", "-")

                elencoImpSolarEl.Add(dtFotovoltaico)
            End If

            Dim dtMerg_fotovoltaico As New MailMergeDataTable("Schema2_fotovoltaico", elencoImpSolarEl)
            objDoc.MailMerge.ExecuteNestedGroup(dtMerg_fotovoltaico)

            ' Each text comes from dizionario by key, with "" when the key is missing. Only
            ' PercFoto and QR_ACS are computed in this method.
            Cond1 = getField("Cond1", dizionario, "")
            Cond2 = getField("Cond2", dizionario, "")
            Inter = getField("Inter", dizionario, "")
            Est1 = getField("Est1", dizionario, "")
            Est2 = getField("Est2", dizionario, "")
            EstInter = getField("EstInter", dizionario, "")
            Desc_telege = getField("Desc_telege", dizionario, "")
            CentralinaReg = getField("CentralinaReg", dizionario, "")
            NlivregCentr = getField("NlivregCentr", dizionario, "")
            AltraReg = getField("AltraReg", dizionario, "")
            DescAltro = getField("DescAltro", dizionario, "")
            DescReg = getField("DescReg", dizionario, "")
            DescAppContZona = getField("DescAppContZona", dizionario, "")
            NappReg = getField("NappReg", dizionario, "")
            DescReg2 = getField("DescReg2", dizionario, "")
            NlivregZona = getField("NlivregZona", dizionario, "")
            DescRegZona = getField("DescRegZona", dizionario, "")
            DescBACS = getField("DescBACS", dizionario, "")
            CondEvac = getField("CondEvac", dizionario, "")
            TrattAcqua = getField("TrattAcqua", dizionario, "")
            IsolTubaz = getField("IsolTubaz", dizionario, "")
            PPT = getField("PPT", dizionario, "")
            PTG = getField("PTG", dizionario, "")
            PTD = getField("PTD", dizionario, "")
            PTC = getField("PTC", dizionario, "")
            PTS = getField("PTS", dizionario, "")
            Deschschema = getField("Deschschema", dizionario, "")
            Deschfotovoltaico = getField("Deschfotovoltaico", dizionario, "")
            ' IIf evaluates both branches, but only the chosen one is kept. For example, 75 gives
            ' "75.00", and "-" is printed when no system qualified.
            PercFoto = IIf(bolTrovatosolarefoto_scenario, Format(perc_solare_foto_scenario, "#,##0.00"), "-")
            Deschsolare = getField("Deschsolare", dizionario, "")
            Integrazione = getField("Integrazione", dizionario, "")
            QR_ACS = IIf(bolTrovatoSolareScenario, Format(perc_R_H0, "#,##0.00"), "-")
            DescIllumina = getField("DescIllumina", dizionario, "")
            DeschASC = getField("DeschASC", dizionario, "")
            ASC1 = getField("ASC1", dizionario, "")
            ASC2 = getField("ASC2", dizionario, "")
            sistemiAltaEff = getField("sistemiAltaEff", dizionario, "")
            ' These keys are in upper case, unlike the others. DatiStudio_Titolo and
            ' DatiStudio_Cognome receive the literal "" in the row below.
            DatiStudio_nome = getField("PROGETTISTA", dizionario, "")
            DatiStudio_Alboprof_N = getField("NUM", dizionario, "")
            DatiStudio_Alboprof = getField("ALBO", dizionario, "")
            DLIsolamentoEdificio = getField("DLISOLAMENTOEDIFICIO", dizionario, "")
            DLIsolamentoEdificio2 = getField("DLISOLAMENTOEDIFICIO2", dizionario, "")
            tecnicocertificatore = getField("TECNICOCERTIFICATORE", dizionario, "")
            naccreditamento = getField("naccreditamento", dizionario, "")

            ' Values follow the column order of the table: 50 positions, with "" in the two
            ' DatiStudio slots not read from dizionario.
            ds.Tables("Schema2_ER").Rows.Add(Cond1, Cond2, Inter, Est1, Est2, EstInter, Desc_telege, CentralinaReg, NlivregCentr, AltraReg, DescAltro, DescReg,
                                             DescAppContZona, NappReg, DescReg2, NlivregZona, DescRegZona, DescBACS, CondEvac, TrattAcqua, IsolTubaz, PPT, PTG, PTD, PTC, PTS,
                                             Deschschema, Deschfotovoltaico, PercFoto, Deschsolare, Integrazione, QR_ACS, DescIllumina, DeschASC, ASC1, ASC2, sistemiAltaEff, "",
                                             DatiStudio_nome, "", DatiStudio_Alboprof_N, DatiStudio_Alboprof, DLIsolamentoEdificio, DLIsolamentoEdificio2, tecnicocertificatore, naccreditamento, Data_doc, modificaClasse, noModificaClasse, Timbro)
        End If

        ' Runs in both branches, so the main group is always merged with exactly one row.
        objDoc.MailMerge.ExecuteNestedGroup(ds, _array)

        '#############
        'CAPITOLO 9
        '#############
        'Emissione
        ds = New DataSet
        ' One row per active heating branch of the zones printed for uI, with the five columns in
        ' the order used by Rows.Add below.
        ds.Tables.Add("Emissione")
        ds.Tables("Emissione").Columns.Add("ZonaEmis", GetType(String))
        ds.Tables("Emissione").Columns.Add("Si", GetType(String))
        ds.Tables("Emissione").Columns.Add("N", GetType(String))
        ds.Tables("Emissione").Columns.Add("Tipologia", GetType(String))
        ds.Tables("Emissione").Columns.Add("Potenza", GetType(String))

        _array.Clear()
        de = New DictionaryEntry("Emissione", String.Empty)
        _array.Add(de)

        If boolcomeCOSTRUZIONE_NUOVA Then
            ds.Tables("Emissione").Rows.Add("", "", "", "", "")
        Else
            Dim ii1 As Integer = 0
            ' Maps GUIDs to the active stato di fatto heating systems, so branches can be matched
            ' to their system. Dictionary.Add rejects a repeated GUID, and with error resumption
            ' the first entry is kept.
            Dim dizionarioSI As New Dictionary(Of String, TERMOLOG.Archivi.cl_SistemaImpiantistico_H)
            For Each s1 As TERMOLOG.Archivi.cl_SistemaImpiantistico_H In p_ed.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
                dizionarioSI.Add(s1.GUID, s1)
            Next
            'dizionario tra guid unita e qual'e l' indice dell'unità battezzata
            Dim ListaLivelliUI As New Dictionary(Of String, Integer)
            For iUI As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                If Not Me(p_ed.UnitàImmobiliari(iUI).GUID) Then Continue For
                ListaLivelliUI.Add(p_ed.UnitàImmobiliari(iUI).GUID, iUI + 1)
            Next

            Dim tmp As CollEmissione = New CollEmissione
            tmp.CaricaDaXML(IIf(p_ed.CENTRALIZZATO_Riscaldamento, "", uI.GUID))

            ' The loop starts at 1, so gb_Zone(0) is never printed. With centralized heating every
            ' other zone is included; otherwise only zones whose GUIDUI_ZR is uI.GUID.
            For indexZona As Integer = 1 To p_prog.IstanzaProprieta.gb_Zone.Count - 1
                If p_prog.IstanzaProprieta.gb_Zone(indexZona).GUIDUI_ZR = uI.GUID OrElse p_ed.CENTRALIZZATO_Riscaldamento Then
                    Dim ZR As New Archivi.Edificio.clZonaRiscaldata_11300(p_prog, Me.P_foldertemp)
                    ' The zone is reread from the database by id. Recupera_Ramificazioni_2013 must
                    ' run before Ramificazioni_H is read.
                    ZR.readFromDB(Nothing, p_prog.IstanzaProprieta.gb_Zone(indexZona).id, True, False)
                    ZR.Recupera_Ramificazioni_2013()

                    For i As Integer = 0 To ZR.Ramificazioni_H.Count - 1

                        If ZR.Ramificazioni_H(i).boolAttiva_2013 Then
                            'se esiste
                            If dizionarioSI.ContainsKey(ZR.Ramificazioni_H(i).GUID_SI) Then

                                ' NAPPEMZONA is a comma-separated list consumed in print order by
                                ' the counter ii1. For example, "2,3" gives "2" to the first row
                                ' and "3" to the second, and a third row gets "".
                                Dim atemp() = dizionario("NappEmZona".ToUpper).Split(",")
                                Dim appoggio As String
                                If atemp.Length - 1 >= ii1 Then
                                    appoggio = atemp(ii1)
                                Else
                                    appoggio = ""
                                End If

                                ' The emission type column uses the height branch chosen by
                                ' LocaliHMinore4m. The last column is Fi_des with one decimal.
                                ds.Tables("Emissione").Rows.Add(
                                    "U.I." & ListaLivelliUI(p_prog.IstanzaProprieta.gb_Zone(indexZona).GUIDUI_ZR) & "-" & p_prog.IstanzaProprieta.gb_Zone(indexZona).Nome,
                                    dizionarioSI(ZR.Ramificazioni_H(i).GUID_SI).Codice & " " & dizionarioSI(ZR.Ramificazioni_H(i).GUID_SI).Tipologia.ToString,
                                    appoggio,
                                    IIf(ZR.Ramificazioni_H(i).LocaliHMinore4m, convertiTipologiaErogazioneHminore4(ZR.Ramificazioni_H(i).enum_Descrizione_Minore4), convertiTipologiaErogazioneHmaggiore4(ZR.Ramificazioni_H(i).enum_Descrizione_Maggiore4)),
                                    ZR.Ramificazioni_H(i).Fi_des.ToString("N1"))
                                ' Advances only when a row is written, so it both indexes the
                                ' NAPPEMZONA list and tells whether any row was added.
                                ii1 += 1
                            End If
                        End If
                    Next
                End If
            Next
            ' With no matching branch, a single dash row keeps the table visible.
            If ii1 = 0 Then
                ds.Tables("Emissione").Rows.Add("-", "-", "-", "-", "-")
            End If
        End If

        objDoc.MailMerge.ExecuteNestedGroup(ds, _array)

        'energy delivered (rinnovabili) codici 70301-71001-71701
        ds = New DataSet
        ds.Tables.Add("en_del_onsite")
        ds.Tables("en_del_onsite").Columns.Add("en_del_onsite", GetType(String))
        ds.Tables("en_del_onsite").Columns.Add("udmen_del_onsite", GetType(String))
        ds.Tables("en_del_onsite").Columns.Add("Qdel_onsite", GetType(String))
        _array.Clear()
        de = New DictionaryEntry("en_del_onsite", String.Empty)
        _array.Add(de)

        ' Seven elements, but only indices 0 to 5 are cleared and used, one per service in the
        ' order H, W, C, L, V, T. The array is reused by the nearby and exported sections below.
        Dim e_del_onsite(0 To 6) As Double

        ' Needs a loaded calculation with at least one unit, and at least one unit in
        ' Me.UnitàImmobiliari; otherwise one "-" row is printed.
        If UnitàSolare IsNot Nothing AndAlso (UnitàSolare.UnitàImmobiliari Is Nothing = False) AndAlso UnitàSolare.UnitàImmobiliari.Count > 0 AndAlso Me.UnitàImmobiliari.Count > 0 Then

            Array.Clear(e_del_onsite, 0, 6)
            Dim e_del_onsite_scenario(0 To 12) As Double

            'cico sulla base di quelli di scenario
            Dim im As Integer = 1
            ' Runs twice. Pass 1 sums photovoltaic Qel_Phv_out into scenario slots 0-5, and pass 2
            ' sums solar Q_sol_out into slots 6-11. Each value is divided by 3.6.
            Do
                Array.Clear(e_del_onsite, 0, 6)
                If p_ed.CENTRALIZZATO_Riscaldamento Then

                    'BRUTTO TEMPORANEO PER LE ELETTRICHE 
                    If im = 1 Then
                        ' With centralized heating, photovoltaic output is summed over every unit
                        ' of UnitàSolare for which Me(GUID) is True.
                        For Each Upanns15pag As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In UnitàSolare.UnitàImmobiliari
                            If Me(Upanns15pag.GUID) = False Then
                                Continue For
                            End If
                            e_del_onsite(0) += Upanns15pag.outPhv_H_2013.Qel_Phv_out_Stagionale / 3.6
                            e_del_onsite(1) += Upanns15pag.outPhv_W_2013.Qel_Phv_out_Stagionale / 3.6
                            e_del_onsite(2) += Upanns15pag.outPhv_C_2013.Qel_Phv_out_Stagionale / 3.6
                            e_del_onsite(3) += Upanns15pag.outPhv_L_2013.Qel_Phv_out_Stagionale / 3.6
                            e_del_onsite(4) += Upanns15pag.outPhv_V_2013.Qel_Phv_out_Stagionale / 3.6
                            e_del_onsite(5) += Upanns15pag.outPhv_T_2013.Qel_Phv_out_Stagionale / 3.6
                            'fine temporaneo
                        Next

                    Else


                        ' The second pass with centralized heating reads the building-level
                        ' calculation units instead of the per-unit results.
                        e_del_onsite(0) += UnitàSolare.UnitaCalcoloH_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                        e_del_onsite(1) += UnitàSolare.UnitaCalcoloW_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                        e_del_onsite(2) += UnitàSolare.UnitaCalcoloC_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                        e_del_onsite(3) += UnitàSolare.UnitaCalcoloL_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                        e_del_onsite(4) += UnitàSolare.UnitaCalcoloV_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                        e_del_onsite(5) += UnitàSolare.UnitaCalcoloT_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                    End If
                Else
                    'ricerca dell'unità immobližare che si cerca
                    Dim indexUI As Integer = 0
                    ' Finds uI's index among the selected units of p_ed and uses it to index
                    ' UnitàSolare.UnitàImmobiliari, so both lists must share their order. If no
                    ' unit matches, index 0 is used.
                    Dim indexUI2 As Integer
                    For indexUI2 = 0 To p_ed.UnitàImmobiliari.Count - 1
                        If Me(p_ed.UnitàImmobiliari(indexUI2).GUID) = False Then
                            Continue For
                        End If
                        If uI.GUID = p_ed.UnitàImmobiliari(indexUI2).GUID Then
                            indexUI = indexUI2
                        End If
                    Next

                    'BRUTTO TEMPORANEO PER LE ELETTRICHE 
                    If im = 1 Then
                        e_del_onsite(0) += UnitàSolare.UnitàImmobiliari(indexUI).outPhv_H_2013.Qel_Phv_out_Stagionale / 3.6
                        e_del_onsite(1) += UnitàSolare.UnitàImmobiliari(indexUI).outPhv_W_2013.Qel_Phv_out_Stagionale / 3.6
                        e_del_onsite(2) += UnitàSolare.UnitàImmobiliari(indexUI).outPhv_C_2013.Qel_Phv_out_Stagionale / 3.6
                        e_del_onsite(3) += UnitàSolare.UnitàImmobiliari(indexUI).outPhv_L_2013.Qel_Phv_out_Stagionale / 3.6
                        e_del_onsite(4) += UnitàSolare.UnitàImmobiliari(indexUI).outPhv_V_2013.Qel_Phv_out_Stagionale / 3.6
                        e_del_onsite(5) += UnitàSolare.UnitàImmobiliari(indexUI).outPhv_T_2013.Qel_Phv_out_Stagionale / 3.6
                        'fine temporaneo
                    Else
                        e_del_onsite(0) += UnitàSolare.UnitàImmobiliari(indexUI).out_UnitaCalcoloH_2013.Q_sol_out_Stagionale / 3.6
                        e_del_onsite(1) += UnitàSolare.UnitàImmobiliari(indexUI).out_UnitaCalcoloW_2013.Q_sol_out_Stagionale / 3.6
                        e_del_onsite(2) += UnitàSolare.UnitàImmobiliari(indexUI).out_UnitaCalcoloC_2013.Q_sol_out_Stagionale / 3.6
                        e_del_onsite(3) += UnitàSolare.UnitàImmobiliari(indexUI).out_UnitaCalcoloL_2013.Q_sol_out_Stagionale / 3.6
                        e_del_onsite(4) += UnitàSolare.UnitàImmobiliari(indexUI).out_UnitaCalcoloV_2013.Q_sol_out_Stagionale / 3.6
                        e_del_onsite(5) += UnitàSolare.UnitàImmobiliari(indexUI).out_UnitaCalcoloT_2013.Q_sol_out_Stagionale / 3.6
                    End If
                End If
                ' Copies the current pass into its half of the scenario array; index 12 is never
                ' written.
                If im = 1 Then
                    e_del_onsite_scenario(0) = e_del_onsite(0)
                    e_del_onsite_scenario(1) = e_del_onsite(1)
                    e_del_onsite_scenario(2) = e_del_onsite(2)
                    e_del_onsite_scenario(3) = e_del_onsite(3)
                    e_del_onsite_scenario(4) = e_del_onsite(4)
                    e_del_onsite_scenario(5) = e_del_onsite(5)
                Else
                    e_del_onsite_scenario(6) = e_del_onsite(0)
                    e_del_onsite_scenario(7) = e_del_onsite(1)
                    e_del_onsite_scenario(8) = e_del_onsite(2)
                    e_del_onsite_scenario(9) = e_del_onsite(3)
                    e_del_onsite_scenario(10) = e_del_onsite(4)
                    e_del_onsite_scenario(11) = e_del_onsite(5)
                End If

                im = im + 1
            Loop While im < 3

            ' Choose picks the flag for service j, for example j = 2 gives
            ' EdificioNonDotatoDiImpianto_RAFF_2013 and the letter "C". When the flag is True the
            ' row is omitted.
            For j = 0 To 5
                If Choose(j + 1, p_prog.EdificioNonDotatoDiImpianto_RISC_2013, p_prog.EdificioNonDotatoDiImpianto_ACS_2013, p_prog.EdificioNonDotatoDiImpianto_RAFF_2013,
                          p_prog.EdificioNonDotatoDiImpianto_ILL_2013, p_prog.EdificioNonDotatoDiImpianto_VENT_2013, p_prog.EdificioNonDotatoDiImpianto_TRA_2013) Then

                Else
                    ds.Tables("en_del_onsite").Rows.Add("Energia elettrica da solare fotovoltaico " & Choose(j + 1, "H", "W", "C", "L", "V", "T"), "kWh", e_del_onsite_scenario(j).ToString("N2"))
                End If
            Next

            For j = 0 To 5
                If Choose(j + 1, p_prog.EdificioNonDotatoDiImpianto_RISC_2013, p_prog.EdificioNonDotatoDiImpianto_ACS_2013, p_prog.EdificioNonDotatoDiImpianto_RAFF_2013,
                     p_prog.EdificioNonDotatoDiImpianto_ILL_2013, p_prog.EdificioNonDotatoDiImpianto_VENT_2013, p_prog.EdificioNonDotatoDiImpianto_TRA_2013) Then

                Else
                    ' Thermal values sit six slots after the photovoltaic ones, hence j + 6.
                    ds.Tables("en_del_onsite").Rows.Add("Energia termica da solare termico " & Choose(j + 1, "H", "W", "C", "L", "V", "T"), "kWh", e_del_onsite_scenario(j + 6).ToString("N2"))
                End If
            Next
        Else
            ds.Tables("en_del_onsite").Rows.Add("-", "", "")
        End If
        objDoc.MailMerge.ExecuteNestedGroup(ds, _array)

        'energy delivered (rinnovabili) codici 70302-71002-71702
        ds = New DataSet
        ds.Tables.Add("en_del_nearby")
        ds.Tables("en_del_nearby").Columns.Add("en_del_nearby", GetType(String))
        ds.Tables("en_del_nearby").Columns.Add("udmen_del_nearby", GetType(String))
        ds.Tables("en_del_nearby").Columns.Add("Qdel_nearby", GetType(String))

        _array.Clear()
        de = New DictionaryEntry("en_del_nearby", String.Empty)
        _array.Add(de)

        ' Unlike the on-site and exported sections, this guard does not require
        ' Me.UnitàImmobiliari to have any unit.
        If UnitàSolare IsNot Nothing AndAlso (UnitàSolare.UnitàImmobiliari Is Nothing = False) AndAlso UnitàSolare.UnitàImmobiliari.Count > 0 Then
            Dim qtot_nearby As String = String.Empty
            Dim udm_nearby As String = String.Empty
            Dim servizio_nearby As String = String.Empty
            ' datiComulator gathers the rows to print across all categories. datiComulatorStampati
            ' holds the current category's candidates and is cleared for each category.
            Dim datiComulator As New List(Of String)
            Dim datiComulatorStampati As New List(Of String)

            'ciclo sulle CATEGORIE
            '---------------------
            Dim k As Integer = 0
            Do
                Array.Clear(e_del_onsite, 0, 6)

                Dim indiceE_ON As clGriglia_EnergiaPrimaria.E_TABELLA
                Dim categoria As TERMOLOG.Archivi.clCombustibile.E_CATEGORIA
                'dichiarazione variabili
                Select Case k
                    Case 0
                        indiceE_ON = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GAS_NATURALE
                        categoria = TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GAS_NATURALE
                    Case 1
                        indiceE_ON = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GPL
                        categoria = TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GPL
                    Case 2
                        indiceE_ON = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GASOLIO
                        categoria = TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GASOLIO
                    Case 3
                        indiceE_ON = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE
                        categoria = TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                    Case 4
                        indiceE_ON = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
                        categoria = TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    Case 5
                        indiceE_ON = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA
                        categoria = TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA
                    Case 6
                        indiceE_ON = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_CARBONE
                        categoria = TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.CARBONE
                    Case 7
                        indiceE_ON = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_Energia_elettrica_rete
                        categoria = TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA
                    Case 8
                        indiceE_ON = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI
                        categoria = TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                    Case 9
                        indiceE_ON = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO
                        categoria = TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO
                End Select

                ' The category's display name becomes the first part of every row text for this
                ' category.
                qtot_nearby = TERMOLOG.Archivi.clCombustibile.NomeCategoria(categoria)

                'ciclo sui servizi necessari
                '---------------------------
                Dim bolServizio As Boolean = True
                datiComulatorStampati.Clear()
                Dim ii As Integer = 0
                Do
                    Dim servizio1 As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO

                    ' ii from 0 to 5 sets the service enum, its letter, and whether the building
                    ' has that service, using the same flag order as the on-site rows.
                    Select Case ii
                        Case 0
                            servizio1 = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                            servizio_nearby = "H"
                            bolServizio = Not p_prog.EdificioNonDotatoDiImpianto_RISC_2013
                        Case 1
                            servizio1 = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                            servizio_nearby = "W"
                            bolServizio = Not p_prog.EdificioNonDotatoDiImpianto_ACS_2013
                        Case 2
                            servizio1 = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                            servizio_nearby = "C"
                            bolServizio = Not p_prog.EdificioNonDotatoDiImpianto_RAFF_2013
                        Case 3
                            servizio1 = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                            servizio_nearby = "L"
                            bolServizio = Not p_prog.EdificioNonDotatoDiImpianto_ILL_2013
                        Case 4
                            servizio1 = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                            servizio_nearby = "V"
                            bolServizio = Not p_prog.EdificioNonDotatoDiImpianto_VENT_2013
                        Case 5
                            servizio1 = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                            servizio_nearby = "T"
                            bolServizio = Not p_prog.EdificioNonDotatoDiImpianto_TRA_2013
                    End Select

                    ' The value is stored in the per-service slot, and udm_nearby is read as it
                    ' stands after the call to choose the printed unit.
                    e_del_onsite(ii) = CalcolaNearby(servizio1, indiceE_ON, udm_nearby, UnitàSolare, uI.GUID)

                    If bolServizio Then
                        ' When the reported unit is not "kWh", the value is divided by 3.6 and
                        ' labeled kWh. For example, 36 prints as "10.00|kWh"; a kWh value is
                        ' printed as is.
                        If udm_nearby <> "kWh" Then
                            datiComulatorStampati.Add(qtot_nearby & "|" & servizio_nearby & "|" & (e_del_onsite(ii) / 3.6).ToString("N2") & "|kWh")
                        Else
                            datiComulatorStampati.Add(qtot_nearby & "|" & servizio_nearby & "|" & e_del_onsite(ii).ToString("N2") & "|" & udm_nearby)
                        End If
                    End If

                    ii += 1
                Loop While ii < 6

                ' A category is kept only if at least one of its six raw values is above zero.
                ' Services with the flag off count in this test but produce no row.
                If (e_del_onsite(0) > 0 OrElse e_del_onsite(1) > 0 OrElse e_del_onsite(2) > 0 OrElse e_del_onsite(3) > 0 OrElse e_del_onsite(4) > 0) OrElse (e_del_onsite(5) > 0) Then
                    datiComulator.AddRange(datiComulatorStampati)
                End If

                k += 1
            Loop While k <= 9

            'riempimento dataset
            For i As Integer = 0 To datiComulator.Count - 1
                ' Each entry is "category|service|value|unit". The row joins the first two parts
                ' with a space and puts the unit before the value, matching the column order.
                Dim qtot_nearby_mozze() As String = datiComulator(i).Split("|")
                ds.Tables("en_del_nearby").Rows.Add(qtot_nearby_mozze(0) & " " & qtot_nearby_mozze(1), qtot_nearby_mozze(3), qtot_nearby_mozze(2))
            Next
        Else
            ds.Tables("en_del_nearby").Rows.Add("-", "", "")
        End If
        objDoc.MailMerge.ExecuteNestedGroup(ds, _array)

        'energy exported (rinnovabili) codici
        ds = New DataSet
        ds.Tables.Add("en_del_exp")
        ds.Tables("en_del_exp").Columns.Add("en_exp", GetType(String))
        ds.Tables("en_del_exp").Columns.Add("udmen_del_exp", GetType(String))
        ds.Tables("en_del_exp").Columns.Add("Qdel_exp", GetType(String))

        _array.Clear()
        de = New DictionaryEntry("en_del_exp", String.Empty)
        _array.Add(de)

        ' Same guard as the on-site section; without a calculation or selected units, one "-" row
        ' is printed.
        If UnitàSolare IsNot Nothing AndAlso (UnitàSolare.UnitàImmobiliari Is Nothing = False) AndAlso UnitàSolare.UnitàImmobiliari.Count > 0 AndAlso Me.UnitàImmobiliari.Count > 0 Then
            Array.Clear(e_del_onsite, 0, 6)

            If p_ed.CENTRALIZZATO_Riscaldamento Then
                For Each Upanns15pag As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In UnitàSolare.UnitàImmobiliari
                    If Me(Upanns15pag.GUID) = False Then
                        Continue For
                    End If
                    ' Sums the seasonal photovoltaic surplus per service over the selected units.
                    ' The division by 3.6 happens only when the rows are written.
                    e_del_onsite(0) += Upanns15pag.outPhv_H_2013.Qel_EccedenzaDaPhv_Stagionale
                    e_del_onsite(1) += Upanns15pag.outPhv_W_2013.Qel_EccedenzaDaPhv_Stagionale
                    e_del_onsite(2) += Upanns15pag.outPhv_C_2013.Qel_EccedenzaDaPhv_Stagionale
                    e_del_onsite(3) += Upanns15pag.outPhv_L_2013.Qel_EccedenzaDaPhv_Stagionale
                    e_del_onsite(4) += Upanns15pag.outPhv_V_2013.Qel_EccedenzaDaPhv_Stagionale
                    e_del_onsite(5) += Upanns15pag.outPhv_T_2013.Qel_EccedenzaDaPhv_Stagionale
                Next

            Else
                'ricerca dell'unità immobližare che si cerca

                'condizione 15300 (solare vuote) creo l'oggetto del solare, cerco l'unita e salvo solo i risultati coperti e fabbisogni coperti
                'la condizione 15600 + combiamto xml in modo da aver UnitàImmobiliari vuote sul codice solare vuote posso fare un calcolo combinato 15300 + 15600
                'posso prendere tutte le variabili pannelli e chiamare una unica procedure di calcolo

                Dim indexUI As Integer = 0
                ' Same index search as in the on-site section: the last selected unit matching uI
                ' wins, and 0 is used when none matches.
                For i As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                    If Me(p_ed.UnitàImmobiliari(i).GUID) = False Then
                        Continue For
                    End If
                    If uI.GUID = p_ed.UnitàImmobiliari(i).GUID Then
                        indexUI = i
                    End If
                Next
                e_del_onsite(0) += UnitàSolare.UnitàImmobiliari(indexUI).outPhv_H_2013.Qel_EccedenzaDaPhv_Stagionale
                e_del_onsite(1) += UnitàSolare.UnitàImmobiliari(indexUI).outPhv_W_2013.Qel_EccedenzaDaPhv_Stagionale
                e_del_onsite(2) += UnitàSolare.UnitàImmobiliari(indexUI).outPhv_C_2013.Qel_EccedenzaDaPhv_Stagionale
                e_del_onsite(3) += UnitàSolare.UnitàImmobiliari(indexUI).outPhv_L_2013.Qel_EccedenzaDaPhv_Stagionale
                e_del_onsite(4) += UnitàSolare.UnitàImmobiliari(indexUI).outPhv_V_2013.Qel_EccedenzaDaPhv_Stagionale
                e_del_onsite(5) += UnitàSolare.UnitàImmobiliari(indexUI).outPhv_T_2013.Qel_EccedenzaDaPhv_Stagionale
            End If

            For j = 0 To 5
                If Choose(j + 1, p_prog.EdificioNonDotatoDiImpianto_RISC_2013, p_prog.EdificioNonDotatoDiImpianto_ACS_2013, p_prog.EdificioNonDotatoDiImpianto_RAFF_2013,
                         p_prog.EdificioNonDotatoDiImpianto_ILL_2013, p_prog.EdificioNonDotatoDiImpianto_VENT_2013, p_prog.EdificioNonDotatoDiImpianto_TRA_2013) Then

                Else
                    ' Uses the same flag and letter pairing as the on-site rows, so a service with
                    ' its flag True gets no exported row.
                    ds.Tables("en_del_exp").Rows.Add("Energia elettrica esportata " & Choose(j + 1, "H", "W", "C", "L", "V", "T"), "kWh", (e_del_onsite(j) / 3.6).ToString("N2"))
                End If
            Next
        Else
            ds.Tables("en_del_exp").Rows.Add("-", "", "")
        End If
        objDoc.MailMerge.ExecuteNestedGroup(ds, _array)

        ' Saving overwrites the working copy opened at the start. The stamp image is disposed only
        ' after the save and close, because the document may still reference it until then.
        objDoc.Save(TemplateLavoro)
        objDoc.Close()
        If Timbro IsNot Nothing Then Timbro.Dispose()

    End Sub

End Class
