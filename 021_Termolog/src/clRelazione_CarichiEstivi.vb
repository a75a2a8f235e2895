' Builds the summer cooling-load report by filling a TX Text Control document with results from
' the cooling-load calculation. The constructor runs that calculation once.
' SostituisciCampiRelazione then walks the document's application fields and replaces each one
' according to its parameter name. Section placeholders insert further template files, one block
' per building, property unit, heated zone and room, mostly in a with-accumulation and a
' without-accumulation variant. Blocks are chained through the editor's shared selection: each
' block loads at the selection start, fills only fields from that point on, and its closing field
' moves the selection so the next block lands right after it. The finished document is saved to
' the temporary folder, and its path is exposed through NomeFileFinale.
Imports TXTextControl
Imports System.IO
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi

''' <summary>
''' Holds the editor, project, building and calculation instance shared by every fill routine.
''' Construct it, optionally call AggiungiPieDiPagina, then call SostituisciCampiRelazione to expand
''' and save the report. The private routines rely on the selection position left by the previous
''' step, so they are only meaningful when called from SostituisciCampiRelazione in its field order.
''' </summary>
Public Class clRelazione_CarichiEstivi


    ''' <summary>
    ''' Building whose unit list supplies unit names by GUID and the units iterated for the unit
    ''' blocks.
    ''' </summary>
    Private Edificio As Edificio
    ''' <summary>
    ''' Current project, read for the month, albedo and operating hours, and for structure lookups
    ''' by type and ID.
    ''' </summary>
    Private progettoCorrente As clProgetto
    ''' <summary>
    ''' The single editor every routine reads and writes. Its selection start is the cursor that
    ''' decides where each loaded template block is inserted and where field substitution begins.
    ''' </summary>
    Private txText As TXTextControl.TextControl
    ''' <summary>
    ''' Passed to the calculation and used as the folder where the finished report is written.
    ''' </summary>
    Private folderTemp As String = ""
    ''' <summary>
    ''' Load settings reused for every template insertion. The constructor sets them so that fields
    ''' stored in Word, HighEdit and Word form-field formats all load as ApplicationFields that can
    ''' be matched by their first parameter.
    ''' </summary>
    Public ls As TXTextControl.LoadSettings

    ''' <summary>
    ''' Top-level progress: Massimo is raised once with 5 before section substitution, and
    ''' Avanzamento carries a label each time a section placeholder is reached.
    ''' </summary>
    Public Event Massimo(ByVal nummax As Integer)
    Public Event Avanzamento(ByVal testo As String)

    ''' <summary>
    ''' Second-level progress for the room dispersion tables. Massimo2 carries the number of
    ''' qualifying dispersions, and Avanzamento2 is raised once per dispersion iterated in the
    ''' writing loop.
    ''' </summary>
    Public Event Massimo2(ByVal nummax As Integer)
    Public Event Avanzamento2(ByVal testo As String)


    '*************
    Const spazio As String = "    "
    '***************
    Private istanzaProgetto_C As clCalcolo_CarichiEstivi = Nothing


    Public listaFiles As New List(Of String)

    ''' <summary>
    ''' Path of the saved report. It stays empty until SostituisciCampiRelazione sets it through the
    ''' property's backing field at its very end.
    ''' </summary>
    Property NomeFileFinale As String = ""


    ''' <summary>
    ''' Stores the inputs, prepares the load settings and runs the full cooling-load calculation
    ''' right away. Every output read later by the fill routines therefore already exists before
    ''' substitution starts. Under On Error Resume Next, a statement that raises an error is passed
    ''' over and execution continues with the next one.
    ''' </summary>
    Public Sub New(ByVal _Edificio As Edificio, ByVal _progettoCorrente As clProgetto, ByVal _txText As TextControl, ByVal _folderTemp As String)
        On Error Resume Next
        Edificio = _Edificio
        progettoCorrente = _progettoCorrente
        txText = _txText
        folderTemp = _folderTemp

        ls = New TXTextControl.LoadSettings
        ls.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.HighEdit Or ApplicationFieldFormat.MSWordTXFormFields

        ' The calculation receives the same building, project and temporary folder used by this
        ' report; the last two arguments are Nothing.
        istanzaProgetto_C = New clCalcolo_CarichiEstivi(Edificio, progettoCorrente, folderTemp, Nothing, Nothing)
        ' Set before CaricaDati_e_Calcola so the flag is already in effect while the data is
        ' loaded and computed.
        istanzaProgetto_C.mostraStato = True

        istanzaProgetto_C.CaricaDati_e_Calcola()
    End Sub

    ''' <summary>
    ''' Delegates footer creation to StampaGenerica, passing the editor, the two flags shown and the
    ''' current project.
    ''' </summary>
    Public Sub AggiungiPieDiPagina()
        StampaGenerica.AggiungiPieDiPagina(txText, True, False, progettoCorrente)
    End Sub
    ''' <summary>
    ''' Inserts one building-level block at the current selection. It fills the block from the
    ''' building output chosen by ConAccumulo. SostituisciCampiRelazione calls it with True and then
    ''' False, so the two variants sit one after the other.
    ''' </summary>
    Private Sub Edificio_Con_Senza(ByVal ConAccumulo As Boolean)
        On Error Resume Next
        Dim pro_c As clCalcolo_CarichiEstivi_OUTPUT

        If ConAccumulo Then
            pro_c = istanzaProgetto_C.outPRO_C_Con_Accumulo
        Else
            pro_c = istanzaProgetto_C.outPRO_C_Senza_Accumulo
        End If

        ' Peak day and peak hour stored in the chosen output. They index every day-and-hour result
        ' array below. Both are zero-based, which is why the text shows them plus one: nGiorno_MAX
        ' = 14 and nOra_MAX = 13 print as day 15 and hour 14.
        Dim contatore As Integer = pro_c.nGiorno_MAX
        Dim contatorePar As Integer = pro_c.nOra_MAX


        ' The template name comes from StampaGenerica and is resolved against the program's
        ' template folder.
        Dim nomefiledoc As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeDOC_CalcoloProgettoEstivo_Edificio_INPUT)

        ' Records the insertion point before loading. Only fields starting at or after it are
        ' substituted, so blocks filled earlier in the document keep the values already written
        ' into them.
        Dim inizio As Integer = (txText.Selection.Start)
        ' Picks the stream type from the extension: a name ending in .docx, in any case, loads as
        ' WordprocessingML, and anything else loads as RTF.
        If nomefiledoc.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(nomefiledoc, TXTextControl.StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(nomefiledoc, TXTextControl.StreamType.RichTextFormat, ls)
        End If

        For Each tf As ApplicationField In txText.ApplicationFields
            If tf.Start >= inizio Then
                ' The first field parameter and the case labels are both upper-cased, so template
                ' field names match regardless of case.
                Select Case tf.Parameters(0).ToUpper
                    Case "CalcoloConSenza".ToUpper
                        If ConAccumulo Then
                            tf.Text = My.Resources.Resources.Calcolo_con_fattore_di_accumul
                        Else
                            tf.Text = My.Resources.Resources.Calcolo_senza_fattore_di_accum
                        End If
                    Case "OraMax_Edificio".ToUpper
                        tf.Text = (pro_c.nOra_MAX + 1).ToString
                    Case "giornoMese_Edificio".ToUpper
                        ' The day is padded to two digits and followed by the month name.
                        ' CarichiEstivi_mese is zero-based and MonthName expects 1 to 12. With
                        ' contatore = 14 and mese = 6 the text is "15" plus the name of the
                        ' seventh month in the current culture.
                        tf.Text = Format(contatore + 1, "00") & " " & MonthName(progettoCorrente.CarichiEstivi_mese + 1, False)
                    Case "tetaest_Edificio".ToUpper
                        ' Outdoor conditions always come from the shared outPRO_C_Ext, read at
                        ' this block's own peak day and hour, so different blocks may show
                        ' different outdoor values.
                        tf.Text = Format(istanzaProgetto_C.outPRO_C_Ext.Temperatura_Corretta(contatore, contatorePar), "#,##0.00")
                    Case "UR_Edificio".ToUpper
                        tf.Text = Format(istanzaProgetto_C.outPRO_C_Ext.Umidita(contatore, contatorePar), "#,##0.0")
                    Case "Escursione_Edificio".ToUpper
                        ' The daily temperature range is indexed by day only.
                        tf.Text = Format(istanzaProgetto_C.outPRO_C_Ext.Escursione_giornaliera(contatore), "#,##0.00")
                    Case "CaricoEstivo_Edificio".ToUpper
                        ' Table placeholder. The field is cleared and the input position is moved
                        ' onto it, so Tables.GetItem returns the table that contains the field.
                        ' The building summary is then written into row 3, columns 1 to 8.
                        tf.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim myTable As TXTextControl.Table = txText.Tables.GetItem
                        Dim riga As Integer = 3


                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 1, "Edificio")
                        ' Each alignment assignment follows a cell write and applies to whatever
                        ' ScriviCella_TabelleVariabili leaves selected: left for the text label,
                        ' right for the numeric columns.
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 2, Format(pro_c.Fi_Tr(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 3, Format(pro_c.Fi_Irr(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 4, Format(pro_c.Fi_v_sen(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 5, Format(pro_c.Fi_v_lat(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 6, Format(pro_c.Fi_int_sen(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 7, Format(pro_c.Fi_int_lat(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        ' Column 8 is the total load Fi at the same peak day and hour as the
                        ' components in columns 2 to 7.
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 8, Format(pro_c.Fi(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                    Case "fineEdificio".ToUpper
                        ' Closing field. It is cleared and the selection is collapsed onto its
                        ' position, so the next Selection.Load inserts right here, whether that is
                        ' the without-accumulation block or the next section.
                        tf.Text = ""
                        txText.Selection.Start = tf.Start
                        txText.Selection.Length = 0
                End Select
            End If
        Next

    End Sub
    ''' <summary>
    ''' Same layout as the building block, but for one property unit. The unit's output is taken
    ''' from the with- or without-accumulation dictionary, keyed by the unit's GUID. The unit name
    ''' fills the NomeUI field and the first table column.
    ''' </summary>
    Private Sub UI_Con_Senza(ByVal UI As UnitàImmobiliare, ByVal ConAccumulo As Boolean)
        On Error Resume Next

        Dim pro_c As clCalcolo_CarichiEstivi_OUTPUT

        If ConAccumulo Then
            pro_c = istanzaProgetto_C.dictionaryUI_Con_Accumulo.Item(UI.GUID)
        Else
            pro_c = istanzaProgetto_C.dictionaryUI_Senza_Accumulo.Item(UI.GUID)
        End If

        ' The peak indices come from the unit's own output, so each unit block reports its own
        ' peak day and hour, not the building's.
        Dim contatore As Integer = pro_c.nGiorno_MAX
        Dim contatorePar As Integer = pro_c.nOra_MAX


        Dim nomefiledoc As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeDOC_CalcoloProgettoEstivo_UI_INPUT)

        Dim inizio As Integer = (txText.Selection.Start)
        If nomefiledoc.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(nomefiledoc, TXTextControl.StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(nomefiledoc, TXTextControl.StreamType.RichTextFormat, ls)
        End If

        For Each tf As ApplicationField In txText.ApplicationFields
            If tf.Start >= inizio Then
                Select Case tf.Parameters(0).ToUpper
                    Case "NomeUI".ToUpper
                        tf.Text = UI.Nome
                    Case "CalcoloConSenza".ToUpper
                        If ConAccumulo Then
                            tf.Text = My.Resources.Resources.Calcolo_con_fattore_di_accumul
                        Else
                            tf.Text = My.Resources.Resources.Calcolo_senza_fattore_di_accum
                        End If
                    Case "OraMax_UI".ToUpper
                        tf.Text = (pro_c.nOra_MAX + 1).ToString
                    Case "giornoMese_UI".ToUpper
                        tf.Text = Format(contatore + 1, "00") & " " & MonthName(progettoCorrente.CarichiEstivi_mese + 1, False)
                    Case "tetaest_UI".ToUpper
                        tf.Text = Format(istanzaProgetto_C.outPRO_C_Ext.Temperatura_Corretta(contatore, contatorePar), "#,##0.00")
                    Case "UR_UI".ToUpper
                        tf.Text = Format(istanzaProgetto_C.outPRO_C_Ext.Umidita(contatore, contatorePar), "#,##0.0")
                    Case "Escursione_UI".ToUpper
                        tf.Text = Format(istanzaProgetto_C.outPRO_C_Ext.Escursione_giornaliera(contatore), "#,##0.00")
                    ' Same single-row, eight-column summary as the building table, with the unit
                    ' name as the row label.
                    Case "CaricoEstivoUI".ToUpper
                        tf.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim myTable As TXTextControl.Table = txText.Tables.GetItem
                        Dim riga As Integer = 3


                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 1, UI.Nome)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 2, Format(pro_c.Fi_Tr(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 3, Format(pro_c.Fi_Irr(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 4, Format(pro_c.Fi_v_sen(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 5, Format(pro_c.Fi_v_lat(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 6, Format(pro_c.Fi_int_sen(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 7, Format(pro_c.Fi_int_lat(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 8, Format(pro_c.Fi(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                    ' Collapsing the selection here lets the next unit block, or the first block
                    ' of the without-accumulation pass, follow this one.
                    Case "fineUI".ToUpper
                        tf.Text = ""
                        txText.Selection.Start = tf.Start
                        txText.Selection.Length = 0
                End Select
            End If
        Next

    End Sub

    ''' <summary>
    ''' Fills one room block: names, occupancy and equipment counts, one table per load component
    ''' (transmission, irradiation, outdoor air, infiltration, people, lighting, electrical
    ''' machines), then totals and a summary row. All values come from the room's own output for the
    ''' chosen variant, at that output's peak day and hour.
    ''' </summary>
    Private Sub Locale_Con_Senza(ByVal ZR As clZonaRiscaldata_11300, ByVal locale As clLocale_11300, ByVal ConAccumulo As Boolean)
        On Error Resume Next

        Dim pro_c As clLocale_OUTPUT_PRO_C

        If ConAccumulo Then
            pro_c = locale.outPRO_C_Con_Accumulo
        Else
            pro_c = locale.outPRO_C_Senza_Accumulo
        End If

        Dim contatore As Integer = pro_c.nGiorno_MAX
        Dim contatorePar As Integer = pro_c.nOra_MAX


        Dim nomefiledoc As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeDOC_CalcoloProgettoEstivo_Locale_INPUT)

        Dim inizio As Integer = (txText.Selection.Start)
        If nomefiledoc.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(nomefiledoc, TXTextControl.StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(nomefiledoc, TXTextControl.StreamType.RichTextFormat, ls)
        End If

        For Each tf As ApplicationField In txText.ApplicationFields
            If tf.Start >= inizio Then
                Select Case tf.Parameters(0).ToUpper
                    Case "NomeUI".ToUpper
                        ' The unit name is found by looking up the zone's GUID_UI in the
                        ' building's unit list.
                        tf.Text = Edificio.UnitàImmobiliari.Find(ZR.GUID_UI).Nome
                    Case "NomeZR".ToUpper
                        tf.Text = ZR.Descrizione
                    Case "NomeLocale".ToUpper
                        tf.Text = locale.Descrizione
                    Case "CalcoloConSenza".ToUpper
                        If ConAccumulo Then
                            tf.Text = My.Resources.Resources.Calcolo_con_fattore_di_accumul
                        Else
                            tf.Text = My.Resources.Resources.Calcolo_senza_fattore_di_accum
                        End If
                    Case "OraMax_Locale".ToUpper
                        tf.Text = (pro_c.nOra_MAX + 1).ToString
                    Case "giornoMese_Locale".ToUpper
                        tf.Text = Format(contatore + 1, "00") & " " & MonthName(progettoCorrente.CarichiEstivi_mese + 1, False)
                    Case "tetaest_Locale".ToUpper
                        tf.Text = Format(istanzaProgetto_C.outPRO_C_Ext.Temperatura_Corretta(contatore, contatorePar), "#,##0.00")
                    Case "UR_Locale".ToUpper
                        tf.Text = Format(istanzaProgetto_C.outPRO_C_Ext.Umidita(contatore, contatorePar), "#,##0.0")
                    Case "Escursione_Locale".ToUpper
                        tf.Text = Format(istanzaProgetto_C.outPRO_C_Ext.Escursione_giornaliera(contatore), "#,##0.00")


                    Case "NPersone_Locale".ToUpper
                        ' Shows the number of people only when the room specifies it; otherwise a
                        ' dash is written.
                        If locale.boolSpecificaNPersone Then
                            tf.Text = CStr(locale.NPersone)
                        Else
                            tf.Text = "-"
                        End If
                    Case "NIllu_Locale".ToUpper
                        ' With analytic lighting input, sums Quantita over the output's lighting
                        ' list, converting each partial sum with CInt. An empty list prints 0, and
                        ' non-analytic input prints a dash.
                        If locale.boolIll_Analitica Then
                            Dim totIll As Integer = 0
                            For Each ill As clLocale_11300.STRUCT_ILLUMINAZIONE In pro_c.lista_ill
                                totIll = CInt(totIll + ill.Quantita)
                            Next
                            tf.Text = totIll.ToString
                        Else
                            tf.Text = "-"
                        End If
                    Case "NMacchine_Locale".ToUpper
                        ' Same rule as lighting, applied to the output's machine list and the
                        ' analytic machine flag.
                        If locale.boolMacch_Analitica Then
                            Dim totMac As Integer = 0
                            For Each mac As clLocale_11300.STRUCT_MACCHINARI In pro_c.lista_macch
                                totMac = CInt(totMac + mac.Quantita)
                            Next
                            tf.Text = totMac.ToString
                        Else
                            tf.Text = "-"
                        End If

                    ' Transmission table. It lists external walls facing outside, plus floors and
                    ' ceilings that face outside or have Verso_SerraSolare or Verso_ZNR set. Other
                    ' structure types, such as windows, never satisfy this filter.
                    Case "Trasmissione".ToUpper
                        tf.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim myTable As TXTextControl.Table = txText.Tables.GetItem
                        Dim riga As Integer = 3

                        Dim contaDispersioni As Integer = 0

                        contaDispersioni = 0
                        ' The first pass only counts qualifying dispersions, so the table can be
                        ' sized before any write. The condition must stay identical to the one in
                        ' the writing loop, or rows end up empty or the writes overrun the table.
                        For Each dispersione As clDispersione_11300 In locale.collDispersioni
                            Dim condizione As Boolean = False
                            Select Case dispersione.tipoStrutt
                                Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE_ESTERNA
                                    ' Direction is compared as lower-case text against the string
                                    ' form of E_VERSO.ESTERNO, not as an enum.
                                    If dispersione.Verso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower Then
                                        condizione = True
                                    End If
                                Case clProprietaProgetto.E_TIPO_STRUTTURA.PAVIMENTO, clProprietaProgetto.E_TIPO_STRUTTURA.SOFFITTO
                                    Select Case dispersione.Verso.ToLower
                                        Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower
                                            condizione = True
                                        Case Else
                                            If dispersione.Verso_SerraSolare OrElse dispersione.Verso_ZNR Then
                                                condizione = True
                                            End If
                                    End Select

                            End Select

                            If condizione = True Then
                                contaDispersioni += 1
                            End If
                        Next


                        ' Adds count - 1 rows below the current row. With 4 qualifying
                        ' dispersions, 3 rows are added and the writes land in rows 3 to 6. With
                        ' 1, nothing is added. With 0, nothing is added and nothing is written.
                        If contaDispersioni > 1 Then myTable.Rows.Add(TXTextControl.TableAddPosition.Below, contaDispersioni - 1)

                        If contaDispersioni > 0 Then
                            ' Progress maximum is the qualifying count, while Avanzamento2 below
                            ' fires for every dispersion in the collection.
                            RaiseEvent Massimo2(contaDispersioni)
                            For Each dispersione As clDispersione_11300 In locale.collDispersioni
                                RaiseEvent Avanzamento2("Dispersioni locali")

                                Dim condizione As Boolean = False
                                Select Case dispersione.tipoStrutt
                                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE_ESTERNA
                                        If dispersione.Verso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower Then
                                            condizione = True
                                        End If
                                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PAVIMENTO, clProprietaProgetto.E_TIPO_STRUTTURA.SOFFITTO
                                        Select Case dispersione.Verso.ToLower
                                            Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower
                                                condizione = True
                                            Case Else
                                                If dispersione.Verso_SerraSolare OrElse dispersione.Verso_ZNR Then
                                                    condizione = True
                                                End If
                                        End Select

                                End Select

                                If condizione = True Then
                                    ' The per-dispersion output follows the same ConAccumulo
                                    ' choice as the room output, so the rows and the room total
                                    ' come from the same variant.
                                    Dim ris As clDispersione_OUTPUT_PRO_C
                                    If ConAccumulo Then
                                        ris = dispersione.outPRO_C_Con_Accumulo
                                    Else
                                        ris = dispersione.outPRO_C_Senza_Accumulo
                                    End If

                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 1, dispersione.Codice)
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                    Dim testo As String = ""
                                    ' Dispersions with tipo 3 are indented by the four-space
                                    ' spazio constant in the description column.
                                    If dispersione.tipo = 3 Then
                                        testo = spazio & dispersione.Elemento_Disperdente
                                    Else
                                        testo = dispersione.Elemento_Disperdente
                                    End If

                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 2, testo)
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                    ' The structure-type text is derived from the structure that
                                    ' the project properties return for this dispersion's type and
                                    ' ID.
                                    Dim tipostruttura As String = clProprietaProgetto.Stringa_TipologiaStruttura(progettoCorrente.IstanzaProprieta.RecuperaStruttura(dispersione.tipoStrutt, dispersione.IDStruttura, False))
                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 3, tipostruttura)
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 4, dispersione.Verso)
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 5, Format(dispersione.gamma, "#,##0"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    ' Windows show gross area and every other structure shows net
                                    ' area, both to one decimal.
                                    If dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 6, Format(dispersione.AreaLorda, "#,##0.0"))
                                    Else
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 6, Format(dispersione.AreaNetta, "#,##0.0"))
                                    End If
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 7, Format(dispersione.U, "#,##0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    ' btrx is a single value per dispersion, while the temperature
                                    ' difference and transmission load are read at the room's peak
                                    ' day and hour.
                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 8, Format(ris.btrx, "#,##0.00"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 9, Format(ris.DeltaTeta(contatore, contatorePar), "#,##0.00"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 10, Format(ris.Fi_Tr(contatore, contatorePar), "#,##0.00"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    ' riga advances only after a written row, so it stays in step
                                    ' with the row count from the first pass.
                                    riga += 1
                                End If
                            Next
                        End If


                    ' The total is read from the room output, not summed from the rows above.
                    Case "Tot_Fitr".ToUpper
                        tf.Text = Format(pro_c.Fi_Tr(contatore, contatorePar), "#,##0.00")

                    ' Irradiation table. Its filter is narrower than transmission: only external
                    ' walls facing outside are counted and listed. Both passes must again use the
                    ' same condition.
                    Case "Irraggiamento".ToUpper
                        tf.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim myTable As TXTextControl.Table = txText.Tables.GetItem
                        Dim riga As Integer = 3

                        Dim contaDispersioni As Integer = 0

                        contaDispersioni = 0
                        For Each dispersione As clDispersione_11300 In locale.collDispersioni
                            Dim condizione As Boolean = False
                            Select Case dispersione.tipoStrutt
                                Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE_ESTERNA
                                    If dispersione.Verso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower Then
                                        condizione = True
                                    End If
                            End Select

                            If condizione = True Then
                                contaDispersioni += 1
                            End If
                        Next


                        ' Sized the same way as the transmission table: count - 1 rows below the
                        ' current row, nothing for zero or one.
                        If contaDispersioni > 1 Then myTable.Rows.Add(TXTextControl.TableAddPosition.Below, contaDispersioni - 1)


                        If contaDispersioni > 0 Then
                            RaiseEvent Massimo2(contaDispersioni)
                            For Each dispersione As clDispersione_11300 In locale.collDispersioni
                                Dim condizione As Boolean = False
                                Select Case dispersione.tipoStrutt
                                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE_ESTERNA
                                        If dispersione.Verso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower Then
                                            condizione = True
                                        End If
                                End Select

                                ' Progress is raised for every dispersion in the loop, whether or
                                ' not it qualifies.
                                RaiseEvent Avanzamento2("Dispersioni locali")

                                If condizione = True Then
                                    Dim ris As clDispersione_OUTPUT_PRO_C

                                    If ConAccumulo Then
                                        ris = dispersione.outPRO_C_Con_Accumulo
                                    Else
                                        ris = dispersione.outPRO_C_Senza_Accumulo
                                    End If

                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 1, dispersione.Codice)
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 2, dispersione.Elemento_Disperdente)
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                    Dim tipostruttura As String = clProprietaProgetto.Stringa_TipologiaStruttura(progettoCorrente.IstanzaProprieta.RecuperaStruttura(dispersione.tipoStrutt, dispersione.IDStruttura, False))
                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 3, tipostruttura)
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 4, dispersione.Verso)
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 5, Format(dispersione.gamma, "#,##0"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    If dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 6, Format(dispersione.AreaLorda, "#,##0.0"))
                                    Else
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 6, Format(dispersione.AreaNetta, "#,##0.0"))
                                    End If
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right


                                    ' Column 7 is the incident irradiance from the dispersion's
                                    ' outPRO_C_Irr. It is read the same way in both variants.
                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 7, Format(dispersione.outPRO_C_Irr.Ii(contatore, contatorePar), "#,##0.00"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    ' The accumulation factor exists only in the with-accumulation
                                    ' output. In the other variant a centred dash fills the
                                    ' column.
                                    If ConAccumulo Then
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 8, Format(ris.fattoreAccumulo_Irr(contatore, contatorePar), "#,##0.00"))
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    Else
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 8, "-")
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    End If

                                    ' Irradiation load from the variant output, at the room's peak
                                    ' day and hour.
                                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 9, Format(ris.Fi_Irr(contatore, contatorePar), "#,##0.00"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    riga += 1

                                End If
                            Next
                        End If


                    Case "Tot_FiIrr".ToUpper
                        tf.Text = Format(pro_c.Fi_Irr(contatore, contatorePar), "#,##0.00")
                    ' Outdoor-air table: a single row 3 with the room's outdoor airflow, the
                    ' temperature and humidity differences, BF, and the sensible and latent loads.
                    Case "AriaEsterna".ToUpper
                        tf.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim myTable As TXTextControl.Table = txText.Tables.GetItem
                        Dim riga As Integer = 3


                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 1, "Aria esterna")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 2, Format(locale.PortataAria_Est, "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 3, Format(pro_c.deltaTeta_aria(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 4, Format(pro_c.deltaX_aria(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 5, Format(locale.BF, "#,##0.0"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 6, Format(pro_c.Fi_v_sen_aria(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 7, Format(pro_c.Fi_v_lat_aria(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                    ' Infiltration writes into row 4, not row 3, of the table found at its field.
                    ' Column 5 has no value for infiltration and gets a centred dash.
                    Case "Infiltrazioni".ToUpper
                        tf.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim myTable As TXTextControl.Table = txText.Tables.GetItem
                        Dim riga As Integer = 4

                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 1, "Infiltrazioni")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 2, Format(locale.PortataAria_Inf, "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 3, Format(pro_c.deltaTeta_inf(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 4, Format(pro_c.deltaX_inf(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 5, "-")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 6, Format(pro_c.Fi_v_sen_inf(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 7, Format(pro_c.Fi_v_lat_inf(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                    ' People, lighting and machine results are indexed by hour only, unlike the
                    ' day-and-hour arrays used for the envelope and air components. In the
                    ' with-accumulation variant, column 2 shows fattoreAccumulo_ill at the peak
                    ' hour.
                    Case "Persone".ToUpper
                        tf.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim myTable As TXTextControl.Table = txText.Tables.GetItem
                        Dim riga As Integer = 3

                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 1, "Persone")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                        If ConAccumulo Then
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 2, Format(pro_c.fattoreAccumulo_ill(contatorePar), "#,##0.00"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        Else
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 2, "-")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                        End If

                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 3, Format(pro_c.Fi_int_sen_occ(contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 4, Format(pro_c.Fi_int_lat_occ(contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                    ' Lighting writes row 4. It uses the same accumulation factor column as
                    ' people, a sensible load, and a dash for the latent column.
                    Case "Illuminazione".ToUpper
                        tf.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim myTable As TXTextControl.Table = txText.Tables.GetItem
                        Dim riga As Integer = 4

                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 1, "Illuminazione")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        If ConAccumulo Then
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 2, Format(pro_c.fattoreAccumulo_ill(contatorePar), "#,##0.00"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        Else
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 2, "-")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                        End If

                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 3, Format(pro_c.Fi_int_sen_ill(contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 4, "-")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                    ' Machines write row 5 with dashes in both the accumulation-factor and latent
                    ' columns; only the sensible load is shown.
                    Case "MacchineElettriche".ToUpper
                        tf.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim myTable As TXTextControl.Table = txText.Tables.GetItem
                        Dim riga As Integer = 5

                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 1, "Macchine elettriche")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 2, "-")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 3, Format(pro_c.Fi_int_sen_macch(contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 4, "-")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                    ' Ventilation totals are day-and-hour arrays, read at the room's peak.
                    Case "Tot_Fiv_sen".ToUpper
                        tf.Text = Format(pro_c.Fi_v_sen(contatore, contatorePar), "#,##0.00")

                    Case "Tot_Fiv_lat".ToUpper
                        tf.Text = Format(pro_c.Fi_v_lat(contatore, contatorePar), "#,##0.00")

                    ' Internal-gain totals are hour-only arrays, read at the peak hour.
                    Case "Tot_Fiint_sen".ToUpper
                        tf.Text = Format(pro_c.Fi_int_sen(contatorePar), "#,##0.00")

                    Case "Tot_Fiint_lat".ToUpper
                        tf.Text = Format(pro_c.Fi_int_lat(contatorePar), "#,##0.00")

                    ' Room summary row: the same eight columns as the building and unit tables,
                    ' labelled with the room name. Internal gains come from the hour-only arrays.
                    Case "CaricoEstivoLocale".ToUpper
                        tf.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim myTable As TXTextControl.Table = txText.Tables.GetItem
                        Dim riga As Integer = 3

                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 1, locale.Descrizione)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 2, Format(pro_c.Fi_Tr(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 3, Format(pro_c.Fi_Irr(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 4, Format(pro_c.Fi_v_sen(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 5, Format(pro_c.Fi_v_lat(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 6, Format(pro_c.Fi_int_sen(contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 7, Format(pro_c.Fi_int_lat(contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 8, Format(pro_c.Fi(contatore, contatorePar), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                    ' Collapses the selection onto the closing field so the next room block is
                    ' inserted right after this one.
                    Case "fineLocale".ToUpper
                        tf.Text = ""
                        txText.Selection.Start = tf.Start
                        txText.Selection.Length = 0
                End Select
            End If
        Next

    End Sub

    ''' <summary>
    ''' Emits all units with accumulation first and then all units without, so the report groups
    ''' unit blocks by variant rather than by unit.
    ''' </summary>
    Private Sub UnitaImmobiliari()
        On Error Resume Next

        For Each UI As UnitàImmobiliare In Edificio.UnitàImmobiliari
            UI_Con_Senza(UI, True)
        Next

        For Each UI As UnitàImmobiliare In Edificio.UnitàImmobiliari
            UI_Con_Senza(UI, False)
        Next

    End Sub

    ''' <summary>
    ''' Covers only the rooms of zones in ZoneRiscaldate_conRAFF, in two full passes: with
    ''' accumulation, then without.
    ''' </summary>
    Private Sub Locali()
        On Error Resume Next

        For Each ZR As clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
            For Each locale As clLocale_11300 In ZR.collLocali
                Locale_Con_Senza(ZR, locale, True)
            Next
        Next

        For Each ZR As clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
            For Each locale As clLocale_11300 In ZR.collLocali
                Locale_Con_Senza(ZR, locale, False)
            Next
        Next
    End Sub

    ''' <summary>
    ''' One block per zone in ZoneRiscaldate_conRAFF, each listing the zone's rooms. Unlike the
    ''' other sections, it has no with/without variants.
    ''' </summary>
    Private Sub ZoneRiscaldate()
        On Error Resume Next

        ' The template path does not depend on the zone, so it is resolved once before the loop.
        Dim nomefiledoc As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeDOC_CalcoloProgettoEstivo_ZR_INPUT)

        For Each ZR As clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
            ' The insertion point is taken per zone, so each pass substitutes only the fields of
            ' the block it just loaded.
            Dim inizio As Integer = (txText.Selection.Start)
            If nomefiledoc.ToLower.EndsWith(".docx") Then
                txText.Selection.Load(nomefiledoc, TXTextControl.StreamType.WordprocessingML, ls)
            Else
                txText.Selection.Load(nomefiledoc, TXTextControl.StreamType.RichTextFormat, ls)
            End If

            For Each tf As ApplicationField In txText.ApplicationFields
                If tf.Start >= inizio Then
                    Select Case tf.Parameters(0).ToUpper
                        Case "NomeUI".ToUpper
                            tf.Text = Edificio.UnitàImmobiliari.Find(ZR.GUID_UI).Nome
                        Case "NomeZR".ToUpper
                            tf.Text = ZR.Descrizione
                        Case "TabellaLocali".ToUpper
                            tf.Text = ""
                            txText.InputPosition = New TXTextControl.InputPosition(tf.Start)
                            Dim myTable As TXTextControl.Table = txText.Tables.GetItem
                            Dim riga As Integer = 3

                            Dim contalocali As Integer = 0
                            contalocali = ZR.collLocali.Count

                            ' One table row per room: count - 1 rows are added below the current
                            ' row. With 3 rooms, rows 3 to 5 are filled. A zone without rooms gets
                            ' no rows added and nothing written.
                            If contalocali > 1 Then myTable.Rows.Add(TXTextControl.TableAddPosition.Below, contalocali - 1)

                            For Each locale As clLocale_11300 In ZR.collLocali
                                TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 1, locale.Descrizione)
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 2, Format(locale.SUtile, "#,##0.0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 3, Format(locale.VolumeNetto, "#,##0.0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                ' Design temperature and humidity for the summer case are printed
                                ' without decimals.
                                TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 4, Format(locale.TProgetto_C, "#,##0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, riga, 5, Format(locale.Umidita_C, "#,##0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                riga += 1
                            Next
                        ' Collapses the selection onto the closing field so the next zone block
                        ' follows.
                        Case "fineZR".ToUpper
                            tf.Text = ""
                            txText.Selection.Start = tf.Start
                            txText.Selection.Length = 0
                    End Select
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Entry point. It walks the report's fields, fills the scalar fields, expands each section
    ''' placeholder by clearing it, collapsing the selection onto it and calling the section
    ''' routine, and finally saves the document. Section order in the output follows the order of
    ''' the placeholders in the document.
    ''' </summary>
    Public Sub SostituisciCampiRelazione()
        On Error Resume Next


        RaiseEvent Massimo(5)
        For Each tf As ApplicationField In txText.ApplicationFields
            Select Case tf.Parameters(0).ToUpper
                Case "Albedo".ToUpper
                    ' The albedo text is whatever clProgetto.function_Albedo returns for the
                    ' project's setting, converted with ToString.
                    tf.Text = clProgetto.function_Albedo(progettoCorrente.CarichiEstivi_Albedo).ToString
                Case "MeseEstivo".ToUpper
                    ' The month setting is zero-based, so 1 is added for MonthName.
                    tf.Text = MonthName(progettoCorrente.CarichiEstivi_mese + 1, False)
                Case "DurataEstivo".ToUpper
                    ' Only the 12, 16 and 24 hour values are handled; any other value leaves the
                    ' field text unchanged.
                    Select Case progettoCorrente.CarichiEstivi_hFunz
                        Case clProgetto.E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._12
                            tf.Text = "12 ore"
                        Case clProgetto.E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._16
                            tf.Text = "16 ore"
                        Case clProgetto.E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._24
                            tf.Text = "24 ore"
                    End Select
                Case "ZoneRiscaldate".ToUpper
                    RaiseEvent Avanzamento("Zone riscaldate")

                    ' The placeholder is emptied and the selection collapsed onto it, so the
                    ' section routine's first Selection.Load inserts exactly where the placeholder
                    ' was.
                    tf.Text = ""
                    txText.Selection.Start = tf.Start
                    txText.Selection.Length = 0
                    ZoneRiscaldate()
                Case "Locali".ToUpper
                    RaiseEvent Avanzamento("Locali")

                    tf.Text = ""
                    txText.Selection.Start = tf.Start
                    txText.Selection.Length = 0
                    Locali()
                Case "UnitaImmobiliari".ToUpper
                    RaiseEvent Avanzamento("Unità immobiliari")

                    tf.Text = ""
                    txText.Selection.Start = tf.Start
                    txText.Selection.Length = 0
                    UnitaImmobiliari()
                Case "Edificio".ToUpper
                    RaiseEvent Avanzamento("Edificio")

                    tf.Text = ""
                    txText.Selection.Start = tf.Start
                    txText.Selection.Length = 0
                    ' With-accumulation block first. Its closing field repositions the selection
                    ' so the without-accumulation block follows directly.
                    Edificio_Con_Senza(True)
                    Edificio_Con_Senza(False)


            End Select

        Next

        ' Saves into the temporary folder under StampaGenerica's output name. The path goes into
        ' the property's backing field, so callers read it through NomeFileFinale.
        _NomeFileFinale = IO.Path.Combine(folderTemp, StampaGenerica.NomeDOC_CalcoloProgettoEstivo_OUTPUT)
        TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, _NomeFileFinale)
    End Sub
End Class
