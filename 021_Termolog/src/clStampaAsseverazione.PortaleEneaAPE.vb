' Fills the ENEA asseveration Word template with data from an energy-performance certificate and
' returns the path of the merged copy. Scenarios with intervention type 10 are handed to
' StampaPortaleEneaAPEProgAnte. For every other scenario, a fresh copy of the template is written
' to the temp folder and opened with DocIO. Three group merges then run: one with a row per
' heating generator, one with the prevailing fuel and latest installation year, and one with
' building, renewable-plant and certificate indicators. The datigen merge runs a second time at
' the end, and the document is saved over the temp copy.
Imports System.IO
Imports devDept.Geometry
Imports System.Web
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports System.Linq
Imports System.Data
Imports System.Data.SqlClient
Imports Syncfusion.XlsIO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports TERMOLOG.Archivi
Imports IBM.IMNC.BOBaseDeDatos
Imports Syncfusion.PresentationRenderer
Imports TXTextControl
Imports TXTextControl.Web
Imports System.Security.AccessControl
Imports TERMOLOG.Archivi.Documento
Imports System.Web.UI
Imports TERMOLOG.Archivi.Risultati.Stampa
Imports Syncfusion.XlsIO.Parser.Biff_Records

Partial Public Class clStampaAsseverazione

    ''' <summary>
    ''' Reads project and building state from ClGlobal, p_prog, p_ed and foldertemp rather than from
    ''' parameters. Because of On Error Resume Next, a failing statement is skipped and execution
    ''' continues, so a failed step can leave values at their defaults while the document is still
    ''' merged and saved. The return type is not declared.
    ''' </summary>
    Private Function StampaPortaleEneaAPE(pScenarioSelezionatoDallUtente As TERMOLOG.Archivi.Certificazione.Scenario, lstCentrali As List(Of cl_CentraleTermica), zoneriscaldate As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate)
        On Error Resume Next

        ' Intervention type 10 returns early with the result of the other routine, so none of the
        ' template or merge work below runs for it.
        If pScenarioSelezionatoDallUtente.TipoDiIntervento = 10 Then
            Return StampaPortaleEneaAPEProgAnte(pScenarioSelezionatoDallUtente.GUID)
        End If

        Dim fileName As String = Path.Combine(foldertemp, "Stampa_asseverazione_ENEA_APE.docx")

        ' Deletes any leftover output first, and the copy below also overwrites, so every call
        ' starts from the unmodified template.
        If File.Exists(fileName) Then
            System.IO.File.Delete(fileName)
        End If
        Dim filename_clean As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Stampa_asseverazione_ENEA_APE.docx")

        System.IO.File.Copy(filename_clean, fileName, True)

        ' cosaCalcolo starts as Nothing and is passed to OutputXML_IMPIANTO_ParametriDefault
        ' before it reaches the clCertificazionePerStampa constructor. cert later supplies
        ' surfaces, volumes, energy indicators and the gross dispersing surface used for the
        ' photovoltaic share.
        Dim cosaCalcolo As ClGlobal.E_COSA_CALCOLO = Nothing
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cosaCalcolo)
        Dim cert As New TERMOLOG.Archivi.Risultati.Stampa.clCertificazionePerStampa("", foldertemp, CStr(p_ed.GUID), False, False, False, False, "", cosaCalcolo)

        Dim wordDocument As New WordDocument()
        wordDocument.Open(fileName, Syncfusion.DocIO.FormatType.Docx)
        ' These DocIO options remove group regions that get no rows, drop paragraphs left empty,
        ' and clear merge fields that find no matching column. Template fields with no data
        ' therefore vanish instead of showing placeholders.
        wordDocument.MailMerge.RemoveEmptyGroup = True
        wordDocument.MailMerge.RemoveEmptyParagraphs = True
        wordDocument.MailMerge.ClearFields = True
        wordDocument.MailMerge.MappedFields.Clear()

        ' Each ExecuteNestedGroup call takes a list of DictionaryEntry items. The key is the group
        ' and table name, and the empty value applies no row filter. The list is cleared and
        ' refilled before each merge.
        Dim commands As New ArrayList()
        Dim entry As DictionaryEntry
        Dim dataset As New DataSet()

        ' Column names must match the merge field names inside the generatoriante group of the
        ' template.
        dataset.Tables.Add("generatoriante")
        dataset.Tables("generatoriante").Columns.Add("TipoGenAnte", GetType(String))
        dataset.Tables("generatoriante").Columns.Add("Ngeneratori", GetType(String))
        dataset.Tables("generatoriante").Columns.Add("Eta100", GetType(String))
        dataset.Tables("generatoriante").Columns.Add("Pnom", GetType(String))
        commands.Clear()
        entry = New DictionaryEntry("generatoriante", String.Empty)
        commands.Add(entry)

        ' contaCombustibili counts how many heating generators use each fuel name. The most
        ' frequent fuel becomes the prevailing energy carrier after the loop.
        Dim contaCombustibili As New Dictionary(Of String, Integer)
        Dim vettorePrevalente As String = String.Empty
        Dim tipoGeneratore As String = String.Empty
        Dim annoInstallazione As Integer = 0
        Dim maxConteggio As Integer
        Dim potFV, potEolico, supSolareTermico As Double
        Dim lstUIsuperbonus, lstGUIDfoto, lstGUIDtermico As List(Of String)
        Dim classeInverno, classeEstate As String

        For iCentrale As Integer = 0 To lstCentrali.Count - 1
            For iGen As Integer = 0 To lstCentrali(iCentrale).generatori_XML.Count - 1
                ' Only generators with Serve_H set are listed or counted, so generators that do
                ' not serve heating do not affect the fuel count or the installation year.
                If lstCentrali(iCentrale).generatori_XML(iGen).Serve_H Then
                    ' Reset to "Altro" for each generator, so categories 4, 6, 7 and 8 and any
                    ' unlisted category keep this label.
                    tipoGeneratore = "Altro"
                    ' Keeps the largest installation year across all heating generators. For
                    ' example, generators from 1998 and 2012 give 2012. With no heating generator
                    ' the value stays 0.
                    If lstCentrali(iCentrale).generatori_XML(iGen).AnnoInstallazione > annoInstallazione Then
                        annoInstallazione = lstCentrali(iCentrale).generatori_XML(iGen).AnnoInstallazione
                    End If
                    If Not contaCombustibili.ContainsKey(lstCentrali(iCentrale).generatori_XML(iGen).Combustibile) Then
                        contaCombustibili.Add(lstCentrali(iCentrale).generatori_XML(iGen).Combustibile, 1)
                    Else
                        contaCombustibili(lstCentrali(iCentrale).generatori_XML(iGen).Combustibile) += 1
                    End If

                    ' The category code chooses the label, and only category 0 is cast to the
                    ' fossil-fuel generator type to read its condensing, warm-air and
                    ' supply-temperature data.
                    Select Case lstCentrali(iCentrale).generatori_XML(iGen).categoria
                        Case 0
                            Dim generatoreGas As clGeneratore_Gas_CombustibileFossile = CType(lstCentrali(iCentrale).generatori_XML(iGen), clGeneratore_Gas_CombustibileFossile)
                            Dim isGas As Boolean = True
                            ' Select Case True takes the first branch whose test holds. A fuel
                            ' name matching none of the listed names keeps isGas = True.
                            Select Case True
                                Case lstCentrali(iCentrale).generatori_XML(iGen).Combustibile.ToUpper().Contains("METANO")
                                    isGas = True
                                Case lstCentrali(iCentrale).generatori_XML(iGen).Combustibile.ToUpper().Contains("BUTANO")
                                    isGas = True
                                Case lstCentrali(iCentrale).generatori_XML(iGen).Combustibile.ToUpper().Contains("GPL")
                                    isGas = True
                                Case lstCentrali(iCentrale).generatori_XML(iGen).Combustibile.ToUpper().Contains("PROPANO")
                                    isGas = True
                                Case lstCentrali(iCentrale).generatori_XML(iGen).Combustibile.ToUpper().Contains("ETANO")
                                    isGas = True
                                Case lstCentrali(iCentrale).generatori_XML(iGen).Combustibile.ToUpper().Contains("GASOLIO")
                                    isGas = False
                                Case lstCentrali(iCentrale).generatori_XML(iGen).Combustibile.ToUpper().Contains("OLIO COMBUSTIBILE")
                                    isGas = False
                            End Select
                            ' Priority order is condensing (split by gas or oil fuel), then warm
                            ' air, then supply temperature. A design supply of 70 gives "Caldaia
                            ' standard", while exactly 50 or below gives "Caldaia a bassa
                            ' temperatura".
                            If generatoreGas.EunGeneratoreACondensazione Then
                                If isGas Then
                                    tipoGeneratore = "Caldaia a condensazione e gas"
                                Else
                                    tipoGeneratore = "Caldaia a condensazione e gasolio"
                                End If
                            ElseIf generatoreGas.EunGeneratoreAdAriaCalda Then
                                tipoGeneratore = "Generatori di aria calda"
                            ElseIf generatoreGas.TemperaturaMandataProgetto > 50 Then
                                tipoGeneratore = "Caldaia standard"
                            Else
                                tipoGeneratore = "Caldaia a bassa temperatura"
                            End If
                        Case 2, 3
                            tipoGeneratore = "Pompa di calore"
                        Case 5
                            tipoGeneratore = "Teleriscaldamento"
                        Case 1
                            tipoGeneratore = "Impianto a biomassa"
                        Case 4
                        Case 6
                        Case 8
                        Case 7
                    End Select

                    ' Each generator becomes its own row with count "1". Efficiency is scaled by
                    ' 100, so an Eta100 of 0.95 is written as 95.00. Both numbers use the N2
                    ' format of the current culture.
                    dataset.Tables("generatoriante").Rows.Add(tipoGeneratore, "1", (lstCentrali(iCentrale).generatori_XML(iGen).Eta100() * 100).ToString("N2"), lstCentrali(iCentrale).generatori_XML(iGen).Pn(False, False).ToString("N2"))
                End If
            Next
        Next
        wordDocument.MailMerge.ExecuteNestedGroup(dataset, commands)

        ' Only a strictly greater count replaces the leader, so in a tie the fuel enumerated first
        ' wins. For example, Metano 2 and Gasolio 1 give "Metano". With no heating generators the
        ' result stays an empty string.
        maxConteggio = 0
        For Each combustibile As KeyValuePair(Of String, Integer) In contaCombustibili
            If combustibile.Value > maxConteggio Then
                maxConteggio = combustibile.Value
                vettorePrevalente = combustibile.Key
            End If
        Next
        contaCombustibili.Clear()
        contaCombustibili = Nothing

        ' A new DataSet is built for each merge, so each call receives only the table for the
        ' group it fills.
        dataset = New DataSet()
        dataset.Tables.Add("datigen")
        dataset.Tables("datigen").Columns.Add("VettoreEnergetico", GetType(String))
        dataset.Tables("datigen").Columns.Add("AnnoInstallazione", GetType(String))
        commands.Clear()
        entry = New DictionaryEntry("datigen", String.Empty)
        commands.Add(entry)
        ' Single row with the prevailing fuel and the latest installation year from the generator
        ' loop.
        dataset.Tables("datigen").Rows.Add(vettorePrevalente, annoInstallazione)
        wordDocument.MailMerge.ExecuteNestedGroup(dataset, commands)

        dataset = New DataSet()
        ' Columns are added in the same order as the values passed to Rows.Add further down.
        ' Rows.Add fills columns by position, so adding, removing or reordering a column means
        ' changing both places together.
        dataset.Tables.Add("DatiAPE")
        dataset.Tables("DatiAPE").Columns.Add("Raff", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("TipologiaCostruttiva", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("VolLordoEd", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("SUtile", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("SUtileRaff", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("H", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("W", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("VMC", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("C", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("L", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("T", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("tempProgetto", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("PpiccoFV", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("PnomEolico", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("supSolareTermico", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("descrizioneEdificio", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("Ep_H_nren", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("Ep_H_ren", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("E_p_H_nrent", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("E_p_H_ren", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("Ep_C_nren", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("Ep_C_ren", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("E_p_C_nren", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("E_p_C_ren", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("EPi_involucSenzaUM", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("EPi_involuc_limite", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("Legge90_ASolEst_ASupUtile", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("Legge90_Yie", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("EP_gl_nren", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("EP_gl_nren_limite", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("ClasseInvolucroInverno", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("ClasseInvolucroEstate", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("classe", GetType(String))
        dataset.Tables("DatiAPE").Columns.Add("nzeb", GetType(String))
        commands.Clear()
        entry = New DictionaryEntry("DatiAPE", String.Empty)
        commands.Add(entry)

        potFV = 0
        potEolico = 0
        supSolareTermico = 0

        ' Collects the GUIDs of building units flagged for the superbonus intervention. The solar
        ' thermal check uses this list, while the photovoltaic and wind loops test the same flag
        ' directly.
        lstUIsuperbonus = New List(Of String)
        For iUI As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            If ClGlobal.edificio.UnitàImmobiliari(iUI).Dati_Aggiuntivi.InterventoSuperBonus Then
                lstUIsuperbonus.Add(ClGlobal.edificio.UnitàImmobiliari(iUI).GUID)
            End If
        Next

        lstGUIDfoto = New List(Of String)
        lstGUIDtermico = New List(Of String)
        ' Only substitutions of Tipo 2 contribute GUIDs here, split into photovoltaic and solar
        ' thermal lists according to their flags.
        For iSost As Integer = 0 To pScenarioSelezionatoDallUtente.Sostituzioni.Count - 1
            If pScenarioSelezionatoDallUtente.Sostituzioni(iSost).Tipo = 2 Then
                If pScenarioSelezionatoDallUtente.Sostituzioni(iSost).isSolareFotovoltaico Then
                    lstGUIDfoto.Add(pScenarioSelezionatoDallUtente.Sostituzioni(iSost).GUIDSolareFoto)
                End If
                If pScenarioSelezionatoDallUtente.Sostituzioni(iSost).isSolareTermico Then
                    lstGUIDtermico.Add(pScenarioSelezionatoDallUtente.Sostituzioni(iSost).GUIDSolareTermico)
                End If
            End If
        Next

        For iFV As Integer = 0 To ClGlobal.edificio.SolariFotovoltaici.Count - 1
            Dim fotovoltaico As cl_SolareFotovoltaico = ClGlobal.edificio.SolariFotovoltaici(iFV)
            ' Photovoltaic systems in the existing state are skipped unless their StatoImpianto is
            ' 2. Systems in any other state are always processed.
            If fotovoltaico.Stato = "STATODIFATTO" AndAlso Not fotovoltaico.StatoImpianto = 2 Then
                Continue For
            End If
            ' Loads the photovoltaic data file of this system from the temp folder to obtain panel
            ' efficiency and total collecting area.
            Dim solarePhv As New TERMOLOG.Archivi.Solare.clSolarePhv(fotovoltaico.nomeFileSlrY(foldertemp), "", foldertemp, False, True)
            solarePhv.Carica()
            Dim effPannello As Single = CSng(solarePhv.dblEffPannello)
            Dim sLordaDisperdente As Double = 0
            sLordaDisperdente = cert.SLordaDisperdente
            Dim superficieUI As Double = 0
            ' superficieUI sums Superficie_2013 of the superbonus units this photovoltaic system
            ' serves. Units not flagged for superbonus are skipped.
            For iUIfv As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                If Not ClGlobal.edificio.UnitàImmobiliari(iUIfv).Dati_Aggiuntivi.InterventoSuperBonus Then
                    Continue For
                End If
                Dim uiServita As Boolean = False
                If fotovoltaico.ServeUI(ClGlobal.edificio.UnitàImmobiliari(iUIfv).GUID) Then
                    superficieUI += ClGlobal.edificio.UnitàImmobiliari(iUIfv).Superficie_2013
                End If
            Next
            ' Peak power is area times panel efficiency. With centralized heating it is scaled by
            ' the served-unit share of the gross dispersing surface. For example, 20 × 0.2 × 100 /
            ' 400 gives 1.0. Nothing is added when the dispersing surface is 0 or less.
            If sLordaDisperdente > 0 Then
                If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                    potFV += solarePhv.AreaTotaleCaptazione * effPannello * superficieUI / sLordaDisperdente
                Else
                    potFV += solarePhv.AreaTotaleCaptazione * effPannello
                End If
            End If
            fotovoltaico = Nothing
        Next

        ' Mini wind systems in the existing state are skipped entirely; this loop has no
        ' StatoImpianto exception.
        For iEolico As Integer = 0 To ClGlobal.edificio.MiniEolici.Count - 1
            If ClGlobal.edificio.MiniEolici(iEolico).Stato = "STATODIFATTO" Then
                Continue For
            End If
            For iUIeol As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                If Not ClGlobal.edificio.UnitàImmobiliari(iUIeol).Dati_Aggiuntivi.InterventoSuperBonus Then
                    Continue For
                End If
                ' Power is split by surface share and divided by 1000. For example, 3000 × 80 /
                ' 200 / 1000 gives 1.2. Tipo 0 adds to potEolico, Tipo 1 adds to potFV, and other
                ' types add nothing.
                If ClGlobal.edificio.MiniEolici(iEolico).listGUID_UI.Contains(ClGlobal.edificio.UnitàImmobiliari(iUIeol).GUID) Then
                    If ClGlobal.edificio.MiniEolici(iEolico).Tipo = 0 Then
                        potEolico += ClGlobal.edificio.MiniEolici(iEolico).PotNomEl * ClGlobal.edificio.UnitàImmobiliari(iUIeol).Superficie_2013 / ClGlobal.edificio.Superficie_2013 / 1000
                    ElseIf ClGlobal.edificio.MiniEolici(iEolico).Tipo = 1 Then
                        potFV += ClGlobal.edificio.MiniEolici(iEolico).PotNomEl * ClGlobal.edificio.UnitàImmobiliari(iUIeol).Superficie_2013 / ClGlobal.edificio.Superficie_2013 / 1000
                    End If
                End If
            Next
        Next

        If ClGlobal.edificio.SolariTermici.Count > 0 Then
            For Each solareTermico As cl_SolareTermico In ClGlobal.edificio.SolariTermici
                ' Solar thermal systems follow the same rule as photovoltaic ones: those in the
                ' existing state count only when StatoImpianto is 2.
                If solareTermico.Stato = "STATODIFATTO" AndAlso Not solareTermico.StatoImpianto = 2 Then
                    Continue For
                End If
                Dim servito As Boolean = False
                ' Searches superbonus zones for an active branch fed by this system. Heating
                ' branches are checked first, then hot-water branches unless the zone has no hot
                ' water. The search stops at the first zone where either is found.
                For iZona As Integer = 0 To zoneriscaldate.Count - 1
                    If Not lstUIsuperbonus.Contains(zoneriscaldate(iZona).GUID_UI) Then
                        Continue For
                    End If
                    If solareTermico.boolServoH Then
                        For Each ramoH As cl_Ramificazione_H In zoneriscaldate(iZona).Get_Ramificazioni_H_Attive("STATODIFATTO")
                            If ramoH.boolAttiva_2013 AndAlso ramoH.GUID_SI = solareTermico.GUID_SI_H Then
                                servito = True
                                Exit For
                            End If
                        Next
                        If servito Then
                            Exit For
                        End If
                    End If
                    If solareTermico.boolServoW Then
                        If zoneriscaldate(iZona).boolACSassente Then
                            Continue For
                        End If
                        For Each ramoW As cl_Ramificazione_W In zoneriscaldate(iZona).Get_Ramificazioni_W_Attive("STATODIFATTO")
                            If ramoW.boolAttiva_2013 AndAlso ramoW.GUID_SI = solareTermico.GUID_SI_W Then
                                servito = True
                                Exit For
                            End If
                        Next
                        If servito Then
                            Exit For
                        End If
                    End If
                Next
                ' Only a system that serves at least one superbonus zone adds its surface. Its
                ' data file is loaded to choose between the input or minimum required area and the
                ' total collecting area.
                If servito Then
                    Dim solare As New TERMOLOG.Archivi.Solare.clSolare(solareTermico.nomeFileSlrX(foldertemp), "", foldertemp, False, False, False, True)
                    solare.Carica(True)
                    If solare.boolCalcolaAreaMinimaNecessaria Then
                        supSolareTermico += solare.AreaINPUT_o_MinimaNecessaria
                    Else
                        supSolareTermico += solare.AreaTotaleCaptazione
                    End If
                End If
            Next
        End If

        classeInverno = String.Empty
        classeEstate = String.Empty
        ' Indicator values 0, 1 and 2 map to Alta, Media and Bassa. Any other value leaves the
        ' class as an empty string in the merged document.
        Select Case cert.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
            Case 0
                classeInverno = "Alta"
            Case 1
                classeInverno = "Media"
            Case 2
                classeInverno = "Bassa"
        End Select
        Select Case cert.Certificazione_Legge90.Indicatore_Fabbricato_Estate
            Case 0
                classeEstate = "Alta"
            Case 1
                classeEstate = "Media"
            Case 2
                classeEstate = "Bassa"
        End Select

        ' Plant columns H, W, VMC, C, L and T get "X" when the building does have that system.
        ' E_p_ columns are the per-area values times the net heated surface, for example 50 × 120
        ' = 6,000.00.
        dataset.Tables("DatiAPE").Rows.Add(IIf(ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013, "NO", "SI"),
                                           clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(ClGlobal.prog.TipoCostruttiva_APE_Legge90),
                                           Format(cert.VLordo_H, "#,##0.0"),
                                           Format(cert.SNetta_H, "#,##0.0"),
                                           Format(cert.SNetta_C, "#,##0.0"),
                                           IIf(p_prog.EdificioNonDotatoDiImpianto_RISC_2013, "", "X"),
                                           IIf(p_prog.EdificioNonDotatoDiImpianto_ACS_2013, "", "X"),
                                           IIf(p_prog.EdificioNonDotatoDiImpianto_VENT_2013, "", "X"),
                                           IIf(p_prog.EdificioNonDotatoDiImpianto_RAFF_2013, "", "X"),
                                           IIf(p_prog.EdificioNonDotatoDiImpianto_ILL_2013, "", "X"),
                                           IIf(p_prog.EdificioNonDotatoDiImpianto_TRA_2013, "", "X"),
                                           p_prog.istanzaComune.TRif.ToString("N2"),
                                           potFV.ToString("N2"),
                                           potEolico.ToString("N2"),
                                           supSolareTermico.ToString("N2"),
                                           p_ed.Descrizione,
                                           Format(cert.Ep_H_nren, "#,##0.00"),
                                           Format(cert.Ep_H_ren, "#,##0.00"),
                                           Format(cert.Ep_H_nren * cert.SNetta_H, "#,##0.00"),
                                           Format(cert.Ep_H_ren * cert.SNetta_H, "#,##0.00"),
                                           Format(cert.Ep_C_nren, "#,##0.00"),
                                           Format(cert.Ep_C_ren, "#,##0.00"),
                                           Format(cert.Ep_C_nren * cert.SNetta_H, "#,##0.00"),
                                           Format(cert.Ep_C_ren * cert.SNetta_H, "#,##0.00"),
                                           Format(cert.Ep_invol_H, "#,##0.00"),
                                           Format(cert.Ep_invol_H_limite_CER, "#,##0.00"),
                                           Format(cert.ASolEst_ASupUtile, "#,##0.00"),
                                           Format(cert.Yie, "#,##0.00"),
                                           Format(cert.Ep_gl_nren, "#,##0.00"),
                                           Format(cert.Ep_gl_Limite_nren_CER, "#,##0.00"),
                                           classeInverno,
                                           classeEstate,
                                           pScenarioSelezionatoDallUtente.ClasseCertificatoStatoDiPost,
                                           IIf(p_prog.EdificioEnergiaQuasiZero, "SI", "NO"))
        ' Merges the single DatiAPE row into its group, producing the building, renewables, energy
        ' indicator and class section.
        wordDocument.MailMerge.ExecuteNestedGroup(dataset, commands)

        ' Rebuilds the datigen table from scratch with the same prevailing fuel and installation
        ' year and merges it once more.
        dataset = New DataSet()
        dataset.Tables.Add("datigen")
        dataset.Tables("datigen").Columns.Add("VettoreEnergetico", GetType(String))
        dataset.Tables("datigen").Columns.Add("AnnoInstallazione", GetType(String))
        commands.Clear()
        entry = New DictionaryEntry("datigen", String.Empty)
        commands.Add(entry)
        dataset.Tables("datigen").Rows.Add(vettorePrevalente, annoInstallazione)
        wordDocument.MailMerge.ExecuteNestedGroup(dataset, commands)

        ' Saves over the temp copy and closes the document. The caller receives the temp-folder
        ' path, not the template path.
        wordDocument.Save(fileName)
        wordDocument.Close()

        Return fileName

    End Function

End Class
