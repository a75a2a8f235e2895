' Builds one chapter of a Word report by copying a template into the working path and filling it
' with Syncfusion DocIO mail merge. The schema argument picks between two templates. Schema 1
' merges a summary row taken from the dictionary, then three verification tables taken from the
' legal-check object looked up by the certification GUID. Schema 2 merges a single row of
' dictionary values. Each table sits alone in its own DataSet, is merged into the template group
' that carries the same name, and the filled document is saved over the working copy.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.Drawing

Partial Public Class clStampaL10_sf
    Public Sub stampaCap5_ER(ByRef TemplateLavoro As String, dizionario As Dictionary(Of String, String),
                             UI As UnitàImmobiliare,
                             risultati_2013 As Archivi.clCertificazione_OUTPUT,
                             schema As Byte)
        ' With On Error Resume Next, any exception moves execution to the next statement instead
        ' of leaving the method. A failed copy or open therefore does not stop the later merge,
        ' save and close calls, and the caller receives no error.
        On Error Resume Next

        Dim myDoc As WordDocument = New WordDocument

        ' The verification object is fetched once, before the schema branch. All three schema 1
        ' tables test it for Nothing before reading it, and in that case each table gets its
        ' placeholder row.
        Dim ver_90 As Termolog.VerificheDiLegge.clVerificheLegge90 = VerificheLegge90(risultati_2013.GUID_Certificazione)


        ' Only the value 1 selects schema 1. Every other byte value, such as 0, 2 or 255, takes
        ' the schema 2 branch.
        If schema = 1 Then
            '------------------------
            Dim TemplateSorg As String
            TemplateSorg = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "L10_Schema1_CAP_05_ER_sf.doc")

            '############ copio il Template nella cartella di lavoro

            File.Copy(TemplateSorg, TemplateLavoro, True)

            myDoc.Open(TemplateLavoro)

            ' These settings apply to every later ExecuteNestedGroup call on this document. Group
            ' regions that receive no rows are removed, paragraphs left empty by the merge are
            ' removed, and merge fields that find no matching column are cleared instead of being
            ' left in the output.
            myDoc.MailMerge.RemoveEmptyGroup = True
            myDoc.MailMerge.RemoveEmptyParagraphs = True
            myDoc.MailMerge.ClearFields = True


            ' With no field mappings, each merge field is matched directly to a DataTable column
            ' of the same name, so column names must match the template's field names exactly.
            myDoc.MailMerge.MappedFields.Clear()


            ' This list holds the groups to merge. Each entry pairs a table name with an empty
            ' string, meaning the table is merged without a relation or filter expression. It is
            ' cleared and refilled before each merge, so every call handles just one table.
            Dim NoGruppi As New ArrayList()

            Dim gruppo As DictionaryEntry

            '##########################################################
            '############ TABELLA DI SINTESI NEL RAPPORTO 4.3
            '##########################################################
            Dim dati As New DataSet

            ' The table name must match the group region name in the schema 1 template, or that
            ' region receives no data.
            dati.Tables.Add("Schema1_ER")
            dati.Tables("Schema1_ER").Columns.Add("MatRiflCOP", GetType(String))
            dati.Tables("Schema1_ER").Columns.Add("DescRIFL", GetType(String))
            dati.Tables("Schema1_ER").Columns.Add("RiflCOP_piane", GetType(String))
            dati.Tables("Schema1_ER").Columns.Add("RiflCOP_piane_Verifica", GetType(String))
            dati.Tables("Schema1_ER").Columns.Add("RiflCOP_falda", GetType(String))
            dati.Tables("Schema1_ER").Columns.Add("RiflCOP_falda_Verifica", GetType(String))
            dati.Tables("Schema1_ER").Columns.Add("TecnPASS2", GetType(String))
            dati.Tables("Schema1_ER").Columns.Add("DescTecnPASS", GetType(String))
            dati.Tables("Schema1_ER").Columns.Add("Caratt_Scherm", GetType(String))
            dati.Tables("Schema1_ER").Columns.Add("SchermoOpache", GetType(String))

            NoGruppi.Clear()
            gruppo = New DictionaryEntry("Schema1_ER", String.Empty)
            NoGruppi.Add(gruppo)

            ' Every summary value is read from the dictionary through GetField with an empty
            ' string as the third argument. Apart from the two verification texts and the
            ' TecnPASS2 checkbox text worked out below, they are written to the row unchanged.
            Dim MatRiflCOP As String = GetField("MatRiflCOP", dizionario, "")
            Dim DescRIFL As String = GetField("DescRIFL", dizionario, "")
            Dim RiflCOP_piane As String = GetField("RiflCOP_piane", dizionario, "")
            Dim RiflCOP_piane_Verifica As String
            Dim RiflCOP_falda As String = GetField("RiflCOP_falda", dizionario, "")
            Dim RiflCOP_falda_Verifica As String
            Dim TecnPASS2 As String = GetField("TecnPASS2", dizionario, "")
            Dim DescTecnPASS As String = GetField("DescTecnPASS", dizionario, "")
            Dim Caratt_Scherm As String = GetField("Caratt_Scherm", dizionario, "")
            Dim SchermoOpache As String = GetField("SchermoOpache", dizionario, "")

            ' Double.TryParse parses with the current culture, and the test is strict. For example, 0.66
            ' gives Verificato, while exactly 0.65 gives Non verificato.
            Dim valRifl As Double
            ' The flat-roof threshold is 0.65. When the string does not parse, including when it
            ' is empty, the result is Non verificato.
            If Double.TryParse(RiflCOP_piane, valRifl) AndAlso valRifl > 0.65 Then
                RiflCOP_piane_Verifica = "Verificato"
            Else
                RiflCOP_piane_Verifica = "Non verificato"
            End If

            ' The pitched-roof threshold is lower. For example, 0.31 gives Verificato, while 0.3
            ' or an unparseable string gives Non verificato.
            If Double.TryParse(RiflCOP_falda, valRifl) AndAlso valRifl > 0.3 Then
                RiflCOP_falda_Verifica = "Verificato"
            Else
                RiflCOP_falda_Verifica = "Non verificato"
            End If

            ' Either x or X turns into a ticked Si box. Any other value, including an empty one,
            ' ticks No, so a missing entry is printed as a No answer.
            If TecnPASS2.ToUpper = "X" Then
                TecnPASS2 = "[X] Si        [ ] No"
            Else
                TecnPASS2 = "[ ] Si        [X] No"
            End If

            ' The values are added by position, so their order must follow the column order
            ' declared above.
            dati.Tables("Schema1_ER").Rows.Add(MatRiflCOP,
                DescRIFL,
                RiflCOP_piane,
                RiflCOP_piane_Verifica,
                RiflCOP_falda,
                RiflCOP_falda_Verifica,
                TecnPASS2,
                DescTecnPASS,
                Caratt_Scherm,
                SchermoOpache)

            ' This merge fills only the Schema1_ER group. The next sections each build a new
            ' DataSet so that the following merge sees only its own table.
            myDoc.MailMerge.ExecuteNestedGroup(dati, NoGruppi)


            '##########################################################
            '############ TABELLA DELLA VERIFICA DI LEGGE
            '##########################################################

            dati = New DataSet

            ' Each row of this table is one element from the solar transmission check. The
            ' description, value and limit are shown with their verification text.
            dati.Tables.Add("Ver_GGL")
            dati.Tables("Ver_GGL").Columns.Add("Ver_GGL", GetType(String))
            dati.Tables("Ver_GGL").Columns.Add("Valore_GGL", GetType(String))
            dati.Tables("Ver_GGL").Columns.Add("Limite_GGL", GetType(String))
            dati.Tables("Ver_GGL").Columns.Add("Verificato_GGL", GetType(String))

            NoGruppi.Clear()
            gruppo = New DictionaryEntry("Ver_GGL", String.Empty)
            NoGruppi.Add(gruppo)

            If Not ver_90 Is Nothing Then

                ' Rows are written only when the check is required and has at least one element.
                ' Otherwise a single placeholder row reports that the check is not required, so
                ' the group region is never left empty.
                If ver_90.TrasmissioneSolare.VerificaRichiesta AndAlso ver_90.TrasmissioneSolare.ElementiVerificati.Count > 0 Then
                    For Each el In ver_90.TrasmissioneSolare.ElementiVerificati
                        ' N2 formats with the current culture and two decimals. For example, in an
                        ' English culture 1234.5 becomes 1,234.50.
                        dati.Tables("Ver_GGL").Rows.Add(el.Descrizione, el.Valore.ToString("N2"), el.Limite.ToString("N2"), el.Verificato_ToString)
                    Next
                Else
                    dati.Tables("Ver_GGL").Rows.Add("Verifica non richiesta", "-", "-", "-")
                End If

            Else
                ' A missing verification object produces the same placeholder row as a check that
                ' is not required.
                dati.Tables("Ver_GGL").Rows.Add("Verifica non richiesta", "-", "-", "-")
            End If

            myDoc.MailMerge.ExecuteNestedGroup(dati, NoGruppi)

            '##########################################################
            '############ TABELLA DELL'ASOLEST RICHIESTA
            '##########################################################

            dati = New DataSet

            ' Each row of this table is one element of the ASolEst check, printed to three
            ' decimals.
            dati.Tables.Add("AsolestTabella")
            dati.Tables("AsolestTabella").Columns.Add("AsolEst", GetType(String))
            dati.Tables("AsolestTabella").Columns.Add("ValoreAsolEst", GetType(String))
            dati.Tables("AsolestTabella").Columns.Add("LimiteAsolEst", GetType(String))
            dati.Tables("AsolestTabella").Columns.Add("VerificatoAsolEst", GetType(String))


            NoGruppi.Clear()
            gruppo = New DictionaryEntry("AsolestTabella", String.Empty)
            NoGruppi.Add(gruppo)

            If Not ver_90 Is Nothing Then

                ' Unlike the other two tables, this one has no element count test. A required
                ' check with an empty list adds no rows, and RemoveEmptyGroup then removes the
                ' region from the document.
                If ver_90.ASolEst.VerificaRichiesta Then


                    For Each el In ver_90.ASolEst.ElementiVerificati

                        ' When NotNaN is false, the value and limit are shown as N.C., but the
                        ' element's own verification text is still printed.
                        If el.NotNaN Then
                            ' N3 rounds to three decimals. For example, 0.0456 is printed as
                            ' 0.046.
                            dati.Tables("AsolestTabella").Rows.Add(el.Descrizione, el.Valore.ToString("N3"), el.Limite.ToString("N3"), el.Verificato_ToString)
                        Else
                            dati.Tables("AsolestTabella").Rows.Add(el.Descrizione, "N.C.", "N.C.", el.Verificato_ToString)
                        End If

                    Next

                Else
                    ' Both the not-required case and the missing-object case fill the region with
                    ' one N.C. row.
                    dati.Tables("AsolestTabella").Rows.Add("N.C.", "-", "-", "-")
                End If

            Else
                dati.Tables("AsolestTabella").Rows.Add("N.C.", "-", "-", "-")
            End If

            myDoc.MailMerge.ExecuteNestedGroup(dati, NoGruppi)


            '##########################################################
            '############ TABELLA DELL'INERIZA TERMICA 
            '##########################################################

            dati = New DataSet

            ' Each row of this table is one element of the thermal inertia check. This table uses
            ' the element's Nome for the first column, while the other two tables use Descrizione.
            dati.Tables.Add("YIE")
            dati.Tables("YIE").Columns.Add("YIEStruttura", GetType(String))
            dati.Tables("YIE").Columns.Add("ValoreYIE", GetType(String))
            dati.Tables("YIE").Columns.Add("LimiteYIE", GetType(String))
            dati.Tables("YIE").Columns.Add("VerificaYIE", GetType(String))

            NoGruppi.Clear()
            gruppo = New DictionaryEntry("YIE", String.Empty)
            NoGruppi.Add(gruppo)

            If Not ver_90 Is Nothing Then

                ' As with the solar transmission table, rows come from the elements only when the
                ' check is required and at least one element exists. Otherwise a row of dashes
                ' keeps the region in the document.
                If ver_90.InerziaTermica.VerificaRichiesta AndAlso ver_90.InerziaTermica.ElementiVerificati.Count > 0 Then

                    For Each el In ver_90.InerziaTermica.ElementiVerificati
                        dati.Tables("YIE").Rows.Add(el.Nome, el.Valore.ToString("N3"), el.Limite.ToString("N3"), el.Verificato_ToString)
                    Next

                Else
                    dati.Tables("YIE").Rows.Add("-", "-", "-", "-")
                End If

            Else
                dati.Tables("YIE").Rows.Add("-", "-", "-", "-")
            End If

            myDoc.MailMerge.ExecuteNestedGroup(dati, NoGruppi)


        Else

            '########################################################################
            '################### SCHEMA 2 #############################################
            '########################################################################

            Dim TemplateSorg As String
            ' The schema 2 template is copied, opened and given the same merge settings as schema
            ' 1 before its single table is filled.
            TemplateSorg = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "L10_Schema2_CAP_05_ER_sf.doc")

            '############ copio il Template nella cartella di lavoro

            File.Copy(TemplateSorg, TemplateLavoro, True)

            myDoc.Open(TemplateLavoro)

            myDoc.MailMerge.RemoveEmptyGroup = True
            myDoc.MailMerge.RemoveEmptyParagraphs = True
            myDoc.MailMerge.ClearFields = True

            myDoc.MailMerge.MappedFields.Clear()

            '##########################################################
            '############ TABELLA DI SINTESI NEL RAPPORTO 5.3
            '##########################################################

            Dim NoGruppi As New ArrayList()

            Dim gruppo As DictionaryEntry

            Dim dati As New DataSet

            ' The column names start with digits and must match the merge field names in the
            ' schema 2 template. The row is built as one group named Schema2_ER.
            dati.Tables.Add("Schema2_ER")
            dati.Tables("Schema2_ER").Columns.Add("51Nuova", GetType(String))
            dati.Tables("Schema2_ER").Columns.Add("51Ristrutturazione", GetType(String))
            dati.Tables("Schema2_ER").Columns.Add("51Sostituzione", GetType(String))
            dati.Tables("Schema2_ER").Columns.Add("51Nessuno", GetType(String))
            dati.Tables("Schema2_ER").Columns.Add("51Diagnosi", GetType(String))
            dati.Tables("Schema2_ER").Columns.Add("52Nuova", GetType(String))
            dati.Tables("Schema2_ER").Columns.Add("52Ristrutturazione", GetType(String))
            dati.Tables("Schema2_ER").Columns.Add("52Nessuno", GetType(String))
            dati.Tables("Schema2_ER").Columns.Add("52Centralizzato", GetType(String))
            dati.Tables("Schema2_ER").Columns.Add("53Nuova", GetType(String))
            dati.Tables("Schema2_ER").Columns.Add("53Ristrutturazione", GetType(String))
            dati.Tables("Schema2_ER").Columns.Add("53Sostituzione", GetType(String))
            dati.Tables("Schema2_ER").Columns.Add("53Nessuno", GetType(String))
            dati.Tables("Schema2_ER").Columns.Add("53evacuazione", GetType(String))

            NoGruppi.Clear()
            gruppo = New DictionaryEntry("Schema2_ER", String.Empty)
            NoGruppi.Add(gruppo)

            Dim _51Nuova As String
            ' All fourteen values are read through GetField with an empty default and passed on
            ' unchanged. Any formatting or checkbox text must therefore already be present in the
            ' dictionary.
            _51Nuova = GetField("51Nuova", dizionario, "")

            Dim _51Ristrutturazione As String
            _51Ristrutturazione = GetField("51Ristrutturazione", dizionario, "")

            Dim _51Sostituzione As String
            _51Sostituzione = GetField("51Sostituzione", dizionario, "")

            Dim _51Nessuno As String
            _51Nessuno = GetField("51Nessuno", dizionario, "")

            Dim _51Diagnosi As String
            _51Diagnosi = GetField("51Diagnosi", dizionario, "")

            Dim _52Nuova As String
            _52Nuova = GetField("52Nuova", dizionario, "")

            Dim _52Ristrutturazione As String
            _52Ristrutturazione = GetField("52Ristrutturazione", dizionario, "")

            Dim _52Nessuno As String
            _52Nessuno = GetField("52Nessuno", dizionario, "")

            Dim _52Centralizzato As String
            _52Centralizzato = GetField("52Centralizzato", dizionario, "")

            Dim _53Nuova As String
            _53Nuova = GetField("53Nuova", dizionario, "")

            Dim _53Ristrutturazione As String
            _53Ristrutturazione = GetField("53Ristrutturazione", dizionario, "")

            Dim _53Sostituzione As String
            _53Sostituzione = GetField("53Sostituzione", dizionario, "")

            Dim _53Nessuno As String
            _53Nessuno = GetField("53Nessuno", dizionario, "")

            Dim _53evacuazione As String
            _53evacuazione = GetField("53evacuazione", dizionario, "")

            ' The arguments are positional, so the list must keep the same order as the columns
            ' declared above.
            dati.Tables("Schema2_ER").Rows.Add(_51Nuova,
                                               _51Ristrutturazione,
                                               _51Sostituzione,
                                               _51Nessuno,
                                               _51Diagnosi,
                                               _52Nuova,
                                               _52Ristrutturazione,
                                               _52Nessuno,
                                               _52Centralizzato,
                                               _53Nuova,
                                               _53Ristrutturazione,
                                               _53Sostituzione,
                                               _53Nessuno, _53evacuazione)

            ' One merge fills the whole schema 2 chapter, since this template has only the one
            ' group.
            myDoc.MailMerge.ExecuteNestedGroup(dati, NoGruppi)

        End If

        '########################################################################
        '################ Salvo e Chiudo ########################################
        '########################################################################
        myDoc.Save(TemplateLavoro)
        ' The document is saved over the working copy and then closed. This happens for both
        ' schemas, so the file at TemplateLavoro holds the merged chapter when the method returns.
        myDoc.Close()

    End Sub



End Class
