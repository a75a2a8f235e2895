' Fills Word chapter templates for a thermal report by mail merge with Syncfusion DocIO.
' stampaCap4_ER copies a template onto the working path and opens the copy. Each section then
' builds a one-table DataSet whose table name matches a merge group in the template, runs
' ExecuteNestedGroup, and saves the result over the same path. Schema 1 fills two tables from the
' law-check results. Any other schema value first works out envelope data through
' ElencoStrutturePerVerifica, then fills ten tables plus one row built from dictionary entries.
' stampaCap5 writes its parts to sibling files, joins them into the working path with
' GestoreSyncfusion.AccodaFile, and then deletes the parts.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports System.IO

Partial Public Class clStampaL10_sf

    ''' <summary>
    ''' Builds chapter 4 into TemplateLavoro. The schema byte picks the template and its set of
    ''' sections: 1 uses the Schema1 file, and every other value uses the Schema2 file. The UI
    ''' parameter is not read in the shown body.
    ''' </summary>
    Public Sub stampaCap4_ER(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), ByVal UI As UnitàImmobiliare, ByVal risultati_2013 As clCertificazione_OUTPUT, ByVal schema As Byte)
        ' Any statement that raises is skipped and execution resumes at the next line. For
        ' example, a failed Rows.Add leaves that table without the row, and the merge and save
        ' still run.
        On Error Resume Next
        Dim wd As New WordDocument

        ' The lookup is keyed by the certification GUID and may yield Nothing. Every section tests
        ' for Nothing before reading it and prints placeholder rows in that case.
        Dim VerificaLeggi As VerificheDiLegge.clVerificheLegge90 = VerificheLegge90(risultati_2013.GUID_Certificazione)

        Dim temp As String
        ' Only the value 1 selects the short template. Values 0, 2, 3 and so on all take the Else
        ' branch.
        If schema = 1 Then
            temp = IO.Path.Combine(Programma.Folder_Templates, "L10_Schema1_Cap_04_ER_sf.doc")
            ' The template is copied over the working file, overwriting any earlier output, so the
            ' merge edits only the copy and the file in the templates folder is left as it was.
            File.Copy(temp, TemplateLavoro, True)
            wd.Open(TemplateLavoro, FormatType.Doc)
            ' These three settings drop groups that get no rows, drop paragraphs left empty by the
            ' merge, and clear merge fields that find no matching column.
            wd.MailMerge.RemoveEmptyGroup = True
            wd.MailMerge.RemoveEmptyParagraphs = True
            wd.MailMerge.ClearFields = True
            ' With no field mappings, each merge field name in the template must equal a column
            ' name exactly.
            wd.MailMerge.MappedFields.Clear()

            ' One list and one DataSet variable are reused section by section. The list is cleared
            ' before each merge so only the current table's group is merged.
            Dim nestedGroups As New ArrayList
            Dim dataset As DataSet

            '1
            dataset = New DataSet()
            ' The table name is also the merge group name in the template, so renaming either side
            ' stops that table from filling.
            dataset.Tables.Add("HPRIMOTTabella")
            dataset.Tables("HPRIMOTTabella").Columns.Add("HPRIMOTTabella", GetType(String))
            dataset.Tables("HPRIMOTTabella").Columns.Add("Valore_HPRIMOTTabella", GetType(String))
            dataset.Tables("HPRIMOTTabella").Columns.Add("Limite_HPRIMOTTabella", GetType(String))
            dataset.Tables("HPRIMOTTabella").Columns.Add("Verifica_HPRIMOTTabella", GetType(String))
            nestedGroups.Clear()
            ' The key names the group to fill, and the empty value gives it no relation to a
            ' parent group.
            Dim tablesEntries As New System.Collections.DictionaryEntry("HPRIMOTTabella", String.Empty)
            nestedGroups.Add(tablesEntries)
            ' The rows come from the results only when the lookup succeeded and this check was
            ' marked as required. Otherwise a single placeholder row is written.
            If (Not VerificaLeggi Is Nothing) AndAlso (VerificaLeggi.HprimoT.VerificaRichiesta) Then
                For Each el As VerificheDiLegge.clElementoVerificato In VerificaLeggi.HprimoT.ElementiVerificati
                    If (el.NotNaN) Then
                        ' N3 gives three decimals with current-culture separators. For example,
                        ' 0.4567 prints as 0.457 under an invariant-style culture and as 0,457
                        ' under Italian.
                        dataset.Tables("HPRIMOTTabella").Rows.Add(
                            New Object() {el.Descrizione, el.Valore.ToString("N3"), el.Limite.ToString("N3"), el.Verificato_ToString})
                    Else
                        ' Elements whose NotNaN flag is False get the text N.C. in place of
                        ' formatted numbers, but their pass/fail text is still printed.
                        dataset.Tables("HPRIMOTTabella").Rows.Add(
                            New Object() {el.Descrizione, "N.C.", "N.C.", el.Verificato_ToString})
                    End If
                Next
            Else
                ' This row keeps the group visible in the document. Without it, RemoveEmptyGroup
                ' would delete the whole table block.
                dataset.Tables("HPRIMOTTabella").Rows.Add(
                    New Object() {"N.A.", "-", "-", "-"})
            End If
            ' The merge consumes this DataSet. The variable is then replaced with a fresh DataSet
            ' so the next table name doesn't clash with this one.
            wd.MailMerge.ExecuteNestedGroup(dataset, nestedGroups)
            '2
            dataset = New DataSet()
            ' The Schema1 template names these fields Denom_Tram_Int and similar. The Schema2
            ' section below uses different names because its template's fields differ.
            dataset.Tables.Add("Ver_Tram_Int")
            dataset.Tables("Ver_Tram_Int").Columns.Add("Denom_Tram_Int", GetType(String))
            dataset.Tables("Ver_Tram_Int").Columns.Add("Valore_Tram_Int", GetType(String))
            dataset.Tables("Ver_Tram_Int").Columns.Add("Limite_Tram_Int", GetType(String))
            dataset.Tables("Ver_Tram_Int").Columns.Add("Verifica_Tram_Int", GetType(String))
            nestedGroups.Clear()
            tablesEntries = New System.Collections.DictionaryEntry("Ver_Tram_Int", String.Empty)
            nestedGroups.Add(tablesEntries)
            If (Not VerificaLeggi Is Nothing) AndAlso (VerificaLeggi.TrasmittanzaPartizioni.VerificaRichiesta) Then
                ' These elements are a different type and have no NotNaN test here, so each value
                ' and limit is always formatted with N3.
                For Each el As VerificheDiLegge.clElementoVerificatoValorePrima In VerificaLeggi.TrasmittanzaPartizioni.ElementiVerificati
                    dataset.Tables("Ver_Tram_Int").Rows.Add(
                                    New Object() {el.Descrizione, el.Valore.ToString("N3"), el.Limite.ToString("N3"), el.Verificato_ToString})
                Next
            Else
                dataset.Tables("Ver_Tram_Int").Rows.Add(
                                    New Object() {"-", "-", "-", "-"})
            End If
            wd.MailMerge.ExecuteNestedGroup(dataset, nestedGroups)
        Else
            ' The envelope data is worked out before the template is opened. x1 must be fully
            ' prepared before the U-value sections below read its lists.
            Dim d_ogg = New ClGlobal.OggettoPerScambioDati

            Dim Ogg As ClGlobal.OggettoPerScambioDati = New ClGlobal.OggettoPerScambioDati
            Dim E_QUANTO_CALCOLO As ClGlobal.E_QUANTO_CALCOLO
            Dim E_COSA_CALCOLO As ClGlobal.E_COSA_CALCOLO
            Dim E_COME_CALCOLO_INVOLUCRO As ClGlobal.E_COME_CALCOLO_INVOLUCRO
            ' The three calculation settings are filled here and passed on to CalcolaInvolucro
            ' and, if needed, to the XML loader.
            ClGlobal.OutputXML_INVOLUCRO_ParametriDefault(E_QUANTO_CALCOLO, E_COSA_CALCOLO, E_COME_CALCOLO_INVOLUCRO)
            ' p_ed, p_prog and P_foldertemp are members of this class and must be set before this
            ' method runs.
            Dim inv As clInvolucro = mdRisultati11300.CalcolaInvolucro(p_ed.GUID, E_QUANTO_CALCOLO, p_ed, p_prog, P_foldertemp)

            Dim requestValue As clCollezione_ZoneRiscaldate = inv.ZoneRiscaldate_INV
            Dim requestValue_NO_e_SERRE As clCollezione_ZoneConfinanti = inv.ZoneNON_e_SerreSolari_INV

            ' The verification list is built for the whole building with an empty second argument.
            ' The relation-compilation flag is set before PreparaPerVerifica runs.
            Dim x1 As New ElencoStrutturePerVerifica(ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, "", ElencoStrutturePerVerifica.E_COSA_VERIFICO.VerificheDiLegge, p_ed, p_prog, P_foldertemp)
            x1.StoCompilandoRelazioneIsolamento = True

            ' If either zone collection is missing from the calculation, both are taken from the
            ' saved envelope XML. The settings are reset to their defaults first.
            If requestValue Is Nothing OrElse requestValue_NO_e_SERRE Is Nothing Then
                ClGlobal.OutputXML_INVOLUCRO_ParametriDefault(E_QUANTO_CALCOLO, E_COSA_CALCOLO, E_COME_CALCOLO_INVOLUCRO)
                Dim inv_2 As New clSalvataggio_Involucro_2013(E_QUANTO_CALCOLO, E_COSA_CALCOLO, E_COME_CALCOLO_INVOLUCRO, p_ed, p_prog, P_foldertemp, "", False, False, "", False)
                inv_2.CaricaDaXML()
                requestValue = inv_2.outINV_ZoneRiscaldate
                requestValue_NO_e_SERRE = inv_2.outINV_ZNR_e_SerreSolari
            End If

            ' A dictionary is assigned only when its collection exists, so x1 keeps its own value
            ' for a collection that is still Nothing after the XML fallback.
            If Not (requestValue Is Nothing) Then x1.DizionarioBtrx = requestValue.GetBtrx("")
            If Not (requestValue_NO_e_SERRE Is Nothing) Then x1.DizionarioBtrxZNR = requestValue_NO_e_SERRE.GetBtrx()

            ' This must run after both Btrx dictionaries are set, because the VerificaU_ lists
            ' read further down are taken from x1 afterwards.
            x1.PreparaPerVerifica()


            ' The Schema2 template is copied and opened exactly as in schema 1, with the same
            ' merge settings.
            temp = IO.Path.Combine(Programma.Folder_Templates, "L10_Schema2_Cap_04_ER_sf.doc")
            File.Copy(temp, TemplateLavoro, True)
            wd.Open(TemplateLavoro, FormatType.Doc)
            wd.MailMerge.RemoveEmptyGroup = True
            wd.MailMerge.RemoveEmptyParagraphs = True
            wd.MailMerge.ClearFields = True
            wd.MailMerge.MappedFields.Clear()

            Dim nestedGroups As New ArrayList
            Dim dataset As DataSet

            '1
            dataset = New DataSet()
            dataset.Tables.Add("HPRIMOTTabella")
            dataset.Tables("HPRIMOTTabella").Columns.Add("HPRIMOTTabella", GetType(String))
            dataset.Tables("HPRIMOTTabella").Columns.Add("Valore_HPRIMOTTabella", GetType(String))
            dataset.Tables("HPRIMOTTabella").Columns.Add("Limite_HPRIMOTTabella", GetType(String))
            dataset.Tables("HPRIMOTTabella").Columns.Add("Verifica_HPRIMOTTabella", GetType(String))
            nestedGroups.Clear()
            Dim tablesEntries As New System.Collections.DictionaryEntry("HPRIMOTTabella", String.Empty)
            nestedGroups.Add(tablesEntries)
            ' This is the same H'T table logic as schema 1, merged into the Schema2 template's
            ' HPRIMOTTabella group.
            If (Not VerificaLeggi Is Nothing) AndAlso (VerificaLeggi.HprimoT.VerificaRichiesta) Then
                For Each el As VerificheDiLegge.clElementoVerificato In VerificaLeggi.HprimoT.ElementiVerificati
                    If (el.NotNaN) Then
                        dataset.Tables("HPRIMOTTabella").Rows.Add(
                            New Object() {el.Descrizione, el.Valore.ToString("N3"), el.Limite.ToString("N3"), el.Verificato_ToString})
                    Else
                        dataset.Tables("HPRIMOTTabella").Rows.Add(
                            New Object() {el.Descrizione, "N.C.", "N.C.", el.Verificato_ToString})
                    End If
                Next
            Else
                dataset.Tables("HPRIMOTTabella").Rows.Add(
                    New Object() {"N.A.", "-", "-", "-"})
            End If
            wd.MailMerge.ExecuteNestedGroup(dataset, nestedGroups)
            '2
            dataset = New DataSet()
            ' The group and column names here use the Schema2 template's spelling, Ver_TRAM_INT,
            ' which differs in case and fields from the schema 1 table.
            dataset.Tables.Add("Ver_TRAM_INT")
            dataset.Tables("Ver_TRAM_INT").Columns.Add("Ver_TRAM_INT", GetType(String))
            dataset.Tables("Ver_TRAM_INT").Columns.Add("Valore_Ver_TRAM_INT", GetType(String))
            dataset.Tables("Ver_TRAM_INT").Columns.Add("Limite_Ver_TRAM_INT", GetType(String))
            dataset.Tables("Ver_TRAM_INT").Columns.Add("Verificato_VER_TRAM_INT", GetType(String))
            nestedGroups.Clear()
            tablesEntries = New System.Collections.DictionaryEntry("Ver_TRAM_INT", String.Empty)
            nestedGroups.Add(tablesEntries)
            If (Not VerificaLeggi Is Nothing) AndAlso (VerificaLeggi.TrasmittanzaPartizioni.VerificaRichiesta) Then
                For Each el As VerificheDiLegge.clElementoVerificatoValorePrima In VerificaLeggi.TrasmittanzaPartizioni.ElementiVerificati
                    dataset.Tables("Ver_TRAM_INT").Rows.Add(
                                    New Object() {el.Descrizione, el.Valore.ToString("N3"), el.Limite.ToString("N3"), el.Verificato_ToString})
                Next
            Else
                dataset.Tables("Ver_TRAM_INT").Rows.Add(
                                    New Object() {"-", "-", "-", "-"})
            End If
            wd.MailMerge.ExecuteNestedGroup(dataset, nestedGroups)

            '3
            dataset = New DataSet()
            dataset.Tables.Add("Ver_TRAS")
            dataset.Tables("Ver_TRAS").Columns.Add("Valore_Ver_TRAS", GetType(String))
            dataset.Tables("Ver_TRAS").Columns.Add("Limite_Ver_TRAS", GetType(String))
            dataset.Tables("Ver_TRAS").Columns.Add("Verificato_Ver_TRAS", GetType(String))
            dataset.Tables("Ver_TRAS").Columns.Add("Valore_Pav_TRAS", GetType(String))
            dataset.Tables("Ver_TRAS").Columns.Add("Limite_Pav_TRAS", GetType(String))
            dataset.Tables("Ver_TRAS").Columns.Add("Verificato_Pav_TRAS", GetType(String))
            dataset.Tables("Ver_TRAS").Columns.Add("Valore_Cop_TRAS", GetType(String))
            dataset.Tables("Ver_TRAS").Columns.Add("Limite_Cop_TRAS", GetType(String))
            dataset.Tables("Ver_TRAS").Columns.Add("Verificato_Cop_TRAS", GetType(String))
            dataset.Tables("Ver_TRAS").Columns.Add("Valore_Serr_TRAS", GetType(String))
            dataset.Tables("Ver_TRAS").Columns.Add("Limite_Serr_TRAS", GetType(String))
            dataset.Tables("Ver_TRAS").Columns.Add("Verificato_Serr_TRAS", GetType(String))
            nestedGroups.Clear()
            tablesEntries = New System.Collections.DictionaryEntry("Ver_TRAS", String.Empty)
            nestedGroups.Add(tablesEntries)
            ' This produces one row of twelve values. Elements 0 to 3 fill the Ver, Pav, Cop and
            ' Serr triples in that order, so the list needs at least four entries; with fewer, the
            ' row is skipped under On Error Resume Next.
            If (Not VerificaLeggi Is Nothing) AndAlso (VerificaLeggi.TrasmittanzaStrutture.VerificaRichiesta) Then
                dataset.Tables("Ver_TRAS").Rows.Add(
                                   New Object() {VerificaLeggi.TrasmittanzaStrutture.ElementiVerificati(0).Valore.ToString("N3"),
                                                 VerificaLeggi.TrasmittanzaStrutture.ElementiVerificati(0).Limite.ToString("N3"),
                                                 VerificaLeggi.TrasmittanzaStrutture.ElementiVerificati(0).Verificato_ToString,
                                                 VerificaLeggi.TrasmittanzaStrutture.ElementiVerificati(1).Valore.ToString("N3"),
                                                 VerificaLeggi.TrasmittanzaStrutture.ElementiVerificati(1).Limite.ToString("N3"),
                                                 VerificaLeggi.TrasmittanzaStrutture.ElementiVerificati(1).Verificato_ToString,
                                                 VerificaLeggi.TrasmittanzaStrutture.ElementiVerificati(2).Valore.ToString("N3"),
                                                 VerificaLeggi.TrasmittanzaStrutture.ElementiVerificati(2).Limite.ToString("N3"),
                                                 VerificaLeggi.TrasmittanzaStrutture.ElementiVerificati(2).Verificato_ToString,
                                                 VerificaLeggi.TrasmittanzaStrutture.ElementiVerificati(3).Valore.ToString("N3"),
                                                 VerificaLeggi.TrasmittanzaStrutture.ElementiVerificati(3).Limite.ToString("N3"),
                                                 VerificaLeggi.TrasmittanzaStrutture.ElementiVerificati(3).Verificato_ToString})
            Else
                ' There are twelve dashes, one for each column, so every field of the group is
                ' replaced.
                dataset.Tables("Ver_TRAS").Rows.Add(
                                   New Object() {"-", "-", "-",
                                                 "-", "-", "-",
                                                 "-", "-", "-",
                                                 "-", "-", "-"})
            End If
            wd.MailMerge.ExecuteNestedGroup(dataset, nestedGroups)
            '4
            dataset = New DataSet()
            dataset.Tables.Add("Strutture_U")
            dataset.Tables("Strutture_U").Columns.Add("Strutture_U", GetType(String))
            dataset.Tables("Strutture_U").Columns.Add("Valore_TRAS", GetType(String))
            dataset.Tables("Strutture_U").Columns.Add("Valore_U_primo", GetType(String))
            dataset.Tables("Strutture_U").Columns.Add("Limite_TRAS", GetType(String))
            nestedGroups.Clear()
            tablesEntries = New System.Collections.DictionaryEntry("Strutture_U", String.Empty)
            nestedGroups.Add(tablesEntries)
            Dim ArraySize As Integer
            ' The count is tested first so that Item(0) is never read on an empty list. An empty
            ' list falls to the placeholder row.
            ArraySize = x1.VerificaU_Strutture_Verticali_Opache.Count
            ' Only the first element's required flag decides for the whole list: if it is True,
            ' every element is printed whatever its own flag.
            If ArraySize > 0 AndAlso (x1.VerificaU_Strutture_Verticali_Opache.Item(0).VerificaDiLegge_Richiesta) Then
                For Each curUval As clElementoVerifica_U In x1.VerificaU_Strutture_Verticali_Opache
                    ' The values arrive as ready-made strings from clElementoVerifica_U, so no
                    ' formatting is applied here.
                    dataset.Tables("Strutture_U").Rows.Add(
                     New Object() {curUval.Descrizione, curUval.U_str, curUval.Ucorretta_str, curUval.Ulimite_str})
                Next
            Else
                dataset.Tables("Strutture_U").Rows.Add(
                 New Object() {"Verifica non richiesta", "-", "-", "-"})
            End If
            wd.MailMerge.ExecuteNestedGroup(dataset, nestedGroups)

            '5
            dataset = New DataSet()
            dataset.Tables.Add("Ver_COND_SUP")
            dataset.Tables("Ver_COND_SUP").Columns.Add("Ver_COND_SUP", GetType(String))
            dataset.Tables("Ver_COND_SUP").Columns.Add("Valore_COND_SUP", GetType(String))
            dataset.Tables("Ver_COND_SUP").Columns.Add("Limite_COND_SUP", GetType(String))
            dataset.Tables("Ver_COND_SUP").Columns.Add("Verificato_COND_SUP", GetType(String))
            nestedGroups.Clear()
            tablesEntries = New System.Collections.DictionaryEntry("Ver_COND_SUP", String.Empty)
            nestedGroups.Add(tablesEntries)
            ' Unlike the H'T table, this also needs at least one element. A required check with no
            ' elements still prints the dash row.
            If (Not VerificaLeggi Is Nothing) AndAlso (VerificaLeggi.CondensaSuperficiale.VerificaRichiesta) AndAlso (VerificaLeggi.CondensaSuperficiale.ElementiVerificati.Count > 0) Then
                For Each el As VerificheDiLegge.clElementoVerificato In VerificaLeggi.CondensaSuperficiale.ElementiVerificati
                    ' The condensation rows use Nome rather than Descrizione and two decimals, for
                    ' example 1.234 printed as 1.23.
                    dataset.Tables("Ver_COND_SUP").Rows.Add(
                                    New Object() {el.Nome, el.Valore.ToString("N2"), el.Limite.ToString("N2"), el.Verificato_ToString})
                Next
            Else
                dataset.Tables("Ver_COND_SUP").Rows.Add(
                                   New Object() {"-", "-", "-", "-"})
            End If
            wd.MailMerge.ExecuteNestedGroup(dataset, nestedGroups)

            '6
            dataset = New DataSet()
            dataset.Tables.Add("Ver_COND_INT")
            dataset.Tables("Ver_COND_INT").Columns.Add("Ver_COND_INT", GetType(String))
            dataset.Tables("Ver_COND_INT").Columns.Add("Valore_COND_INT", GetType(String))
            dataset.Tables("Ver_COND_INT").Columns.Add("Limite_COND_INT", GetType(String))
            dataset.Tables("Ver_COND_INT").Columns.Add("Verificato_COND_INT", GetType(String))
            nestedGroups.Clear()
            tablesEntries = New System.Collections.DictionaryEntry("Ver_COND_INT", String.Empty)
            nestedGroups.Add(tablesEntries)
            ' Interstitial condensation follows the same rules as the surface table above: it must
            ' be required and must have at least one element.
            If (Not VerificaLeggi Is Nothing) AndAlso (VerificaLeggi.CondensaInterstiziale.VerificaRichiesta) AndAlso (VerificaLeggi.CondensaInterstiziale.ElementiVerificati.Count > 0) Then
                For Each el As VerificheDiLegge.clElementoVerificato In VerificaLeggi.CondensaInterstiziale.ElementiVerificati
                    dataset.Tables("Ver_COND_INT").Rows.Add(
                                    New Object() {el.Nome, el.Valore.ToString("N2"), el.Limite.ToString("N2"), el.Verificato_ToString})
                Next
            Else
                dataset.Tables("Ver_COND_INT").Rows.Add(
                                   New Object() {"-", "-", "-", "-"})
            End If
            wd.MailMerge.ExecuteNestedGroup(dataset, nestedGroups)

            '7
            dataset = New DataSet()
            dataset.Tables.Add("Strutture_copertura_U")
            dataset.Tables("Strutture_copertura_U").Columns.Add("Strutture_U", GetType(String))
            dataset.Tables("Strutture_copertura_U").Columns.Add("Valore_TRAS", GetType(String))
            dataset.Tables("Strutture_copertura_U").Columns.Add("Valore_U_primo", GetType(String))
            dataset.Tables("Strutture_copertura_U").Columns.Add("Limite_TRAS", GetType(String))
            nestedGroups.Clear()
            tablesEntries = New System.Collections.DictionaryEntry("Strutture_copertura_U", String.Empty)
            nestedGroups.Add(tablesEntries)
            ' ArraySize is reused. It is reassigned before each test, so no earlier count carries
            ' over.
            ArraySize = x1.VerificaU_Strutture_Orizzontali_Opache_Copertura.Count
            If ArraySize > 0 AndAlso (x1.VerificaU_Strutture_Orizzontali_Opache_Copertura.Item(0).VerificaDiLegge_Richiesta) Then
                For Each curUval As clElementoVerifica_U In x1.VerificaU_Strutture_Orizzontali_Opache_Copertura
                    dataset.Tables("Strutture_copertura_U").Rows.Add(
                     New Object() {curUval.Descrizione, curUval.U_str, curUval.Ucorretta_str, curUval.Ulimite_str})
                Next
            Else
                dataset.Tables("Strutture_copertura_U").Rows.Add(
                 New Object() {"Verifica non richiesta", "-", "-", "-"})
            End If
            wd.MailMerge.ExecuteNestedGroup(dataset, nestedGroups)

            '8
            dataset = New DataSet()
            dataset.Tables.Add("Strutture_pavimento_U")
            dataset.Tables("Strutture_pavimento_U").Columns.Add("Strutture_U", GetType(String))
            dataset.Tables("Strutture_pavimento_U").Columns.Add("Valore_TRAS", GetType(String))
            dataset.Tables("Strutture_pavimento_U").Columns.Add("Valore_U_primo", GetType(String))
            dataset.Tables("Strutture_pavimento_U").Columns.Add("Limite_TRAS", GetType(String))
            nestedGroups.Clear()
            tablesEntries = New System.Collections.DictionaryEntry("Strutture_pavimento_U", String.Empty)
            nestedGroups.Add(tablesEntries)
            ArraySize = x1.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Count
            ' Floor structures use the same first-element rule and the same four columns as the
            ' roof table.
            If ArraySize > 0 AndAlso (x1.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Item(0).VerificaDiLegge_Richiesta) Then
                For Each curUval As clElementoVerifica_U In x1.VerificaU_Strutture_Orizzontali_Opache_Pavimento
                    dataset.Tables("Strutture_pavimento_U").Rows.Add(
                     New Object() {curUval.Descrizione, curUval.U_str, curUval.Ucorretta_str, curUval.Ulimite_str})
                Next
            Else
                dataset.Tables("Strutture_pavimento_U").Rows.Add(
                 New Object() {"Verifica non richiesta", "-", "-", "-"})
            End If
            wd.MailMerge.ExecuteNestedGroup(dataset, nestedGroups)
            '9
            dataset = New DataSet()
            dataset.Tables.Add("Serramenti_U")
            dataset.Tables("Serramenti_U").Columns.Add("Serramenti_U", GetType(String))
            dataset.Tables("Serramenti_U").Columns.Add("Valore_TRAS", GetType(String))
            dataset.Tables("Serramenti_U").Columns.Add("Valore_U_primo", GetType(String))
            dataset.Tables("Serramenti_U").Columns.Add("Permeabilita", GetType(String))
            nestedGroups.Clear()
            tablesEntries = New System.Collections.DictionaryEntry("Serramenti_U", String.Empty)
            nestedGroups.Add(tablesEntries)
            ArraySize = x1.VerificaU_Serramenti.Count
            If ArraySize > 0 AndAlso (x1.VerificaU_Serramenti.Item(0).VerificaDiLegge_Richiesta) Then
                For Each skip_val As clElementoVerifica_U In x1.VerificaU_Serramenti
                    ' The stored permeability is cast to the window permeability-class enum and
                    ' turned into its description text by clProgetto.GetEnumDescription.
                    dataset.Tables("Serramenti_U").Rows.Add(
                     New Object() {skip_val.Descrizione, skip_val.U_str, skip_val.Ulimite_str, Archivi.clProgetto.GetEnumDescription(CType(skip_val.Permeabilita, Archivi.Elementi.Finestra.E_CLASSE_PERMEABILITA))})
                Next
            Else
                dataset.Tables("Serramenti_U").Rows.Add(
                 New Object() {"Verifica non richiesta", "-", "-", "-"})
            End If
            wd.MailMerge.ExecuteNestedGroup(dataset, nestedGroups)
            '10
            dataset = New DataSet()
            dataset.Tables.Add("Ver_GGL")
            dataset.Tables("Ver_GGL").Columns.Add("Ver_GGL", GetType(String))
            dataset.Tables("Ver_GGL").Columns.Add("Valore_GGL", GetType(String))
            dataset.Tables("Ver_GGL").Columns.Add("Limite_GGL", GetType(String))
            dataset.Tables("Ver_GGL").Columns.Add("Verificato_GGL", GetType(String))
            nestedGroups.Clear()
            tablesEntries = New System.Collections.DictionaryEntry("Ver_GGL", String.Empty)
            nestedGroups.Add(tablesEntries)
            ' Both the required flag and a non-empty list are needed before the solar transmission
            ' rows are printed.
            If (Not VerificaLeggi Is Nothing) AndAlso (VerificaLeggi.TrasmissioneSolare.VerificaRichiesta) AndAlso (VerificaLeggi.TrasmissioneSolare.ElementiVerificati.Count > 0) Then
                For Each el As VerificheDiLegge.clElementoVerificato In VerificaLeggi.TrasmissioneSolare.ElementiVerificati
                    dataset.Tables("Ver_GGL").Rows.Add(
                                    New Object() {el.Descrizione, el.Valore.ToString("N2"), el.Limite.ToString("N2"), el.Verificato_ToString})
                Next
            Else
                ' Unlike the condensation tables, the placeholder here carries the text Verifica
                ' non richiesta in the first column.
                dataset.Tables("Ver_GGL").Rows.Add(New Object() {"Verifica non richiesta", "-", "-", "-"})
            End If
            wd.MailMerge.ExecuteNestedGroup(dataset, nestedGroups)

            ' These values come from the user dictionary rather than the calculation. They form
            ' the single row of the Schema2_ER group.
            Dim Condizioniparticolari, MatRiflCOP, DescRIFL, RiflCOP_piane, RiflCOP_piane_Verifica, RiflCOP_falda, RiflCOP_falda_Verifica, TecnPASS2, DescTecnPASS As String

            dataset = New DataSet()
            dataset.Tables.Add("Schema2_ER")
            dataset.Tables("Schema2_ER").Columns.Add("Condizioniparticolari", GetType(String))
            dataset.Tables("Schema2_ER").Columns.Add("MatRiflCOP", GetType(String))
            dataset.Tables("Schema2_ER").Columns.Add("DescRIFL", GetType(String))
            dataset.Tables("Schema2_ER").Columns.Add("RiflCOP_piane", GetType(String))
            dataset.Tables("Schema2_ER").Columns.Add("RiflCOP_piane_Verifica", GetType(String))
            dataset.Tables("Schema2_ER").Columns.Add("RiflCOP_falda", GetType(String))
            dataset.Tables("Schema2_ER").Columns.Add("RiflCOP_falda_Verifica", GetType(String))
            dataset.Tables("Schema2_ER").Columns.Add("TecnPASS2", GetType(String))
            dataset.Tables("Schema2_ER").Columns.Add("DescTecnPASS", GetType(String))
            nestedGroups.Clear()
            tablesEntries = New System.Collections.DictionaryEntry("Schema2_ER", String.Empty)
            nestedGroups.Add(tablesEntries)

            ' GetField is given an empty default, so a missing key yields an empty string rather
            ' than Nothing.
            Condizioniparticolari = GetField("Condizioniparticolari", dizionario, "")

            MatRiflCOP = GetField("MatRiflCOP", dizionario, "")
            DescRIFL = GetField("DescRIFL", dizionario, "")

            RiflCOP_piane = GetField("RiflCOP_piane", dizionario, "")
            ' IsNumeric runs first, and AndAlso stops before the late-bound comparison on
            ' non-numeric text. Both use the current culture: 0.70 passes, 0.65 does not because
            ' the test is strict, and an empty string gives Non verificato.
            If IsNumeric(RiflCOP_piane) AndAlso RiflCOP_piane > 0.65 Then
                RiflCOP_piane_Verifica = "Verificato"
            Else
                RiflCOP_piane_Verifica = "Non verificato"
            End If

            RiflCOP_falda = GetField("RiflCOP_falda", dizionario, "")
            ' Pitched roofs use a threshold of 0.3 with the same strict comparison. For example,
            ' 0.35 gives Verificato and 0.3 gives Non verificato.
            If IsNumeric(RiflCOP_falda) AndAlso RiflCOP_falda > 0.3 Then
                RiflCOP_falda_Verifica = "Verificato"
            Else
                RiflCOP_falda_Verifica = "Non verificato"
            End If

            TecnPASS2 = GetField("TecnPASS2", dizionario, "")
            ' Only x or X marks Yes. Anything else, including an empty value, prints the No box as
            ' ticked.
            If TecnPASS2.ToUpper = "X" Then
                TecnPASS2 = "[X] Si        [ ] No"
            Else
                TecnPASS2 = "[ ] Si        [X] No"
            End If
            DescTecnPASS = GetField("DescTecnPASS", dizionario, "")

            ' Values are placed by position, so their order must follow the column order declared
            ' above.
            dataset.Tables("Schema2_ER").Rows.Add(New Object() {Condizioniparticolari, MatRiflCOP, DescRIFL,
                                                                RiflCOP_piane, RiflCOP_piane_Verifica, RiflCOP_falda, RiflCOP_falda_Verifica,
                                                                TecnPASS2, DescTecnPASS})
            wd.MailMerge.ExecuteNestedGroup(dataset, nestedGroups)
        End If

        ' The merged document overwrites the working copy made at the start, and Close releases
        ' the document.
        wd.Save(TemplateLavoro)
        wd.Close()
    End Sub
    ''' <summary>
    ''' Builds chapter 5 from part files placed next to TemplateLavoro. The parts are part a, then
    ''' any generator files, then part b, and their order in tFiles is their order in the final
    ''' document.
    ''' </summary>
    Public Sub stampaCap5(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), ByVal UI As UnitàImmobiliare, ByVal risultati_2013 As clCertificazione_OUTPUT, ByVal schema As Byte)
        Dim tFiles = New List(Of String)
        ' The last four characters are taken off before a suffix is added, which assumes a
        ' four-character extension. For example, C:\w\cap5.doc becomes C:\w\cap5_a.doc.
        Dim temp = TemplateLavoro.Substring(0, TemplateLavoro.Length - 4)
        temp &= "_a.doc"
        Me.stampaCap5_a(temp, dizionario, UI, schema)
        ' A part is added only if its file exists, so a part that wrote no file is left out of the
        ' join.
        If File.Exists(temp) Then
            tFiles.Add(temp)
        End If
        ' Generator pages are included only when interventoSuGeneratore returns True. The paths
        ' returned are added between parts a and b.
        If interventoSuGeneratore() Then
            tFiles.AddRange(Me.stampaCap5_GENERATORI(TemplateLavoro, dizionario, UI, risultati_2013))
        End If
        temp = TemplateLavoro.Substring(0, TemplateLavoro.Length - 4)
        temp &= "_b.doc"
        ' Part b reuses the same base name with the _b.doc suffix.
        Me.stampaCap5_b(temp, dizionario, UI, schema)
        If File.Exists(temp) Then
            tFiles.Add(temp)
        End If
        'passaggio 2 concatenazione
        Dim Master As WordDocument = Nothing
        ' Master starts as Nothing, so the Save below depends on AccodaFile having given it a
        ' document during this loop.
        For Each File_ As String In tFiles
            ' Each part is passed to AccodaFile in list order.
            GestoreSyncfusion.AccodaFile(Master, File_, False)
        Next
        ' The joined document is written to the original working path, replacing whatever was
        ' there.
        Master.Save(TemplateLavoro)
        Master.Close()
        'passaggio 3 cancellazione files temporanei
        For Each File_ As String In tFiles
            ' The part files are removed only after the joined document has been saved and closed,
            ' including the generator files returned earlier.
            File.Delete(File_)
        Next
    End Sub


End Class
