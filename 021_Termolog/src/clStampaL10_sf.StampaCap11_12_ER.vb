' Fills the Emilia-Romagna chapter 11 and chapter 12 Word templates of the L10 report using
' Syncfusion DocIO mail merge. Each print routine copies a template from the templates folder onto
' the working path and opens it. It then runs one ExecuteNestedGroup per template region, each
' with a single-table DataSet whose table name matches that group, and saves the copy in place.
' Chapter 11 joins the structure lists that PreparaStrutturePerVerifica leaves in
' verifiche_STRUTTURE with the legal check results looked up by certification GUID. Chapter 12
' prints each part to its own temporary file, appends the parts in a fixed order into the working
' file, and then deletes them.
Option Explicit On

Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.VerificheDiLegge
Imports TERMOLOG.Archivi
Imports Syncfusion.OfficeChart
Imports Syncfusion.Pdf.Grid
Imports Syncfusion.Drawing

Imports System.IO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports TERMOLOG.Archivi.ClGlobal
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms
Imports System.Math
Imports TERMOLOG.Strumenti
Imports TERMOLOG.VerificheDiLegge.clElencoElementiLegge
Imports TERMOLOG.Archivi.clImpianto_ER
Imports TERMOLOG.clEmiliaRomagna
Imports TERMOLOG.Solare
Imports Syncfusion.XlsIO
Imports Syncfusion.XlsIO.Implementation
Imports Syncfusion.ExcelChartToImageConverter
Imports System.Drawing.Imaging
Imports Syncfusion.Presentation
Imports System.Data.DataTableExtensions
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.PdfViewer.Base
Imports Syncfusion.Windows.Forms.Diagram
Imports System.Data.SqlServerCe
Imports TERMOLOG.clStampe
Imports TERMOLOG.Archivi.Restituzione
Imports TERMOLOG.Archivi.Certificazione


