' Builds one Word report for the solar measures of a scenario the user has chosen, by mail merge
' with Syncfusion DocIO. Each method first scans the scenario's substitutions of type
' E_SOLARETERMICO_FOTOVOLTAICO and, for each plant of ClGlobal.edificio whose GUID matches,
' records a plant file name and the substitution in two parallel lists. Then, for each plant file
' that exists, it loads the plant, opens a first template, appends a second one, and runs several
' nested-group merges: scenario text, panel rows, monthly output and costs. Each filled section is
' appended to one accumulating document, which is saved to fileFinale at the end. The photovoltaic
' method takes its folder from the instance field pFoldertemp. The thermal method is Shared and
' receives the folder as a parameter.
Imports System.IO
Imports System.Web.Services.Description
Imports System.Windows.Forms
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.Pdf.Security
Imports TERMOLOG.archiviUI
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Partial Public Class clStampaInterventoSuperbonus

    ''' <summary>
    ''' Writes the photovoltaic sections. Under On Error Resume Next, a statement that raises an
    ''' error is skipped and execution goes on with the next one, so a failing merge or a missing
    ''' value does not stop the remaining sections or the final save.
    ''' </summary>
    Private Sub stampaSolareFotovoltaico(ByVal fileFinale As String, ByVal pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario)
        '16 04 2025
        On Error Resume Next

        ' Accumulator for all plant sections. Nothing is written to disk until the Save call after
        ' the loop.
        Dim wordTor As New WordDocument
        ' listaNomiFileSolare and listaSostituzioni are filled together, so position i in one
        ' matches position i in the other. The cost merge further down relies on this through
        ' indexSub.
        Dim listaNomiFileSolare As New List(Of String)
        Dim listaSostituzioni As New List(Of Certificazione.Sostituzione)
        For Each xSost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
            If xSost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                If xSost.GUIDSolareFoto <> "" Then
                    ' Every plant whose GUID matches adds its own pair to both lists, so two
                    ' plants sharing a GUID would produce two sections for the same substitution.
                    For index As Integer = 0 To ClGlobal.edificio.SolariFotovoltaici.Count - 1
                        If ClGlobal.edificio.SolariFotovoltaici(index).GUID = xSost.GUIDSolareFoto Then

                            Dim nomeFile As String
                            ' The file name depends on the temp folder, the plant GUID and
                            ' xSost.StatoImpianto, so the same plant in two states maps to two
                            ' different files.
                            nomeFile = Archivi.Solare.NomiFile.nomeFileSlrY_2012(pFoldertemp, ClGlobal.edificio.SolariFotovoltaici(index).GUID, xSost.StatoImpianto)
                            listaNomiFileSolare.Add(nomeFile)
                            listaSostituzioni.Add(xSost)
                        End If
                    Next
                End If
            End If
        Next

        Dim nomeTemp As String
        Dim indexSub As Integer = -1
        For Each nomeTemp In listaNomiFileSolare
            ' The index is advanced before the existence check, so a skipped missing file still
            ' uses up its position and indexSub stays aligned with listaSostituzioni.
            indexSub = indexSub + 1
            Dim solarePhv As archivi.Solare.clSolarePhv
            If File.Exists(nomeTemp) Then
                solarePhv = New archivi.Solare.clSolarePhv(nomeTemp, Nome_dbRelazioneCorrente(pFoldertemp), pFoldertemp, False, True)
                solarePhv.Carica()
            Else
                Continue For
            End If


            Dim nomeFileSolare As String = Path.Combine(Folder_Templates(), "Diagnosi_interventi_solare1.doc")
            Dim NomeFileSolarePV As String = Path.Combine(Folder_Templates, "Diagnosi_interventi_solare3.doc")

            Dim wdTemp As WordDocument = New WordDocument

            ' The group merge options are set on this template before the second template is
            ' appended. The Syncfusion flags remove empty group regions, empty paragraphs and any
            ' merge fields left without data.
            wdTemp.Open(nomeFileSolare, FormatType.Doc) 'Apro il primo documento doc
            '20171003
            wdTemp.MailMerge.RemoveEmptyGroup = True
            wdTemp.MailMerge.RemoveEmptyParagraphs = True
            '20171127
            wdTemp.MailMerge.ClearFields = True
            ' With no field mappings, merge field names in the templates must match the DataTable
            ' column names exactly.
            wdTemp.MailMerge.MappedFields.Clear()
            GestoreSyncfusion.AccodaFile(wdTemp, NomeFileSolarePV, False) 'Accodo i file e non salvo


            ' elencoGruppi holds one DictionaryEntry per merge step, keyed by the table name with
            ' an empty command. Because it is cleared before each step, ExecuteNestedGroup fills
            ' only the group region named after the current table.
            Dim elencoGruppi As New ArrayList
            Dim table As New DictionaryEntry
            Dim dsStampa As Object 'System.Data.DataSet
            dsStampa = New System.Data.DataSet
            dsStampa.Tables.Add("gSolare")
            dsStampa.Tables("gSolare").Columns.Add("intervento", GetType(System.String))
            elencoGruppi.Clear()
            table = New DictionaryEntry("gSolare", String.Empty)
            elencoGruppi.Add(table)

            ' The gSolare table lists the text of every solar substitution in the scenario, not
            ' only the current plant's. With two such measures, each plant section repeats both
            ' texts.
            For Each xScenario As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If xScenario.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                    dsStampa.Tables("gSolare").Rows.Add(xScenario.TestoSostituzione)
                End If
            Next

            wdTemp.MailMerge.ExecuteNestedGroup(dsStampa, elencoGruppi)

            dsStampa = New System.Data.DataSet
            dsStampa.Tables.Add("FV_solare")
            dsStampa.Tables("FV_solare").Columns.Add("MarcaPannFV", GetType(System.String))
            dsStampa.Tables("FV_solare").Columns.Add("ModelloPannFV", GetType(System.String))
            dsStampa.Tables("FV_solare").Columns.Add("TipoPannFV", GetType(System.String))
            dsStampa.Tables("FV_solare").Columns.Add("NumPan", GetType(System.String))
            dsStampa.Tables("FV_solare").Columns.Add("SupTot", GetType(System.String))
            dsStampa.Tables("FV_solare").Columns.Add("gamma", GetType(System.String))
            dsStampa.Tables("FV_solare").Columns.Add("beta", GetType(System.String))
            dsStampa.Tables("FV_solare").Columns.Add("EffPV", GetType(System.String))
            elencoGruppi.Clear()
            table = New DictionaryEntry("FV_solare", String.Empty)
            elencoGruppi.Add(table)

            ' Adds one row per panel group. Brand, model, type and efficiency belong to the plant
            ' and repeat on every row. gamma takes the azimuth and beta the tilt. SupTot is area
            ' times count: an area of 1.65 with 10 panels gives 16.5, printed as "16.50".
            For indrow As Integer = 0 To solarePhv.Pannelli.Count - 1
                dsStampa.Tables("FV_solare").Rows.Add(solarePhv.Marca, solarePhv.Modello, solarePhv.TipoPannello_PerStampa, solarePhv.Pannelli(indrow).Numero, (solarePhv.Pannelli(indrow).Area * solarePhv.Pannelli(indrow).Numero).ToString("N2"), solarePhv.Pannelli(indrow).Azimut.ToString("N2"), solarePhv.Pannelli(indrow).Inclinazione.ToString("N2"), solarePhv.dblEffPannello.ToString("N2"))
            Next

            wdTemp.MailMerge.ExecuteNestedGroup(dsStampa, elencoGruppi)

            dsStampa = New System.Data.DataSet
            dsStampa.Tables.Add("FV_producibilita")
            dsStampa.Tables("FV_producibilita").Columns.Add("GenEmo", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("FebEmo", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("MarEmo", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("AprEmo", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("MagEmo", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("GiuEmo", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("LugEmo", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("AgoEmo", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("SetEmo", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("OttEmo", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("NovEmo", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("DicEmo", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("TOTEmo", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("GenEelpv", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("FebEelpv", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("MarEelpv", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("AprEelpv", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("MagEelpv", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("GiuEelpv", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("LugEelpv", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("AgoEelpv", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("SetEelpv", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("OttEelpv", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("NovEelpv", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("DicEelpv", GetType(System.String))
            dsStampa.Tables("FV_producibilita").Columns.Add("TotEelpv", GetType(System.String))
            ' The single row below must list its values in the same order as the columns: 13 Emo
            ' values followed by 13 Eelpv values. Emo reads H_MM_ConOstruzioni at indices 0 to 11
            ' plus its total, each divided by 3.6 (36 becomes "10.0"). Eelpv reads
            ' EnergiaCaptataConvertita at indices 1 to 12 plus the annual value.
            elencoGruppi.Clear()
            table = New DictionaryEntry("FV_producibilita", String.Empty)
            elencoGruppi.Add(table)

            '28022019 patch
            dsStampa.Tables("FV_producibilita").Rows.Add((solarePhv.Sole.H_MM_ConOstruzioni(0) / 3.6).ToString("N1"), (solarePhv.Sole.H_MM_ConOstruzioni(1) / 3.6).ToString("N1"), (solarePhv.Sole.H_MM_ConOstruzioni(2) / 3.6).ToString("N1"), (solarePhv.Sole.H_MM_ConOstruzioni(3) / 3.6).ToString("N1"), (solarePhv.Sole.H_MM_ConOstruzioni(4) / 3.6).ToString("N1"), (solarePhv.Sole.H_MM_ConOstruzioni(5) / 3.6).ToString("N1"), (solarePhv.Sole.H_MM_ConOstruzioni(6) / 3.6).ToString("N1"), (solarePhv.Sole.H_MM_ConOstruzioni(7) / 3.6).ToString("N1"), (solarePhv.Sole.H_MM_ConOstruzioni(8) / 3.6).ToString("N1"), (solarePhv.Sole.H_MM_ConOstruzioni(9) / 3.6).ToString("N1"), (solarePhv.Sole.H_MM_ConOstruzioni(10) / 3.6).ToString("N1"), (solarePhv.Sole.H_MM_ConOstruzioni(11) / 3.6).ToString("N1"), (solarePhv.Sole.H_MM_ConOstruzioni_TOTALE / 3.6).ToString("N1"), solarePhv.EnergiaCaptataConvertita(1).ToString("N1"), solarePhv.EnergiaCaptataConvertita(2).ToString("N1"), solarePhv.EnergiaCaptataConvertita(3).ToString("N1"), solarePhv.EnergiaCaptataConvertita(4).ToString("N1"), solarePhv.EnergiaCaptataConvertita(5).ToString("N1"), solarePhv.EnergiaCaptataConvertita(6).ToString("N1"), solarePhv.EnergiaCaptataConvertita(7).ToString("N1"), solarePhv.EnergiaCaptataConvertita(8).ToString("N1"), solarePhv.EnergiaCaptataConvertita(9).ToString("N1"), solarePhv.EnergiaCaptataConvertita(10).ToString("N1"), solarePhv.EnergiaCaptataConvertita(11).ToString("N1"), solarePhv.EnergiaCaptataConvertita(12).ToString("N1"), solarePhv.EnergiaCaptataConvertitaAnnuale.ToString("N1"))

            wdTemp.MailMerge.ExecuteNestedGroup(dsStampa, elencoGruppi)

            '20201001 da qui poi con vento.
            dsStampa = New System.Data.DataSet
            dsStampa.Tables.Add("solare2")
            dsStampa.Tables("solare2").Columns.Add("CostoUnitario", GetType(System.String))
            dsStampa.Tables("solare2").Columns.Add("CostoFisso", GetType(System.String))
            dsStampa.Tables("solare2").Columns.Add("CostoTot", GetType(System.String))
            dsStampa.Tables("solare2").Columns.Add("CostoBatt", GetType(System.String))
            elencoGruppi.Clear()
            table = New DictionaryEntry("solare2", String.Empty)
            elencoGruppi.Add(table)

            ' Costs come from the substitution at indexSub, that is, the one paired with this
            ' plant file. CostoFisso is filled from CostoAggiuntivo, CostoTot from CostoOutput and
            ' CostoBatt from CostoElemento.
            dsStampa.Tables("solare2").Rows.Add(listaSostituzioni.Item(indexSub).CostoIntervento.CostoUnitario.ToString("N2"), listaSostituzioni.Item(indexSub).CostoIntervento.CostoAggiuntivo.ToString("N2"), listaSostituzioni.Item(indexSub).CostoOutput.ToString("N2"), listaSostituzioni.Item(indexSub).CostoIntervento.CostoElemento.ToString("N2"))
            wdTemp.MailMerge.ExecuteNestedGroup(dsStampa, elencoGruppi)
            ' The section is appended only after all four merges have run, so every merge acts on
            ' this plant's copy of the templates alone.
            GestoreSyncfusion.AccodaFile(wordTor, wdTemp, True)
        Next

        ' Runs once after the loop, so the file holds the sections of all plant files found, in
        ' the order of the scenario's substitutions.
        wordTor.Save(fileFinale)

    End Sub

    ''' <summary>
    ''' Solar thermal counterpart of stampaSolareFotovoltaico: one section per solar thermal plant that a
    ''' SOLARE measure of the scenario points to by GUIDSolareTermico, saved into fileFinale.
    ''' </summary>
    Private Sub stampaSolareTermico(ByVal fileFinale As String, ByVal pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario)
        ' Passes the instance field pFoldertemp as the folder, so the Shared method can also be
        ' called from places that have no instance.
        StampaSolareTermico_Documento(fileFinale, pScenarioSelezionatoDallUtente, pFoldertemp)
    End Sub

    ''' <summary>
    ''' Builds the solar thermal sections (templates Diagnosi_interventi_solare1.doc and
    ''' Diagnosi_interventi_solare2.doc, the thermal one beside solare3 of the photovoltaic plant) from the
    ''' plant files of 008's clSolare. Also used by clDiagnosiPerStampa.
    ''' </summary>
    Friend Shared Sub StampaSolareTermico_Documento(ByVal fileFinale As String, ByVal pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario, ByVal cartella As String)
        ' As in the photovoltaic method, a statement that raises an error is skipped and execution
        ' continues, so one bad plant or merge does not prevent the final save.
        On Error Resume Next

        Dim wordTor As New WordDocument
        Dim listaNomiFileSolare As New List(Of String)
        Dim listaSostituzioni As New List(Of Certificazione.Sostituzione)
        For Each xSost As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
            If xSost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                If xSost.GUIDSolareTermico <> "" Then
                    For index As Integer = 0 To ClGlobal.edificio.SolariTermici.Count - 1
                        If ClGlobal.edificio.SolariTermici(index).GUID = xSost.GUIDSolareTermico Then
                            ' Uses the thermal file naming (SlrX) built from the folder, GUID and
                            ' plant state. The substitution is added at the same time, keeping the
                            ' two lists paired by position.
                            listaNomiFileSolare.Add(Archivi.Solare.NomiFile.nomeFileSlrX_2012(cartella, ClGlobal.edificio.SolariTermici(index).GUID, xSost.StatoImpianto))
                            listaSostituzioni.Add(xSost)
                        End If
                    Next
                End If
            End If
        Next

        Dim indexSub As Integer = -1
        For Each nomeTemp As String In listaNomiFileSolare
            indexSub = indexSub + 1
            ' indexSub has already been advanced at this point, so skipping a missing file keeps
            ' the cost lookup aligned.
            If Not File.Exists(nomeTemp) Then Continue For
            Dim solareTh As New Archivi.Solare.clSolare(nomeTemp, Programma.Nome_dbRelazioneCorrente(cartella), cartella, False, True)
            solareTh.Carica(True)

            Dim wdTemp As WordDocument = New WordDocument
            wdTemp.Open(Path.Combine(Folder_Templates(), "Diagnosi_interventi_solare1.doc"), FormatType.Doc)
            wdTemp.MailMerge.RemoveEmptyGroup = True
            wdTemp.MailMerge.RemoveEmptyParagraphs = True
            wdTemp.MailMerge.ClearFields = True
            wdTemp.MailMerge.MappedFields.Clear()
            GestoreSyncfusion.AccodaFile(wdTemp, Path.Combine(Folder_Templates(), "Diagnosi_interventi_solare2.doc"), False)

            Dim elencoGruppi As New ArrayList
            Dim dsStampa As New System.Data.DataSet
            dsStampa.Tables.Add("gSolare")
            dsStampa.Tables("gSolare").Columns.Add("intervento", GetType(System.String))
            ' As in the photovoltaic method, every solar substitution text of the scenario goes
            ' into each section.
            elencoGruppi.Add(New DictionaryEntry("gSolare", String.Empty))
            For Each xScenario As Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If xScenario.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                    dsStampa.Tables("gSolare").Rows.Add(xScenario.TestoSostituzione)
                End If
            Next
            wdTemp.MailMerge.ExecuteNestedGroup(dsStampa, elencoGruppi)

            ' One row per collector group: gamma is the azimuth, beta the tilt, SupTot area times count.
            dsStampa = New System.Data.DataSet
            dsStampa.Tables.Add("TH_solare")
            For Each col As String In {"MarcaPannTH", "ModelloPannTH", "TipoPannTH", "NumPan", "SupTot", "gamma", "beta", "ACS", "RISC"}
                dsStampa.Tables("TH_solare").Columns.Add(col, GetType(System.String))
            Next
            elencoGruppi.Clear()
            elencoGruppi.Add(New DictionaryEntry("TH_solare", String.Empty))
            ' Adds one row per collector group. ACS and RISC print "SI" or "NO" from the plant's
            ' SiACS and SiRISC flags, and repeat on every row.
            For Each p As Archivi.Solare.clSolare.SingoloPannello In solareTh.Pannelli
                dsStampa.Tables("TH_solare").Rows.Add(solareTh.Marca, solareTh.Modello, solareTh.TipoCollettore_PerStampa, p.Numero, (p.Area * p.Numero).ToString("N2"), p.Azimut.ToString("N2"), p.Inclinazione.ToString("N2"), IIf(solareTh.SiACS, "SI", "NO"), IIf(solareTh.SiRISC, "SI", "NO"))
            Next
            wdTemp.MailMerge.ExecuteNestedGroup(dsStampa, elencoGruppi)

            ' Monthly energy captured and converted (Qs), need for hot water + heating (Qhw) and solar fraction (f).
            Dim mesi() As String = {"Gen", "Feb", "Mar", "Apr", "Mag", "Giu", "Lug", "Ago", "Set", "Ott", "Nov", "Dic"}
            dsStampa = New System.Data.DataSet
            dsStampa.Tables.Add("TH_producibilita")
            ' Columns and values are added in the same nested order, 12 Qs, then 12 Qhw, then 12
            ' f, followed by TotQs and TotQhw, so the single row of 38 values lines up with the
            ' columns by position.
            Dim riga As New List(Of Object)
            For Each grandezza As String In {"Qs", "Qhw", "f"}
                ' Chooses the monthly array for the current quantity. Months are read at indices 0
                ' to 11, so each array needs at least 12 entries.
                Dim valori() As Single = If(grandezza = "Qs", solareTh.p_EnergiaCaptataConvertita, If(grandezza = "Qhw", solareTh.p_QhW, solareTh.p_f))
                For m As Integer = 0 To 11
                    dsStampa.Tables("TH_producibilita").Columns.Add(mesi(m) & grandezza, GetType(System.String))
                    ' f is printed with two decimals (0.456 becomes "0.46"), the energy values
                    ' with one.
                    riga.Add(valori(m).ToString(If(grandezza = "f", "N2", "N1")))
                Next
            Next
            dsStampa.Tables("TH_producibilita").Columns.Add("TotQs", GetType(System.String))
            dsStampa.Tables("TH_producibilita").Columns.Add("TotQhw", GetType(System.String))
            ' Totals add only the first 12 entries, so any extra elements are ignored. f has no
            ' total column.
            riga.Add(solareTh.p_EnergiaCaptataConvertita.Take(12).Sum().ToString("N1"))
            riga.Add(solareTh.p_QhW.Take(12).Sum().ToString("N1"))
            dsStampa.Tables("TH_producibilita").Rows.Add(riga.ToArray)
            elencoGruppi.Clear()
            elencoGruppi.Add(New DictionaryEntry("TH_producibilita", String.Empty))
            wdTemp.MailMerge.ExecuteNestedGroup(dsStampa, elencoGruppi)

            ' Costs, with the same fields as the photovoltaic section.
            dsStampa = New System.Data.DataSet
            dsStampa.Tables.Add("solare2")
            dsStampa.Tables("solare2").Columns.Add("CostoUnitario", GetType(System.String))
            dsStampa.Tables("solare2").Columns.Add("CostoFisso", GetType(System.String))
            dsStampa.Tables("solare2").Columns.Add("CostoTot", GetType(System.String))
            elencoGruppi.Clear()
            elencoGruppi.Add(New DictionaryEntry("solare2", String.Empty))
            ' Unlike the photovoltaic section, no battery cost (CostoBatt) is filled here.
            dsStampa.Tables("solare2").Rows.Add(listaSostituzioni.Item(indexSub).CostoIntervento.CostoUnitario.ToString("N2"), listaSostituzioni.Item(indexSub).CostoIntervento.CostoAggiuntivo.ToString("N2"), listaSostituzioni.Item(indexSub).CostoOutput.ToString("N2"))
            wdTemp.MailMerge.ExecuteNestedGroup(dsStampa, elencoGruppi)

            ' The filled section is appended to the accumulator, and the next plant starts again
            ' from fresh template copies.
            GestoreSyncfusion.AccodaFile(wordTor, wdTemp, True)
        Next

        ' Saves the combined sections of every thermal plant file that was found.
        wordTor.Save(fileFinale)

    End Sub
End Class
