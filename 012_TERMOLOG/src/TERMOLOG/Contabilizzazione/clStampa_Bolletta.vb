' Builds a printable set of per-apartment bills for one season and appends them to the text
' control inherited from clStampa_Base: first a cover page, then one bill for every apartment of
' every building. CalcolaUR runs first and fills dictUR with summed allocator readings, which the
' bill builders read for their UR values. Each page is produced as a temporary .doc file, filled
' by Syncfusion DocIO mail merge from a template and, for bills, reopened in TX Text Control to
' stamp the studio image. Compila_Bollette then appends each file to TxText in order and deletes
' it. Every method runs under On Error Resume Next, so a failing statement is skipped, and a
' document that could not be saved comes back as an empty path and is left out.
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti
Imports Microsoft.VisualBasic.Devices
Imports TERMOLOG.Archivi
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports System.Data

Namespace TERMOLOG.Contabilizzazione
''' <summary>
''' Chapter-based print job: the base class drives progress and chapter selection, while this class
''' supplies the bill chapter and the data behind it.
''' </summary>
Public Class clStampa_Bolletta
    Inherits clStampa_Base

    ''' <summary>
    ''' Season whose buildings, apartments, totals and expense figures feed every document; set once
    ''' in the constructor.
    ''' </summary>
    Private pStagione As Archivi.Contabilizzazione.Stagione
    ''' <summary>
    ''' Summed allocator readings keyed by GUID: the season's GUID maps to the grand total, and each
    ''' apartment using RIPARTITORI maps to its own sum. Filled by CalcolaUR, and read-only for the
    ''' bill builders after that.
    ''' </summary>
    Private dictUR As Dictionary(Of String, Double)

    ''' <summary>
    ''' Passes the text control, condominium, chapter flags and progress controls to the base class;
    ''' only the season is kept here.
    ''' </summary>
    Public Sub New(ByVal _txText As TXTextControl.TextControl, _condo As Condominio, _Stagione As Stagione, _compila As List(Of Boolean), _prgBar As ProgressBar, _lblBar As Label)
        MyBase.New(_txText, _condo, _compila, _prgBar, _lblBar)
        pStagione = _Stagione
    End Sub

    ''' <summary>
    ''' Extends the progress bar's Maximum by the number of steps this job will report, on top of
    ''' whatever the base class sets.
    ''' </summary>
    Protected Overrides Sub InitProgress()

        On Error Resume Next

        Call MyBase.InitProgress()

        ' Counts every apartment across all buildings, because the bill chapter advances the
        ' progress bar once per apartment. Example: two buildings with 3 and 4 apartments give 7.
        Dim numAppartamenti As Integer = 0
        For i As Integer = 0 To pStagione.Edifici.Count - 1
            numAppartamenti += pStagione.Edifici(i).Appartamenti.Count
        Next
        ' Compila(0) reserves a single step, while Compila(1) reserves one step per apartment,
        ' matching the one AvanzaProgress call in each bill builder.
        If Me.Compila(0) = True Then Me.PrgBar.Maximum += 1
        If Me.Compila(1) = True Then Me.PrgBar.Maximum += numAppartamenti

    End Sub

    ''' <summary>
    ''' Dispatches a chapter number to its builder; only chapter 1 has work here, and any other
    ''' number does nothing.
    ''' </summary>
    Protected Overrides Sub CompilaCapitolo(ByVal capitolo As Integer)

        On Error Resume Next

        Select Case capitolo
            Case 1 : Compila_Bollette()
        End Select
    End Sub


    ''' <summary>
    ''' Produces all bills and appends them to TxText. The order is fixed: allocator totals first,
    ''' then the cover, then apartments building by building in collection order.
    ''' </summary>
    Private Sub Compila_Bollette()

        On Error Resume Next

        Dim i As Integer
        Dim j As Integer

        ' Must run before any bill is built, since the builders look up dictUR by the season's and
        ' the apartment's GUID.
        Call CalcolaUR()

        Dim files As New List(Of String)

        ' The cover goes in at index 0 of the list; the merge loop below relies on that position
        ' to put a page break after it.
        files.Add(stampaCopertinaBollette())

        ' One entry per apartment, in building order then apartment order. A bill that failed to
        ' save adds an empty string, so indexes still line up with apartments.
        For i = 0 To pStagione.Edifici.Count - 1
            For j = 0 To pStagione.Edifici(i).Appartamenti.Count - 1
                Call files.Add(Compila_Bollette_UI_New(pStagione.Edifici(i), pStagione.Edifici(i).Appartamenti(j)))
            Next
        Next

        ' Appends each temporary document to the shared control and deletes the file straight
        ' away, so no temp files remain for documents that were appended.
        For i = 0 To files.Count - 1
            ' Empty paths mark documents that were not saved; they are skipped and nothing is
            ' appended or deleted for them.
            If String.IsNullOrEmpty(files(i)) Then Continue For
            GestoreTxtControl.AccodaFile(Me.TxText, files(i), True)
            ' A page break is added only after the cover. Each bill from Compila_Bollette_UI_New
            ' already ends with its own page break. If the cover path is empty, index 0 is skipped
            ' and no break is added either.
            If i = 0 Then GestoreTxtControl.InterruzionePagina(Me.TxText)
            IO.File.Delete(files(i))
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds dictUR from scratch on every call, summing rad.LetturaRipartitori.Qct over every
    ''' radiator in every room of each allocator-billed apartment.
    ''' </summary>
    Private Sub CalcolaUR()
        On Error Resume Next

        ' Created lazily and cleared, so calling again for the same season does not hit
        ' duplicate-key errors from an earlier run.
        If dictUR Is Nothing Then dictUR = New Dictionary(Of String, Double)
        dictUR.Clear()
        ' The season's own GUID holds the running grand total, starting at 0.
        dictUR.Add(pStagione.GUID, 0)

        Dim Ur As Double = 0

        For Each e As Archivi.Contabilizzazione.Edificio In pStagione.Edifici
            For Each ui As Archivi.Contabilizzazione.Appartamento In e.Appartamenti
                ' Apartments billed any other way get no dictUR entry; readers guard their lookups
                ' with the same RIPARTITORI check.
                If ui.TipoContabilizzazioneH <> Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI Then Continue For

                ' Reset for each apartment so sums do not carry over. Example: radiators with Qct
                ' 120.5 and 80 give Ur = 200.5 for that apartment.
                Ur = 0
                For Each amb As Archivi.Contabilizzazione.Ambiente In ui.Ambienti
                    For Each rad As Archivi.Contabilizzazione.Radiatore In amb.Radiatori
                        Ur += rad.LetturaRipartitori.Qct
                    Next
                Next
                ' A duplicate apartment GUID would make Add fail and be skipped under Resume Next,
                ' but the next line would still add Ur to the season total.
                dictUR.Add(ui.GUID, Ur)
                ' The grand total is the sum of every apartment's Ur, so it stays 0 when no
                ' apartment uses allocators. UR_T / ur_t then print "-".
                dictUR(pStagione.GUID) += Ur
            Next
        Next

    End Sub

    ''' <summary>
    ''' Builds one apartment's bill entirely in TX Text Control. It loads the bill template, fills
    ''' each application field by its first parameter and builds the meter and allocator tables in
    ''' place, then saves to a per-apartment temp file.
    ''' </summary>
    Private Function Compila_Bollette_UI(ByVal edificio As Archivi.Contabilizzazione.Edificio, ByVal ui As Archivi.Contabilizzazione.Appartamento) As String

        On Error Resume Next
        Call AvanzaProgress("Bollette " & edificio.Nome & " - " & ui.Nome)

        ' The file name includes the apartment GUID, so each apartment gets its own temp path.
        ' This is the same path Compila_Bollette_UI_New uses.
        Dim specificPathForThis = IO.Path.Combine(Global.My.Computer.FileSystem.SpecialDirectories.Temp, $"Bolletta_UI_{ui.GUID}.doc")

        Using tx As New TXTextControl.TextControl

            Call tx.CreateControl()

            Dim pathTemplate As String

            pathTemplate = IO.Path.Combine(Programma.Folder_Templates, "Contabilizzazione_Bollette_UI.doc")

            ' Position before loading; fields that start before it are skipped below, so only
            ' fields from the loaded template are filled.
            Dim start As Integer = tx.Selection.Start

            ' HtmlUnicode field format lets the template's application fields be read back as
            ' ApplicationFields with their parameters.
            Dim load_settings As New TXTextControl.LoadSettings() With {.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.HtmlUnicode}
            tx.Selection.Load(pathTemplate, TXTextControl.StreamType.MSWord, load_settings)


            ' Each field first goes through the shared base-class fillers for condominium, studio,
            ' building and apartment, then through the Select below. A field none of them
            ' recognise keeps its template text.
            For Each field As TXTextControl.ApplicationField In tx.ApplicationFields
                If field.Start < start Then Continue For
                StampaCondominio(tx, field, Condo)
                StampaStudio(tx, field, AnagraficaStudio.Studio)
                StampaEdificio(tx, field, edificio)
                StampaAppartamento(tx, field, ui)


                ' Matching upper-cases the field's first parameter, so template field names are
                ' case-insensitive. Some cases accept two aliases (for example QUI_CLI_C_T and
                ' QUI_CLE_T).
                Select Case field.Parameters(0).ToUpper
                    Case "STAGIONE" : field.Text = Me.pStagione.ToString
                    Case "DAL" : field.Text = pStagione.DataInizio.ToShortDateString
                    Case "AL" : field.Text = pStagione.DataFine.ToShortDateString
                    Case "DATA_DOC" : field.Text = Today.ToShortDateString


                    ' The total shows "-" unless the grand total from CalcolaUR is above 0. It is
                    ' formatted with two decimals in the current culture.
                    Case "UR_T"
                        field.Text = "-"
                        If dictUR(pStagione.GUID) > 0 Then
                            field.Text = dictUR(pStagione.GUID).ToString("N2")
                        End If
                    Case "QUI_CLI_T" : field.Text = pStagione.Q_u_cli_tot.ToString("N2")
                    Case "QUI_ACS_T" : field.Text = pStagione.Q_u_acs_tot.ToString("N2")
                    Case "QUI_CLI_C_T", "QUI_CLE_T" : field.Text = pStagione.Q_u_cle_tot.ToString("N2")

                    Case "QCLI" : field.Text = pStagione.QcliINV.ToString("N2")
                    Case "QACS" : field.Text = pStagione.Qinv_acs_t.ToString("N2")
                    Case "QCLI_C", "QCLE" : field.Text = pStagione.Qinv_cle_t.ToString("N2")

                    Case "Q_CLI_TOT" : field.Text = pStagione.Q_cli_tot.ToString("N2")
                    Case "Q_ACS_TOT" : field.Text = pStagione.Q_acs_tot.ToString("N2")
                    Case "Q_CLE_TOT" : field.Text = pStagione.Q_cle_tot.ToString("N2")

                    Case "SE_CLI" : field.Text = pStagione.Se_cli.ToString("N2")
                    Case "SE_ACS" : field.Text = pStagione.Se_acs.ToString("N2")
                    Case "SE_CLE" : field.Text = pStagione.Se_cle.ToString("N2")

                    Case "C_CLI" : field.Text = pStagione.c_cli.ToString("N4")
                    Case "C_ACS" : field.Text = pStagione.c_acs.ToString("N4")
                    Case "C_CLE" : field.Text = pStagione.c_cle.ToString("N4")

                    Case "S_UI_CLI" : field.Text = pStagione.Spese.Sui_CLI.ToString("N2")
                    Case "S_UI_ACS" : field.Text = pStagione.Spese.Sui_ACS.ToString("N2")
                    Case "S_UI_CLI_C", "S_UI_CLE" : field.Text = pStagione.Spese.Sui_Cle.ToString("N2")

                    ' Net value: the Spese amount minus the matching Sgest amount. Example: Sp_CLI
                    ' 3400 and Sgest_cli 400 print 3,000.00 (separators depend on culture).
                    Case "SP_CLI" : field.Text = (pStagione.Spese.Sp_CLI - pStagione.Sgest_cli).ToString("N2")
                    Case "SP_ACS" : field.Text = (pStagione.Spese.Sp_ACS - pStagione.Sgest_acs).ToString("N2")
                    Case "SP_CLI_C", "SP_CLE" : field.Text = (pStagione.Spese.Sp_CLE - pStagione.Sgest_cle).ToString("N2")

                    Case "SGEST_CLI" : field.Text = pStagione.Sgest_cli.ToString("N2")
                    Case "SGEST_ACS" : field.Text = pStagione.Sgest_acs.ToString("N2")
                    Case "SGEST_CLE" : field.Text = pStagione.Sgest_cle.ToString("N2")

                    ' Sum of Sui and Sp from the season's Spese. Example: Sui_CLI 1200 plus Sp_CLI
                    ' 3400 print 4,600.00.
                    Case "ST_CLI" : field.Text = (pStagione.Spese.Sui_CLI + pStagione.Spese.Sp_CLI).ToString("N2")
                    Case "ST_ACS" : field.Text = (pStagione.Spese.Sui_ACS + pStagione.Spese.Sp_ACS).ToString("N2")
                    Case "ST_CLE" : field.Text = (pStagione.Spese.Sui_Cle + pStagione.Spese.Sp_CLE).ToString("N2")

                    Case "S_UC_CLI" : field.Text = pStagione.Spese.Suc_CLI.ToString("N2")
                    Case "S_UC_ACS" : field.Text = pStagione.Spese.Suc_ACS.ToString("N2")
                    Case "S_UC_CLI_C", "S_UC_CLE" : field.Text = pStagione.Spese.Suc_Cle.ToString("N2")

                    ' Read from dictUR only for allocator-billed apartments, which are exactly the
                    ' ones CalcolaUR keyed; any other apartment shows "-".
                    Case "UR_UI"
                        field.Text = "-"
                        If ui.TipoContabilizzazioneH = Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI Then
                            field.Text = dictUR(ui.GUID).ToString("N2")
                        End If

                    Case "QUI_CLI" : field.Text = ui.Q_ui_cli.ToString("N2")
                    Case "QUI_ACS" : field.Text = ui.Q_ui_acs.ToString("N2")
                    Case "QUI_CLE" : field.Text = ui.Q_ui_cle.ToString("N2")

                    Case "MILL_CLI" : field.Text = ui.Mill_cli.ToString("N3")
                    Case "MILL_ACS" : field.Text = ui.Mill_acs.ToString("N3")
                    Case "MILL_CLE" : field.Text = ui.Mill_cle.ToString("N3")

                    Case "QINV_CLI" : field.Text = ui.Q_inv_cli.ToString("N2")
                    Case "QINV_ACS" : field.Text = ui.Q_inv_acs.ToString("N2")
                    Case "QINV_CLE" : field.Text = ui.Q_inv_cle.ToString("N2")

                    Case "QUI_T_CLI" : field.Text = ui.Q_tot_cli.ToString("N2")
                    Case "QUI_T_ACS" : field.Text = ui.Q_tot_acs.ToString("N2")
                    Case "QUI_T_CLE" : field.Text = ui.Q_tot_cle.ToString("N2")

                    Case "SUI_CLI" : field.Text = ui.Spese.Sui_CLI.ToString("N2")
                    Case "SUI_ACS" : field.Text = ui.Spese.Sui_ACS.ToString("N2")
                    Case "SUI_CLE" : field.Text = ui.Spese.Sui_Cle.ToString("N2")

                    Case "SP_CLI_UI" : field.Text = ui.Spese.Sp_CLI.ToString("N2")
                    Case "SP_ACS_UI" : field.Text = ui.Spese.Sp_ACS.ToString("N2")
                    Case "SP_CLE_UI" : field.Text = ui.Spese.Sp_CLE.ToString("N2")

                    Case "MILL_P" : field.Text = ui.Millesimi.ToString("N3")

                    Case "SUC_CLI" : field.Text = ui.Spese.Suc_CLI.ToString("N2")
                    Case "SUC_ACS" : field.Text = ui.Spese.Suc_ACS.ToString("N2")
                    Case "SUC_CLE" : field.Text = ui.Spese.Suc_Cle.ToString("N2")

                    Case "SCLI" : field.Text = ui.Spese.Scli.ToString("N2")
                    Case "SACS" : field.Text = ui.Spese.Sacs.ToString("N2")
                    Case "SCLE" : field.Text = ui.Spese.Scle.ToString("N2")

                    Case "SPESETOTALI_UI" : field.Text = ui.Spese.Stot.ToString("N2")

                    ' Fills the meter table whose anchor is this field. The field text becomes
                    ' "-", then one row per active metered service is written, starting under the
                    ' header row.
                    Case "CONTATORI"
                        field.Text = "-"
                        ' A service counts only when the season enables it and the apartment's
                        ' accounting type for it is meter-based. For W, either of two types
                        ' qualifies.
                        Dim hasH As Boolean = pStagione.DatiGenerali.ServizioH AndAlso ui.TipoContabilizzazioneH = Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE
                        Dim hasW As Boolean = pStagione.DatiGenerali.ServizioW AndAlso (ui.TipoContabilizzazioneW = Appartamento.E_TIPO_CONTABILIZZAZIONE_W.Forfait_a_contatore OrElse ui.TipoContabilizzazioneW = Appartamento.E_TIPO_CONTABILIZZAZIONE_W.CONTATORE_VOLUMETRICO)
                        Dim hasC As Boolean = pStagione.DatiGenerali.ServizioC AndAlso ui.TipoContabilizzazioneC = Appartamento.E_TIPO_CONTABILIZZAZIONE_C.CONTATORE_CALORE

                        ' With no metered service, Continue For moves on to the next field and
                        ' leaves the table as in the template.
                        If hasH = False AndAlso hasW = False AndAlso hasC = False Then Continue For

                        ' Moving the input position into the field places the caret inside the
                        ' template table, so the next line picks up that table.
                        tx.InputPosition = New TXTextControl.InputPosition(field.Start)

                        ' GetItem with no arguments returns the table at the current input
                        ' position.
                        Dim t As TXTextControl.Table = tx.Tables.GetItem
                        Dim rowsNeeded As Integer = 0
                        If hasH Then rowsNeeded += 1
                        If hasW Then rowsNeeded += 1
                        If hasC Then rowsNeeded += 1
                        ' The template table holds one data row, so only rowsNeeded - 1 rows are
                        ' added. Example: H and C active give 2 needed, so 1 row is added.
                        If rowsNeeded > 1 Then Call t.Rows.Add(TXTextControl.TableAddPosition.After, rowsNeeded - 1)

                        ' Row 1 is the header, so data starts at row 2; each written service moves
                        ' iRow down one. With H and C, H goes to row 2 and C to row 3.
                        Dim iRow As Integer = 2

                        If hasH Then
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 1, "Servizio H")
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 2, ui.LetturaContatoreH.L1.ToString("N2"))
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 3, ui.LetturaContatoreH.L2.ToString("N2"))
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 4, ui.LetturaContatoreH.L2N.ToString("N2"))
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            iRow += 1
                        End If

                        If hasW Then
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 1, "Servizio W")
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 2, ui.LetturaContatoreW.L1.ToString("N2"))
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 3, ui.LetturaContatoreW.L2.ToString("N2"))
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 4, ui.LetturaContatoreW.L2N.ToString("N2"))
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            iRow += 1
                        End If

                        If hasC Then
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 1, "Servizio C")
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 2, ui.LetturaContatoreC.L1.ToString("N2"))
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 3, ui.LetturaContatoreC.L2.ToString("N2"))
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 4, ui.LetturaContatoreC.L2N.ToString("N2"))
                            tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            iRow += 1
                        End If

                    ' Fills the allocator table anchored at this field, with one row per radiator
                    ' across nine columns: room, radiator code, allocator code, Kq, Kc, the three
                    ' readings and Qct.
                    Case "RIPARTITORI"

                        field.Text = "-"
                        ' The field text is set to "-" before this check, so apartments not billed
                        ' by allocators show "-" and their table is left untouched.
                        If ui.TipoContabilizzazioneH <> Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI Then Continue For

                        tx.InputPosition = New TXTextControl.InputPosition(field.Start)

                        Dim t As TXTextControl.Table = tx.Tables.GetItem
                        ' Total radiators across all rooms, which sets how many data rows the
                        ' table needs. Example: rooms with 2 and 3 radiators need 5 rows, so 4 are
                        ' added.
                        Dim num As Integer = 0

                        For Each amb As Archivi.Contabilizzazione.Ambiente In ui.Ambienti
                            num += amb.Radiatori.Count
                        Next

                        ' Zero radiators adds no rows and writes nothing, leaving the template's
                        ' single row as it was.
                        If num > 1 Then Call t.Rows.Add(TXTextControl.TableAddPosition.After, num - 1)

                        ' Rows are written room by room in collection order, starting under the
                        ' header row.
                        Dim iRow As Integer = 2

                        For Each amb As Archivi.Contabilizzazione.Ambiente In ui.Ambienti
                            For Each rad As Archivi.Contabilizzazione.Radiatore In amb.Radiatori
                                Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 1, amb.Nome)
                                tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 2, rad.Codice)
                                tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 3, rad.Ripartitore.Codice)
                                tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 4, rad.Ripartitore.Kq.ToString("N3"))
                                tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 5, rad.Ripartitore.Kc.ToString("N3"))
                                tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 6, rad.LetturaRipartitori.L1.ToString("N2"))
                                tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 7, rad.LetturaRipartitori.L2.ToString("N2"))
                                tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 8, rad.LetturaRipartitori.L2N.ToString("N2"))
                                tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                Call GestoreTxtControl.ScriviCella_TabelleVariabili(tx, t, iRow, 9, rad.LetturaRipartitori.Qct.ToString("N2"))
                                tx.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                iRow += 1
                            Next
                        Next

                End Select


            Next

            ' Deleting any earlier file first means the Exists check below reflects only this
            ' save. A failed save then returns an empty path instead of a stale document.
            If IO.File.Exists(specificPathForThis) Then IO.File.Delete(specificPathForThis)
            GestoreTxtControl.SalvaFile(tx, specificPathForThis)
        End Using

        ' An empty string tells Compila_Bollette to skip this apartment.
        If IO.File.Exists(specificPathForThis) Then
            Return specificPathForThis
        Else
            Return String.Empty
        End If
    End Function


    ''' <summary>
    ''' Builds the cover page by mail-merging condominium and studio details into the cover
    ''' template. It saves to a fixed temp file name and returns the path, or an empty string if no
    ''' file was saved.
    ''' </summary>
    Private Function stampaCopertinaBollette() As String

        On Error Resume Next

        Dim fpath As String = IO.Path.Combine(Global.My.Computer.FileSystem.SpecialDirectories.Temp, "Contabilizzazione_copertina_bollette.doc")
        Dim fTemplate As String = IO.Path.Combine(Programma.Folder_Templates, "Contabilizzazione_copertina_bollette.doc")
        Dim doc As New WordDocument
        doc.Open(fTemplate, FormatType.Doc)
        ' Merge settings: groups with no rows and paragraphs left empty are removed, and merge
        ' fields without a value are cleared instead of keeping their field codes.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        ' Without mapped fields, template field names are matched directly to the DataTable column
        ' names.
        doc.MailMerge.MappedFields.Clear()

        ''Creating a DataSet
        Dim HT As New System.Collections.ArrayList
        ' HT lists the groups for ExecuteNestedGroup: each DictionaryEntry pairs a table name with
        ' a relation expression, and an empty expression means every row of that table.
        Dim E As DictionaryEntry
        Dim ds_Grouping As New DataSet
        ''Creating a table
        ds_Grouping.Tables.Add("p_Generale0")
        ds_Grouping.Tables("p_Generale0").Columns.Add("NomeCondominio", GetType(String))
        ds_Grouping.Tables("p_Generale0").Columns.Add("IndirizzoEdificio", GetType(String))
        ds_Grouping.Tables("p_Generale0").Columns.Add("ComuneCAP", GetType(String))
        ds_Grouping.Tables("p_Generale0").Columns.Add("Comune", GetType(String))
        ds_Grouping.Tables("p_Generale0").Columns.Add("Provincia", GetType(String))

        ds_Grouping.Tables("p_Generale0").Columns.Add("Nome_Studio", GetType(String))
        ds_Grouping.Tables("p_Generale0").Columns.Add("Indirizzo_Studio", GetType(String))
        ds_Grouping.Tables("p_Generale0").Columns.Add("Comune_Studio", GetType(String))
        ds_Grouping.Tables("p_Generale0").Columns.Add("Provincia_Studio", GetType(String))
        ds_Grouping.Tables("p_Generale0").Columns.Add("CAP_Studio", GetType(String))
        ds_Grouping.Tables("p_Generale0").Columns.Add("Telefono_Studio", GetType(String))
        ds_Grouping.Tables("p_Generale0").Columns.Add("Email_Studio", GetType(String))


        ''Creating a table
        HT.Clear()
        ' The key must equal the DataTable name and the group name in the template, here
        ' p_Generale0.
        E = New DictionaryEntry("p_Generale0", String.Empty)
        HT.Add(E)

        ' Values go in by position, so their order must match the columns above. The ?. operators
        ' yield Nothing when the city or the studio's comune is missing, so the row is still
        ' built.
        ds_Grouping.Tables("p_Generale0").Rows.Add(New Object() {
                                                             Me.Condo.Nome _
                                                        , Me.Condo.Città?.Indirizzo _
                                                        , Me.Condo.Città?.CAP _
                                                        , Me.Condo.Città?.Nome _
                                                        , Condo.Città?.Provincia _
                                                        , AnagraficaStudio.Studio.Nome _
                                                        , AnagraficaStudio.Studio.indirizzo_studio _
                                                        , AnagraficaStudio.Studio.Comune_Studio?.Nome _
                                                        , AnagraficaStudio.Studio.Comune_Studio?.Provincia _
                                                        , AnagraficaStudio.Studio.cap_studio _
                                                        , AnagraficaStudio.Studio.tel_studio _
                                                        , AnagraficaStudio.Studio.email _
                                                       }
        )

        ' Fills the p_Generale0 group in the template from its single row.
        doc.MailMerge.ExecuteNestedGroup(ds_Grouping, HT)

        ' As with the bills, removing the old file first ties the result to this save: a save that
        ' fails leaves no file, and the method returns an empty path.
        If IO.File.Exists(fpath) Then IO.File.Delete(fpath)
        doc.Save(fpath)
        doc.Close()

        ' Compila_Bollette appends this file at index 0 and deletes it after use.
        If IO.File.Exists(fpath) Then
            Return fpath
        Else
            Return String.Empty

        End If


    End Function

    ''' <summary>
    ''' Builds one apartment's bill with Syncfusion DocIO. It runs three nested-group merges on the
    ''' bill template: general data, meter rows and allocator rows. It saves the result, then
    ''' reopens it in TX Text Control to stamp the studio image and add a closing page break.
    ''' </summary>
    Private Function Compila_Bollette_UI_New(ByVal edificio As Archivi.Contabilizzazione.Edificio, ByVal ui As Archivi.Contabilizzazione.Appartamento) As String

        On Error Resume Next
        Call AvanzaProgress("Bollette " & edificio.Nome & " - " & ui.Nome)

        ' Per-apartment temp path keyed by GUID. It is overwritten here and deleted by
        ' Compila_Bollette once the file has been appended.
        Dim fpath As String = IO.Path.Combine(Global.My.Computer.FileSystem.SpecialDirectories.Temp, $"Bolletta_UI_{ui.GUID}.doc")
        Dim doc As New WordDocument



        Dim pathTemplate As String

        pathTemplate = IO.Path.Combine(Programma.Folder_Templates, "Contabilizzazione_Bollette_UI.doc")

        ' Same template name as Compila_Bollette_UI, filled here by merge-field names (the
        ' DataTable columns) instead of TX application fields.
        doc.Open(pathTemplate, FormatType.Doc)
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True


        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        ''Creating a DataSet
        Dim HT As New System.Collections.ArrayList
        Dim E As DictionaryEntry
        Dim ds_Grouping As New DataSet

        ''Creating a table
        ds_Grouping.Tables.Add("p_Generale1")
        ds_Grouping.Tables("p_Generale1").Columns.Add("Condominio", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Indirizzo", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Comune", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Provincia", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("ComuneCAP", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("CFCondominio", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Amm_Nome", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Amm_Cognome", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Amm_Societa", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Amm_Indir", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Amm_Comune", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Amm_Provincia", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Amm_Tel", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Amm_email", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Nome_Studio", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Indirizzo_Studio", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Comune_Studio", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Provincia_Studio", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("CAP_Studio", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Telefono_Studio", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Email_Studio", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Nome_Edificio", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Indirizzo_Edificio", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Stagione", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Nome_UI", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Interno_UI", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Piano_UI", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Scala_UI", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Nome_occ", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Cognome_occ", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Indirizzo_occ", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("CAP_occ", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Citta_occ", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("PV_occ", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Dal", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Al", GetType(String))

        ' Needs dictUR filled by CalcolaUR; prints "-" when the season's allocator total is 0.
        Dim ur_t As String = "-"
        If dictUR(pStagione.GUID) > 0 Then
            ur_t = dictUR(pStagione.GUID).ToString("N2")
        End If

        ds_Grouping.Tables("p_Generale1").Columns.Add("ur_t", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Qui_cli_t", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Qui_ACS_t", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Qui_cle_t", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Qcli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("QACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Qcle", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Q_cli_tot", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Q_acs_tot", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Q_cle_tot", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Se_cli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Se_ACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Se_cle", GetType(String))


        ds_Grouping.Tables("p_Generale1").Columns.Add("C_cli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("C_ACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("C_cle", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("S_ui_cli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("S_ui_ACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("S_ui_cle", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Sp_cli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Sp_ACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Sp_cle", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Sgest_cli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Sgest_ACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Sgest_cle", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("St_cli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("St_ACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("St_cle", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("S_uc_cli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("S_uc_ACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("S_uc_cle", GetType(String))

        ' The lookup is guarded by the same RIPARTITORI test CalcolaUR used to add apartment keys,
        ' so the key exists whenever it is read.
        Dim ur_UI As String = "-"
        If ui.TipoContabilizzazioneH = Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI Then
            ur_UI = dictUR(ui.GUID).ToString("N2")
        End If

        ds_Grouping.Tables("p_Generale1").Columns.Add("ur_UI", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Qui_cli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Qui_ACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Qui_cle", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("mill_cli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("mill_ACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("mill_cle", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Qinv_cli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Qinv_acs", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Qinv_cle", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("QUI_t_cli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("QUI_t_ACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("QUI_t_cle", GetType(String))


        ds_Grouping.Tables("p_Generale1").Columns.Add("Sui_cli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Sui_ACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Sui_cle", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Sp_cli_UI", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Sp_ACS_UI", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Sp_cle_UI", GetType(String))


        ds_Grouping.Tables("p_Generale1").Columns.Add("mill_p", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Suc_cli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Suc_ACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Suc_cle", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Scli", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("SACS", GetType(String))
        ds_Grouping.Tables("p_Generale1").Columns.Add("Scle", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("SpeseTotali_UI", GetType(String))

        ds_Grouping.Tables("p_Generale1").Columns.Add("Data_doc", GetType(String))


        ''Creating a table
        HT.Clear()
        ' Each merge reuses HT: it is cleared and refilled with the table name for the next
        ' ExecuteNestedGroup call.
        E = New DictionaryEntry("p_Generale1", String.Empty)
        HT.Add(E)

        ' A single row whose values must line up one-to-one with the columns added above, in the
        ' same order. Season figures use two decimals except the c_ values (four) and the
        ' thousandths values (three).
        ds_Grouping.Tables("p_Generale1").Rows.Add(New Object() {
                                                             Condo.Nome _
                                                           , Condo.Città?.Indirizzo _
                                                           , Condo.Città?.Nome _
                                                           , Condo.Città?.Provincia _
                                                           , Condo.Città?.CAP _
                                                           , Condo.CodiceFiscale _
                                                           , Condo.Amministratore?.Nome _
                                                           , Condo.Amministratore?.Cognome _
                                                           , Condo.Amministratore?.RagioneSociale _
                                                           , Condo.Amministratore?.indirizzo_abitazione _
                                                           , Condo.Amministratore?.citta_abitazione _
                                                           , Condo.Amministratore?.prov_abitazione _
                                                           , Condo.Amministratore?.tel_abitazione _
                                                           , Condo.Amministratore?.email _
                                                           , AnagraficaStudio.Studio.Nome _
                                                           , AnagraficaStudio.Studio.indirizzo_studio _
                                                           , AnagraficaStudio.Studio.Comune_Studio?.Nome _
                                                           , AnagraficaStudio.Studio.Comune_Studio?.Provincia _
                                                           , AnagraficaStudio.Studio.cap_studio _
                                                           , AnagraficaStudio.Studio.tel_studio _
                                                           , AnagraficaStudio.Studio.email _
                                                           , edificio.Nome _
                                                           , edificio.Città?.Indirizzo _
                                                           , pStagione.ToString _
                                                           , ui.Nome _
                                                           , ui.Interno _
                                                           , ui.Piano _
                                                           , ui.Scala _
                                                           , ui.Occupante?.Nome _
                                                           , ui.Occupante?.Cognome _
                                                           , ui.Occupante?.indirizzo_abitazione _
                                                           , ui.Occupante?.cap_abitazione _
                                                           , ui.Occupante?.citta_abitazione _
                                                           , ui.Occupante?.prov_abitazione _
                                                           , pStagione.DataInizio.ToShortDateString _
                                                           , pStagione.DataFine.ToShortDateString _
                                                           , ur_t _
                                                           , pStagione.Q_u_cli_tot.ToString("N2") _
                                                           , pStagione.Q_u_acs_tot.ToString("N2") _
                                                           , pStagione.Q_u_cle_tot.ToString("N2") _
                                                           , pStagione.QcliINV.ToString("N2") _
                                                           , pStagione.Qinv_acs_t.ToString("N2") _
                                                           , pStagione.Qinv_cle_t.ToString("N2") _
                                                           , pStagione.Q_cli_tot.ToString("N2") _
                                                           , pStagione.Q_acs_tot.ToString("N2") _
                                                           , pStagione.Q_cle_tot.ToString("N2") _
                                                           , pStagione.Se_cli.ToString("N2") _
                                                           , pStagione.Se_acs.ToString("N2") _
                                                           , pStagione.Se_cle.ToString("N2") _
                                                           , pStagione.c_cli.ToString("N4") _
                                                           , pStagione.c_acs.ToString("N4") _
                                                           , pStagione.c_cle.ToString("N4") _
                                                           , pStagione.Spese.Sui_CLI.ToString("N2") _
                                                           , pStagione.Spese.Sui_ACS.ToString("N2") _
                                                           , pStagione.Spese.Sui_Cle.ToString("N2") _
                                                           , (pStagione.Spese.Sp_CLI - pStagione.Sgest_cli).ToString("N2") _
                                                           , (pStagione.Spese.Sp_ACS - pStagione.Sgest_acs).ToString("N2") _
                                                           , (pStagione.Spese.Sp_CLE - pStagione.Sgest_cle).ToString("N2") _
                                                           , pStagione.Sgest_cli.ToString("N2") _
                                                           , pStagione.Sgest_acs.ToString("N2") _
                                                           , pStagione.Sgest_cle.ToString("N2") _
                                                           , (pStagione.Spese.Sui_CLI + pStagione.Spese.Sp_CLI).ToString("N2") _
                                                           , (pStagione.Spese.Sui_ACS + pStagione.Spese.Sp_ACS).ToString("N2") _
                                                           , (pStagione.Spese.Sui_Cle + pStagione.Spese.Sp_CLE).ToString("N2") _
                                                           , pStagione.Spese.Suc_CLI.ToString("N2") _
                                                           , pStagione.Spese.Suc_ACS.ToString("N2") _
                                                           , pStagione.Spese.Suc_Cle.ToString("N2") _
                                                           , ur_UI _
                                                           , ui.Q_ui_cli.ToString("N2") _
                                                           , ui.Q_ui_acs.ToString("N2") _
                                                           , ui.Q_ui_cle.ToString("N2") _
                                                           , ui.Mill_cli.ToString("N3") _
                                                           , ui.Mill_acs.ToString("N3") _
                                                           , ui.Mill_cle.ToString("N3") _
                                                           , ui.Q_inv_cli.ToString("N2") _
                                                           , ui.Q_inv_acs.ToString("N2") _
                                                           , ui.Q_inv_cle.ToString("N2") _
                                                           , ui.Q_tot_cli.ToString("N2") _
                                                           , ui.Q_tot_acs.ToString("N2") _
                                                           , ui.Q_tot_cle.ToString("N2") _
                                                           , ui.Spese.Sui_CLI.ToString("N2") _
                                                           , ui.Spese.Sui_ACS.ToString("N2") _
                                                           , ui.Spese.Sui_Cle.ToString("N2") _
                                                           , ui.Spese.Sp_CLI.ToString("N2") _
                                                           , ui.Spese.Sp_ACS.ToString("N2") _
                                                           , ui.Spese.Sp_CLE.ToString("N2") _
                                                           , ui.Millesimi.ToString("N3") _
                                                           , ui.Spese.Suc_CLI.ToString("N2") _
                                                           , ui.Spese.Suc_ACS.ToString("N2") _
                                                           , ui.Spese.Suc_Cle.ToString("N2") _
                                                           , ui.Spese.Scli.ToString("N2") _
                                                           , ui.Spese.Sacs.ToString("N2") _
                                                           , ui.Spese.Scle.ToString("N2") _
                                                           , ui.Spese.Stot.ToString("N2") _
                                                           , Today.ToShortDateString
                                                       }
        )

        ' Merges the p_Generale1 group; the meter and allocator groups are merged separately below
        ' from their own DataSets.
        doc.MailMerge.ExecuteNestedGroup(ds_Grouping, HT)


        ''Creating a DataSet
        Dim ds_Grouping_ As New DataSet
        ''Creating a table
        ds_Grouping_.Tables.Add("Contatori")
        ds_Grouping_.Tables("Contatori").Columns.Add("Contatori_Servizio", GetType(String))
        ds_Grouping_.Tables("Contatori").Columns.Add("Contatori_Liniziale", GetType(String))
        ds_Grouping_.Tables("Contatori").Columns.Add("Contatori_Lfinale", GetType(String))
        ds_Grouping_.Tables("Contatori").Columns.Add("Contatori_Laggiuntiva", GetType(String))

        ''Creating a table
        HT.Clear()
        E = New DictionaryEntry("Contatori", String.Empty)
        HT.Add(E)

        ' Same service rules as the CONTATORI branch of Compila_Bollette_UI: a service counts only
        ' when the season enables it and the apartment type for it is meter-based.
        Dim hasH As Boolean = pStagione.DatiGenerali.ServizioH AndAlso ui.TipoContabilizzazioneH = Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE
        Dim hasW As Boolean = pStagione.DatiGenerali.ServizioW AndAlso (ui.TipoContabilizzazioneW = Appartamento.E_TIPO_CONTABILIZZAZIONE_W.Forfait_a_contatore OrElse ui.TipoContabilizzazioneW = Appartamento.E_TIPO_CONTABILIZZAZIONE_W.CONTATORE_VOLUMETRICO)
        Dim hasC As Boolean = pStagione.DatiGenerali.ServizioC AndAlso ui.TipoContabilizzazioneC = Appartamento.E_TIPO_CONTABILIZZAZIONE_C.CONTATORE_CALORE

        ' With no metered service the table stays empty. The merge still runs, and
        ' RemoveEmptyGroup strips the meter group from the document.
        If hasH = False AndAlso hasW = False AndAlso hasC = False Then GoTo salta_contatori
        ' The lowercase "contatori" resolves to the "Contatori" table, because DataTableCollection
        ' falls back to a case-insensitive match when exactly one table matches. Rows are added in
        ' H, W, C order.
        If hasH Then ds_Grouping_.Tables("contatori").Rows.Add(
            {
            "Servizio H" _
            , ui.LetturaContatoreH.L1.ToString("N2") _
            , ui.LetturaContatoreH.L2.ToString("N2") _
            , ui.LetturaContatoreH.L2N.ToString("N2")
            })

        If hasW Then ds_Grouping_.Tables("contatori").Rows.Add(
            {
            "Servizio W" _
            , ui.LetturaContatoreW.L1.ToString("N2") _
            , ui.LetturaContatoreW.L2.ToString("N2") _
            , ui.LetturaContatoreW.L2N.ToString("N2")
            })

        If hasC Then ds_Grouping_.Tables("contatori").Rows.Add(
            {
            "Servizio C" _
            , ui.LetturaContatoreC.L1.ToString("N2") _
            , ui.LetturaContatoreC.L2.ToString("N2") _
            , ui.LetturaContatoreC.L2N.ToString("N2")
            })

salta_contatori:

        ' Merges the Contatori group with zero to three rows, one per active service.
        doc.MailMerge.ExecuteNestedGroup(ds_Grouping_, HT)

        Dim ds_Grouping_e As New DataSet
        ''Creating a table
        ds_Grouping_e.Tables.Add("Ripartitori")
        ds_Grouping_e.Tables("Ripartitori").Columns.Add("Ripartitori", GetType(String))
        ds_Grouping_e.Tables("Ripartitori").Columns.Add("Ripartitori_RAD", GetType(String))
        ds_Grouping_e.Tables("Ripartitori").Columns.Add("Ripartitori_NRip", GetType(String))
        ds_Grouping_e.Tables("Ripartitori").Columns.Add("Ripartitori_kq", GetType(String))
        ds_Grouping_e.Tables("Ripartitori").Columns.Add("Ripartitori_kc", GetType(String))
        ds_Grouping_e.Tables("Ripartitori").Columns.Add("Ripartitori_Liniziale", GetType(String))
        ds_Grouping_e.Tables("Ripartitori").Columns.Add("Ripartitori_Lfinale", GetType(String))
        ds_Grouping_e.Tables("Ripartitori").Columns.Add("Ripartitori_Laggiuntiva", GetType(String))
        ds_Grouping_e.Tables("Ripartitori").Columns.Add("Ripartitori_ur", GetType(String))

        ''Creating a table
        HT.Clear()
        E = New DictionaryEntry("Ripartitori", String.Empty)
        HT.Add(E)

        ' Only allocator-billed apartments get rows, one per radiator in room order. Any other
        ' apartment merges an empty table, and its group is removed.
        If ui.TipoContabilizzazioneH = Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI Then

            For Each amb As Archivi.Contabilizzazione.Ambiente In ui.Ambienti
                For Each rad As Archivi.Contabilizzazione.Radiatore In amb.Radiatori
                    ds_Grouping_e.Tables("Ripartitori").Rows.Add(
                    {
                    amb.Nome _
                    , rad.Codice _
                    , rad.Ripartitore.Codice _
                    , rad.Ripartitore.Kq.ToString("N3") _
                    , rad.Ripartitore.Kc.ToString("N3") _
                    , rad.LetturaRipartitori.L1.ToString("N2") _
                    , rad.LetturaRipartitori.L2.ToString("N2") _
                    , rad.LetturaRipartitori.L2N.ToString("N2") _
                    , rad.LetturaRipartitori.Qct.ToString("N2")
                    }
               )
                Next
            Next

        End If
        ' Merges the Ripartitori group; the column order matches the nine values added per
        ' radiator.
        doc.MailMerge.ExecuteNestedGroup(ds_Grouping_e, HT)

        ' Saves the merged bill, which the TX step below reopens and saves again over the same
        ' path.
        If IO.File.Exists(fpath) Then IO.File.Delete(fpath)
        doc.Save(fpath)
        doc.Close()

        ' The merged file is reloaded into a throwaway TX control, because the stamp image and the
        ' page break are added with TX Text Control helpers.
        Using tx As New TXTextControl.TextControl
            Call tx.CreateControl()
            GestoreTxtControl.CaricaFile(tx, fpath, False)


            ' Scans application fields for TIMBRO; every other field keeps what the merge
            ' produced.
            For Each field As TXTextControl.ApplicationField In tx.ApplicationFields

                Select Case field.Parameters(0).ToUpper
                    ' The field's text is emptied and the image goes in at its position. When the
                    ' studio has no Immagine, the field is just left empty.
                    Case "TIMBRO"
                        field.Text = ""
                        tx.InputPosition = New TXTextControl.InputPosition(field.Start)

                        If AnagraficaStudio.Studio.Immagine IsNot Nothing Then


                            tx.Selection.Start = field.Start
                            Dim objImage = Immagini.CaricaImmagine(AnagraficaStudio.Studio.Immagine)
                            objImage = Immagini.rimuoviTrasparenza(objImage)
                            Dim dimensione As Integer = 100
                            ' Loads the studio image, removes transparency, and inserts it at 100
                            ' by 100 just before the field start. The image is disposed right
                            ' after insertion.
                            GestoreTxtControl.InserisciImmagine2(tx, objImage, True, dimensione, dimensione, field.Start - 1)

                            objImage.Dispose()


                            objImage = Nothing
                        End If
                        ' Exit For sits inside the TIMBRO case, so only the first TIMBRO field is
                        ' stamped and the scan stops there.
                        Exit For
                End Select
            Next
            ' The trailing page break makes each bill start on a new page when Compila_Bollette
            ' appends the next file.
            GestoreTxtControl.InterruzionePagina(tx)
            GestoreTxtControl.SalvaFile(tx, fpath)
            tx.Dispose()
        End Using

        ' Returns the path only if the final save left a file; otherwise an empty string makes
        ' Compila_Bollette skip this apartment.
        If IO.File.Exists(fpath) Then
            Return fpath
        Else
            Return String.Empty

        End If

    End Function


End Class
End Namespace