Partial Public Class clStampaL10_sf


    ''' <summary>
    ''' Builds chapter 11 in TemplateLavoro. It merges four groups in order: the free-text
    ''' descriptions, the envelope tables (walls, roofs, floors, windows) with their corrected and
    ''' limit U values, the generator efficiency table, and the generator electrical efficiency
    ''' table. It reads p_ed and verifiche_STRUTTURE from the instance, and it refills
    ''' verifiche_STRUTTURE before reading it.
    ''' </summary>
    Public Sub stampaCap11_ER(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), UI As UnitàImmobiliare, ByVal risultati_2013 As clCertificazione_OUTPUT, ByVal schema As Byte)

        ' Any runtime error makes execution resume at the next statement. A failing step therefore
        ' only leaves its own data out, and the rest of the chapter is still merged and saved.
        On Error Resume Next
        Dim TemplateOriginale As String = IO.Path.Combine(Programma.Folder_Templates(), "L10_Schema1_CAP_11_ER_sf.doc")

        ' The working copy is overwritten on every call, so the template in the templates folder
        ' is never modified.
        IO.File.Copy(TemplateOriginale, TemplateLavoro, True)

        '------------------------------------------------
        '------ strutture per STAMPA
        '------------------------------------------------
        If p_ed.CENTRALIZZATO_Riscaldamento Then
            ' With centralised heating the structures are gathered for the whole building
            ' (p_ed.GUID). Otherwise they are gathered for the single unit passed in. This must
            ' run before any of the verifiche_STRUTTURE lists below are read.
            Me.PreparaStrutturePerVerifica(Me.verifiche_STRUTTURE, p_ed.GUID)
        Else
            Me.PreparaStrutturePerVerifica(Me.verifiche_STRUTTURE, UI.GUID)
        End If

        ' Can be Nothing. Every use of verifiche below is guarded by an IsNot Nothing check.
        Dim verifiche As clVerificheLegge90 = VerificheLegge90(risultati_2013.GUID_Certificazione)

        '------------------------------------------------
        '------ stampa
        '------------------------------------------------
        Dim wd As New WordDocument()
        wd.Open(TemplateLavoro, FormatType.Doc)
        ' ClearFields removes merge fields that get no data, so a template field with no matching
        ' column is not left visible in the output.
        wd.MailMerge.RemoveEmptyGroup = True
        wd.MailMerge.RemoveEmptyParagraphs = True
        wd.MailMerge.ClearFields = True

        ' Clearing MappedFields makes each column map to the merge field of the same name.
        wd.MailMerge.MappedFields.Clear()

        ' A single list is reused for every group. It is cleared before each merge so that
        ' ExecuteNestedGroup only processes the one table built for that step.
        Dim arr As System.Collections.ArrayList = New System.Collections.ArrayList()
        Dim de As DictionaryEntry

        Dim ds As DataSet = New DataSet

        '------------------------------------------------
        '------ strutture opache e trasparenti
        '------------------------------------------------
        ds.Tables.Add("Schema1_ER")
        ' Column names must match the merge field names inside the Schema1_ER group of the
        ' template, or the fields stay empty and ClearFields removes them.
        ds.Tables("Schema1_ER").Columns.Add("1023Descrizione", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("1024Descrizione", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("1025Descrizione", GetType(String))

        arr.Clear()
        ' The DictionaryEntry key names the table/group to merge. The value is an empty command
        ' string, so the table is used as built.
        de = New DictionaryEntry("Schema1_ER", String.Empty)
        arr.Add(de)

        ' Each description is read from dizionario by its field key, with "" passed as the third
        ' argument of GetField.
        Dim _1023 As String = GetField("1023Descrizione", dizionario, "")
        Dim _1024 As String = GetField("1024Descrizione", dizionario, "")
        Dim _1025 As String = GetField("1025Descrizione", dizionario, "")
        ds.Tables("Schema1_ER").Rows.Add(_1023, _1024, _1025)

        'eseguo il merge update
        wd.MailMerge.ExecuteNestedGroup(ds, arr)

        ' Maps each element name to its interstitial condensation result text. The envelope tables
        ' below look this up by the structure's Descrizione.
        Dim dict_DescrizioneCondensa As New Dictionary(Of String, String)
        Dim condensa_str As String
        Dim dict_serramenti As Dictionary(Of String, String())
        Dim carb_ok As Boolean
        Dim calo_ok As Boolean

        '------------------------------------------------
        '------ verifiche condensa interstiziale
        '------------------------------------------------
        If verifiche IsNot Nothing AndAlso verifiche.CondensaInterstiziale.VerificaRichiesta AndAlso verifiche.CondensaInterstiziale.ElementiVerificati.Count > 0 Then

            '------------------------------------------------
            '------ preparazione dati condensa interstiziale
            '------------------------------------------------
            For Each e As clElementoVerificato In verifiche.CondensaInterstiziale.ElementiVerificati
                ' Only the first result for a given name is kept, so a duplicate name cannot make
                ' Add raise.
                If Not dict_DescrizioneCondensa.ContainsKey(e.Nome) Then
                    dict_DescrizioneCondensa.Add(e.Nome, e.Verificato_ToString)
                End If
            Next
        End If


        '------------------------------------------------
        '------ strutture opache verticali
        '------------------------------------------------
        ds = New DataSet
        ds.Tables.Add("Opache")
        ds.Tables("Opache").Columns.Add("Opache_tab", GetType(String))
        ds.Tables("Opache").Columns.Add("Opache_denominazione", GetType(String))
        ds.Tables("Opache").Columns.Add("Opache_trasm", GetType(String))
        ds.Tables("Opache").Columns.Add("Opache_limite", GetType(String))
        ds.Tables("Opache").Columns.Add("Opachecondensa", GetType(String))

        arr.Clear()
        de = New DictionaryEntry("Opache", String.Empty)
        arr.Add(de)

        ' One row per vertical opaque structure, numbered from 1 in the first column. When the
        ' list is empty, a single row of "-" is added so the table still prints.
        If Me.verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache.Count > 0 Then
            '----    ho trovato solo strutture di tipo "PARETE"

            For el = 0 To Me.verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache.Count - 1
                '----    elemento parete
                condensa_str = "-"
                ' When no condensation result has the same name as this structure, the cell keeps
                ' "-". This also happens when the condensation check was not required.
                If dict_DescrizioneCondensa.ContainsKey(verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache(el).Descrizione) Then
                    condensa_str = dict_DescrizioneCondensa.Item(verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache(el).Descrizione)
                End If

                ' U values use "#,##0.00". For example, 0.3456 becomes 0.35 and 1234.5 becomes
                ' 1,234.50, with separators following the current culture.
                ds.Tables("Opache").Rows.Add(el + 1,
                                             verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache(el).Descrizione,
                                             Format(verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache(el).Ucorretta_dbl, "#,##0.00"),
                                             Format(verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache(el).Ulimite_dbl, "#,##0.00"),
                                             condensa_str)
            Next
        Else
            ds.Tables("Opache").Rows.Add("-", "-", "-", "-", "-")
        End If
        wd.MailMerge.ExecuteNestedGroup(ds, arr)


        '------------------------------------------------
        '------ strutture opache orizzontali superiori
        '------------------------------------------------
        ds = New DataSet
        ds.Tables.Add("Superiori")
        ds.Tables("Superiori").Columns.Add("Superiori_tab", GetType(String))
        ds.Tables("Superiori").Columns.Add("Denominazione_Superiori", GetType(String))
        ds.Tables("Superiori").Columns.Add("Valore_Superiori", GetType(String))
        ds.Tables("Superiori").Columns.Add("Limite_Superiori", GetType(String))
        ds.Tables("Superiori").Columns.Add("Condensa_Superiori", GetType(String))

        arr.Clear()
        de = New DictionaryEntry("Superiori", String.Empty)
        arr.Add(de)

        ' Same layout and rules as the vertical walls, applied to roof/ceiling structures and the
        ' Superiori group.
        If Me.verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura.Count > 0 Then

            For el = 0 To Me.verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura.Count - 1
                condensa_str = "-"
                If dict_DescrizioneCondensa.ContainsKey(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura(el).Descrizione) Then
                    condensa_str = dict_DescrizioneCondensa.Item(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura(el).Descrizione)
                End If

                ds.Tables("Superiori").Rows.Add(el + 1,
                                             verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura(el).Descrizione,
                                             Format(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura(el).Ucorretta_dbl, "#,##0.00"),
                                             Format(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura(el).Ulimite_dbl, "#,##0.00"),
                                             condensa_str)
            Next
        Else
            ds.Tables("Superiori").Rows.Add("-", "-", "-", "-", "-")
        End If
        wd.MailMerge.ExecuteNestedGroup(ds, arr)


        '------------------------------------------------
        '------ strutture orizzontali inferiori
        '------------------------------------------------
        ds = New DataSet
        ds.Tables.Add("Inferiori")
        ds.Tables("Inferiori").Columns.Add("Inferiori_tab", GetType(String))
        ds.Tables("Inferiori").Columns.Add("Denominazione_inferiori", GetType(String))
        ds.Tables("Inferiori").Columns.Add("Valore_inferiori", GetType(String))
        ds.Tables("Inferiori").Columns.Add("Limite_inferiori", GetType(String))
        ds.Tables("Inferiori").Columns.Add("Condensa_inferiori", GetType(String))

        arr.Clear()
        de = New DictionaryEntry("Inferiori", String.Empty)
        arr.Add(de)

        ' Same layout and rules again, applied to floor structures and the Inferiori group.
        If Me.verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Count > 0 Then

            For el = 0 To Me.verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Count - 1
                condensa_str = "-"
                If dict_DescrizioneCondensa.ContainsKey(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento(el).Descrizione) Then
                    condensa_str = dict_DescrizioneCondensa.Item(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento(el).Descrizione)
                End If

                ds.Tables("Inferiori").Rows.Add(el + 1,
                                             verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento(el).Descrizione,
                                             Format(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento(el).Ucorretta_dbl, "#,##0.00"),
                                             Format(verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento(el).Ulimite_dbl, "#,##0.00"),
                                              condensa_str)
            Next
        Else
            ds.Tables("Inferiori").Rows.Add("-", "-", "-", "-", "-")
        End If
        wd.MailMerge.ExecuteNestedGroup(ds, arr)


        '------------------------------------------------
        '------ strutture trasparenti
        '------------------------------------------------
        ds = New DataSet
        ds.Tables.Add("Trasparenti")
        ds.Tables("Trasparenti").Columns.Add("Trasp", GetType(String))
        ds.Tables("Trasparenti").Columns.Add("Denominazione_trasparenti", GetType(String))
        ds.Tables("Trasparenti").Columns.Add("Valore_trasparenti", GetType(String))
        ds.Tables("Trasparenti").Columns.Add("Limite_trasparenti", GetType(String))
        ds.Tables("Trasparenti").Columns.Add("Condensa_trasparenti", GetType(String))

        arr.Clear()
        de = New DictionaryEntry("Trasparenti", String.Empty)
        arr.Add(de)


        ' No condensation lookup is done for windows, so their condensation column is always "-".
        If Me.verifiche_STRUTTURE.VerificaU_Serramenti.Count > 0 Then

            For el = 0 To Me.verifiche_STRUTTURE.VerificaU_Serramenti.Count - 1
                ds.Tables("Trasparenti").Rows.Add(el + 1,
                                             verifiche_STRUTTURE.VerificaU_Serramenti(el).Descrizione,
                                             Format(verifiche_STRUTTURE.VerificaU_Serramenti(el).Ucorretta_dbl, "#,##0.00"),
                                             Format(verifiche_STRUTTURE.VerificaU_Serramenti(el).Ulimite_dbl, "#,##0.00"),
                                             "-")
            Next

        Else
            ds.Tables("Trasparenti").Rows.Add("-", "-", "-", "-", "-")
        End If
        wd.MailMerge.ExecuteNestedGroup(ds, arr)


        '------------------------------------------------
        '------  efficienze degli impianti
        '------------------------------------------------

        '-----------------------------------------------------------------------------
        '----    impianto di riscaldamento
        '-----------------------------------------------------------------------------
        ds = New DataSet
        ' The template columns are ordered H, C, W for both values and limits. The row arrays
        ' built below store them in H, W, C order and are reordered when the row is added.
        ds.Tables.Add("Etageneratore")
        ds.Tables("Etageneratore").Columns.Add("Eta_g", GetType(String))
        ds.Tables("Etageneratore").Columns.Add("Etag_H_P", GetType(String))
        ds.Tables("Etageneratore").Columns.Add("Etag_C_P", GetType(String))
        ds.Tables("Etageneratore").Columns.Add("Etag_W_P", GetType(String))
        ds.Tables("Etageneratore").Columns.Add("Etag_H_Rif", GetType(String))
        ds.Tables("Etageneratore").Columns.Add("Etag_C_Rif", GetType(String))
        ds.Tables("Etageneratore").Columns.Add("Etag_W_Rif", GetType(String))
        ds.Tables("Etageneratore").Columns.Add("Etag_verifica", GetType(String))
        arr.Clear()
        de = New DictionaryEntry("Etageneratore", String.Empty)
        arr.Add(de)


        ' Groups the EtaU results into one string array per tag. Index 0 holds the name; indexes
        ' 1-3 hold H value/limit/result, 4-6 hold W, and 7-9 hold C.
        dict_serramenti = New Dictionary(Of String, String())

        ' Unlike the envelope tables, no "-" placeholder row is added here. When the check is
        ' absent or not required, the Etageneratore group gets no rows.
        If verifiche IsNot Nothing AndAlso verifiche.Emilia_EtaU.VerificaRichiesta Then
            For Each e As clElementoVerificato In verifiche.Emilia_EtaU.ElementiVerificati
                ' Tag is expected as "service|tag". The first segment is converted to E_SERVIZIO,
                ' and the second segment groups the H, W and C results of the same item into one
                ' row.
                Dim servizio As ClGlobal.E_SERVIZIO = CType(e.Tag.Split("|")(0), ClGlobal.E_SERVIZIO)
                Dim tag As String = e.Tag.Split("|")(1)
                Dim riga_dati As String()
                '---------------------------------------------------------------------
                '------        estraggo (se esistono) i dati già salvati nel dictionary
                If dict_serramenti.ContainsKey(tag) Then
                    riga_dati = dict_serramenti.Item(tag)
                Else
                    ' New String(9) gives ten slots (0-9). The array is stored in the dictionary
                    ' by reference, so the assignments below update the stored row.
                    riga_dati = New String(9) {}

                    riga_dati(0) = e.Nome

                    dict_serramenti.Add(tag, riga_dati)
                End If

                ' A service other than H, W or C writes nothing, and the row keeps empty cells for
                ' it. When the same service repeats for one tag, the later element overwrites the
                ' earlier one.
                Select Case servizio
                    Case clGlobal.E_SERVIZIO.H
                        '----    estraggo H
                        riga_dati(1) = e.Valore.ToString("N3")
                        riga_dati(2) = e.Limite.ToString("N3")
                        riga_dati(3) = e.Verificato_ToString
                    Case clGlobal.E_SERVIZIO.W
                        '----    estraggo W
                        riga_dati(4) = e.Valore.ToString("N3")
                        riga_dati(5) = e.Limite.ToString("N3")
                        riga_dati(6) = e.Verificato_ToString
                    Case clGlobal.E_SERVIZIO.C
                        '----    estraggo C
                        riga_dati(7) = e.Valore.ToString("N3")
                        riga_dati(8) = e.Limite.ToString("N3")
                        riga_dati(9) = e.Verificato_ToString
                End Select


            Next

        End If

        For Each dr In dict_serramenti.Values
            ' A row passes when each service is either absent (empty result) or has a result equal
            ' to My.Resources.SI. For example, H = SI, W absent and C = anything else gives "Non
            ' verificato".
            If (String.IsNullOrEmpty(dr(3)) OrElse dr(3) = My.Resources.SI) AndAlso (String.IsNullOrEmpty(dr(6)) OrElse dr(6) = My.Resources.SI) AndAlso (String.IsNullOrEmpty(dr(9)) OrElse dr(9) = My.Resources.SI) Then
                carb_ok = True
            Else
                carb_ok = False
            End If
            ' dr(1), dr(7), dr(4) are the H, C, W values, and dr(2), dr(8), dr(5) are the H, C, W
            ' limits. This matches the column order of the table.
            ds.Tables("Etageneratore").Rows.Add(dr(0), dr(1), dr(7), dr(4), dr(2), dr(8), dr(5), IIf(carb_ok, "Verificato", "Non verificato"))
        Next

        wd.MailMerge.ExecuteNestedGroup(ds, arr)

        '---------------------------------------------------------------------
        '--------- impianto elettrico
        '---------------------------------------------------------------------
        ds = New DataSet
        ds.Tables.Add("Eta_gn_generatore")
        ds.Tables("Eta_gn_generatore").Columns.Add("Eta_gn", GetType(String))
        ds.Tables("Eta_gn_generatore").Columns.Add("Etagn_H_P", GetType(String))
        ds.Tables("Eta_gn_generatore").Columns.Add("Etagn_C_P", GetType(String))
        ds.Tables("Eta_gn_generatore").Columns.Add("Etagn_W_P", GetType(String))
        ds.Tables("Eta_gn_generatore").Columns.Add("En_elettrica", GetType(String))
        ds.Tables("Eta_gn_generatore").Columns.Add("Etagn_H_Rif", GetType(String))
        ds.Tables("Eta_gn_generatore").Columns.Add("Etagn_C_Rif", GetType(String))
        ds.Tables("Eta_gn_generatore").Columns.Add("Etagn_W_Rif", GetType(String))
        ds.Tables("Eta_gn_generatore").Columns.Add("En_elettrica_Rif", GetType(String))
        ds.Tables("Eta_gn_generatore").Columns.Add("Verifica_Eta_gn", GetType(String))

        arr.Clear()
        de = New DictionaryEntry("Eta_gn_generatore", String.Empty)
        arr.Add(de)

        ' The same dictionary is reused for the electrical efficiency table, so it is emptied to
        ' drop the rows of the previous table.
        dict_serramenti.Clear()

        If verifiche IsNot Nothing AndAlso verifiche.Emilia_EtaGn.VerificaRichiesta Then
            ' Arrays here have 13 slots. Slots 0-9 follow the same layout as above, and slots
            ' 10-12 hold the electrical energy value, limit and result.
            For Each e As clElementoVerificato In verifiche.Emilia_EtaGn.ElementiVerificati
                Dim servizio As ClGlobal.E_SERVIZIO
                Dim riga_dati As String()
                ' An element tagged exactly "El" becomes its own row under key "El", with only
                ' slots 0 and 10-12 filled. A second "El" element would make Add raise, which On
                ' Error Resume Next skips, so only the first is kept.
                If e.Tag = "El" Then
                    riga_dati = New String(12) {}

                    riga_dati(0) = e.Nome
                    '-------------------------------
                    '------ en elettrica
                    '-------------------------------
                    riga_dati(10) = e.Valore.ToString("N3")
                    riga_dati(11) = e.Limite.ToString("N3")
                    riga_dati(12) = e.Verificato_ToString

                    dict_serramenti.Add("El", riga_dati)
                Else

                    ' Other tags are "service|tag|generator". Rows are grouped by the third
                    ' segment, so all services of one generator share a row. The middle segment is
                    ' read but not used for grouping.
                    servizio = CType(e.Tag.Split("|")(0), ClGlobal.E_SERVIZIO)
                    Dim tag As String = e.Tag.Split("|")(1)
                    Dim tag_generatore As String = e.Tag.Split("|")(2)

                    '-------------------------------
                    '------ gn
                    '---------------------------------------------------------------------
                    '------        estraggo (se esistono) i dati già salvati nel dictionary
                    If dict_serramenti.ContainsKey(tag_generatore) Then
                        riga_dati = dict_serramenti.Item(tag_generatore)
                    Else
                        riga_dati = New String(12) {}

                        riga_dati(0) = e.Nome

                        dict_serramenti.Add(tag_generatore, riga_dati)
                    End If

                    ' Fills the H, W or C slots of the generator row exactly as in the EtaU table.
                    ' Slots 10-12 stay empty for generator rows.
                    Select Case servizio
                        Case clGlobal.E_SERVIZIO.H
                            '----    estraggo H
                            riga_dati(1) = e.Valore.ToString("N3")
                            riga_dati(2) = e.Limite.ToString("N3")
                            riga_dati(3) = e.Verificato_ToString
                        Case clGlobal.E_SERVIZIO.W
                            '----    estraggo W
                            riga_dati(4) = e.Valore.ToString("N3")
                            riga_dati(5) = e.Limite.ToString("N3")
                            riga_dati(6) = e.Verificato_ToString
                        Case clGlobal.E_SERVIZIO.C
                            '----    estraggo C
                            riga_dati(7) = e.Valore.ToString("N3")
                            riga_dati(8) = e.Limite.ToString("N3")
                            riga_dati(9) = e.Verificato_ToString
                    End Select

                End If
            Next

        End If


        For Each dr In dict_serramenti.Values
            ' Same per-service pass rule as the previous table. For the "El" row, slots 1-9 are
            ' empty, so this part always passes.
            If (String.IsNullOrEmpty(dr(3)) OrElse dr(3) = My.Resources.SI) AndAlso (String.IsNullOrEmpty(dr(6)) OrElse dr(6) = My.Resources.SI) AndAlso (String.IsNullOrEmpty(dr(9)) OrElse dr(9) = My.Resources.SI) Then
                carb_ok = True
            Else
                carb_ok = False
            End If

            ' The electrical energy part passes when its result is empty or equals
            ' My.Resources.SI. Generator rows leave slot 12 empty, so they always pass this part.
            If String.IsNullOrEmpty(dr(12)) OrElse dr(12) = My.Resources.SI Then
                calo_ok = True
            Else
                calo_ok = False
            End If

            ' The nested If gives carb_ok AndAlso calo_ok. Columns are ordered H, C, W, electrical
            ' for both values (1, 7, 4, 10) and limits (2, 8, 5, 11).
            ds.Tables("Eta_gn_generatore").Rows.Add(dr(0), dr(1), dr(7), dr(4), dr(10), dr(2), dr(8), dr(5), dr(11),
                                                    IIf(If(Not carb_ok, False, calo_ok), "Verificato", "Non verificato"))
        Next

        wd.MailMerge.ExecuteNestedGroup(ds, arr)


        ' Saves over the working copy, which the caller then uses as the finished chapter 11.
        wd.Save(TemplateLavoro)
        wd.Close()
    End Sub

    ''' <summary>
    ''' Builds chapter 12 by printing its parts to separate files, appending them into
    ''' TemplateLavoro, and deleting the parts. Only parts whose file exists are appended, in this
    ''' order: checklist, then generators when interventoSuGeneratore is set, then the base data
    ''' part.
    ''' </summary>
    Public Sub stampaCap12_ER(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), UI As UnitàImmobiliare, ByVal risultati_2013 As clCertificazione_OUTPUT, ByVal schema As Byte)
        Dim fogli As New List(Of String)

        '----    stampo prima le checklist e poi i generatori
        '----    1. checklist
        Dim template_temp As String = TemplateLavoro.Substring(0, TemplateLavoro.Length - 4)
        template_temp = template_temp & "_a.doc"
        stampaCap12_a_ER(template_temp, dizionario, UI, schema)
        If IO.File.Exists(template_temp) Then fogli.Add(template_temp)

        '----    2. generatori
        If Me.interventoSuGeneratore Then
            ' The file paths returned by the generator printout are appended in the order
            ' returned, and they are deleted at the end with the other parts.
            fogli.AddRange(stampaCap5_GENERATORI(TemplateLavoro, dizionario, UI, risultati_2013))
        End If

        '----    3. Emilia - dati base per il rilascio dell'APE
        template_temp = TemplateLavoro.Substring(0, TemplateLavoro.Length - 4)
        template_temp = template_temp & "_b.doc"
        ' Uses the same naming rule with the "_b.doc" suffix, so both part files sit next to the
        ' working file.
        stampaCap12_b_ER(template_temp, dizionario, UI, risultati_2013, schema)
        If IO.File.Exists(template_temp) Then fogli.Add(template_temp)

        ' Starts as Nothing and is handed to AccodaFile together with each part file in list
        ' order. The append order sets the page order of the chapter.
        Dim wd As WordDocument = Nothing
        For Each fi In fogli
            GestoreSyncfusion.AccodaFile(wd, fi, False)
        Next
        ' Saving to TemplateLavoro replaces whatever file was there with the appended parts.
        wd.Save(TemplateLavoro)
        wd.Close()

        ' The parts are deleted only after the merged document has been saved and closed, so the
        ' working file no longer depends on them.
        For Each fi In fogli
            System.IO.File.Delete(fi)
        Next
    End Sub


    ''' <summary>
    ''' Prints the chapter 12 checklist part from its own template into the given temporary path. It
    ''' merges a single Schema1_ER row of checkboxes and free-text fields.
    ''' </summary>
    Private Sub stampaCap12_a_ER(ByVal TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), uI As UnitàImmobiliare, ByVal schema As Byte)
        Dim TemplateOriginale As String = IO.Path.Combine(Programma.Folder_Templates(), "L10_Schema1_CAP_12_ER_sf.doc")

        ' Overwrites any earlier part file at this path, so repeated prints start from a clean
        ' template.
        IO.File.Copy(TemplateOriginale, TemplateLavoro, True)

        Dim wd As New WordDocument()
        wd.Open(TemplateLavoro, FormatType.Doc)
        wd.MailMerge.RemoveEmptyGroup = True
        wd.MailMerge.RemoveEmptyParagraphs = True
        wd.MailMerge.ClearFields = True

        wd.MailMerge.MappedFields.Clear()

        Dim arr As System.Collections.ArrayList = New System.Collections.ArrayList()
        Dim de As DictionaryEntry

        Dim ds As DataSet = New DataSet

        ds.Tables.Add("Schema1_ER")
        ds.Tables("Schema1_ER").Columns.Add("Cent", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("Aut", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("DescImp112", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("813_1", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("813_2", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("Vol_ACS", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("Vol_Reint", GetType(String))


        arr.Clear()
        de = New DictionaryEntry("Schema1_ER", String.Empty)
        arr.Add(de)

        ' Cent and Aut are mutually exclusive check marks. With centralised heating, Cent is "X"
        ' and Aut is a space, and the reverse otherwise.
        Dim Cent As String = IIf(p_ed.CENTRALIZZATO_Riscaldamento, "X", " ")
        Dim Aut As String = IIf(Not p_ed.CENTRALIZZATO_Riscaldamento, "X", " ")
        ' The remaining fields are read from dizionario by key, with "" passed as the third
        ' argument of GetField.
        Dim DescImp112 As String = GetField("DescImp112", dizionario, "")
        Dim _813_1 As String = GetField("813_1", dizionario, "")
        Dim _813_2 As String = GetField("813_2", dizionario, "")
        Dim Vol_ACS As String = GetField("Vol_ACS", dizionario, "")
        Dim Vol_Reint As String = GetField("Vol_Reint", dizionario, "")

        ' Values are added in the column order declared above, so adding a column requires adding
        ' its value at the same position.
        ds.Tables("Schema1_ER").Rows.Add(Cent, Aut, DescImp112, _813_1, _813_2, Vol_ACS, Vol_Reint)

        'eseguo il merge update
        wd.MailMerge.ExecuteNestedGroup(ds, arr)

        ' Saving back to the part path lets stampaCap12_ER find the file with File.Exists and
        ' append it.
        wd.Save(TemplateLavoro)
        wd.Close()

    End Sub


End Class
