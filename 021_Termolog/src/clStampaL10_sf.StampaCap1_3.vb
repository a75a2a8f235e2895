' Fills the chapter 1, 2 and 3 sections of a Word report by mail merge with Syncfusion DocIO, one
' method per chapter section. Each method copies a fixed .doc template from the templates folder
' over the file at TemplateLavoro, opens that copy, and builds a DataSet in which each table is
' named after a merge group in the template. It then runs ExecuteNestedGroup once per table and
' saves the result back to the same path. Values come from the dizionario argument (read through
' GetField, GetAnagrafica or ContainsKey), from the unit UI and from the shared p_prog, p_ed and
' regioneLombardia state. Since RemoveEmptyGroup is set, a table left with no rows drops its group
' from the document, and this is how the code picks which template sections remain.
Partial Public Class clStampaL10_sf

    ''' <summary>
    ''' Builds the chapter 1 intervention section, choosing the template by schema: 1 uses the
    ''' Schema1 template and copies dictionary values into its fields as they are, while any other
    ''' value uses the Schema2 template and sets the fields from p_prog.TipoIntervento_Legge90.
    ''' </summary>
    Public Sub stampaCap1_ER(ByRef TemplateLavoro As String, dizionario As Dictionary(Of String, String), UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, schema As Byte)

        ' With On Error Resume Next a failing statement is skipped and the next one runs, so no
        ' error reaches the caller; a failed Copy or Open still lets the later merge, Save and
        ' Close run against whatever iDoc holds.
        On Error Resume Next

        Dim iDoc As New Syncfusion.DocIO.DLS.WordDocument

        ' Only schema = 1 takes this branch; 2, 3 or any other byte value all go to the Schema2
        ' template below.
        If schema = 1 Then
            'estrapolo le variabili per lo schema 1
            Dim Template1 As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "L10_Schema1_Cap_01_ER_sf.doc")
            ' The template is copied over TemplateLavoro (overwrite = True) and only the copy is
            ' opened and saved, so the template file on disk is never changed.
            System.IO.File.Copy(Template1, TemplateLavoro, True)
            iDoc.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)
            ' RemoveEmptyGroup drops group regions that receive no rows, RemoveEmptyParagraphs
            ' removes paragraphs left empty by the merge, and ClearFields removes merge fields
            ' that get no value, so no leftover field codes appear in the output.
            iDoc.MailMerge.RemoveEmptyGroup = True
            iDoc.MailMerge.RemoveEmptyParagraphs = True
            iDoc.MailMerge.ClearFields = True
            ' With no mapped fields, template merge-field names are matched directly to the
            ' DataTable column names.
            iDoc.MailMerge.MappedFields.Clear()

            Dim GroupNames As ArrayList = New ArrayList
            Dim GroupName As DictionaryEntry
            'Create the dataset which is used 
            Dim dataSet As DataSet = New DataSet()
            'Create a table within dataset
            dataSet.Tables.Add("Schema01_ER")
            'Add columns to the table
            dataSet.Tables("Schema01_ER").Columns.Add("DescrizioneEdificio", GetType(String))
            dataSet.Tables("Schema01_ER").Columns.Add("DescrizioneEdificio1", GetType(String))
            dataSet.Tables("Schema01_ER").Columns.Add("Nuovacostruzione", GetType(String))
            dataSet.Tables("Schema01_ER").Columns.Add("Ristr1Liv", GetType(String))
            dataSet.Tables("Schema01_ER").Columns.Add("Amplia", GetType(String))
            dataSet.Tables("Schema01_ER").Columns.Add("Mag50", GetType(String))
            dataSet.Tables("Schema01_ER").Columns.Add("Ril", GetType(String))
            dataSet.Tables("Schema01_ER").Columns.Add("Amp1", GetType(String))
            dataSet.Tables("Schema01_ER").Columns.Add("Amp2", GetType(String))
            dataSet.Tables("Schema01_ER").Columns.Add("Amp3", GetType(String))
            dataSet.Tables("Schema01_ER").Columns.Add("Amp4", GetType(String))
            dataSet.Tables("Schema01_ER").Columns.Add("Amp5", GetType(String))
            dataSet.Tables("Schema01_ER").Columns.Add("Amp6", GetType(String))
            dataSet.Tables("Schema01_ER").Columns.Add("Amp7", GetType(String))

            GroupNames.Clear()
            ' The DictionaryEntry key must match both the DataTable name and the group name in the
            ' template, or ExecuteNestedGroup has nothing to fill.
            GroupName = New DictionaryEntry("Schema01_ER", String.Empty)
            GroupNames.Add(GroupName)
            'aggiungo il Group name 


            Dim Nuovacostruzione As String = GetField("Nuovacostruzione", dizionario, "")
            Dim Ristr1Liv As String = GetField("Ristr1Liv", dizionario, "")
            Dim Mag50 As String = GetField("Mag50", dizionario, "")
            Dim Ril As String = GetField("Ril", dizionario, "")
            Dim Amplia As String = GetField("Amplia", dizionario, "")
            Dim Amp1 As String = GetField("Amp1", dizionario, "")
            Dim Amp2 As String = GetField("Amp2", dizionario, "")
            Dim Amp3 As String = GetField("Amp3", dizionario, "")
            Dim Amp4 As String = GetField("Amp4", dizionario, "")
            Dim Amp5 As String = GetField("Amp5", dizionario, "")
            Dim Amp6 As String = GetField("Amp6", dizionario, "")
            Dim Amp7 As String = GetField("Amp7", dizionario, "")


            Dim DescrizioneEdificio As String
            ' VB string comparison treats Nothing as equal to "", so a Nothing description also
            ' takes the Else path and yields "".
            If p_prog.Descrizione <> "" Then
                DescrizioneEdificio = p_prog.Descrizione
            Else
                DescrizioneEdificio = ""
            End If
            Dim DescrizioneEdificio1 As String = GetField("DescrizioneEdificio1", dizionario, "")

            ' Rows.Add assigns values by position, so the argument order must follow the column
            ' order declared above: DescrizioneEdificio, DescrizioneEdificio1, Nuovacostruzione,
            ' Ristr1Liv, Amplia, Mag50, Ril, then Amp1 to Amp7.
            dataSet.Tables("Schema01_ER").Rows.Add(DescrizioneEdificio, DescrizioneEdificio1, Nuovacostruzione, Ristr1Liv, Amplia, Mag50, Ril, Amp1, Amp2, Amp3, Amp4, Amp5, Amp6, Amp7)

            ' Merges the single row into the Schema01_ER group, so that region appears once in the
            ' document.
            iDoc.MailMerge.ExecuteNestedGroup(dataSet, GroupNames)

        Else

            ' Same open and merge setup as schema 1, but on the Schema2 template, with a table
            ' whose column names differ from the local variable names that fill it.
            Dim Template1 As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "L10_Schema2_Cap_01_ER_sf.doc")
            System.IO.File.Copy(Template1, TemplateLavoro, True)
            iDoc.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)
            iDoc.MailMerge.RemoveEmptyGroup = True
            iDoc.MailMerge.RemoveEmptyParagraphs = True
            iDoc.MailMerge.ClearFields = True
            iDoc.MailMerge.MappedFields.Clear()

            Dim GroupNames As ArrayList = New ArrayList
            Dim GroupName As DictionaryEntry
            'Create the dataset which is used 
            Dim dataSet As DataSet = New DataSet()
            'Create a table within dataset
            dataSet.Tables.Add("Schema2_ER")
            'Add columns to the table
            dataSet.Tables("Schema2_ER").Columns.Add("DescrizioneEdificio", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmbIntRistrII", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmbIntAmp", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmpAdEs", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmpMutDest", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmpConEs", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmpNuovaUn", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmpEsImp", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmpNuoviImp", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmbIntRistrIISenzaImp", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmbIntRistrIIConImp", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("DescrizioneEdificio1", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmbIntRiqual", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("IntCop", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("IntSostInfissi", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("IntParVerEst", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("IntParSep", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("IntChiusure", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmbAppNInstImp", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmbAppRisImp", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmbAppSostGen", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmbAppNInstImpPub", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmbAppNInstImpEdEsist", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmbAppRisImpEdEsist", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmbAppSostGenEdEsist", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("AmbAppNInstRisImpSan", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("ImpBiomas", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("Altrocampo", GetType(String))
            dataSet.Tables("Schema2_ER").Columns.Add("DescrizioneEdificio2", GetType(String))

            GroupNames.Clear()
            GroupName = New DictionaryEntry("Schema2_ER", String.Empty)
            GroupNames.Add(GroupName)
            'aggiungo il Group name 

            Dim DescrizioneEdificio1 As String = GetField("DESCRIZIONEEDIFICIO1", dizionario, "-")
            Dim DescrizioneEdificio2 As String = GetField("DESCRIZIONEEDIFICIO2", dizionario, "-")

            Dim Nuovacostruzione As String = String.Empty
            Dim Ristr1Liv As String
            Dim Mag50 As String
            ' First-level major renovation marks Nuovacostruzione with "X" and reads the two
            ' sub-options; any other intervention type leaves Nuovacostruzione empty and puts "-"
            ' in both sub-options.
            If p_prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello Then
                Nuovacostruzione = "X"
                Ristr1Liv = GetField("AMBINTRISTRIISENZAIMP", dizionario, "-")
                Mag50 = GetField("AMBINTRISTRIICONIMP", dizionario, "-")
            Else
                Ristr1Liv = "-"
                Mag50 = "-"
            End If

            Dim Amplia As String = String.Empty
            Dim Amp1 As String
            Dim Amp2 As String
            Dim Amp3 As String
            Dim Amp4 As String
            Dim Amp5 As String
            Dim Amp6 As String
            ' After applying De Morgan this is true when the type is any of the three enlargement
            ' values, or is AltriInterventi; for example
            ' NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico makes the
            ' inner expression False, so Not gives True and Amplia becomes "X".
            If Not (p_prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente AndAlso p_prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico AndAlso p_prog.TipoIntervento_Legge90 <> Archivi.clProgetto.E_INTERVENTI_LEGGE90.ampliamenti_con_nuovo_volume_climatizzato) OrElse p_prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.AltriInterventi Then
                Amplia = "X"
                Amp1 = GetField("AMPADES", dizionario, "-")
                Amp2 = GetField("AMPMUTDEST", dizionario, "-")
                Amp3 = GetField("AMPCONES", dizionario, "-")
                Amp4 = GetField("AMPNUOVAUN", dizionario, "-")
                Amp5 = GetField("AMPESIMP", dizionario, "-")
                Amp6 = GetField("AMPNUOVIIMP", dizionario, "-")
            Else
                Amp1 = "-"
                Amp2 = "-"
                Amp3 = "-"
                Amp4 = "-"
                Amp5 = "-"
                Amp6 = "-"
            End If


            Dim Ril As String = String.Empty
            Dim Ril1 As String
            Dim Ril2 As String
            Dim Ril3 As String
            Dim Ril4 As String
            Dim Ril5 As String
            Dim Ril6 As String
            Dim Ril7 As String
            Dim Ril8 As String
            Dim Ril9 As String
            Dim Ril10 As String
            Dim Ril11 As String
            Dim Ril12 As String
            Dim Ril13 As String
            Dim Ril14 As String
            ' Uses Or, not OrElse, so all three comparisons run; a first-level renovation matches
            ' here and also at the Nuovacostruzione test above, so both groups of fields are
            ' filled for it.
            If p_prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello Or p_prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto Or p_prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello Then
                Ril = "X"
                Ril1 = GetField("INTCOP", dizionario, "-")
                Ril2 = GetField("INTSOSTINFISSI", dizionario, "-")
                Ril3 = GetField("INTPARVEREST", dizionario, "-")
                Ril4 = GetField("INTPARSEP", dizionario, "-")
                Ril5 = GetField("INTCHIUSURE", dizionario, "-")
                Ril6 = GetField("AMBAPPNINSTIMP", dizionario, "-")
                Ril7 = GetField("AMBAPPRISIMP", dizionario, "-")
                Ril8 = GetField("AMBAPPSOSTGEN", dizionario, "-")
                Ril9 = GetField("AMBAPPNINSTIMPPUB", dizionario, "-")
                Ril10 = GetField("AMBAPPNINSTIMPEDESIST", dizionario, "-")
                Ril11 = GetField("AMBAPPRISIMPEDESIST", dizionario, "-")
                Ril12 = GetField("AMBAPPSOSTGENEDESIST", dizionario, "-")
                Ril13 = GetField("AMBAPPNINSTRISIMPSAN", dizionario, "-")
                Ril14 = GetField("IMPBIOMAS", dizionario, "-")

            Else
                Ril1 = "-"
                Ril2 = "-"
                Ril3 = "-"
                Ril4 = "-"
                Ril5 = "-"
                Ril6 = "-"
                Ril7 = "-"
                Ril8 = "-"
                Ril9 = "-"
                Ril10 = "-"
                Ril11 = "-"
                Ril12 = "-"
                Ril13 = "-"
                Ril14 = "-"


            End If

            ' Positional mapping onto differently named columns: Nuovacostruzione fills
            ' AmbIntRistrII, Amplia fills AmbIntAmp, Amp1 to Amp6 fill AmpAdEs to AmpNuoviImp,
            ' Ristr1Liv and Mag50 fill the two AmbIntRistrII sub-columns, Ril fills AmbIntRiqual,
            ' Ril1 to Ril14 fill IntCop to ImpBiomas, and the literal "-" fills Altrocampo. The
            ' description here comes from Archivi.ClGlobal.prog rather than p_prog.
            dataSet.Tables("Schema2_ER").Rows.Add(Archivi.ClGlobal.prog.Descrizione, Nuovacostruzione, Amplia, Amp1, Amp2, Amp3, Amp4, Amp5, Amp6, Ristr1Liv, Mag50, DescrizioneEdificio1, Ril, Ril1, Ril2, Ril3, Ril4, Ril5, Ril6, Ril7, Ril8, Ril9, Ril10, Ril11, Ril12, Ril13, Ril14, "-", DescrizioneEdificio2)

            iDoc.MailMerge.ExecuteNestedGroup(dataSet, GroupNames)
        End If

        ' Saves over TemplateLavoro, the same path that was opened, so the caller finds the merged
        ' chapter at the path it passed in.
        iDoc.Save(TemplateLavoro)
        iDoc.Close()

    End Sub

    ''' <summary>
    ''' Merges three mutually exclusive groups in turn, each in a fresh DataSet; only the group
    ''' whose condition holds gets a row, and RemoveEmptyGroup deletes the other two from the
    ''' document.
    ''' </summary>
    Public Sub stampaCap2(ByRef TemplateLavoro As String, dizionario As Dictionary(Of String, String), UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, schema As Byte)

        On Error Resume Next
        Dim Template1 As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "L10_Schema123_CAP_02_sf.doc")

        System.IO.File.Copy(Template1, TemplateLavoro, True)

        Dim iDoc As New Syncfusion.DocIO.DLS.WordDocument
        iDoc.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)
        iDoc.MailMerge.RemoveEmptyGroup = True
        iDoc.MailMerge.RemoveEmptyParagraphs = True
        iDoc.MailMerge.ClearFields = True
        iDoc.MailMerge.MappedFields.Clear()

        Dim GroupNames As ArrayList = New ArrayList
        Dim GroupName As DictionaryEntry

        Dim dataSet As DataSet = New DataSet()

        dataSet.Tables.Add("Schema2_Cap02")

        dataSet.Tables("Schema2_Cap02").Columns.Add("NPiante", GetType(String))
        dataSet.Tables("Schema2_Cap02").Columns.Add("NProspetti", GetType(String))
        dataSet.Tables("Schema2_Cap02").Columns.Add("NElaborati", GetType(String))

        GroupNames.Clear()
        GroupName = New DictionaryEntry("Schema2_Cap02", String.Empty)
        GroupNames.Add(GroupName)


        ' Outside Lombardy, schema 2 fills the drawing-count group; for example schema = 2 with
        ' regioneLombardia False keeps only Schema2_Cap02, and with it True keeps only
        ' Schema2_Cap02_RL.
        If Not regioneLombardia AndAlso schema = 2 Then


            Dim NPiante As String = String.Empty
            Dim NProspetti As String = String.Empty
            Dim NElaborati As String = String.Empty

            ' A missing key leaves the value as String.Empty, so the row is still added and the
            ' group stays, with that field blank.
            If dizionario.ContainsKey("NPIANTE") Then
                NPiante = dizionario("NPIANTE")
            End If

            If dizionario.ContainsKey("NPROSPETTI") Then
                NProspetti = dizionario("NPROSPETTI")
            End If

            If dizionario.ContainsKey("NELABORATI") Then
                NElaborati = dizionario("NELABORATI")
            End If

            dataSet.Tables("Schema2_Cap02").Rows.Add(NPiante, NProspetti, NElaborati)


        End If

        ' Runs even when no row was added, so that the empty group is removed rather than left in
        ' the output.
        iDoc.MailMerge.ExecuteNestedGroup(dataSet, GroupNames)

        'struttura secondo regione lombardia
        dataSet = New DataSet()

        ' A new DataSet is created for each group, so only this table's group is passed to the
        ' next merge.
        dataSet.Tables.Add("Schema2_Cap02_RL")

        dataSet.Tables("Schema2_Cap02_RL").Columns.Add("nullo", GetType(String))

        GroupNames.Clear()
        GroupName = New DictionaryEntry("Schema2_Cap02_RL", String.Empty)
        GroupNames.Add(GroupName)


        ' The single "nullo" column with an empty value only serves to give the group one row, so
        ' that the Lombardy-specific fixed text in the template is kept.
        If regioneLombardia AndAlso schema = 2 Then


            dataSet.Tables("Schema2_Cap02_RL").Rows.Add("")

        End If

        iDoc.MailMerge.ExecuteNestedGroup(dataSet, GroupNames)


        dataSet = New DataSet()

        dataSet.Tables.Add("Schema1_Schema3_Cap02")

        dataSet.Tables("Schema1_Schema3_Cap02").Columns.Add("nullo", GetType(String))

        GroupNames.Clear()
        GroupName = New DictionaryEntry("Schema1_Schema3_Cap02", String.Empty)
        GroupNames.Add(GroupName)


        ' For schema 1 or 3 this keeps the shared section; a schema value other than 1, 2 or 3
        ' adds no row to any of the three groups, so all three sections are removed.
        If schema = 1 OrElse schema = 3 Then
            dataSet.Tables("Schema1_Schema3_Cap02").Rows.Add("")
        End If

        iDoc.MailMerge.ExecuteNestedGroup(dataSet, GroupNames)
        iDoc.Save(TemplateLavoro)
        iDoc.Close()

    End Sub

    ''' <summary>
    ''' Builds the chapter 2 building-data section in two merges: first the cadastral-unit list,
    ''' then a single row of building, people and drawing fields.
    ''' </summary>
    Public Sub stampaCap2_ER(ByRef TemplateLavoro As String, dizionario As Dictionary(Of String, String), UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare)

        On Error Resume Next

        Dim Template1 As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "L10_Schema12_Cap_02_ER_sf.doc")

        System.IO.File.Copy(Template1, TemplateLavoro, True)

        Dim iDoc As New Syncfusion.DocIO.DLS.WordDocument
        iDoc.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)
        iDoc.MailMerge.RemoveEmptyGroup = True
        iDoc.MailMerge.RemoveEmptyParagraphs = True
        iDoc.MailMerge.ClearFields = True
        iDoc.MailMerge.MappedFields.Clear()
        '------ DATI CATASTALI--------------------
        Dim GroupNames As ArrayList = New ArrayList
        Dim GroupName As DictionaryEntry

        Dim dataSet As DataSet = New DataSet()

        dataSet.Tables.Add("DatiCatastali")

        dataSet.Tables("DatiCatastali").Columns.Add("unita", GetType(String))
        dataSet.Tables("DatiCatastali").Columns.Add("Sezione", GetType(String))
        dataSet.Tables("DatiCatastali").Columns.Add("Foglio", GetType(String))
        dataSet.Tables("DatiCatastali").Columns.Add("Particella", GetType(String))
        dataSet.Tables("DatiCatastali").Columns.Add("Subalterno", GetType(String))

        GroupNames.Clear()
        GroupName = New DictionaryEntry("DatiCatastali", String.Empty)
        GroupNames.Add(GroupName)


        ' With centralised heating the cadastral list covers every unit in p_ed, one row each;
        ' with zero units no row is added and the DatiCatastali group is removed.
        If p_ed.CENTRALIZZATO_Riscaldamento = True Then
            For i As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1


                dataSet.Tables("DatiCatastali").Rows.Add(p_ed.UnitàImmobiliari(i).Nome, p_ed.UnitàImmobiliari(i).Dati_Aggiuntivi.SezUrbana, p_ed.UnitàImmobiliari(i).Dati_Aggiuntivi.Foglio, p_ed.UnitàImmobiliari(i).Dati_Aggiuntivi.Particella, p_ed.UnitàImmobiliari(i).Dati_Aggiuntivi.Subalterno)

            Next
        Else

            ' Without centralised heating only the unit passed in as UI is listed.
            dataSet.Tables("DatiCatastali").Rows.Add(UI.Nome, UI.Dati_Aggiuntivi.SezUrbana, UI.Dati_Aggiuntivi.Foglio, UI.Dati_Aggiuntivi.Particella, UI.Dati_Aggiuntivi.Subalterno)

        End If

        ' One group repetition is produced per row, so the number of cadastral lines in the
        ' document equals the rows added above.
        iDoc.MailMerge.ExecuteNestedGroup(dataSet, GroupNames)
        '-------------------------

        dataSet = New DataSet()

        ' The main group has 33 columns, and the Rows.Add call below must supply them in exactly
        ' this order.
        dataSet.Tables.Add("Schema12_ER")

        dataSet.Tables("Schema12_ER").Columns.Add("Comune", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("Provincia", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("pubbl", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("Usopubbl", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("Rientra", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("Indirizzoedificio", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("Mappale", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("Sezione", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("Foglio", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("Particella", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("Subalterni", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("NConcEdil", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("DataConcEdil", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("ClassEdificio", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("NUnitaImm2", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("Committente", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("ProgettistaImpiantiTermici", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("ProgettistaIsolamentoTermico", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("ProgettistaSistemaRicambioAria", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("DLIsolamentoEdificio", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("dlimpiantitermici", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("DirettoreLavoriSistemaRicambioAria", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("progIll", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("dliIll", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("tecnicocertificatore", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("PiaEd", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("ProEd", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("ElabEd", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("ElabEdMin", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("ProgCli", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("ProgEst", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("ProgAltr", GetType(String))
        dataSet.Tables("Schema12_ER").Columns.Add("EdificioNZEB", GetType(String))

        GroupNames.Clear()
        GroupName = New DictionaryEntry("Schema12_ER", String.Empty)
        GroupNames.Add(GroupName)

        Dim pubbl As String

        ' A single space instead of "" keeps the field non-empty, so RemoveEmptyParagraphs and
        ' ClearFields treat it as a merged value.
        If p_prog.EdificioPubblico = True Then
            pubbl = "X"
        Else
            pubbl = " "
        End If
        Dim Usopubbl As String
        If p_prog.EdificioUsoPubblico = True Then
            Usopubbl = "X"
        Else
            Usopubbl = " "
        End If
        Dim Rientra As String = GetField("Rientra", dizionario, "")
        Dim Indirizzoedificio As String = ""
        ' The house number is appended after a space even if the street is empty; for example
        ' Indirizzo "" and NCivico "12" give " 12", while "Via Roma" and "12" give "Via Roma 12".
        If p_prog.Indirizzo <> "" Then
            Indirizzoedificio = p_prog.Indirizzo

        End If
        If p_prog.NCivico <> "" Then
            Indirizzoedificio &= " " & p_prog.NCivico
        End If

        Dim NUnitaImm2 As String = GetField("NUnitaImm2", dizionario, "")


        ' Each person role is read through GetAnagrafica with the role key, the dictionary and 0,
        ' in the same order as the person columns of the table.
        Dim Committente As String = GetAnagrafica("Committente", dizionario, 0)
        Dim ProgettistaImpiantiTermici As String = GetAnagrafica("ProgettistaImpiantiTermici", dizionario, 0)
        Dim ProgettistaIsolamentoTermico As String = GetAnagrafica("ProgettistaIsolamentoTermico", dizionario, 0)
        Dim ProgettistaSistemaRicambioAria As String = GetAnagrafica("ProgettistaSistemaRicambioAria", dizionario, 0)
        Dim DLIsolamentoEdificio As String = GetAnagrafica("DLIsolamentoEdificio", dizionario, 0)
        Dim dlimpiantitermici As String = GetAnagrafica("dlimpiantitermici", dizionario, 0)
        Dim DirettoreLavoriSistemaRicambioAria As String = GetAnagrafica("DirettoreLavoriSistemaRicambioAria", dizionario, 0)
        Dim progIll As String = GetAnagrafica("progIll", dizionario, 0)
        Dim dliIll As String = GetAnagrafica("dliIll", dizionario, 0)
        Dim tecnicocertificatore As String = GetAnagrafica("tecnicocertificatore", dizionario, 0)
        Dim PiaEd As String = GetField("PiaEd", dizionario, "")
        Dim ProEd As String = GetField("ProEd", dizionario, "")
        Dim ElabEd As String = GetField("ElabEd", dizionario, "")
        Dim ElabEdMin As String = GetField("ElabEdMin", dizionario, "")
        Dim ProgCli As String = GetField("ProgCli", dizionario, "")
        Dim ProgEst As String = GetField("ProgEst", dizionario, "")
        Dim ProgAltr As String = GetField("ProgAltr", dizionario, "")
        Dim EdificioNZEB As String

        ' Writes both choices as text with the chosen box marked, so the template needs only one
        ' field for this yes/no answer.
        If p_prog.EdificioEnergiaQuasiZero Then
            EdificioNZEB = "[x] Si       [ ] No"
        Else
            EdificioNZEB = "[ ] Si       [x] No"
        End If


        ' By position, the Mappale and Particella columns both receive
        ' UI.Dati_Aggiuntivi.Particella, and Sezione here takes SezAmministrativa while the
        ' cadastral list above uses SezUrbana. The "/" in the date format is replaced by the
        ' current culture's date separator, and Provincia is read from p_prog.istanzaComune.
        dataSet.Tables("Schema12_ER").Rows.Add(p_prog.Comune, p_prog.istanzaComune.Provincia, pubbl, Usopubbl, Rientra, Indirizzoedificio, UI.Dati_Aggiuntivi.Particella, UI.Dati_Aggiuntivi.SezAmministrativa, UI.Dati_Aggiuntivi.Foglio, UI.Dati_Aggiuntivi.Particella, UI.Dati_Aggiuntivi.Subalterno, p_prog.ConcEdil, p_prog.DataConcEdil.ToString("dd/MM/yyyy"), Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(p_prog.Classificazione), NUnitaImm2, Committente, ProgettistaImpiantiTermici, ProgettistaIsolamentoTermico, ProgettistaSistemaRicambioAria, DLIsolamentoEdificio, dlimpiantitermici, DirettoreLavoriSistemaRicambioAria, progIll, dliIll, tecnicocertificatore, PiaEd, ProEd, ElabEd, ElabEdMin, ProgCli, ProgEst, ProgAltr, EdificioNZEB)

        iDoc.MailMerge.ExecuteNestedGroup(dataSet, GroupNames)
        iDoc.Save(TemplateLavoro)
        iDoc.Close()


    End Sub

    ''' <summary>
    ''' Fills the climate data section with a single row that is added for every schema value, taken
    ''' from the municipality linked to p_prog.
    ''' </summary>
    Public Sub stampaCap3(ByRef TemplateLavoro As String, dizionario As Dictionary(Of String, String), UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, schema As Byte)

        On Error Resume Next
        Dim Template1 As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "L10_Schema123_CAP_03_sf.doc")
        System.IO.File.Copy(Template1, TemplateLavoro, True)

        Dim iDoc As New Syncfusion.DocIO.DLS.WordDocument
        iDoc.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)
        iDoc.MailMerge.RemoveEmptyGroup = True
        iDoc.MailMerge.RemoveEmptyParagraphs = True
        iDoc.MailMerge.ClearFields = True
        iDoc.MailMerge.MappedFields.Clear()

        Dim GroupNames As ArrayList = New ArrayList
        Dim GroupName As DictionaryEntry

        Dim dataSet As DataSet = New DataSet()

        dataSet.Tables.Add("Schema2_Cap03")

        dataSet.Tables("Schema2_Cap03").Columns.Add("GradiGiorno", GetType(String))
        dataSet.Tables("Schema2_Cap03").Columns.Add("TMinProgetto_K", GetType(String))
        dataSet.Tables("Schema2_Cap03").Columns.Add("Tmaxestiva_K", GetType(String))

        ' The row added next converts the two temperatures from Celsius to kelvin by adding 273.15
        ' and formats them with "N1", which gives one decimal place with the current culture's
        ' separators; for example a TRif of -5.35 becomes 267.8.
        GroupNames.Clear()
        GroupName = New DictionaryEntry("Schema2_Cap03", String.Empty)
        GroupNames.Add(GroupName)
        'aggiungo il Group name
        dataSet.Tables("Schema2_Cap03").Rows.Add(p_prog.istanzaComune.GradiGiorno.ToString, (p_prog.istanzaComune.TRif + 273.15).ToString("N1"), (p_prog.istanzaComune.TMax_Estiva_1994 + 273.15).ToString("N1"))

        iDoc.MailMerge.ExecuteNestedGroup(dataSet, GroupNames)

        ' The document is saved over the working copy and then closed.
        iDoc.Save(TemplateLavoro)
        iDoc.Close()

    End Sub

End Class
