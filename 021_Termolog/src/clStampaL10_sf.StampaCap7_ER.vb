' Produces chapter 7 of a Word report by copying a .doc template to a working path and filling its
' mail-merge groups through Syncfusion DocIO. With schema 1 a single table of six dictionary
' values is merged. With any other schema a sequence of tables is merged, one group at a time,
' built from the dictionary, from the check results returned by VerificheLegge90, and from the
' generators of the H, C and W plant collections of risultati_2013. The first two check sections
' fill the dictionaries elenco and elencoGen, and later sections read them again, so the sections
' must keep their order. Every merge works on one open document, which is saved back to the
' working path and closed at the end.
Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices.WindowsRuntime
Imports System.Web.UI.WebControls
Imports System.Windows
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.EdificioIntegrato
Imports TERMOLOG.Archivi.ODL
Imports TERMOLOG.Archivi.Utilita
Imports TERMOLOG.Moduli.Scheda_L10
Imports TERMOLOG.Moduli.VerificheDiLegge
Imports TERMOLOG.Strumenti

Partial Public Class clStampaL10_sf

#Region "SCHEDA L10 - CAPITOLO 7"

#Region "Capitolo 7.1-7.2-7.3-7.4-7.5-7.6: Regione Emilia-Romagna"

    ''' <summary>
    ''' TemplateLavoro is the destination path: the template is copied over it, merged and saved
    ''' there. The method does not change the path itself. dizionario supplies the plain field
    ''' values, and UI supplies only the GUID used to select the scenario zones. risultati_2013
    ''' supplies the certificate GUID and the plant collections. schema picks the template: 1 gives
    ''' the short form, and any other value gives the full form.
    ''' </summary>
    Sub stampaCap7_ER(ByRef TemplateLavoro As String, dizionario As Dictionary(Of String, String), UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, risultati_2013 As TERMOLOG.Archivi.clCertificazione_OUTPUT, schema As Byte)

        ' Every runtime error is swallowed and execution resumes at the next statement. A failing
        ' copy, lookup or row insert does not stop the method; the affected section is left partly
        ' filled or empty, and the save at the end still runs.
        On Error Resume Next

        ' One DocIO document holds the working copy for the whole method. Each ExecuteNestedGroup
        ' call below fills a further group in it, and it is written to disk only at the end.
        Dim oWDDoc7 As New Syncfusion.DocIO.DLS.WordDocument
        Dim FileTemplate As String

        ' Schema 1 uses the short template with six dictionary fields. Every other value of
        ' schema, including 0, takes the Else branch with the full set of check tables.
        If schema = 1 Then

            FileTemplate = Path.Combine(Programma.Folder_Templates, "L10_Schema1_CAP_07_ER_sf.doc")

            ' Overwriting the working path leaves the file in the templates folder untouched; all
            ' merges and the final save act on the copy.
            File.Copy(FileTemplate, TemplateLavoro, True)
            oWDDoc7.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Automatic)
            ' RemoveEmptyGroup drops group regions that receive no rows. RemoveEmptyParagraphs
            ' removes paragraphs left empty after merging. ClearFields blanks fields that find no
            ' value. Clearing MappedFields means each merge field must match a column by its own
            ' name.
            oWDDoc7.MailMerge.RemoveEmptyGroup = True
            oWDDoc7.MailMerge.RemoveEmptyParagraphs = True
            oWDDoc7.MailMerge.ClearFields = True
            oWDDoc7.MailMerge.MappedFields.Clear()


            ' ExecuteNestedGroup takes the groups to merge as DictionaryEntry items. The key names
            ' the DataSet table, and with it the group region in the template; the empty value
            ' adds no filtering command.
            Dim datasetArrayList As New ArrayList
            'Creazione del dataset (campi mail merge)
            Dim ds_Schema1_ER As New DataSet

            ' These column names must equal the merge field names in the short template, because
            ' no field mapping is set.
            ds_Schema1_ER.Tables.Add("Schema1_ER")
            ds_Schema1_ER.Tables("Schema1_ER").Columns.Add("NOTELE", GetType(System.String))
            ds_Schema1_ER.Tables("Schema1_ER").Columns.Add("SITELE", GetType(System.String))
            ds_Schema1_ER.Tables("Schema1_ER").Columns.Add("TELEDesc", GetType(System.String))
            ds_Schema1_ER.Tables("Schema1_ER").Columns.Add("TELE1", GetType(System.String))
            ds_Schema1_ER.Tables("Schema1_ER").Columns.Add("TELE2", GetType(System.String))
            ds_Schema1_ER.Tables("Schema1_ER").Columns.Add("TELEDescrizione", GetType(System.String))

            Dim DictionaryEntry_Schema1_ER As System.Collections.DictionaryEntry


            datasetArrayList.Clear()
            DictionaryEntry_Schema1_ER = New System.Collections.DictionaryEntry("Schema1_ER", String.Empty)

            datasetArrayList.Add(DictionaryEntry_Schema1_ER)

            ' The six values are read in the same order as the columns were added, because
            ' Rows.Add below assigns its arguments by position.
            Dim NOTELE As String = GetField("NOTELE", dizionario, "")
            Dim SITELE As String = GetField("SITELE", dizionario, "")
            Dim TELEDesc As String = GetField("TELEDesc", dizionario, "")
            Dim TELE1 As String = GetField("TELE1", dizionario, "")
            Dim TELE2 As String = GetField("TELE2", dizionario, "")
            Dim TELEDescrizione As String = GetField("TELEDescrizione", dizionario, "")

            ' The table holds a single row, so the Schema1_ER group is filled once in the
            ' document.
            ds_Schema1_ER.Tables("Schema1_ER").Rows.Add(NOTELE, SITELE, TELEDesc, TELE1, TELE2, TELEDescrizione)

            ' This is the only merge on the schema 1 path; the document is saved after the If
            ' block.
            oWDDoc7.MailMerge.ExecuteNestedGroup(ds_Schema1_ER, datasetArrayList)


        Else

            ' The check object for the current certificate drives sections 7.1.1 and 7.1.2 and the
            ' choice of placeholder rows. It may be Nothing, and the tests that follow handle that
            ' case.
            Dim checkERbase As Termolog.VerificheDiLegge.clVerificheLegge90 = Me.VerificheLegge90(risultati_2013.GUID_Certificazione)

            ' nessunaVerifica depends only on the Emilia_EtaGn check. When no check object exists
            ' or that check is not required, every table in this branch gets one all-empty row
            ' instead of data, even if the EtaU check is required.
            Dim nessunaVerifica As Boolean = (checkERbase Is Nothing) OrElse (Not checkERbase.Emilia_EtaGn.VerificaRichiesta)

            ' soloGeneratoriOI is read once and tells each generator loop below whether to skip
            ' generators not flagged OggettoIntervento. centraliDaCalcolare limits every plant
            ' loop to the GUIDs it lists.
            Dim soloGeneratoriOI As Boolean = Me.soloGeneratoriOggettoIntervento()
            Dim centraliDaCalcolare As List(Of String) = Me.centraliDiScenario() ' GUID delle Centrali Termiche che devono essere considerate

            ' zone_scenario is enumerated again by each of the five plant loops, always for the
            ' same UI.
            Dim zone_scenario As IEnumerable(Of TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300) = Me.zoneDiScenario(UI.GUID)

            ' The full template is copied and opened with the same merge options as the short one.
            FileTemplate = Path.Combine(Programma.Folder_Templates, "L10_Schema2_CAP_07_ER_sf.doc")


            File.Copy(FileTemplate, TemplateLavoro, True)
            oWDDoc7.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Automatic)
            oWDDoc7.MailMerge.RemoveEmptyGroup = True
            oWDDoc7.MailMerge.RemoveEmptyParagraphs = True
            oWDDoc7.MailMerge.ClearFields = True
            oWDDoc7.MailMerge.MappedFields.Clear()


            Dim datasetArrayList As New ArrayList
            'Creazione del dataset (campi mail merge)
            Dim ds_Schema2_ER As New DataSet

            ' The main table has 29 text columns. Both Rows.Add calls below must supply the same
            ' count, in this order.
            ds_Schema2_ER.Tables.Add("Schema2_ER")
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("6Nessuno", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("712Cont", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("712Desc", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("72Gen1", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("72Gen2", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("72Gen3", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("73Comp", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("74Comp", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("75Comp", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("76Gen1", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("76Gen2", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("76Gen3", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("77Ill", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("77Vent", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("79_1", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("79_2", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("79_3", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("79_4", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("79_5", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("79_6", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("DescImp", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("nores", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("noresPosti", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("noresRicaricaCanalizz", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("verificaRicarica_nores", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("piccoleImprese", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("microsistema", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("edPubblico", GetType(System.String))
            ds_Schema2_ER.Tables("Schema2_ER").Columns.Add("descImpianto", GetType(System.String))

            Dim DictionaryEntry_Schema2_ER As System.Collections.DictionaryEntry


            datasetArrayList.Clear()

            DictionaryEntry_Schema2_ER = New System.Collections.DictionaryEntry("Schema2_ER", String.Empty)

            datasetArrayList.Add(DictionaryEntry_Schema2_ER)

            ' A row of empty strings is still one row, so the group is merged once with blank
            ' values rather than being removed as empty.
            If nessunaVerifica Then
                ds_Schema2_ER.Tables("Schema2_ER").Rows.Add("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            Else

                ' Each value comes from dizionario under the key equal to its column name. They
                ' are listed in column order so the positional Rows.Add below matches.
                Dim verificaNessuno As String = GetField("6Nessuno", dizionario, "")
                Dim verifica712Cont As String = GetField("712Cont", dizionario, "")
                Dim verifica712Desc As String = GetField("712Desc", dizionario, "")

                Dim verifica72Gen1 As String = GetField("72Gen1", dizionario, "")
                Dim verifica72Gen2 As String = GetField("72Gen2", dizionario, "")
                Dim verifica72Gen3 As String = GetField("72Gen3", dizionario, "")

                Dim verifica73Comp As String = GetField("73Comp", dizionario, "")
                Dim verifica74Comp As String = GetField("74Comp", dizionario, "")
                Dim verifica75Comp As String = GetField("75Comp", dizionario, "")

                Dim verifica76Gen1 As String = GetField("76Gen1", dizionario, "")
                Dim verifica76Gen2 As String = GetField("76Gen2", dizionario, "")
                Dim verifica76Gen3 As String = GetField("76Gen3", dizionario, "")

                Dim verifica77Ill As String = GetField("77Ill", dizionario, "")
                Dim verifica77Vent As String = GetField("77Vent", dizionario, "")

                Dim verifica79_1 As String = GetField("79_1", dizionario, "")
                Dim verifica79_2 As String = GetField("79_2", dizionario, "")
                Dim verifica79_3 As String = GetField("79_3", dizionario, "")
                Dim verifica79_4 As String = GetField("79_4", dizionario, "")
                Dim verifica79_5 As String = GetField("79_5", dizionario, "")
                Dim verifica79_6 As String = GetField("79_6", dizionario, "")

                Dim DescImpianto As String = GetField("DescImp", dizionario, "")

                Dim nores As String = GetField("nores", dizionario, "")
                Dim noresPosti As String = GetField("noresPosti", dizionario, "")
                Dim noresRicarica As String = GetField("noresRicaricaCanalizz", dizionario, "")
                ' Val parses the leading number of the text: "2" gives 2 and SI, "0.5" gives 0.5
                ' and NO, and an empty or non-numeric value gives 0 and NO.
                Dim verificaRicarica_nores As String = IIf(Val(noresRicarica) >= 1, "SI", "NO")

                Dim piccoleImprese As String = GetField("piccoleImprese", dizionario, "")
                Dim microsistema As String = GetField("microsistema", dizionario, "")
                Dim edPubblico As String = GetField("edPubblico", dizionario, "")

                Dim descImpiantoCondominiale As String = GetField("descImpianto", dizionario, "")


                ' noresRicarica goes in as text next to its derived SI/NO value; the argument
                ' order follows the 29 columns exactly.
                ds_Schema2_ER.Tables("Schema2_ER").Rows.Add(verificaNessuno, verifica712Cont, verifica712Desc, verifica72Gen1, verifica72Gen2, verifica72Gen3, verifica73Comp _
                                                          , verifica74Comp, verifica75Comp, verifica76Gen1, verifica76Gen2, verifica76Gen3, verifica77Ill, verifica77Vent _
                                                          , verifica79_1, verifica79_2, verifica79_3, verifica79_4, verifica79_5, verifica79_6 _
                                                          , DescImpianto, nores, noresPosti, noresRicarica, verificaRicarica_nores _
                                                          , piccoleImprese, microsistema, edPubblico, descImpiantoCondominiale)
            End If

            ' From here on, each section builds a new ds_Schema2_ER and refills datasetArrayList
            ' with only its own table, so each call merges exactly one group.
            oWDDoc7.MailMerge.ExecuteNestedGroup(ds_Schema2_ER, datasetArrayList)


            '7.1.1

            ds_Schema2_ER = New DataSet

            ds_Schema2_ER.Tables.Add("711Dist")
            ds_Schema2_ER.Tables("711Dist").Columns.Add("eta_u", GetType(System.String))
            ds_Schema2_ER.Tables("711Dist").Columns.Add("Prog_etau", GetType(System.String))
            ds_Schema2_ER.Tables("711Dist").Columns.Add("limite_etau", GetType(System.String))
            ds_Schema2_ER.Tables("711Dist").Columns.Add("verifica_etau", GetType(System.String))

            ' Clearing before adding keeps exactly one entry in the list, so the next merge
            ' touches only this section's group.
            datasetArrayList.Clear()

            DictionaryEntry_Schema2_ER = New System.Collections.DictionaryEntry("711Dist", String.Empty)

            datasetArrayList.Add(DictionaryEntry_Schema2_ER)

            ' elenco groups the EtaU check items by the second part of their Tag. Each entry is a
            ' 10-slot array: slot 0 is the name, slots 1-3 hold value, limit and outcome for
            ' service W, 4-6 for H and 7-9 for C. It is filled here and read again by 72Dist
            ' (slots 4-6) and 75Dist (slots 7-9). It stays empty for them when nessunaVerifica
            ' holds or EtaU is not required.
            Dim elenco As New Dictionary(Of String, String())

            If nessunaVerifica Then
                ds_Schema2_ER.Tables("711Dist").Rows.Add("", "", "", "")
            Else

                ' EtaU is tested on its own because nessunaVerifica looked only at EtaGn. When
                ' EtaU is not required, the table shows a single row of dashes.
                If (Not checkERbase Is Nothing) AndAlso checkERbase.Emilia_EtaU.VerificaRichiesta Then

                    For Each verifica In checkERbase.Emilia_EtaU.ElementiVerificati

                        ' Tag is read as "service|key": the first part, converted to an integer,
                        ' gives the E_SERVIZIO value, and the second part is the grouping key.
                        Dim servizio As ClGlobal.E_SERVIZIO = CInt(verifica.Tag.Split("|")(0))
                        Dim chiaveGenerico As String = verifica.Tag.Split("|")(1)

                        Dim elemento As String()

                        ' The first item seen for a key creates the array and fixes its name;
                        ' later items with the same key only fill their own service's slots.
                        ' Example: an item with service W and key K, then one with service H and
                        ' key K, give one array for K with slots 1-3 and 4-6 set.
                        If elenco.ContainsKey(chiaveGenerico) Then
                            elemento = elenco(chiaveGenerico)
                        Else
                            ' New String(9) creates indexes 0 to 9. Slots never assigned stay
                            ' Nothing, and the IsNothing tests later use this to tell whether a
                            ' service was seen for the key.
                            elemento = New String(9) {}
                            elemento(0) = verifica.Nome
                            elenco.Add(chiaveGenerico, elemento)
                        End If

                        ' "N3" formats with three decimals and group separators in the current
                        ' culture; for example, 0.87649 becomes 0.876. A service other than W, H
                        ' or C leaves the array with only its name.
                        Select Case servizio
                            Case ClGlobal.E_SERVIZIO.W
                                elemento(1) = verifica.Valore.ToString("N3")
                                elemento(2) = verifica.Limite.ToString("N3")
                                elemento(3) = verifica.Verificato_ToString
                            Case ClGlobal.E_SERVIZIO.H
                                elemento(4) = verifica.Valore.ToString("N3")
                                elemento(5) = verifica.Limite.ToString("N3")
                                elemento(6) = verifica.Verificato_ToString
                            Case ClGlobal.E_SERVIZIO.C
                                elemento(7) = verifica.Valore.ToString("N3")
                                elemento(8) = verifica.Limite.ToString("N3")
                                elemento(9) = verifica.Verificato_ToString
                        End Select

                    Next

                    ' Only keys with a W value become rows of 711Dist. Keys holding only H or C
                    ' data appear later in 72Dist or 75Dist.
                    For Each elemento In elenco.Values

                        If Not IsNothing(elemento(1)) Then

                            ds_Schema2_ER.Tables("711Dist").Rows.Add(elemento(0), elemento(1), elemento(2), elemento(3))

                        End If

                    Next

                Else
                    ds_Schema2_ER.Tables("711Dist").Rows.Add("-", "-", "-", "-")
                End If

            End If

            oWDDoc7.MailMerge.ExecuteNestedGroup(ds_Schema2_ER, datasetArrayList)


            '7.1.2 CAPITOLO 7.1.2 Generatore

            ds_Schema2_ER = New DataSet

            ds_Schema2_ER.Tables.Add("712Dist")
            ds_Schema2_ER.Tables("712Dist").Columns.Add("etagn", GetType(System.String))
            ds_Schema2_ER.Tables("712Dist").Columns.Add("Prog_etagn", GetType(System.String))
            ds_Schema2_ER.Tables("712Dist").Columns.Add("limite_etagn", GetType(System.String))
            ds_Schema2_ER.Tables("712Dist").Columns.Add("verifica_etagn", GetType(System.String))

            'IL SEGUENTE DATA SET SERVIREBBE PER I PUNTI su componente - 7.3 - 7.5 - 7.7 -manca il sulla distribuzione perché si considera la granulometria verificata allegato B09 E DB12  Db15
            'manca la verifica della presenza generatore PER CUI LE VERIFICHE PER GENERATORE VANNO AGGIUNTE IN FASE DI STAMPA

            datasetArrayList.Clear()

            DictionaryEntry_Schema2_ER = New System.Collections.DictionaryEntry("712Dist", String.Empty)

            datasetArrayList.Add(DictionaryEntry_Schema2_ER)

            ' elencoGen mirrors elenco for the EtaGn items, with 13-slot arrays whose slots 0-9
            ' follow the same layout. It is read again by 73Gen (slots 4-6) and 75Gen (slots 7-9).
            Dim elencoGen As New Dictionary(Of String, String())

            If nessunaVerifica Then
                ds_Schema2_ER.Tables("712Dist").Rows.Add("", "", "", "")
            Else

                If (Not checkERbase Is Nothing) AndAlso checkERbase.Emilia_EtaGn.VerificaRichiesta Then

                    For Each verifica In checkERbase.Emilia_EtaGn.ElementiVerificati

                        ' An item whose Tag is exactly "El" is stored under the key "El". Its
                        ' name, value, limit and outcome go in slots 10-12 instead of being split
                        ' by service.
                        If verifica.Tag = "El" Then
                            Dim elemento(12) As String
                            elemento(0) = verifica.Nome
                            elemento(10) = verifica.Valore.ToString("N3")
                            elemento(11) = verifica.Limite.ToString("N3")
                            elemento(12) = verifica.Verificato_ToString

                            elencoGen.Add("El", elemento)

                        Else

                            ' Other Tags are read as "service|key|generator". The grouping key and
                            ' the slot choice use the first two parts, exactly as in 7.1.1.
                            Dim servizio As ClGlobal.E_SERVIZIO = CInt(verifica.Tag.Split("|")(0))

                            Dim chiaveGenerico As String = verifica.Tag.Split("|")(1)
                            Dim chiaveGeneratore As String = verifica.Tag.Split("|")(2)

                            Dim elemento As String()

                            If elencoGen.ContainsKey(chiaveGenerico) Then
                                elemento = elencoGen(chiaveGenerico)
                            Else
                                ' New String(12) gives indexes 0 to 12; slots left Nothing mark
                                ' services without data.
                                elemento = New String(12) {}
                                elemento(0) = verifica.Nome
                                elencoGen.Add(chiaveGenerico, elemento)
                            End If

                            Select Case servizio
                                Case ClGlobal.E_SERVIZIO.W
                                    elemento(1) = verifica.Valore.ToString("N3")
                                    elemento(2) = verifica.Limite.ToString("N3")
                                    elemento(3) = verifica.Verificato_ToString
                                Case ClGlobal.E_SERVIZIO.H
                                    elemento(4) = verifica.Valore.ToString("N3")
                                    elemento(5) = verifica.Limite.ToString("N3")
                                    elemento(6) = verifica.Verificato_ToString
                                Case ClGlobal.E_SERVIZIO.C
                                    elemento(7) = verifica.Valore.ToString("N3")
                                    elemento(8) = verifica.Limite.ToString("N3")
                                    elemento(9) = verifica.Verificato_ToString
                            End Select
                        End If

                    Next

                    For Each elemento In elencoGen.Values

                        ' As in 7.1.1, only arrays with a W value produce a row in 712Dist.
                        If Not IsNothing(elemento(1)) Then

                            ds_Schema2_ER.Tables("712Dist").Rows.Add(elemento(0), elemento(1), elemento(2), elemento(3))

                        End If

                    Next

                Else
                    ds_Schema2_ER.Tables("712Dist").Rows.Add("", "", "", "")
                End If

            End If

            oWDDoc7.MailMerge.ExecuteNestedGroup(ds_Schema2_ER, datasetArrayList)


            '7.2.2 CAPITOLO 7.2.2 Rendimento di generazione- SCHEDA G1002, DALL"ADSL 01"egn 

            ds_Schema2_ER = New DataSet

            ds_Schema2_ER.Tables.Add("72Gen")
            ds_Schema2_ER.Tables("72Gen").Columns.Add("ElencoGen", GetType(System.String))
            ds_Schema2_ER.Tables("72Gen").Columns.Add("Denominazione_Gen", GetType(System.String))
            ds_Schema2_ER.Tables("72Gen").Columns.Add("Prog_Gen", GetType(System.String))
            ds_Schema2_ER.Tables("72Gen").Columns.Add("Limite_Gen", GetType(System.String))
            ds_Schema2_ER.Tables("72Gen").Columns.Add("Verifica_GEN", GetType(System.String))

            ds_Schema2_ER.Tables("72Gen").Columns.Add("Prog_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("72Gen").Columns.Add("limite_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("72Gen").Columns.Add("Ver_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("72Gen").Columns.Add("Prog_EER", GetType(System.String))
            ds_Schema2_ER.Tables("72Gen").Columns.Add("limite_EER", GetType(System.String))
            ds_Schema2_ER.Tables("72Gen").Columns.Add("Verifica_EER", GetType(System.String))

            datasetArrayList.Clear()

            DictionaryEntry_Schema2_ER = New System.Collections.DictionaryEntry("72Gen", String.Empty)

            datasetArrayList.Add(DictionaryEntry_Schema2_ER)

            Dim i As Integer

            Dim totaleGg As Integer = 0

            If nessunaVerifica Then
                ds_Schema2_ER.Tables("72Gen").Rows.Add("", "", "", "", "", "", "", "", "", "", "")
            Else

                ' Each generator is first packed into a pipe-separated string
                ' "category|eta|limit|outcome" and split again when rows are written. None of
                ' these parts may contain "|", or the later values would shift into the wrong
                ' columns.
                Dim elemGenList As New List(Of String)

                ' The loop runs over the H plants and keeps only those whose GUID is in
                ' centraliDaCalcolare. The GoTo labels below act as "continue" for plant, zone and
                ' generator.
                For Each centrale As TERMOLOG.Archivi.cl_CentraleTermica In risultati_2013.CentraliTermiche_H

                    If Not centraliDaCalcolare.Contains(centrale.GUID) Then GoTo ProssimaCentrale

                    ' The zone loop only looks for the first scenario zone that uses this plant's
                    ' H system in the STATODIFATTO state. The Exit For after the generator loop
                    ' stops it there, so a plant serving three zones is listed once, and a plant
                    ' used by no zone is not listed.
                    For Each zona1 As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In zone_scenario

                        If Not zona1.Get_Utilizza_Un_SI_H(centrale.GUID_SI_H, "STATODIFATTO") Then GoTo NextZona1

                        ' i is declared at method level and reused by every generator and row
                        ' loop; each For starts it again from 0.
                        For i = 0 To centrale.generatori_XML.Count - 1

                            ' ..considera il generatore nelle verifiche se è nuovo o è da non dismettere
                            If soloGeneratoriOI Then

                                ' When soloGeneratoriOI is set, generators not flagged
                                ' OggettoIntervento are skipped; otherwise every generator of the
                                ' plant is checked.
                                If Not centrale.generatori_XML(i).OggettoIntervento Then GoTo successivoGeneratore

                            End If

                            ' The limit is computed from the generator's Pn before its category is
                            ' tested, so it is evaluated even for generators that the two branches
                            ' below pass over.
                            Dim limiteGen As Double = md_VerificheDiLegge.LIMITE_Legge90_Caldaie_Eta100(centrale.generatori_XML(i).Pn(False, False), False)

                            ' Only gas or fossil-fuel generators and biomass generators produce a
                            ' row. The outcome is "Si" when Eta100 is at least the limit. Example:
                            ' Eta100 92.5 against a limit of 90 gives "92.500", "90.000" and "Si",
                            ' with separators from the current culture; an equal value also gives
                            ' "Si".
                            If centrale.generatori_XML(i).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
                                totaleGg += 1

                                ' With Option Strict Off, the generator is assigned to its
                                ' concrete class at run time so that Eta100 can be read.
                                Dim cg2 As TERMOLOG.Archivi.clGeneratore_Gas_CombustibileFossile = centrale.generatori_XML(i)
                                elemGenList.Add(String.Format("{0}|{1}|{2}|{3}", cg2.categoria _
                                                              , Format(cg2.Eta100, "#,##0.000") _
                                                              , Format(limiteGen, "#,##0.000") _
                                                              , IIf(cg2.Eta100 >= limiteGen, "Si", "No")))
                            ElseIf centrale.generatori_XML(i).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then
                                totaleGg += 1

                                Dim cg1 As TERMOLOG.Archivi.clGeneratore_Biomassa = centrale.generatori_XML(i)
                                elemGenList.Add(String.Format("{0}|{1}|{2}|{3}", cg1.categoria _
                                                              , Format(cg1.Eta100, "#,##0.000") _
                                                              , Format(limiteGen, "#,##0.000") _
                                                              , IIf(cg1.Eta100 >= limiteGen, "Si", "No")))
                            End If
successivoGeneratore:
                        Next

                        Exit For ' a questo punto è inutile passare alla zona successiva, dato che non varia centrale e gruppo

NextZona1:
                    Next

ProssimaCentrale:
                Next

                ' Each row takes the list position i, starting at 0, as its first column, followed
                ' by category, efficiency, limit and outcome. The six PDC and EER columns stay
                ' empty.
                For i = 0 To elemGenList.Count - 1
                    Dim elem As String() = elemGenList(i).Split("|")
                    ds_Schema2_ER.Tables("72Gen").Rows.Add(i, elem(0), elem(1), elem(2), elem(3), "", "", "", "", "", "")

                Next

            End If

            oWDDoc7.MailMerge.ExecuteNestedGroup(ds_Schema2_ER, datasetArrayList)


            '7.2.2 CAPITOLO 7.2.2 PdC - Rendimento di generazione - SCHEDA G1003, DALL"ADSL 02" EER 

            ds_Schema2_ER = New DataSet

            ds_Schema2_ER.Tables.Add("722PDC")
            ds_Schema2_ER.Tables("722PDC").Columns.Add("nPDC", GetType(System.String))
            ds_Schema2_ER.Tables("722PDC").Columns.Add("Denom_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("722PDC").Columns.Add("TipoPDC", GetType(System.String))
            ds_Schema2_ER.Tables("722PDC").Columns.Add("Prog_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("722PDC").Columns.Add("limite_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("722PDC").Columns.Add("Ver_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("722PDC").Columns.Add("Prog_EER", GetType(System.String))
            ds_Schema2_ER.Tables("722PDC").Columns.Add("limite_EER", GetType(System.String))
            ds_Schema2_ER.Tables("722PDC").Columns.Add("Verifica_EER", GetType(System.String))

            datasetArrayList.Clear()

            DictionaryEntry_Schema2_ER = New System.Collections.DictionaryEntry("722PDC", String.Empty)

            datasetArrayList.Add(DictionaryEntry_Schema2_ER)

            If nessunaVerifica Then
                ds_Schema2_ER.Tables("722PDC").Rows.Add("", "", "", "", "", "", "", "", "")
            Else

                totaleGg = 0


                Dim elemGenList As New List(Of String)

                ' This is the same plant, zone and generator walk as 7.2.2 over the H plants. It
                ' selects vapour-compression heat pumps and district heating, both read through a
                ' clPompaDiCalore variable.
                For Each centrale As TERMOLOG.Archivi.cl_CentraleTermica In risultati_2013.CentraliTermiche_H

                    If Not centraliDaCalcolare.Contains(centrale.GUID) Then GoTo ProssimaCentrale7_2_2_1

                    For Each zona1 As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In zone_scenario

                        If Not zona1.Get_Utilizza_Un_SI_H(centrale.GUID_SI_H, "STATODIFATTO") Then GoTo NextZona1_PdC

                        For i = 0 To centrale.generatori_XML.Count - 1

                            ' ..considera il generatore nelle verifiche se è nuovo o è da non dismettere
                            If soloGeneratoriOI Then

                                If Not centrale.generatori_XML(i).OggettoIntervento Then GoTo successivoGeneratore1

                            End If


                            ' Each generator's DB record is found by its XML GUID, and the
                            ' calculation record by that DB record's ID, before the category is
                            ' tested.
                            Dim gdb As TERMOLOG.Archivi.clGeneratore_DB = centrale.generatori_DB.FindByGUID_XML(centrale.generatori_XML(i).GUID_XML)
                            Dim gc2013 As TERMOLOG.Archivi.clGeneratore_Calcolo_2013 = centrale.generatori_CALCOLO.FindBy_ID_DB(gdb.ID)

                            If centrale.generatori_XML(i).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or centrale.generatori_XML(i).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO Then
                                totaleGg += 1


                                Dim cg3 As TERMOLOG.Archivi.clPompaDiCalore = centrale.generatori_XML(i)
                                With cg3
                                    ' The checked value is the nominal COP/GUE, compared with the
                                    ' limit returned for this pump at its Pn. nr is written as
                                    ' plain text in the current culture, while the limit is
                                    ' rounded to two decimals. Example: nr 3.1 and limit 2.95 give
                                    ' "3.1", "2.95" and "Si".
                                    Dim nr As Double = (.CopGueNominale)
                                    Dim rf As Object = (TERMOLOG.Archivi.md_VerificheDiLegge.LIMITE_Legge90_COP_PompeCaloreH(cg3, .Pn(False, False)))

                                    elemGenList.Add(String.Format("{0}|{1}|{2}|{3}|{4}", .NomeGeneratore _
                                                                , .TipoPompa _
                                                                , nr _
                                                                , Format(rf, "#,##0.00") _
                                                                , IIf(nr >= rf, "Si", "No")))

                                End With

                            End If

successivoGeneratore1:
                        Next

                        Exit For ' a questo punto è inutile passare alla zona successiva, dato che non varia edificio o centrale

NextZona1_PdC:
                    Next

ProssimaCentrale7_2_2_1:
                Next

                For i = 0 To elemGenList.Count - 1
                    Dim elem As String() = elemGenList(i).Split("|")
                    ' Rows put the index, name, pump type, value, limit and outcome in the PDC
                    ' columns and leave the three EER columns empty.
                    ds_Schema2_ER.Tables("722PDC").Rows.Add(i, elem(0), elem(1), elem(2), elem(3), elem(4), "", "", "")

                Next

            End If

            oWDDoc7.MailMerge.ExecuteNestedGroup(ds_Schema2_ER, datasetArrayList)


            '7.2.3 CAPITOLO 7.3.2 Rendimento di DISTRIBUZIONE - SCHEDA L1004, DALL"ADSL 03" 

            ds_Schema2_ER = New DataSet

            ds_Schema2_ER.Tables.Add("72Dist")
            ds_Schema2_ER.Tables("72Dist").Columns.Add("SI_Etau", GetType(System.String))
            ds_Schema2_ER.Tables("72Dist").Columns.Add("Prog_Etau", GetType(System.String))
            ds_Schema2_ER.Tables("72Dist").Columns.Add("limite_Etau", GetType(System.String))
            ds_Schema2_ER.Tables("72Dist").Columns.Add("Verifica_Etau", GetType(System.String))

            datasetArrayList.Clear()

            DictionaryEntry_Schema2_ER = New System.Collections.DictionaryEntry("72Dist", String.Empty)

            datasetArrayList.Add(DictionaryEntry_Schema2_ER)

            If nessunaVerifica Then
                ds_Schema2_ER.Tables("72Dist").Rows.Add("", "", "", "")
            Else

                ' 72Dist reuses the EtaU groups collected in 7.1.1 and prints their H slots; no
                ' check data is read again here.
                For Each ELEMENTO In elenco.Values

                    If Not IsNothing(ELEMENTO(4)) Then

                        ds_Schema2_ER.Tables("72Dist").Rows.Add(ELEMENTO(0), ELEMENTO(4), ELEMENTO(5), ELEMENTO(6))

                    End If

                Next
            End If

            oWDDoc7.MailMerge.ExecuteNestedGroup(ds_Schema2_ER, datasetArrayList)


            '                7.3 CAPITOLO 7.3.3 Rendimento di Emissione 

            ds_Schema2_ER = New DataSet

            ds_Schema2_ER.Tables.Add("73Gen")
            ds_Schema2_ER.Tables("73Gen").Columns.Add("Gen", GetType(System.String))
            ds_Schema2_ER.Tables("73Gen").Columns.Add("Prog_Gen", GetType(System.String))
            ds_Schema2_ER.Tables("73Gen").Columns.Add("limite_Gen", GetType(System.String))
            ds_Schema2_ER.Tables("73Gen").Columns.Add("Verifica_Gen", GetType(System.String))

            datasetArrayList.Clear()

            DictionaryEntry_Schema2_ER = New System.Collections.DictionaryEntry("73Gen", String.Empty)

            datasetArrayList.Add(DictionaryEntry_Schema2_ER)

            If nessunaVerifica Then
                ds_Schema2_ER.Tables("73Gen").Rows.Add("", "", "", "")
            Else

                ' 73Gen prints the H slots of the EtaGn groups collected in 7.1.2, so a key with
                ' only W or C data gives no row.
                For Each ELEMENTO In elencoGen.Values

                    If Not IsNothing(ELEMENTO(4)) Then

                        ds_Schema2_ER.Tables("73Gen").Rows.Add(ELEMENTO(0), ELEMENTO(4), ELEMENTO(5), ELEMENTO(6))

                    End If

                Next
            End If

            oWDDoc7.MailMerge.ExecuteNestedGroup(ds_Schema2_ER, datasetArrayList)

            '7.3.3 CAPITOLO 7.3.3Rendimento di emissione PdC - SCHEDA G1005, DALL"ADSL 02" EER 

            ds_Schema2_ER = New DataSet
            ds_Schema2_ER.Tables.Add("74PDC")
            ds_Schema2_ER.Tables("74PDC").Columns.Add("nPDC", GetType(System.String))
            ds_Schema2_ER.Tables("74PDC").Columns.Add("Denom_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("74PDC").Columns.Add("TipoPDC", GetType(System.String))
            ds_Schema2_ER.Tables("74PDC").Columns.Add("Prog_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("74PDC").Columns.Add("limite_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("74PDC").Columns.Add("Ver_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("74PDC").Columns.Add("Prog_EER", GetType(System.String))
            ds_Schema2_ER.Tables("74PDC").Columns.Add("limite_EER", GetType(System.String))
            ds_Schema2_ER.Tables("74PDC").Columns.Add("Verifica_EER", GetType(System.String))

            datasetArrayList.Clear()

            DictionaryEntry_Schema2_ER = New System.Collections.DictionaryEntry("74PDC", String.Empty)

            datasetArrayList.Add(DictionaryEntry_Schema2_ER)

            If nessunaVerifica Then
                ds_Schema2_ER.Tables("74PDC").Rows.Add("", "", "", "", "", "", "", "", "")
            Else

                totaleGg = 0


                Dim elemGenList As New List(Of String)

                ' The C plants are matched to zones with Get_Utilizza_Un_SI_C on GUID_SI_C; the
                ' rest of the selection follows 722PDC.
                For Each centrale As TERMOLOG.Archivi.cl_CentraleTermica In risultati_2013.CentraliTermiche_C

                    If Not centraliDaCalcolare.Contains(centrale.GUID) Then GoTo ProssimaCentrale7_2_2_2

                    For Each zona1 As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In zone_scenario

                        If Not zona1.Get_Utilizza_Un_SI_C(centrale.GUID_SI_C, "STATODIFATTO") Then GoTo NextZona1_PdC_cap7_2_2_2

                        For i = 0 To centrale.generatori_XML.Count - 1

                            ' ..considera il generatore nelle verifiche se è nuovo o è da non dismettere
                            If soloGeneratoriOI Then

                                If Not centrale.generatori_XML(i).OggettoIntervento Then GoTo successivoGeneratore2

                            End If

                            ' As in 722PDC, the DB and calculation records are looked up before
                            ' the category is tested.
                            Dim gdb As TERMOLOG.Archivi.clGeneratore_DB = centrale.generatori_DB.FindByGUID_XML(centrale.generatori_XML(i).GUID_XML)
                            Dim gc2013 As TERMOLOG.Archivi.clGeneratore_Calcolo_2013 = centrale.generatori_CALCOLO.FindBy_ID_DB(gdb.ID)

                            If centrale.generatori_XML(i).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or centrale.generatori_XML(i).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO Then
                                totaleGg += 1

                                Dim cg3 As TERMOLOG.Archivi.clPompaDiCalore = centrale.generatori_XML(i)
                                With cg3
                                    ' Here the compared value is Eta100, checked against the EER
                                    ' limit for the pump and written unformatted. Example: Eta100
                                    ' 3.5 and limit 3.2 print "3.5", "3.20" and "Si".
                                    Dim rf As Object = (TERMOLOG.Archivi.md_VerificheDiLegge.LIMITE_Legge90_EER_PompeCaloreC(cg3))

                                    elemGenList.Add(String.Format("{0}|{1}|{2}|{3}|{4}", .NomeGeneratore _
                                                                , .TipoPompa _
                                                                , .Eta100 _
                                                                , Format(rf, "#,##0.00") _
                                                                , IIf(.Eta100 >= rf, "Si", "No")))
                                End With

                            End If

successivoGeneratore2:
                        Next

                        Exit For ' a questo punto è inutile passare alla zona successiva, dato che non varia centrale e gruppo

NextZona1_PdC_cap7_2_2_2:
                    Next

ProssimaCentrale7_2_2_2:
                Next

                For i = 0 To elemGenList.Count - 1
                    Dim elem As String() = elemGenList(i).Split("|")
                    ' Unlike 722PDC, the value, limit and outcome go into the three EER columns,
                    ' and the PDC columns stay empty.
                    ds_Schema2_ER.Tables("74PDC").Rows.Add(i, elem(0), elem(1), "", "", "", elem(2), elem(3), elem(4))

                Next

            End If

            oWDDoc7.MailMerge.ExecuteNestedGroup(ds_Schema2_ER, datasetArrayList)

            '***************


            '7.3.4 CAPITOLO 7.3.4 Rendimento di Distribuzione - SCHEDA L1005, DALL"ADSL 04" 

            ds_Schema2_ER = New DataSet

            ds_Schema2_ER.Tables.Add("75Dist")
            ds_Schema2_ER.Tables("75Dist").Columns.Add("SI_Etau", GetType(System.String))
            ds_Schema2_ER.Tables("75Dist").Columns.Add("Prog_Etau", GetType(System.String))
            ds_Schema2_ER.Tables("75Dist").Columns.Add("limite_Etau", GetType(System.String))
            ds_Schema2_ER.Tables("75Dist").Columns.Add("Verifica_Etau", GetType(System.String))

            datasetArrayList.Clear()

            DictionaryEntry_Schema2_ER = New System.Collections.DictionaryEntry("75Dist", String.Empty)

            datasetArrayList.Add(DictionaryEntry_Schema2_ER)

            If nessunaVerifica Then
                ds_Schema2_ER.Tables("75Dist").Rows.Add("", "", "", "")
            Else

                ' 75Dist prints the C slots of the EtaU groups from 7.1.1.
                For Each elemento In elenco.Values

                    If Not IsNothing(elemento(7)) Then

                        ds_Schema2_ER.Tables("75Dist").Rows.Add(elemento(0), elemento(7), elemento(8), elemento(9))

                    End If

                Next
            End If

            oWDDoc7.MailMerge.ExecuteNestedGroup(ds_Schema2_ER, datasetArrayList)

            '7.3.5 CAPITOLO 7.3.5 Rendimento di Generazione - SCHEDA L1010, DALL"ADSL 05" 

            ds_Schema2_ER = New DataSet

            ds_Schema2_ER.Tables.Add("75Gen")
            ds_Schema2_ER.Tables("75Gen").Columns.Add("Gen", GetType(System.String))
            ds_Schema2_ER.Tables("75Gen").Columns.Add("Prog_Gen", GetType(System.String))
            ds_Schema2_ER.Tables("75Gen").Columns.Add("limite_Gen", GetType(System.String))
            ds_Schema2_ER.Tables("75Gen").Columns.Add("Verifica_Gen", GetType(System.String))

            datasetArrayList.Clear()

            DictionaryEntry_Schema2_ER = New System.Collections.DictionaryEntry("75Gen", String.Empty)

            datasetArrayList.Add(DictionaryEntry_Schema2_ER)

            If nessunaVerifica Then
                ds_Schema2_ER.Tables("75Gen").Rows.Add("", "", "", "")
            Else

                ' 75Gen prints the C slots of the EtaGn groups from 7.1.2.
                For Each elemento In elencoGen.Values

                    If Not IsNothing(elemento(7)) Then

                        ds_Schema2_ER.Tables("75Gen").Rows.Add(elemento(0), elemento(7), elemento(8), elemento(9))

                    End If

                Next
            End If

            oWDDoc7.MailMerge.ExecuteNestedGroup(ds_Schema2_ER, datasetArrayList)

            '7.3.6 CAPITOLO 7.3.6 Rendimento di generazione caldaia - SCHEDA L1014, DALL"ADSL 06" 
            ds_Schema2_ER = New DataSet

            ds_Schema2_ER.Tables.Add("76Gen")
            ds_Schema2_ER.Tables("76Gen").Columns.Add("ElencoGen", GetType(System.String))
            ds_Schema2_ER.Tables("76Gen").Columns.Add("Denominazione_Gen", GetType(System.String))
            ds_Schema2_ER.Tables("76Gen").Columns.Add("Prog_Gen", GetType(System.String))
            ds_Schema2_ER.Tables("76Gen").Columns.Add("Limite_Gen", GetType(System.String))
            ds_Schema2_ER.Tables("76Gen").Columns.Add("Verifica_GEN", GetType(System.String))

            ds_Schema2_ER.Tables("76Gen").Columns.Add("Prog_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("76Gen").Columns.Add("limite_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("76Gen").Columns.Add("Ver_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("76Gen").Columns.Add("Prog_EER", GetType(System.String))
            ds_Schema2_ER.Tables("76Gen").Columns.Add("limite_EER", GetType(System.String))
            ds_Schema2_ER.Tables("76Gen").Columns.Add("Verifica_EER", GetType(System.String))

            datasetArrayList.Clear()

            DictionaryEntry_Schema2_ER = New System.Collections.DictionaryEntry("76Gen", String.Empty)

            datasetArrayList.Add(DictionaryEntry_Schema2_ER)

            If nessunaVerifica Then
                ds_Schema2_ER.Tables("76Gen").Rows.Add("", "", "", "", "", "", "", "", "", "", "")
            Else

                totaleGg = 0


                Dim elemGenList As New List(Of String)

                ' This runs the same boiler check as 7.2.2 over the W plants, whose systems are
                ' matched to zones with Get_Utilizza_Un_SI_W.
                For Each centrale As TERMOLOG.Archivi.cl_CentraleTermica In risultati_2013.CentraliTermiche_W

                    If Not centraliDaCalcolare.Contains(centrale.GUID) Then GoTo ProssimaCentrale7_2_2_3

                    For Each zona1 As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In zone_scenario

                        If Not zona1.Get_Utilizza_Un_SI_W(centrale.GUID_SI_W, "STATODIFATTO") Then GoTo NextZona1_PdC_cap7_2_2_3

                        For i = 0 To centrale.generatori_XML.Count - 1

                            ' ..considera il generatore nelle verifiche se è nuovo o è da non dismettere
                            If soloGeneratoriOI Then

                                If Not centrale.generatori_XML(i).OggettoIntervento Then GoTo successivoGeneratore3

                            End If

                            ' The limit for W plants uses the same boiler function and arguments
                            ' as 7.2.2, evaluated before the category test.
                            Dim limiteGen As Double = md_VerificheDiLegge.LIMITE_Legge90_Caldaie_Eta100(centrale.generatori_XML(i).Pn(False, False), False)

                            If centrale.generatori_XML(i).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
                                totaleGg += 1

                                Dim cg2 As TERMOLOG.Archivi.clGeneratore_Gas_CombustibileFossile = centrale.generatori_XML(i)
                                elemGenList.Add(String.Format("{0}|{1}|{2}|{3}", cg2.categoria _
                                                              , Format(cg2.Eta100, "#,##0.000") _
                                                              , Format(limiteGen, "#,##0.000") _
                                                              , IIf(cg2.Eta100 >= limiteGen, "Si", "No")))
                            ElseIf centrale.generatori_XML(i).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then
                                totaleGg += 1

                                Dim cg1 As TERMOLOG.Archivi.clGeneratore_Biomassa = centrale.generatori_XML(i)
                                elemGenList.Add(String.Format("{0}|{1}|{2}|{3}", cg1.categoria _
                                                              , Format(cg1.Eta100, "#,##0.000") _
                                                              , Format(limiteGen, "#,##0.000") _
                                                              , IIf(cg1.Eta100 >= limiteGen, "Si", "No")))
                            End If

successivoGeneratore3:
                        Next

                        Exit For ' a questo punto è inutile passare alla zona successiva, dato che non varia centrale e gruppo

NextZona1_PdC_cap7_2_2_3:
                    Next

ProssimaCentrale7_2_2_3:
                Next

                For i = 0 To elemGenList.Count - 1
                    Dim elem As String() = elemGenList(i).Split("|")
                    ds_Schema2_ER.Tables("76Gen").Rows.Add(i, elem(0), elem(1), elem(2), elem(3), "", "", "", "", "", "")

                Next

            End If

            oWDDoc7.MailMerge.ExecuteNestedGroup(ds_Schema2_ER, datasetArrayList)

            '7.3.7 CAPITOLO 7.3.7 Pompa di calore SECONDO SCHEDA L1015 DALL"ADSL 07"

            ds_Schema2_ER = New DataSet

            ds_Schema2_ER.Tables.Add("76PDC")
            ds_Schema2_ER.Tables("76PDC").Columns.Add("nPDC", GetType(System.String))
            ds_Schema2_ER.Tables("76PDC").Columns.Add("Denom_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("76PDC").Columns.Add("TipoPDC", GetType(System.String))
            ds_Schema2_ER.Tables("76PDC").Columns.Add("Prog_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("76PDC").Columns.Add("limite_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("76PDC").Columns.Add("Ver_PDC", GetType(System.String))
            ds_Schema2_ER.Tables("76PDC").Columns.Add("Prog_EER", GetType(System.String))
            ds_Schema2_ER.Tables("76PDC").Columns.Add("limite_EER", GetType(System.String))
            ds_Schema2_ER.Tables("76PDC").Columns.Add("Verifica_EER", GetType(System.String))

            datasetArrayList.Clear()

            DictionaryEntry_Schema2_ER = New System.Collections.DictionaryEntry("76PDC", String.Empty)

            datasetArrayList.Add(DictionaryEntry_Schema2_ER)

            If nessunaVerifica Then
                ds_Schema2_ER.Tables("76PDC").Rows.Add("", "", "", "", "", "", "", "", "")
            Else

                totaleGg = 0


                Dim elemGenList As New List(Of String)

                ' This section covers the W plants again, for heat pumps and district heating, and
                ' uses the same COP limit function as 722PDC.
                For Each centrale As TERMOLOG.Archivi.cl_CentraleTermica In risultati_2013.CentraliTermiche_W

                    If Not centraliDaCalcolare.Contains(centrale.GUID) Then GoTo ProssimaCentrale7_2_2_4

                    For Each zona1 As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In zone_scenario

                        If Not zona1.Get_Utilizza_Un_SI_W(centrale.GUID_SI_W, "STATODIFATTO") Then GoTo NextZona1_PdC_cap7_2_2_4

                        For i = 0 To centrale.generatori_XML.Count - 1

                            ' ..considera il generatore nelle verifiche se è nuovo o è da non dismettere
                            If soloGeneratoriOI Then

                                If Not centrale.generatori_XML(i).OggettoIntervento Then GoTo successivoGeneratore4

                            End If

                            ' Only generators flagged OggettoIntervento reach the lookup and the
                            ' row list here, whatever soloGeneratoriOI says, so that test above
                            ' changes nothing in this section.
                            If (centrale.generatori_XML(i).OggettoIntervento) Then


                                Dim gdb As TERMOLOG.Archivi.clGeneratore_DB = centrale.generatori_DB.FindByGUID_XML(centrale.generatori_XML(i).GUID_XML)
                                Dim gc2013 As TERMOLOG.Archivi.clGeneratore_Calcolo_2013 = centrale.generatori_CALCOLO.FindBy_ID_DB(gdb.ID)

                                If centrale.generatori_XML(i).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or centrale.generatori_XML(i).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO Then
                                    totaleGg += 1

                                    Dim cg3 As TERMOLOG.Archivi.clPompaDiCalore = centrale.generatori_XML(i)
                                    With cg3
                                        Dim nr As Double = (.CopGueNominale)
                                        Dim rf As Object = (TERMOLOG.Archivi.md_VerificheDiLegge.LIMITE_Legge90_COP_PompeCaloreH(cg3, .Pn(False, False)))

                                        elemGenList.Add(String.Format("{0}|{1}|{2}|{3}|{4}", .NomeGeneratore _
                                                                    , .TipoPompa _
                                                                    , nr _
                                                                    , Format(rf, "#,##0.00") _
                                                                    , IIf(nr >= rf, "Si", "No")))
                                    End With

                                End If

                            End If

successivoGeneratore4:
                        Next

                        Exit For ' a questo punto è inutile passare alla zona successiva, dato che non varia centrale e gruppo

NextZona1_PdC_cap7_2_2_4:
                    Next

ProssimaCentrale7_2_2_4:
                Next

                For i = 0 To elemGenList.Count - 1
                    Dim elem As String() = elemGenList(i).Split("|")
                    ' The row layout matches 722PDC: values go in the PDC columns, and the EER
                    ' columns stay empty.
                    ds_Schema2_ER.Tables("76PDC").Rows.Add(i, elem(0), elem(1), elem(2), elem(3), elem(4), "", "", "")

                Next

            End If

            oWDDoc7.MailMerge.ExecuteNestedGroup(ds_Schema2_ER, datasetArrayList)
        End If


        ' Saving over the working path makes the merged copy the result, and Close releases the
        ' document. Both steps run for either schema.
        oWDDoc7.Save(TemplateLavoro)
        oWDDoc7.Close()

    End Sub


#End Region

#End Region

End Class
