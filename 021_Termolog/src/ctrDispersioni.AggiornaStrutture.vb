' Connects the drawing control Ig1 to the project's structure data for the heat-loss view. Click
' handlers find a structure by GUID in the 1-based gb_Strutture array and select it on the
' drawing. AggiornaStrutture first refreshes the data, then rebuilds two dictionaries on Ig1: one
' maps keys to colours, the other maps keys to label text. It redraws only when asked. Other
' handlers open edit dialogs, save to the table, or export a grid to an Excel-compatible file.
' Most routines use On Error Resume Next, so a failing statement is skipped and the next one runs.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports Syncfusion.GridExcelConverter
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

#Region "Termopad"
    Private Sub Ig1_Termopad_ClicSuMuro(guid As String, combo As ComboBox) Handles Ig1.Termopad_ClicSuMuro
        On Error Resume Next
        Dim line As STRUTTURA_STRUTTURE
        ' The project arrays are 1-based up to gb_numStrutture. Only precalculated structures
        ' whose GUID matches are acted on.
        For index = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            line = progettoCorrente.IstanzaProprieta.gb_Strutture(index)
            Select Case line.Tipo
                Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                    ' All four listed precalculated kinds switch Ig1 to selection mode. Any other
                    ' subtype skips the mode change but is still selected below.
                    If line.GUIDStruttura = guid Then
                        Select Case line.TipoPrecalcolata
                            Case E_TIPO_PRECALCOLATA.E_COPERTURA
                                Ig1.Modo_Cambia(IG.IG.E_MODO.E_SELEZIONA)
                            Case E_TIPO_PRECALCOLATA.PAVIMENTO
                                Ig1.Modo_Cambia(IG.IG.E_MODO.E_SELEZIONA)
                            Case E_TIPO_PRECALCOLATA.E_PARETE
                                Ig1.Modo_Cambia(IG.IG.E_MODO.E_SELEZIONA)
                            Case E_TIPO_PRECALCOLATA.SOFFITTO
                                Ig1.Modo_Cambia(IG.IG.E_MODO.E_SELEZIONA)
                        End Select
                        ' Selection happens once, at the first matching GUID, and Exit For ends
                        ' the scan.
                        Ig1.TERMOPAD_selezionestruttura(guid)
                        Exit For
                    End If
            End Select
        Next
    End Sub

    Private Sub Ig1_Termopad_ClicSuFinestra(guid As String, combo As ComboBox) Handles Ig1.Termopad_ClicSuFinestra
        On Error Resume Next
        ' Selection mode is set before the search, so it changes even when no window matches the
        ' GUID.
        Ig1.Modo_Cambia(IG.IG.E_MODO.E_SELEZIONA)
        Dim line As STRUTTURA_STRUTTURE
        ' There is no Exit For here, so the whole list is scanned and every window with this GUID
        ' triggers a selection call.
        For index = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            line = progettoCorrente.IstanzaProprieta.gb_Strutture(index)
            Select Case line.Tipo
                Case E_TIPO_STRUTTURA.FINESTRA
                    If line.GUIDStruttura = guid Then
                        Ig1.TERMOPAD_selezionestruttura(guid)
                    End If
            End Select
        Next
    End Sub

    Private Sub Ig1_Termopad_ClicSuPonte(guid As String, combo As ComboBox) Handles Ig1.Termopad_ClicSuPonte
        On Error Resume Next
        ' Same pattern as the window handler, filtered on bridge (PONTE) structures, with the mode
        ' switched before the scan.
        Ig1.Modo_Cambia(IG.IG.E_MODO.E_SELEZIONA)
        Dim line As STRUTTURA_STRUTTURE
        For index = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            line = progettoCorrente.IstanzaProprieta.gb_Strutture(index)
            Select Case line.Tipo
                Case E_TIPO_STRUTTURA.PONTE
                    If line.GUIDStruttura = guid Then
                        Ig1.TERMOPAD_selezionestruttura(guid)
                    End If
            End Select
        Next
    End Sub


#End Region

