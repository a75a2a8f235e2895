' Fills chapter 5 of a Word report through Syncfusion DocIO mail merge: a template is copied to a
' working path, opened, merged from a DataSet and saved back to that same path. stampaCap5_a fills
' the plant-description section from a key/value dictionary. stampaCap5_GENERATORI walks three
' passes in order: heating, then hot water, then cooling. In each pass it finds the thermal plants
' in the calculation results that the unit's zones use and sends each generator, by category, to a
' print method that writes its own .doc file. The heating pass must run first, because the list of
' generators it records (elencoGeneratoriEsclusi) is what the later passes use to skip generators
' already printed.
Imports System.IO
Imports TERMOLOG.Archivi
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO.Rendering
Imports Syncfusion.Pdf
Imports docX = Syncfusion.DocIO.DLS

Partial Public Class clStampaL10_sf

    ''' <summary>
    ''' Builds a one-row "Schema2_CAP05_a" table and merges it into a fresh copy of the chapter 5a
    ''' template; the result overwrites TemplateLavoro.
    ''' </summary>
    Sub stampaCap5_a(ByRef TemplateLavoro As String, dizionario As Dictionary(Of String, String), UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, schema As Byte)
        ' If any step fails, execution goes on with the next line and no exception reaches the
        ' caller. For example, if Open fails, the merge and Save calls still run against the empty
        ' document.
        On Error Resume Next

        ' Copy with overwrite True, so a file already at TemplateLavoro is replaced. The document
        ' is then opened and saved at that working path, and the template itself is never
        ' modified.
        Dim src As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "L10_Schema123_CAP_05_a_sf.doc")
        File.Copy(src, TemplateLavoro, True)
        Dim wordDocument As New Syncfusion.DocIO.DLS.WordDocument()
        wordDocument.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)
        ' These settings drop group regions that get no data, drop paragraphs left empty by the
        ' merge, and remove merge fields with no matching column. Clearing MappedFields makes each
        ' column name bind directly to the merge field of the same name.
        wordDocument.MailMerge.RemoveEmptyGroup = True
        wordDocument.MailMerge.RemoveEmptyParagraphs = True
        wordDocument.MailMerge.ClearFields = True
        wordDocument.MailMerge.MappedFields.Clear()


        ' Each DictionaryEntry key names a table and the group region it fills. The empty value
        ' means the group is merged with no relation command.
        Dim listaGruppi As New ArrayList
        Dim gruppo As DictionaryEntry


        Dim ds As New DataSet

        '----------------------------------  Tabella - Schema2_CAP05_a  --------------------------------------

        ds.Tables.Add("Schema2_CAP05_a")
        ' The order of these columns matters, because the Rows.Add call below fills them by
        ' position.
        ds.Tables("Schema2_CAP05_a").Columns.Add("TipologiaImp", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("SistGenImp", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("SistTermImp", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("SistContImp", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("SistDistImp", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("SistVentForz", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("SistAccTerm", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("SistProdACS", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("SistDistACS", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("TratCondH2O", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("DurezAcqua", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("FiltroSicur", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("ContVol", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("ContVolACS", GetType(String))
        ds.Tables("Schema2_CAP05_a").Columns.Add("FrasePiccoliInterventi", GetType(String))


        ' Only one group is listed, so ExecuteNestedGroup merges just the Schema2_CAP05_a region.
        listaGruppi.Clear()
        gruppo = New DictionaryEntry("Schema2_CAP05_a", String.Empty)
        listaGruppi.Add(gruppo)

        ' Each value starts as an empty string. A key missing from the dictionary therefore merges
        ' as empty text, and RemoveEmptyParagraphs can collapse the paragraph it sat in.
        Dim TIPOLOGIAIMP As String = String.Empty
        Dim SISTGENIMP As String = String.Empty
        Dim SISTTERMIMP As String = String.Empty
        Dim SISTCONTIMP As String = String.Empty
        Dim SISTDISTIMP As String = String.Empty
        Dim SISTVENTFORZ As String = String.Empty
        Dim SISTACCTERM As String = String.Empty
        Dim SISTPRODACS As String = String.Empty
        Dim SISTDISTACS As String = String.Empty
        Dim TRATCONDH2O As String = String.Empty
        Dim DUREZACQUA As String = String.Empty
        Dim FILTROSICUR As String = String.Empty
        Dim CONTVOL As String = String.Empty
        Dim CONTVOLACS As String = String.Empty
        Dim FrasePiccoliInterventi As String = String.Empty

        ' Each key is read only when present, so a missing key never throws. Keys and columns
        ' match one to one, except that the last column gets the bonus sentence built below.
        If dizionario.ContainsKey("TIPOLOGIAIMP") Then TIPOLOGIAIMP = dizionario("TIPOLOGIAIMP")
        If dizionario.ContainsKey("SISTGENIMP") Then SISTGENIMP = dizionario("SISTGENIMP")
        If dizionario.ContainsKey("SISTTERMIMP") Then SISTTERMIMP = dizionario("SISTTERMIMP")
        If dizionario.ContainsKey("SISTCONTIMP") Then SISTCONTIMP = dizionario("SISTCONTIMP")
        If dizionario.ContainsKey("SISTDISTIMP") Then SISTDISTIMP = dizionario("SISTDISTIMP")
        If dizionario.ContainsKey("SISTVENTFORZ") Then SISTVENTFORZ = dizionario("SISTVENTFORZ")
        If dizionario.ContainsKey("SISTACCTERM") Then SISTACCTERM = dizionario("SISTACCTERM")
        If dizionario.ContainsKey("SISTPRODACS") Then SISTPRODACS = dizionario("SISTPRODACS")
        If dizionario.ContainsKey("SISTDISTACS") Then SISTDISTACS = dizionario("SISTDISTACS")
        If dizionario.ContainsKey("TRATCONDH2O") Then TRATCONDH2O = dizionario("TRATCONDH2O")
        If dizionario.ContainsKey("DUREZACQUA") Then DUREZACQUA = dizionario("DUREZACQUA")
        If dizionario.ContainsKey("FILTROSICUR") Then FILTROSICUR = dizionario("FILTROSICUR")
        If dizionario.ContainsKey("CONTVOL") Then CONTVOL = dizionario("CONTVOL")
        If dizionario.ContainsKey("CONTVOLACS") Then CONTVOLACS = dizionario("CONTVOLACS")

        Dim fraseBonusFiscali As String = ""

        ' When p_prog.SoloBonusFiscali is set, this fixed Italian sentence goes into the
        ' FrasePiccoliInterventi column; otherwise that column stays empty.
        If p_prog.SoloBonusFiscali Then
            fraseBonusFiscali = "Come previsto dalla terza serie delle FAQ del Ministero dello Sviluppo Economico, trattandosi di interventi di riqualificazione del solo involucro, la compilazione delle informazioni seguenti può essere omessa o parziale."
        End If
        ' Fifteen values for fifteen columns, in column order. The sixteenth value lands in
        ' FrasePiccoliInterventi.
        ds.Tables("Schema2_CAP05_a").Rows.Add(TIPOLOGIAIMP, SISTGENIMP, SISTTERMIMP, SISTCONTIMP, SISTDISTIMP, SISTVENTFORZ, SISTACCTERM, SISTPRODACS, SISTDISTACS, TRATCONDH2O, DUREZACQUA, FILTROSICUR, CONTVOL, CONTVOLACS,
                                  fraseBonusFiscali)
        ' Merges the single row, writes the merged document back over the working copy and
        ' releases it.
        wordDocument.MailMerge.ExecuteNestedGroup(ds, listaGruppi)
        wordDocument.Save(TemplateLavoro)
        wordDocument.Close()


    End Sub

    ''' <summary>
    ''' Returns the paths of the per-generator .doc files, listed in order: heating pass, then hot
    ''' water, then cooling. A path is listed only if its file exists right after the print call.
    ''' </summary>
    Public Function stampaCap5_GENERATORI(ByRef TemplateLavoro As String, dizionario As Dictionary(Of String, String), UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, risultati_2013 As TERMOLOG.Archivi.clCertificazione_OUTPUT) As List(Of String)
        Dim listaFileDocExportGeneratori As New List(Of String)
        ' GUIDs of generators that serve both heating and hot water. They are recorded in the
        ' heating pass, and the hot-water and cooling passes skip them, so such a generator is
        ' printed once, as heating.
        Dim elencoGeneratoriEsclusi As New List(Of String)

        ' When True, generators whose OggettoIntervento flag is False are skipped in all three
        ' passes.
        Dim soloGeneratOggettoIntervento As Boolean = soloGeneratoriOggettoIntervento()

        ' GUIDs of the plants to report on. A plant found in the results but not in this list is
        ' passed over.
        Dim listaCentrali As List(Of String) = centraliDiScenario()

        ' Zones belonging to this unit. A system is processed only if at least one of them uses
        ' it.
        Dim listaZone As IEnumerable(Of Archivi.Edificio.clZonaRiscaldata_11300) = zoneDiScenario(UI.GUID)

        ' Heating pass: one plant lookup per heating system.
        For Each sist In p_ed.SistemiImpiantistici_H

            ' Zones not using the system in the "STATODIFATTO" state are skipped. Once a zone uses
            ' it, the plant is handled and the Exit For at the end stops the zone loop, so a
            ' system shared by several zones is printed once.
            For Each zona In listaZone

                If zona.Get_Utilizza_Un_SI_H(sist.GUID, "STATODIFATTO") Then

                Else
                    Continue For
                End If

                ' The first heating plant in the results linked to this system, or Nothing. The
                ' lookup depends only on sist, so every later zone would find the same plant.
                Dim centrale As Archivi.cl_CentraleTermica = risultati_2013.CentraliTermiche_H.Where(Function(x) x.GUID_SI_H = sist.GUID).FirstOrDefault

                ' Without a plant, or with a plant outside listaCentrali, the next zone is tried,
                ' and that lookup gives the same result.
                If IsNothing(centrale) Then

                    Continue For

                ElseIf listaCentrali.Contains(centrale.GUID) Then

                Else

                    Continue For

                End If


                ' Loops by index because the cogeneration case re-reads Item(i) to cast it to
                ' clCogeneratori.
                For i As Integer = 0 To centrale.generatori_XML.Count - 1

                    Dim gen As Archivi.clGeneratoreBase_XML = centrale.generatori_XML.Item(i)

                    ' The empty Then branch is how excluded generators are skipped.
                    If soloGeneratOggettoIntervento = True AndAlso gen.OggettoIntervento = False Then

                    Else

                        ' A dual-service generator is still printed here as heating; it is only
                        ' recorded for the later passes.
                        If gen.Serve_H AndAlso gen.Serve_W Then

                            elencoGeneratoriEsclusi.Add(gen.GUID_XML)

                        End If

                        ' The XML GUID leads to the database record, whose ID in turn selects the
                        ' calculation record passed to the print method.
                        Dim genDB As Archivi.clGeneratore_DB = centrale.generatori_DB.FindByGUID_XML(gen.GUID_XML)
                        Dim gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013 = centrale.generatori_CALCOLO.FindBy_ID_DB(genDB.ID)

                        ' The last four characters of TemplateLavoro are assumed to be ".doc". For
                        ' example, "report.doc" becomes "report_gen_G1.doc" for generator GUID G1.
                        Dim TemplateLavoro_COGE As String = TemplateLavoro.Substring(0, TemplateLavoro.Length - 4)
                        TemplateLavoro_COGE = TemplateLavoro_COGE & "_gen_" & gen.GUID_XML & ".doc"

                        Select Case gen.categoria

                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE

                                ' A cogeneration entry holds several units, and each unit gets its
                                ' own file.
                                For Each single_COGE In DirectCast(centrale.generatori_XML.Item(i), Archivi.clCogeneratori).Cogeneratori

                                    ' The cut uses the length of TemplateLavoro, not of
                                    ' TemplateLavoro_COGE, so the name is reset to the base on
                                    ' each unit. Tracing "report.doc" (length 10):
                                    ' "report_gen_G1.doc" is cut to "report" and becomes
                                    ' "report_C1.doc"; the next unit gives "report_C2.doc".
                                    TemplateLavoro_COGE = TemplateLavoro_COGE.Substring(0, TemplateLavoro.Length - 4)
                                    TemplateLavoro_COGE = TemplateLavoro_COGE & "_" & single_COGE.GUID_XML & ".doc"

                                    ' Each unit is passed on its own, along with the calculation
                                    ' record of the whole cogeneration entry.
                                    stampaCap5_COGENERAZIONE(TemplateLavoro_COGE, clDati.E_SINGOLO_SERVIZIO.H, "", risultati_2013, single_COGE, gen_CALCOLO_2013)

                                    ' The existence check keeps a path out of the result when no
                                    ' file was written for it.
                                    If File.Exists(TemplateLavoro_COGE) Then

                                        listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                    End If

                                Next

                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA

                                ' Biomass and gas print methods also receive the plant GUID.
                                stampaCap5_BIOMASSA(TemplateLavoro_COGE, clDati.E_SINGOLO_SERVIZIO.H, "", risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013, centrale.GUID)

                                If File.Exists(TemplateLavoro_COGE) Then

                                    listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                End If

                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA

                                ' In this pass the last argument is False; in the hot-water pass
                                ' it carries SoloACS.
                                stampaCap5_ELETTRICO(TemplateLavoro_COGE, clDati.E_SINGOLO_SERVIZIO.H, "", risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013, centrale.GUID, False)

                                If File.Exists(TemplateLavoro_COGE) Then

                                    listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                End If

                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE

                                stampaCap5_GASFOSSILE(TemplateLavoro_COGE, clDati.E_SINGOLO_SERVIZIO.H, "", risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013, centrale.GUID)

                                If File.Exists(TemplateLavoro_COGE) Then

                                    listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                End If

                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO

                                ' Both heat-pump categories share stampaCap5_PDC. The Boolean is
                                ' False in this pass and True in the hot-water pass.
                                stampaCap5_PDC(TemplateLavoro_COGE, False, "", risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013)

                                If File.Exists(TemplateLavoro_COGE) Then

                                    listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                End If

                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                                stampaCap5_PDC(TemplateLavoro_COGE, False, "", risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013)

                                If File.Exists(TemplateLavoro_COGE) Then

                                    listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                End If

                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento

                                ' District heating, like cogeneration, is printed without the
                                ' plant GUID.
                                stampaCap5_TELERISCALDAMENTO(TemplateLavoro_COGE, clDati.E_SINGOLO_SERVIZIO.H, "", risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013)

                                If File.Exists(TemplateLavoro_COGE) Then

                                    listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                End If

                        End Select

                        gen = Nothing

                    End If

                Next

                ' Ends the zone loop after the first zone that uses a system whose plant
                ' qualifies.
                Exit For

            Next

        Next

        ''''''****       ACQUA CALDA SANITARIA
        If p_prog.EdificioNonDotatoDiImpianto_ACS_2013 = False Then

            ' Hot-water pass. It is skipped entirely when p_prog marks the building as having no
            ' hot-water system. It mirrors the heating pass but uses the W zone check, plant list
            ' and GUID_SI_W link.
            For Each sist In p_ed.SistemiImpiantistici_W

                For Each zona In listaZone
                    If zona.Get_Utilizza_Un_SI_W(sist.GUID, "STATODIFATTO") Then

                    Else
                        Continue For
                    End If

                    ' Plants are looked up in CentraliTermiche_W by GUID_SI_W; the heating lists
                    ' are not consulted.
                    Dim centrale As Archivi.cl_CentraleTermica = risultati_2013.CentraliTermiche_W.Where(Function(x) x.GUID_SI_W = sist.GUID).FirstOrDefault

                    If IsNothing(centrale) Then

                        Continue For

                    ElseIf listaCentrali.Contains(centrale.GUID) Then

                    Else

                        Continue For

                    End If

                    ' Generators of this plant that were not excluded, not marked heating-only
                    ' and, if required, flagged OggettoIntervento reach the category dispatch
                    ' below.
                    For i As Integer = 0 To centrale.generatori_XML.Count - 1

                        Dim gen As Archivi.clGeneratoreBase_XML = centrale.generatori_XML.Item(i)
                        If soloGeneratOggettoIntervento = True AndAlso gen.OggettoIntervento = False Then

                        Else
                            'aggiunto perchè se è presente in elencoGeneratoriEsclusi vuol dire che è presente in Riscaldamento e non va esportato
                            If elencoGeneratoriEsclusi.Contains(gen.GUID_XML) Then
                                Continue For
                            End If


                            ' Heating-only generators are passed over here; hot-water ones go on to
                            ' their sheet.
                            If gen.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
                                Continue For
                            End If
                            Dim genDB As Archivi.clGeneratore_DB = centrale.generatori_DB.FindByGUID_XML(gen.GUID_XML)
                            Dim gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013 = centrale.generatori_CALCOLO.FindBy_ID_DB(genDB.ID)

                            ' Same naming as in the heating pass. Because dual-service generators
                            ' are skipped here, their "_gen_" file name is not produced a second
                            ' time.
                            Dim TemplateLavoro_COGE As String = TemplateLavoro.Substring(0, TemplateLavoro.Length - 4)
                            TemplateLavoro_COGE = TemplateLavoro_COGE & "_gen_" & gen.GUID_XML & ".doc"

                            Select Case gen.categoria
                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                                    For Each single_COGE In DirectCast(centrale.generatori_XML.Item(i), Archivi.clCogeneratori).Cogeneratori

                                        TemplateLavoro_COGE = TemplateLavoro_COGE.Substring(0, TemplateLavoro.Length - 4)
                                        TemplateLavoro_COGE = TemplateLavoro_COGE & "_" & single_COGE.GUID_XML & ".doc"

                                        ' Cogeneration units are printed with the W service value
                                        ' in this pass.
                                        stampaCap5_COGENERAZIONE(TemplateLavoro_COGE, clDati.E_SINGOLO_SERVIZIO.W, "", risultati_2013, single_COGE, gen_CALCOLO_2013)

                                        If File.Exists(TemplateLavoro_COGE) Then

                                            listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                        End If

                                    Next

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA

                                    stampaCap5_BIOMASSA(TemplateLavoro_COGE, clDati.E_SINGOLO_SERVIZIO.W, "", risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013, centrale.GUID)

                                    If File.Exists(TemplateLavoro_COGE) Then

                                        listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                    End If

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA

                                    Dim SoloACS As Boolean
                                    If elencoGeneratoriEsclusi.Contains(gen.GUID_XML) = False Then

                                        SoloACS = True

                                    Else

                                        SoloACS = False

                                    End If

                                    ' The last argument carries SoloACS, which depends on whether
                                    ' the generator is in elencoGeneratoriEsclusi.
                                    stampaCap5_ELETTRICO(TemplateLavoro_COGE, clDati.E_SINGOLO_SERVIZIO.W, "", risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013, centrale.GUID, SoloACS)


                                    If File.Exists(TemplateLavoro_COGE) Then

                                        listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                    End If


                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE

                                    stampaCap5_GASFOSSILE(TemplateLavoro_COGE, clDati.E_SINGOLO_SERVIZIO.W, "", risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013, centrale.GUID)


                                    If File.Exists(TemplateLavoro_COGE) Then

                                        listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                    End If

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO

                                    ' The heat-pump print method gets True in this pass.
                                    stampaCap5_PDC(TemplateLavoro_COGE, True, "", risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013)


                                    If File.Exists(TemplateLavoro_COGE) Then

                                        listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                    End If
                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                                    stampaCap5_PDC(TemplateLavoro_COGE, True, "", risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013)

                                    If File.Exists(TemplateLavoro_COGE) Then

                                        listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                    End If

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento

                                    stampaCap5_TELERISCALDAMENTO(TemplateLavoro_COGE, clDati.E_SINGOLO_SERVIZIO.W, "", risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013)

                                    If File.Exists(TemplateLavoro_COGE) Then

                                        listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                    End If

                            End Select

                            gen = Nothing

                        End If

                    Next

                    ' As in the heating pass, each system is handled for the first zone that uses
                    ' it and whose plant qualifies.
                    Exit For

                Next

            Next

        End If


        '''''****     RAFFRESCAMENTO
        If p_prog.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then

            ' Cooling pass. It is skipped when p_prog marks the building as having no cooling
            ' system. Only the two heat-pump categories produce a file here; generators of any
            ' other category get no case and add nothing to the result.
            For Each sist In p_ed.SistemiImpiantistici_C

                For Each zona In listaZone
                    If zona.Get_Utilizza_Un_SI_C(sist.GUID, "STATODIFATTO") Then

                    Else
                        Continue For
                    End If


                    ' Cooling plants are linked through GUID_SI_C.
                    Dim centrale As Archivi.cl_CentraleTermica = risultati_2013.CentraliTermiche_C.Where(Function(x) x.GUID_SI_C = sist.GUID).FirstOrDefault

                    If IsNothing(centrale) Then

                        Continue For

                    ElseIf listaCentrali.Contains(centrale.GUID) Then

                    Else

                        Continue For

                    End If

                    For i As Integer = 0 To centrale.generatori_XML.Count - 1
                        Dim gen As Archivi.clGeneratoreBase_XML = centrale.generatori_XML.Item(i)
                        ' Unlike the hot-water pass, no Servizio check is made. Any heat pump not
                        ' excluded is printed through the cooling method.
                        If soloGeneratOggettoIntervento = True AndAlso gen.OggettoIntervento = False Then

                        Else
                            'non stampare generatori presenti già stampati
                            If elencoGeneratoriEsclusi.Contains(gen.GUID_XML) Then
                                Continue For
                            End If

                            ' genDB is dereferenced without a Nothing check, so a generator
                            ' missing from generatori_DB raises an exception here.
                            Dim genDB As Archivi.clGeneratore_DB = centrale.generatori_DB.FindByGUID_XML(gen.GUID_XML)
                            Dim gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013 = centrale.generatori_CALCOLO.FindBy_ID_DB(genDB.ID)

                            ' A heat pump printed in the hot-water pass gets the same "_gen_" name
                            ' here, so its file from that pass is overwritten by the cooling
                            ' sheet. Its path is then listed twice in the result.
                            Dim TemplateLavoro_COGE As String = TemplateLavoro.Substring(0, TemplateLavoro.Length - 4)
                            TemplateLavoro_COGE = TemplateLavoro_COGE & "_gen_" & gen.GUID_XML & ".doc"

                            Select Case gen.categoria
                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                                    ' Cooling heat pumps use their own print method, without a
                                    ' service value or the plant GUID.
                                    stampaCap5_PDC_RAFF(TemplateLavoro_COGE, risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013)

                                    If File.Exists(TemplateLavoro_COGE) Then

                                        listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                    End If

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                                    stampaCap5_PDC_RAFF(TemplateLavoro_COGE, risultati_2013, centrale.generatori_XML.Item(i), gen_CALCOLO_2013)

                                    If File.Exists(TemplateLavoro_COGE) Then

                                        listaFileDocExportGeneratori.Add(TemplateLavoro_COGE)

                                    End If

                            End Select

                            gen = Nothing

                        End If

                    Next

                    Exit For

                Next
            Next

        End If

        ' The list can be empty when no zone uses a qualifying plant or every generator is
        ' filtered out.
        Return listaFileDocExportGeneratori

    End Function

    ''' <summary>
    ''' Copies the cogenerator template to TemplateLavoro and merges one "Coge" group with a single
    ''' row. No column is given a value, so the Nomegeneratore, Pes and ProcCalcPes fields merge
    ''' with no data and are removed under ClearFields.
    ''' </summary>
    Sub stampaCap5_COGENERAZIONE(ByRef TemplateLavoro As String, singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO, GUID_EdificioImpianto_2012 As String, risultati_2013 As Archivi.clCertificazione_OUTPUT, gen As TERMOLOG.Archivi.clSingoloCogeneratore, gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013)
        ' Any failing step, such as a missing template, is skipped, and the caller finds out only
        ' through the File.Exists check on TemplateLavoro.
        On Error Resume Next


        ' The overwrite flag lets a later call replace a file left by an earlier print to the same
        ' path.
        Dim src As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Generatore_Cogeneratore_sf.doc")
        File.Copy(src, TemplateLavoro, True)
        Dim wordDocument As New Syncfusion.DocIO.DLS.WordDocument()
        wordDocument.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)
        ' Same merge settings as stampaCap5_a: empty groups and paragraphs are removed and merge
        ' fields bind to columns by name.
        wordDocument.MailMerge.RemoveEmptyGroup = True
        wordDocument.MailMerge.RemoveEmptyParagraphs = True
        wordDocument.MailMerge.ClearFields = True
        wordDocument.MailMerge.MappedFields.Clear()


        Dim listaGruppi As New ArrayList
        Dim gruppo As DictionaryEntry

        '----------------------------------  Tabella -Coge--------------------------------------

        Dim ds As New DataSet

        ' The table name must match the group region name in the template for the merge to fill
        ' it.
        ds.Tables.Add("Coge")

        ds.Tables("Coge").Columns.Add("Nomegeneratore", GetType(String))
        ds.Tables("Coge").Columns.Add("Pes", GetType(String))
        ds.Tables("Coge").Columns.Add("ProcCalcPes", GetType(String))


        listaGruppi.Clear()
        gruppo = New DictionaryEntry("Coge", String.Empty)
        listaGruppi.Add(gruppo)
        ' Rows.Add with no arguments adds one row whose three columns hold DBNull.
        ds.Tables("Coge").Rows.Add()

        ' The merge runs with that single row, then the document is saved over the working copy
        ' and closed.
        wordDocument.MailMerge.ExecuteNestedGroup(ds, listaGruppi)


        wordDocument.Save(TemplateLavoro)
        wordDocument.Close()


    End Sub



End Class
