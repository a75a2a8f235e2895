' Builds the photovoltaic part of the diagnosis report as a Word file, and hands the solar thermal
' part to the Superbonus printer. For each solar substitution in the chosen scenario that points
' to a plant of the building, the plant's saved data file is loaded and two templates are joined
' into one working document. Four mail-merge groups then fill it with intervention texts, panel
' data, monthly figures and costs, and it is appended to one output document saved at fileFinale.
' File names and substitutions are kept in two parallel lists read through one shared index, so
' their order must match. Both methods use the class field pFoldertemp as the working folder.
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi

Partial Public Class clDiagnosiPerStampa




    ''' <summary>
    ''' A plant produces a section only if a solar substitution names it by a non-empty GUID and its
    ''' data file exists; if none qualify, the document is saved with no appended section.
    ''' </summary>
    Private Sub stampaSolareFotovoltaico(fileFinale As String, ByVal pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario)
        ' Errors are not suppressed: a failed template open or merge stops before the append and the
        ' final save, fileFinale is deleted, so the caller's File.Exists check leaves it out, and the
        ' error is passed on to the caller.
        On Error GoTo Fallita
        'inizializza un Word processor di syncfusion
        'ilfinale
        Dim doc As WordDocument = New WordDocument
        ' This list runs parallel to arrayPiastrella: entry n of each comes from the same match,
        ' and the print loop reads both through contaPiastrella.
        Dim arrayParagrafi As List(Of String) = New List(Of String)


        Dim arrayPiastrella As List(Of Archivi.Certificazione.Sostituzione) = New List(Of Archivi.Certificazione.Sostituzione)

        For Each piastrella As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
            If piastrella.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                If piastrella.GUIDSolareFoto <> "" Then
                    ' Plants are matched by GUID; if two plants share a GUID, the substitution is
                    ' added once per match, giving two sections with the same costs.
                    For I = 0 To ClGlobal.edificio.SolariFotovoltaici.Count - 1
                        If ClGlobal.edificio.SolariFotovoltaici(I).GUID = piastrella.GUIDSolareFoto Then
                            ' The file name depends on both the plant GUID and the substitution's
                            ' StatoImpianto, so the same plant can map to different saved files
                            ' for different states.
                            Dim fileSolare As String = Archivi.Solare.NomiFile.nomeFileSlrY_2012(pFoldertemp, ClGlobal.edificio.SolariFotovoltaici.Item(I).GUID, piastrella.StatoImpianto)
                            arrayParagrafi.Add(fileSolare)
                            arrayPiastrella.Add(piastrella)
                        End If
                    Next
                End If
            End If
        Next

        ' The counter starts at -1 and is incremented before the existence check, so it stays
        ' equal to the position of fileSolare even when a missing file skips the iteration; e.g.
        ' if the first file is missing, the second file still reads arrayPiastrella(1).
        Dim contaPiastrella As Integer = -1
        Dim solare As Archivi.Solare.clSolarePhv
        For Each fileSolare As String In arrayParagrafi
            contaPiastrella += 1
            If System.IO.File.Exists(fileSolare) Then
                ' The plant is loaded with the current report database from pFoldertemp; a missing
                ' file is skipped without raising an error.
                solare = New Archivi.Solare.clSolarePhv(fileSolare, Strumenti.Programma.Nome_dbRelazioneCorrente(pFoldertemp), pFoldertemp, False, True)
                solare.Carica()
            Else
                Continue For
            End If


            Dim doc_P1 As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_solare1.doc")
            Dim doc_P2 As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Diagnosi_interventi_solare3.doc")

            'apre il file iniziale
            Dim docFindTemp As WordDocument = New WordDocument
            ' A new working document is opened for each plant, because the merges below consume
            ' its fields; reusing one document would leave nothing to fill for the next plant.
            docFindTemp.Open(doc_P1, FormatType.Doc)

            ' Empty groups and paragraphs are dropped and unfilled fields are cleared; e.g. a
            ' plant with no panel rows leaves no empty FV_solare block behind.
            docFindTemp.MailMerge.RemoveEmptyGroup = True
            docFindTemp.MailMerge.RemoveEmptyParagraphs = True
            docFindTemp.MailMerge.ClearFields = True

            ' The second template is appended before any merge, so each ExecuteNestedGroup call
            ' below fills fields in both templates at once.
            docFindTemp.MailMerge.MappedFields.Clear()
            'DOC 3
            Strumenti.GestoreSyncfusion.AccodaFile(docFindTemp, doc_P2, False)


            ' Each merge passes one DictionaryEntry whose key is the group name and whose value is
            ' an empty command, so the whole table is used; the list is cleared and refilled
            ' before every call.
            Dim fieldNamesNested As New ArrayList()
            Dim de As DictionaryEntry
            'DS nascosto qui è dentro as system.Object
            Dim ds As System.Object = New System.Data.DataSet()
            ds.Tables.Add("gSolare")
            ds.Tables("gSolare").Columns.Add("intervento", GetType(System.String))
            fieldNamesNested.Clear()
            de = New DictionaryEntry("gSolare", String.Empty)
            fieldNamesNested.Add(de)

            ' Every solar substitution of the scenario is listed, not only the current one, so
            ' each plant's section repeats all the texts, including those of substitutions without
            ' a plant GUID.
            For Each intervento As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If intervento.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                    ds.Tables("gSolare").Rows.Add(intervento.TestoSostituzione)

                End If
            Next

            docFindTemp.MailMerge.ExecuteNestedGroup(ds, fieldNamesNested)

            ds = New System.Data.DataSet()
            ds.Tables.Add("FV_solare")
            ds.Tables("FV_solare").Columns.Add("MarcaPannFV", GetType(System.String))
            ds.Tables("FV_solare").Columns.Add("ModelloPannFV", GetType(System.String))
            ds.Tables("FV_solare").Columns.Add("TipoPannFV", GetType(System.String))
            ds.Tables("FV_solare").Columns.Add("NumPan", GetType(System.String))
            ds.Tables("FV_solare").Columns.Add("SupTot", GetType(System.String))
            ds.Tables("FV_solare").Columns.Add("gamma", GetType(System.String))
            ds.Tables("FV_solare").Columns.Add("beta", GetType(System.String))
            ds.Tables("FV_solare").Columns.Add("EffPV", GetType(System.String))

            fieldNamesNested.Clear()
            de = New DictionaryEntry("FV_solare", String.Empty)
            fieldNamesNested.Add(de)


            ' Each panel group gets one row, and brand, model, type and efficiency repeat on every
            ' row. Surface is Area times Numero, e.g. 1.65 and 12 give 19.80; gamma takes Azimut
            ' and beta takes Inclinazione.
            For I = 0 To solare.Pannelli.Count - 1
                ds.Tables("FV_solare").Rows.Add(solare.Marca, solare.Modello, solare.TipoPannello_PerStampa, solare.Pannelli.Item(I).Numero, (CDbl(solare.Pannelli.Item(I).Area) * CDbl(solare.Pannelli.Item(I).Numero)).ToString("N2"), solare.Pannelli.Item(I).Azimut.ToString("N2"), solare.Pannelli.Item(I).Inclinazione.ToString("N2"), solare.dblEffPannello.ToString("N2"))
            Next


            docFindTemp.MailMerge.ExecuteNestedGroup(ds, fieldNamesNested)


            ''''''''''''''''''''''''''''''''''TABELLA PRODUCIBILITA'
            ds = New System.Data.DataSet()
            ds.Tables.Add("FV_producibilita")
            ds.Tables("FV_producibilita").Columns.Add("GenEmo", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("FebEmo", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("MarEmo", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("AprEmo", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("MagEmo", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("GiuEmo", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("LugEmo", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("AgoEmo", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("SetEmo", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("OttEmo", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("NovEmo", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("DicEmo", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("TOTEmo", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("GenEelpv", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("FebEelpv", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("MarEelpv", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("AprEelpv", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("MagEelpv", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("GiuEelpv", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("LugEelpv", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("AgoEelpv", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("SetEelpv", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("OttEelpv", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("NovEelpv", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("DicEelpv", GetType(System.String))
            ds.Tables("FV_producibilita").Columns.Add("TotEelpv", GetType(System.String))

            fieldNamesNested.Clear()
            de = New DictionaryEntry("FV_producibilita", String.Empty)
            fieldNamesNested.Add(de)


            ' This is a single row of monthly values. H_MM_ConOstruzioni is read at indices 0 to
            ' 11 and divided by 3.6 (36 becomes 10.0), while EnergiaCaptataConvertita is read at 1
            ' to 12. The totals come from their own properties, not from adding up the printed
            ' months.
            ds.Tables("FV_producibilita").Rows.Add((solare.Sole.H_MM_ConOstruzioni(0) / 3.6).ToString("N1"), (solare.Sole.H_MM_ConOstruzioni(1) / 3.6).ToString("N1"), (solare.Sole.H_MM_ConOstruzioni(2) / 3.6).ToString("N1"), (solare.Sole.H_MM_ConOstruzioni(3) / 3.6).ToString("N1"), (solare.Sole.H_MM_ConOstruzioni(4) / 3.6).ToString("N1"), (solare.Sole.H_MM_ConOstruzioni(5) / 3.6).ToString("N1"), (solare.Sole.H_MM_ConOstruzioni(6) / 3.6).ToString("N1"), (solare.Sole.H_MM_ConOstruzioni(7) / 3.6).ToString("N1"), (solare.Sole.H_MM_ConOstruzioni(8) / 3.6).ToString("N1"), (solare.Sole.H_MM_ConOstruzioni(9) / 3.6).ToString("N1"), (solare.Sole.H_MM_ConOstruzioni(10) / 3.6).ToString("N1"), (solare.Sole.H_MM_ConOstruzioni(11) / 3.6).ToString("N1"), (solare.Sole.H_MM_ConOstruzioni_TOTALE / 3.6).ToString("N1"), solare.EnergiaCaptataConvertita(1).ToString("N1"), solare.EnergiaCaptataConvertita(2).ToString("N1"), solare.EnergiaCaptataConvertita(3).ToString("N1"), solare.EnergiaCaptataConvertita(4).ToString("N1"), solare.EnergiaCaptataConvertita(5).ToString("N1"), solare.EnergiaCaptataConvertita(6).ToString("N1"), solare.EnergiaCaptataConvertita(7).ToString("N1"), solare.EnergiaCaptataConvertita(8).ToString("N1"), solare.EnergiaCaptataConvertita(9).ToString("N1"), solare.EnergiaCaptataConvertita(10).ToString("N1"), solare.EnergiaCaptataConvertita(11).ToString("N1"), solare.EnergiaCaptataConvertita(12).ToString("N1"), solare.EnergiaCaptataConvertitaAnnuale.ToString("N1"))
            docFindTemp.MailMerge.ExecuteNestedGroup(ds, fieldNamesNested)




            ''''''''''''''''''''''''''''''''''''''''''''''''''NUOVE STIME SOLARE
            ds = New System.Data.DataSet()
            ds.Tables.Add("solare2")
            ds.Tables("solare2").Columns.Add("CostoUnitario", GetType(System.String))
            ds.Tables("solare2").Columns.Add("CostoFisso", GetType(System.String))
            ds.Tables("solare2").Columns.Add("CostoTot", GetType(System.String))
            ds.Tables("solare2").Columns.Add("CostoBatt", GetType(System.String))

            fieldNamesNested.Clear()
            de = New DictionaryEntry("solare2", String.Empty)
            fieldNamesNested.Add(de)

            ' Costs come from the substitution paired with this file through contaPiastrella:
            ' CostoAggiuntivo fills CostoFisso, CostoOutput fills CostoTot and CostoElemento fills
            ' CostoBatt.
            ds.Tables("solare2").Rows.Add(arrayPiastrella(contaPiastrella).CostoIntervento.CostoUnitario.ToString("N2"), arrayPiastrella(contaPiastrella).CostoIntervento.CostoAggiuntivo.ToString("N2"), arrayPiastrella(contaPiastrella).CostoOutput.ToString("N2"), arrayPiastrella(contaPiastrella).CostoIntervento.CostoElemento.ToString("N2"))
            docFindTemp.MailMerge.ExecuteNestedGroup(ds, fieldNamesNested)

            ' The finished section is appended to the output document, so sections follow the
            ' order of the matches in arrayParagrafi.
            Strumenti.GestoreSyncfusion.AccodaFile(doc, docFindTemp, True)

        Next
        doc.Save(fileFinale)
        doc.Close()
        Exit Sub
Fallita:
        If System.IO.File.Exists(fileFinale) Then System.IO.File.Delete(fileFinale)
        Throw Err.GetException()

    End Sub

    ''' <summary>
    ''' Solar thermal plants of the scenario, printed as the Superbonus report prints them.
    ''' </summary>
    Private Sub stampaSolareTermico(fileFinale As String, ByVal pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario)
        ' The output path, the scenario and pFoldertemp are handed over, so the shared routine
        ' does all the merging in this report's working folder.
        clStampaInterventoSuperbonus.StampaSolareTermico_Documento(fileFinale, pScenarioSelezionatoDallUtente, pFoldertemp)
    End Sub

End Class