#Region "Griglia"
    Public Sub Griglia_Esporta(ByVal griglia As GridControl)
        On Error Resume Next

        Dim nomeFileExcel As String

        ' The suggested file name sits in the projects folder, which is also the dialog's starting
        ' directory.
        nomeFileExcel = IO.Path.Combine(Strumenti.Programma.Folder_Progetti, "Dispersioni.xls")
        Dim SaveFileDialog1 As New SaveFileDialog
        SaveFileDialog1.Filter = My.Resources.File_Excel_compatibile_xls_xls
        SaveFileDialog1.FileName = nomeFileExcel
        SaveFileDialog1.OverwritePrompt = True
        SaveFileDialog1.Title = My.Resources.Esporta_in_formato_Excel_compa
        SaveFileDialog1.InitialDirectory = Strumenti.Programma.Folder_Progetti
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The wait cursor is shown and DoEvents repaints it before the slow cell scan and
            ' export. Both happen only on the OK path, and the arrow cursor is restored at the end
            ' of that same branch.
            Cursor = Cursors.WaitCursor
            Windows.Forms.Application.DoEvents()

            ' Both loops start at 1, so header row 0 and header column 0 are not retyped. Cells
            ' whose text parses as a number are typed as Double so the exporter writes them as
            ' numbers, not text.
            For riga = 1 To griglia.RowCount
                For colonna = 1 To griglia.ColCount
                    If IsNumeric(griglia(riga, colonna).Text) Then
                        griglia(riga, colonna).CellValueType = GetType(Double)
                    End If
                Next
            Next


            Dim grid2Excel As New Syncfusion.GridExcelConverter.GridExcelConverterControl()

            ' Both modes limit the export to visible cells, so hidden rows and columns are left
            ' out of the workbook.
            grid2Excel.ExportHiddenColumnsMode = GridExcelConverterControl.ExportHiddenColumns.ExportAllVisibleCells
            grid2Excel.ExportHiddenRowsMode = GridExcelConverterControl.ExportHiddenRows.ExportAllVisibleCells

            ' The dialog returns a full path, and Path.Combine returns a rooted second argument
            ' unchanged. The file is therefore written at the chosen path, which is the one the
            ' existence check below tests. Column and row headers are included.
            grid2Excel.GridToExcel(griglia.Model, IO.Path.Combine(foldertemp, SaveFileDialog1.FileName), Syncfusion.GridExcelConverter.ConverterOptions.ColumnHeaders Or Syncfusion.GridExcelConverter.ConverterOptions.RowHeaders)

            ' The user is offered to open the file only if it actually exists after the export.
            ' Process.Start opens it with the shell's default program.
            If IO.File.Exists(SaveFileDialog1.FileName) Then
                If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                    Process.Start(SaveFileDialog1.FileName)
                End If
            End If
            Cursor = Cursors.Arrow
        End If

    End Sub
#End Region


    ''' <summary>
    ''' Rebuilds the structure tree trvStruR, filtered by the general search box text.
    ''' </summary>
    Public Sub AggiornaElencoStrutture()
        MostraStrutture2(Me.trvStruR, Me.txtCercaGenerale.Text)
    End Sub

#Region "Aggiorna dispersioni"

    ''' <summary>
    ''' Call order matters: data refresh, colour dictionary, label dictionary, room and zone labels,
    ''' optional bonus pass, then an optional redraw. Pass False when the caller will redraw itself.
    ''' </summary>
    Public Sub AggiornaStrutture(alTermineRidisegna As Boolean)
        On Error Resume Next

        Dim line As ElementiGrafici.Struttura
        Dim tmp As String = ""
        Dim tmp2 As String = ""
        Dim elemGrafG As ElementiGrafici.Primitiva

        ' Common, zone and structure data are recomputed first so the colours and labels below
        ' read current values.
        Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(Me.foldertemp, Me.progettoCorrente, True)

        ' A fresh dictionary drops keys left over from a previous colouring mode. Dictionary.Add
        ' raises on a duplicate key; under Resume Next the first entry is kept and execution
        ' continues.
        Ig1.DizionarioColore = New Dictionary(Of String, ElementiGrafici.Primitiva)
        Select Case Archivi.ClGlobal.edificio.My_Settings_ColoriStrutture
            ' Mode -1 adds no colours, as does any value not listed below.
            Case -1
            Case 0, 1, 5 ' colore da struttura ' colore da zona  ' colore da precalcolata

                ' Each structure's own colour is stored under a type prefix plus its id. For
                ' example, a window with id 7 gets the key tbFINESTRA & "7".
                For index = 1 To Me.progettoCorrente.IstanzaProprieta.gb_numStrutture
                    Dim stru = progettoCorrente.IstanzaProprieta.gb_Strutture(index)
                    elemGrafG = New ElementiGrafici.Primitiva(stru.Colore)

                    Select Case stru.Tipo
                        Case E_TIPO_STRUTTURA.FINESTRA
                            Call Ig1.DizionarioColore.Add(tbFINESTRA & stru.id.ToString, elemGrafG)
                        ' Opaque structures with and without an opening share the tbOPACA colour
                        ' key, although their labels below use separate prefixes.
                        Case E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                            Call Ig1.DizionarioColore.Add(tbOPACA & stru.id.ToString, elemGrafG)
                        Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                            Call Ig1.DizionarioColore.Add(tbPRECALCOLATA & stru.id.ToString, elemGrafG)
                        Case E_TIPO_STRUTTURA.STRU_VS_TERRENO
                            Call Ig1.DizionarioColore.Add(tbSTRUVSTERRENO & stru.id.ToString, elemGrafG)
                        Case E_TIPO_STRUTTURA.PONTE
                            Call Ig1.DizionarioColore.Add(tbPONTE & stru.id.ToString, elemGrafG)
                    End Select

                Next
                ' Four fixed keys, c0 to c3, are added after the per-structure keys in modes 0, 1
                ' and 5.
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(254, 234, 170)) 'giallo
                Call Ig1.DizionarioColore.Add("c0", elemGrafG)
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(216, 174, 129)) 'marrone chiaro
                Call Ig1.DizionarioColore.Add("c1", elemGrafG)
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(140, 107, 83)) 'marrone scuro
                Call Ig1.DizionarioColore.Add("c2", elemGrafG)
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.Silver)) 'grgio
                Call Ig1.DizionarioColore.Add("c3", elemGrafG)

            ' Mode 2 colours by boundary type, using fixed text keys plus one key for each
            ' unheated zone.
            Case 2 ' dispersori
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.FromArgb(255, 130, 130))) 'rossiccio
                Call Ig1.DizionarioColore.Add("esterno", elemGrafG)
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.FromArgb(158, 120, 120))) 'rosso-marrone
                Call Ig1.DizionarioColore.Add("terreno", elemGrafG)
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.FromArgb(149, 199, 116))) 'verdone
                Call Ig1.DizionarioColore.Add("esterno da zona non riscaldata", elemGrafG)
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.FromArgb(106, 181, 255))) 'Azzurro
                Call Ig1.DizionarioColore.Add("locale interno alla zona", elemGrafG)

                Dim line2 As Archivi.clProprietaProgetto.TIPO_ZONE
                For index = 1 To Me.progettoCorrente.IstanzaProprieta.gb_numZoneNon
                    line2 = Me.progettoCorrente.IstanzaProprieta.gb_ZoneNon(index)
                    ' TipoZNR 0 and 1 get their own colours, and any other value falls to the
                    ' third colour.
                    Select Case line2.TipoZNR
                        Case 0 'esterno
                            elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.FromArgb(255, 168, 125)))
                        Case 1 '"esterno da ZNR locale riscaldato
                            elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.FromArgb(25, 255, 132)))
                        Case Else '"esterno da ZNR"
                            elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.FromArgb(164, 164, 255)))
                    End Select
                    ' Zone names are stored in lower case, so lookups must lower-case the name to
                    ' match.
                    Call Ig1.DizionarioColore.Add(line2.Nome.ToLower, elemGrafG)
                Next
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.Silver))
                ' The "-" key gets silver in this mode.
                Call Ig1.DizionarioColore.Add("-", elemGrafG)
            Case 3 'gradi invernali interventi
                ' Mode 3 has red for "i" and a silver outlined primitive for "n".
                ' InterventiBonusFiscali is called only in this mode, near the end of this method.
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.Red))
                Call Ig1.DizionarioColore.Add("i", elemGrafG)

                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.Silver))
                elemGrafG.OutLine()
                Call Ig1.DizionarioColore.Add("n", elemGrafG)

            Case 4 'solare fittizio
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(252, 234, 105))
                Call Ig1.DizionarioColore.Add("sole", elemGrafG)
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, 177, 34))
                Call Ig1.DizionarioColore.Add("nuvola", elemGrafG)
                ' This is the only colour in mode 4 built without an explicit alpha.
                elemGrafG = New ElementiGrafici.Primitiva(Color.Silver)
                Call Ig1.DizionarioColore.Add("luna", elemGrafG)

            Case 6 'Analisi addizioni apporti nella zona della finestra
                ' Mode 6 has a two-key palette: "no" in red and "si" in grey.
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, 255, 0, 0))
                Call Ig1.DizionarioColore.Add("no", elemGrafG)
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, 128, 128, 128))
                Call Ig1.DizionarioColore.Add("si", elemGrafG)

            ' Modes 7, 8 and 9 each register only the grey c3 key.
            Case 7
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.Silver)) 'grgio
                Call Ig1.DizionarioColore.Add("c3", elemGrafG)


            Case 8
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.Silver)) 'grgio
                Call Ig1.DizionarioColore.Add("c3", elemGrafG)

            Case 9
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.Silver)) 'grgio
                Call Ig1.DizionarioColore.Add("c3", elemGrafG)

            Case 10
                elemGrafG = New ElementiGrafici.Primitiva(Color.Black)
                ' The transparent interior brush means "archi" shapes show a black outline with no
                ' visible fill. Modes 10 and 11 are identical.
                elemGrafG.BrushInterno = New SolidBrush(Color.Transparent)
                Call Ig1.DizionarioColore.Add("archi", elemGrafG)

            Case 11
                elemGrafG = New ElementiGrafici.Primitiva(Color.Black)
                elemGrafG.BrushInterno = New SolidBrush(Color.Transparent)
                Call Ig1.DizionarioColore.Add("archi", elemGrafG)

            Case 12 'passivo

                '0  "Gratuito"
                '1  "Conveniente"
                '2  "Detraibile"

                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.FromArgb(255, 0, 0)))
                Call Ig1.DizionarioColore.Add("0", elemGrafG)
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.FromArgb(0, 255, 0)))
                Call Ig1.DizionarioColore.Add("1", elemGrafG)
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.FromArgb(0, 0, 255)))
                Call Ig1.DizionarioColore.Add("2", elemGrafG)
                ' The "a" key has alpha 30, so that grey is drawn almost fully transparent.
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(30, Color.FromArgb(128, 128, 128)))
                Call Ig1.DizionarioColore.Add("a", elemGrafG)
                elemGrafG = New ElementiGrafici.Primitiva(Color.FromArgb(255, Color.FromArgb(0, 0, 0)))
                ' The "3" key is black and is not among the three codes listed in the comment
                ' above.
                Call Ig1.DizionarioColore.Add("3", elemGrafG)
        End Select

        ' The label dictionary holds tooltip-like text keyed the same way as the colours: type
        ' prefix plus id for structures, GUID for drawn objects.
        Ig1.DizionarioStrutture = New Dictionary(Of String, String)

        For index = 1 To Me.progettoCorrente.IstanzaProprieta.gb_numStrutture
            Dim itm = progettoCorrente.IstanzaProprieta.gb_Strutture(index)
            ' Every structure label starts with its name and, on the next line, "U=" with U in the
            ' shared U format.
            tmp = itm.Nome & vbNewLine & "U=" & Format(itm.U, Strumenti.Formattazione.FormatU)
            Select Case itm.Tipo
                Case E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    ' Only plain opaque structures can get a third line, "s=… mm", and only when
                    ' spessore is above zero. Zero or negative thickness leaves the two-line
                    ' label.
                    Call Ig1.DizionarioStrutture.Add(tbOPACA & itm.id.ToString, tmp & IIf(itm.spessore > 0, vbNewLine & "s=" & Format(itm.spessore, Strumenti.Formattazione.FormatSpessori) & " mm", ""))
                Case E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    Call Ig1.DizionarioStrutture.Add(tbOPACA_APERTURA & itm.id.ToString, tmp)
                Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    Call Ig1.DizionarioStrutture.Add(tbPRECALCOLATA & itm.id.ToString, tmp)
                Case E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    Call Ig1.DizionarioStrutture.Add(tbSTRUVSTERRENO & itm.id.ToString, tmp)
                Case E_TIPO_STRUTTURA.PONTE
                    Call Ig1.DizionarioStrutture.Add(tbPONTE & itm.id.ToString, tmp)
                Case E_TIPO_STRUTTURA.FINESTRA
                    Call Ig1.DizionarioStrutture.Add(tbFINESTRA & itm.id.ToString, tmp)
            End Select
            itm = Nothing
        Next

        ' Levels and their structure lists are 0-based, unlike the 1-based project arrays above.
        For idLivello = 0 To Ig1.pEdificio.Livelli.Count - 1
            For index = 0 To Ig1.pEdificio.Livelli(idLivello).Strutture.Count - 1
                line = Ig1.pEdificio.Livelli(idLivello).Strutture(index)
                If line.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE Then
                    ' Rooms whose first polygon is missing or has fewer than 3 vertices have no
                    ' area, so they get no label, and Continue For moves to the next structure.
                    If line.Grafica.GetPoligono(0, 0) Is Nothing OrElse line.Grafica.GetPoligono(0, 0).Count < 3 Then Continue For
                    tmp2 = ""
                    ' Math.Abs gives a positive area whatever sign GetArea returns. For example,
                    ' -23.456 becomes "23.46 m²".
                    tmp2 = Math.Abs(line.Grafica.GetPoligono(0, 0).GetArea()).ToString("0.00") & " m²"
                    ' The zone name is appended for the first zone whose id equals the room's
                    ' idZona.
                    For idzona = 1 To Me.progettoCorrente.IstanzaProprieta.gb_numZone
                        If Me.progettoCorrente.IstanzaProprieta.gb_Zone(idzona).id = line.idZona Then
                            tmp2 = tmp2 & vbNewLine & "ZONA: " & Me.progettoCorrente.IstanzaProprieta.gb_Zone(idzona).Nome
                            Exit For
                        End If
                    Next

                    ' A newline is present only if a zone matched, so its absence means the room
                    ' has no zone and the warning line is added. The final label is code, area,
                    ' then zone or warning.
                    If Not tmp2.Contains(vbNewLine) Then tmp2 = tmp2 & vbNewLine & "IL LOCALE NON È STATO ASSEGNATO A NESSUNA ZONA"
                    tmp2 = line.Codice & vbNewLine & tmp2
                    ' Drawn objects are keyed by GUID, not by prefix plus id.
                    Call Ig1.DizionarioStrutture.Add(line.GUID, tmp2)
                Else
                    If Ig1.pEdificio.Livelli(idLivello).Strutture(index).Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_ZONANON Then
                        ' Unheated zone areas skip polygons with fewer than 3 vertices, the same
                        ' rule as rooms.
                        If Ig1.pEdificio.Livelli(idLivello).Strutture(index).Grafica.GetPoligono(0, 0) Is Nothing OrElse Ig1.pEdificio.Livelli(idLivello).Strutture(index).Grafica.GetPoligono(0, 0).Count < 3 Then Continue For
                        tmp2 = ""
                        For idzona = 1 To Me.progettoCorrente.IstanzaProprieta.gb_numZoneNon
                            If Me.progettoCorrente.IstanzaProprieta.gb_ZoneNon(idzona).id = Ig1.pEdificio.Livelli(idLivello).Strutture(index).idZona Then
                                ' Here the zone name goes first with a trailing newline, so the
                                ' area line follows it.
                                tmp2 = Me.progettoCorrente.IstanzaProprieta.gb_ZoneNon(idzona).Nome & vbNewLine
                                Exit For
                            End If
                        Next
                        tmp2 = tmp2 & Math.Abs(Ig1.pEdificio.Livelli(idLivello).Strutture(index).Grafica.GetPoligono(0, 0).GetArea()).ToString("0.00") & " m²"
                        ' Without a matching unheated zone, the text is the area alone with no
                        ' newline, and the warning about a missing bordering zone is added.
                        If Not tmp2.Contains(vbNewLine) Then tmp2 = tmp2 & vbNewLine & "IL LOCALE NON È STATO ASSEGNATO A NESSUNA ZONA CONFINANTE"
                        Call Ig1.DizionarioStrutture.Add(Ig1.pEdificio.Livelli(idLivello).Strutture(index).GUID, tmp2)
                    ElseIf Ig1.pEdificio.Livelli(idLivello).Strutture(index).Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO Then
                        ' Photovoltaic and solar-thermal panel labels are just the name of the
                        ' system found by the panel's GUID.
                        tmp2 = Archivi.ClGlobal.edificio.SolariFotovoltaici.Find(Ig1.pEdificio.Livelli(idLivello).Strutture(index).GUID_Fotovoltaico).Nome
                        Call Ig1.DizionarioStrutture.Add(Ig1.pEdificio.Livelli(idLivello).Strutture(index).GUID, tmp2)
                    ElseIf Ig1.pEdificio.Livelli(idLivello).Strutture(index).Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_TERMICO Then
                        tmp2 = Archivi.ClGlobal.edificio.SolariTermici.Find(Ig1.pEdificio.Livelli(idLivello).Strutture(index).GUID_Termico).Nome
                        Call Ig1.DizionarioStrutture.Add(Ig1.pEdificio.Livelli(idLivello).Strutture(index).GUID, tmp2)
                    Else
                    End If
                End If
            Next
        Next

        ' The bonus-intervention pass runs only for colouring mode 3, after the dictionaries are
        ' built.
        If Archivi.ClGlobal.edificio.My_Settings_ColoriStrutture = 3 Then Call InterventiBonusFiscali(Ig1.BonusFiscali_GetOggetto, True)

        ' Aggiorna(False) is called only when the caller asked for a redraw.
        If alTermineRidisegna Then Call Ig1.Aggiorna(False)

    End Sub
#End Region

#Region "Modifica proprietà oggetti da abaco/tavola"

    ''' <summary>
    ''' Saves the drawing's data to the current report database using the municipality's TRif.
    ''' </summary>
    Private Sub Ig1_SalvaSuTabella() Handles Ig1.SalvaSuTabella
        ' Only the main form's progress bar is shown. Any other parent gets a new
        ' ToolStripProgressBar that is never displayed, so the save call always has a bar to
        ' update.
        If Me.ParentForm Is My.Forms.m_frmTermolog Then
            DirectCast(Me.ParentForm, frmTermolog).ProgressBar.Visible = True
            Call Ig1.Dispersioni_SalvaSuTabella(Strumenti.Programma.Nome_dbRelazioneCorrente(Me.foldertemp), Me.progettoCorrente.istanzaComune.TRif, Me.progettoCorrente, DirectCast(Me.ParentForm, frmTermolog).ProgressBar, False)
            DirectCast(Me.ParentForm, frmTermolog).ProgressBar.Visible = False
        Else
            Call Ig1.Dispersioni_SalvaSuTabella(Strumenti.Programma.Nome_dbRelazioneCorrente(Me.foldertemp), Me.progettoCorrente.istanzaComune.TRif, Me.progettoCorrente, New ToolStripProgressBar, False)
        End If
    End Sub

    ''' <summary>
    ''' Update request from Ig1: rebuild both dictionaries and redraw.
    ''' </summary>
    Private Sub Ig1_AggiornaStrutture() Handles Ig1.AggiornaStrutture
        Call AggiornaStrutture(True)
    End Sub

    Private Sub Ig1_AggiornaStrutture2() Handles Ig1.AggiornaStrutture2
        ' Passes the request on as this control's own AggiornareStrutture event, leaving the work
        ' to its host.
        RaiseEvent AggiornareStrutture()
    End Sub

    ''' <summary>
    ''' Same rebuild as above, but without redrawing.
    ''' </summary>
    Private Sub Ig1_AggiornaStruttureSenzaRidisegnare() Handles Ig1.AggiornaStruttureSenzaRidisegnare
        Call AggiornaStrutture(False)
    End Sub


    ''' <summary>
    ''' Edits the current structure's overhang in a dialog. OK repeats the change across the
    ''' collection through Modifica_RipetiSuCollezione. Cancel calls Undo_KillLast. The drawing is
    ''' redrawn either way.
    ''' </summary>
    Private Sub Ig1_Modifica_AggettoV(ByVal GUID As String, ByVal idDB As Integer) Handles Ig1.Modifica_AggettoV
        On Error Resume Next

        Dim frmIG As New IG.frmAggetto
        frmIG.Struttura = Ig1.StrutturaCorrente
        If frmIG.ShowDialog = DialogResult.OK Then
            Call Ig1.Modifica_RipetiSuCollezione()
        Else
            Call Ig1.Undo_KillLast()
        End If

        Call Ig1.Aggiorna(False)

    End Sub

    ''' <summary>
    ''' This horizontal-overhang handler does the same as the vertical one, using the same dialog
    ''' and the same OK and cancel handling.
    ''' </summary>
    Private Sub Ig1_Modifica_AggettoH(ByVal GUID As String, ByVal idDB As Integer) Handles Ig1.Modifica_AggettoH
        On Error Resume Next

        Dim frmIG As New IG.frmAggetto
        frmIG.Struttura = Ig1.StrutturaCorrente
        If frmIG.ShowDialog = DialogResult.OK Then
            Call Ig1.Modifica_RipetiSuCollezione()
        Else
            Call Ig1.Undo_KillLast()
        End If


        Call Ig1.Aggiorna(False)

    End Sub


#End Region

End Class
