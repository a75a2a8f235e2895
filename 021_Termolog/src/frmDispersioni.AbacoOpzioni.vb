' Totals the area and item count of dispersing surfaces from the rows of gridDispersioni, filtered
' by the toolbar's structure, orientation and group choices. It also saves and restores the form's
' filter panel and size in a small text file, and searches the grid, highlighting and selecting
' matching rows. Abaco_CostruisciDizionari first builds lookup dictionaries from the zone and unit
' data in ClGlobal, then walks the grid once and replaces the form-level sommaPer and numeroPer
' dictionaries on every call. caricaOpzioni keeps pEsci true while it sets controls, so a rebuild
' called meanwhile returns at once. highlighterCerca keeps the active search highlighter between
' calls to Cerca.
Imports TERMOLOG.Archivi
Imports Syncfusion.GridHelperClasses
Imports System.Text
Imports RensaTra
Imports System.Math
Imports System.IO
Imports TERMOLOG.Archivi.Edificio

Partial Public Class frmDispersioni
    Inherits RensaTra.LogicalForm

    Public Delegate Sub MostraStrutturaEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Enum COL
        nome = 1
        numero = 2
        area = 3
    End Enum
    Private Enum ESORT
        nomeasc
        nomedesc
        valoreasc
        valoredesc
    End Enum

    ''' <summary>
    ''' Kept so the next search can unwire the previous highlighter before a new one is attached;
    ''' otherwise old highlighters would stay wired to the grid.
    ''' </summary>
    Private highlighterCerca As GridHighlightSearchText


    ''' <summary>
    ''' Builds lookup tables from zone id to unit GUID and zone name, from room id to room name, and
    ''' from unit GUID to building. It then adds each qualifying grid row's area and item count into
    ''' the per-building, per-unit, per-zone and per-room dictionaries, each keyed by structure
    ''' name.
    ''' </summary>
    Private Sub Abaco_CostruisciDizionari()
        ' Errors do not abort the rebuild. A failing statement, such as a lookup of an unknown
        ' room id or GUID, is skipped and the loop goes on with the variables as they were.
        On Error Resume Next
        ' pEsci is true while saved options are being applied, so no rebuild runs on half-restored
        ' filters.
        If (pEsci) Then Exit Sub
        Dim idZona As Integer
        Dim idLoc As Integer
        Dim area As Double

        Dim struttura As String = ""
        Dim edificio As String = ""
        Dim UI As String = ""
        Dim zona As String = ""
        Dim locale As String = ""
        Dim orientamento = ""
        Dim gruppo = ""
        Dim nomeRiga As String = ""
        Dim Edificio_a_Disperdenti As String = ""
        Dim Locale_Dispersione As String = ""

        Dim numeroItems As Integer


        Dim lstIdZona As New Dictionary(Of Integer, String)
        Dim lstNomeZona As New Dictionary(Of Integer, String)
        Dim lstIdLoc As New Dictionary(Of Integer, String)
        Dim lstGuidUI As New Dictionary(Of String, String)

        Dim lst_filtro_orientamenti As New List(Of String)
        Dim lst_filtro_gruppi As New List(Of String)
        Dim itemsAggiunti As New List(Of String)


        If (btnOrienta_N.Checked) Then lst_filtro_orientamenti.Add("N")
        If (btnOrienta_S.Checked) Then lst_filtro_orientamenti.Add("S")
        If (btnOrienta_E.Checked) Then lst_filtro_orientamenti.Add("E")
        If (btnOrienta_W.Checked) Then lst_filtro_orientamenti.Add("W")

        If (btnOrienta_NE.Checked) Then lst_filtro_orientamenti.Add("NE")
        If (btnOrienta_NW.Checked) Then lst_filtro_orientamenti.Add("NW")
        If (btnOrienta_SE.Checked) Then lst_filtro_orientamenti.Add("SE")
        If (btnOrienta_SW.Checked) Then lst_filtro_orientamenti.Add("SW")


        ' The "no orientation" button adds "-", so it matches rows whose orientation cell reads
        ' "-".
        If (btnOrienta_Nullo.Checked) Then lst_filtro_orientamenti.Add("-")

        Dim itm As DevComponents.DotNetBar.ButtonItem
        ' Sub-item 0 is skipped; only the items from index 1 on count as group choices, and they
        ' are matched by their text.
        For i = 1 To btnGruppo.SubItems.Count - 1
            itm = btnGruppo.SubItems(i)
            If (itm.Checked) Then lst_filtro_gruppi.Add(itm.Text)
        Next

        ' Zones and their rooms are indexed from 1. A duplicate id makes Add fail; the error is
        ' skipped, so the first entry wins.
        For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            lstIdZona.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id, ClGlobal.prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR)
            lstNomeZona.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id, ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Nome)

            For j = 1 To ClGlobal.prog.IstanzaProprieta.gb_Zone(i).numLoc
                lstIdLoc.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).idLocale(j), ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_Nomi(j))
            Next
        Next

        For j = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            lstGuidUI.Add(ClGlobal.edificio.UnitàImmobiliari(j).GUID, ClGlobal.edificio.UnitàImmobiliari(j).Edificio)
        Next

        ' New instances on each call, so totals from an earlier rebuild never carry over.
        sommaPerEdificio = New Dictionary(Of String, Dictionary(Of String, Double))
        sommaPerLocale = New Dictionary(Of String, Dictionary(Of String, Double))
        sommaPerStruttura = New Dictionary(Of String, Double)
        sommaPerUI = New Dictionary(Of String, Dictionary(Of String, Double))
        sommaPerZona = New Dictionary(Of String, Dictionary(Of String, Double))

        numeroPerEdificio = New Dictionary(Of String, Dictionary(Of String, Integer))
        numeroPerLocale = New Dictionary(Of String, Dictionary(Of String, Integer))
        numeroPerStruttura = New Dictionary(Of String, Integer)
        numeroPerUI = New Dictionary(Of String, Dictionary(Of String, Integer))
        numeroPerZona = New Dictionary(Of String, Dictionary(Of String, Integer))

        Dim lst_filtro_edifici As New List(Of String)
        ' Despite its name, the list holds the checked structure names; it is later compared with
        ' each row's structure.
        For j = 1 To btnStrutture.SubItems.Count - 1
            If (CType(btnStrutture.SubItems(j), DevComponents.DotNetBar.ButtonItem).Checked) Then
                lst_filtro_edifici.Add(btnStrutture.SubItems(j).Text)
            End If
        Next

        ' A row is used only when column 31 (zone id), column 32 (room id) and column 2
        ' (structure) are all filled.
        For x = 1 To gridDispersioni.RowCount
            If (gridDispersioni(x, 31).Text <> "" AndAlso gridDispersioni(x, 32).Text <> "" AndAlso gridDispersioni(x, 2).Text <> "") Then


                idZona = CType(gridDispersioni(x, 31).CellValue, Integer)
                idLoc = CType(gridDispersioni(x, 32).CellValue, Integer)
                ' An id of zero or below is treated as absent and the row is skipped.
                If (idZona <= 0) OrElse Not (idLoc > 0) Then Continue For

                struttura = gridDispersioni(x, 2).Text.Trim
                nomeRiga = gridDispersioni(x, 1).Text.Trim


                Edificio_a_Disperdenti = gridDispersioni(x, 3).Text.Trim
                Locale_Dispersione = gridDispersioni(x, 4).Text.Trim
                ' Column 28 gives how many identical items the row stands for; a non-numeric or
                ' empty cell counts as 1, e.g. "3" adds 3 and "" adds 1.
                If IsNumeric(gridDispersioni(x, 28).Text) Then
                    numeroItems = CType(gridDispersioni(x, 28).Text, Integer)
                Else
                    numeroItems = 1
                End If

                ' se il filtraggio sulla struttura è stato fatto su quella corretta dovrebbe bastare questo if, basta passare una porzione opaca dell'e che le strutture non hanno
                If (gridDispersioni(x, 18).Text <> "") Then
                    ' Only the text before the last "(" is kept, e.g. "Muro (A) (2)" becomes "Muro
                    ' (A)", so variants are summed under one structure.
                    If (struttura.Contains("(")) Then
                        struttura = struttura.Substring(0, struttura.LastIndexOf("(")).Trim
                    End If
                End If

                ' Once an internal wall ("Parete" toward "Locale interno alla zona") is counted,
                ' any later row with the same row name and structure is skipped. This keeps a wall
                ' listed from both sides from being counted twice.
                If (itemsAggiunti.Contains(nomeRiga & struttura)) Then Continue For
                If (Edificio_a_Disperdenti = "Parete" AndAlso Locale_Dispersione = "Locale interno alla zona") Then
                    itemsAggiunti.Add(nomeRiga & struttura)
                End If


                If (Not lstIdZona.ContainsKey(idZona)) Then Continue For
                UI = lstIdZona(idZona)
                edificio = lstGuidUI(UI)
                zona = lstNomeZona(idZona)
                locale = zona & " - " & lstIdLoc(idLoc)
                ' Area comes from column 9 when it has text, otherwise from column 7.
                If (gridDispersioni(x, 9).Text <> "") Then
                    area = gridDispersioni(x, 9).CellValue
                Else
                    area = gridDispersioni(x, 7).CellValue
                End If
                orientamento = gridDispersioni(x, 5).Text
                gruppo = gridDispersioni(x, 11).Text

                ' This total is built before the toolbar filters below, so it covers every row
                ' that passed the id and duplicate checks, whatever is checked.
                If (Not sommaPerStruttura.ContainsKey(struttura)) Then sommaPerStruttura.Add(struttura, 0)
                sommaPerStruttura(struttura) += area

                If (Not lst_filtro_edifici.Contains(struttura)) Then Continue For
                If (Not lst_filtro_orientamenti.Contains(orientamento)) Then Continue For
                ' A row with an empty group always passes the group filter.
                If (gruppo <> "") AndAlso (Not lst_filtro_gruppi.Contains(gruppo)) Then Continue For


                ' Each level is a two-step dictionary, outer key then structure, created on first
                ' use. Two rows of the same structure in one building, with areas 12.5 and 8 and
                ' counts 1 and 2, give 20.5 and 3.
                If (Not sommaPerEdificio.ContainsKey(edificio)) Then sommaPerEdificio.Add(edificio, New Dictionary(Of String, Double))
                If (Not sommaPerEdificio(edificio).ContainsKey(struttura)) Then sommaPerEdificio(edificio).Add(struttura, 0)
                sommaPerEdificio(edificio)(struttura) += area

                If (Not numeroPerEdificio.ContainsKey(edificio)) Then numeroPerEdificio.Add(edificio, New Dictionary(Of String, Integer))
                If (Not numeroPerEdificio(edificio).ContainsKey(struttura)) Then numeroPerEdificio(edificio).Add(struttura, 0)
                numeroPerEdificio(edificio)(struttura) += numeroItems

                If (Not sommaPerUI.ContainsKey(UI)) Then sommaPerUI.Add(UI, New Dictionary(Of String, Double))
                If (Not sommaPerUI(UI).ContainsKey(struttura)) Then sommaPerUI(UI).Add(struttura, 0)
                sommaPerUI(UI)(struttura) += area

                If (Not numeroPerUI.ContainsKey(UI)) Then numeroPerUI.Add(UI, New Dictionary(Of String, Integer))
                If (Not numeroPerUI(UI).ContainsKey(struttura)) Then numeroPerUI(UI).Add(struttura, 0)
                numeroPerUI(UI)(struttura) += numeroItems

                If (Not sommaPerZona.ContainsKey(zona)) Then sommaPerZona.Add(zona, New Dictionary(Of String, Double))
                If (Not sommaPerZona(zona).ContainsKey(struttura)) Then sommaPerZona(zona).Add(struttura, 0)
                sommaPerZona(zona)(struttura) += area

                If (Not numeroPerZona.ContainsKey(zona)) Then numeroPerZona.Add(zona, New Dictionary(Of String, Integer))
                If (Not numeroPerZona(zona).ContainsKey(struttura)) Then numeroPerZona(zona).Add(struttura, 0)
                numeroPerZona(zona)(struttura) += numeroItems

                ' The room key is prefixed with the zone name, so rooms with the same name in
                ' different zones stay separate.
                If (Not sommaPerLocale.ContainsKey(locale)) Then sommaPerLocale.Add(locale, New Dictionary(Of String, Double))
                If (Not sommaPerLocale(locale).ContainsKey(struttura)) Then sommaPerLocale(locale).Add(struttura, 0)
                sommaPerLocale(locale)(struttura) += area

                If (Not numeroPerLocale.ContainsKey(locale)) Then numeroPerLocale.Add(locale, New Dictionary(Of String, Integer))
                If (Not numeroPerLocale(locale).ContainsKey(struttura)) Then numeroPerLocale(locale).Add(struttura, 0)
                numeroPerLocale(locale)(struttura) += numeroItems

            End If

        Next


    End Sub



    ''' <summary>
    ''' Writes nine "1"/"0" flags (filter panel collapsed, then eight filter buttons) followed by
    ''' "|splitter distance|width;height", e.g. "100000001|250|1024;768". caricaOpzioni reads the
    ''' flags by character position, so the order here must match it.
    ''' </summary>
    Private Sub SalvaOpzioni()
        On Error Resume Next

        If File.Exists(Me.nfOpz) Then File.Delete(Me.nfOpz)
        Dim c As New StringBuilder
        c.Append(IIf(Me.SplitContainerFiltro.Panel1Collapsed, "1", "0"))
        c.Append(IIf(Me.btnDispFiltro_ALorda.Checked, "1", "0"))
        c.Append(IIf(Me.btnDispFiltro_Codice.Checked, "1", "0"))
        c.Append(IIf(Me.btnDispFiltro_Detrai.Checked, "1", "0"))
        c.Append(IIf(Me.btnDispFiltro_e.Checked, "1", "0"))
        c.Append(IIf(Me.btnDispFiltro_Gruppo.Checked, "1", "0"))
        c.Append(IIf(Me.btnDispFiltro_Note.Checked, "1", "0"))
        c.Append(IIf(Me.btnDispFiltro_Orientamento.Checked, "1", "0"))
        c.Append(IIf(Me.btnDispFiltro_Tipologia.Checked, "1", "0"))
        c.Append("|" & Me.SplitContainerFiltro.SplitterDistance.ToString())
        c.Append("|" & Me.Size.Width.ToString() & ";" & Me.Size.Height.ToString())

        File.WriteAllText(Me.nfOpz, c.ToString())

    End Sub


    ''' <summary>
    ''' Parses the format written by SalvaOpzioni: characters 0 to 8 are flags, the second "|" field
    ''' is the splitter distance, the third is "width;height". A missing or malformed part only
    ''' skips the statements that fail.
    ''' </summary>
    Private Sub caricaOpzioni()
        On Error Resume Next

        If File.Exists(nfOpz) Then

            Dim c = File.ReadAllText(nfOpz)
            ' Set while controls change, so the rebuild that checks it does nothing until loading
            ' ends; because errors resume, it is reset even when parsing fails.
            pEsci = True
            Me.SplitContainerFiltro.Panel1Collapsed = IIf(c(0) = "1", True, False)
            Me.btnDispFiltro_ALorda.Checked = c(1) = "1"
            Me.btnDispFiltro_Codice.Checked = c(2) = "1"
            Me.btnDispFiltro_Detrai.Checked = c(3) = "1"
            Me.btnDispFiltro_e.Checked = c(4) = "1"
            Me.btnDispFiltro_Gruppo.Checked = c(5) = "1"
            Me.btnDispFiltro_Note.Checked = c(6) = "1"
            Me.btnDispFiltro_Orientamento.Checked = c(7) = "1"
            Me.btnDispFiltro_Tipologia.Checked = c(8) = "1"
            Me.SplitContainerFiltro.SplitterDistance = CType(c.Split("|")(1), Integer)

            Dim dimensione = c.Split("|")(2)
            If dimensione <> "" AndAlso dimensione.Contains(";") Then
                Dim lb As Integer = CType(dimensione.Split(";")(0), Integer)
                Dim li As Integer = CType(dimensione.Split(";")(1), Integer)
                ' A zero or negative size is ignored and the form keeps its current size.
                If lb > 0 AndAlso li > 0 Then
                    ' A saved size larger than the current screen is cut to 90% of the working
                    ' area, e.g. width 2500 on a 1920-wide area becomes 1728.
                    If lb > My.Computer.Screen.WorkingArea.Width Then lb = My.Computer.Screen.WorkingArea.Width * 0.9
                    If li > My.Computer.Screen.WorkingArea.Height Then li = My.Computer.Screen.WorkingArea.Height * 0.9
                    Me.Size = New Size(lb, li)
                    ' Centres the form in the working area: with width 1920 and lb 1728 the left
                    ' edge is 960 - 864 = 96.
                    Me.Location = New Point(My.Computer.Screen.WorkingArea.Width / 2 - lb / 2, My.Computer.Screen.WorkingArea.Height / 2 - li / 2)
                End If
            End If
            pEsci = False
        End If

    End Sub


    ''' <summary>
    ''' Highlights testo in gridDispersioni, selects every row of controllo whose column 1 or 2
    ''' contains it, and makes one match current. With prossimo set, that match is the first one
    ''' below the current row. The highlighter is always wired to gridDispersioni, whichever grid is
    ''' passed. Cell text is lowercased before comparing but testo is not, so testo must already be
    ''' lowercase to match regardless of case.
    ''' </summary>
    Private Sub Cerca(ByVal prossimo As Boolean, ByVal controllo As Syncfusion.Windows.Forms.Grid.GridControl, ByVal testo As String)
        On Error Resume Next
        If highlighterCerca IsNot Nothing Then highlighterCerca.UnwireGrid()
        Dim highlighter As New GridHighlightSearchText
        highlighterCerca = highlighter

        highlighter.WireGrid(gridDispersioni)
        highlighter.HighlightText = testo
        highlighter.HighlightColor = Color.Yellow

        Dim trovato As Boolean
        ' Row of the current cell before the search, the starting point for "next" mode.
        Dim cellaOriginale As Integer = controllo.CurrentCell.RowIndex
        lblSelezione.Text = ""
        lblSelezione.Visible = False
        controllo.BeginUpdate()
        controllo.Selections.Clear()

        ' An empty text clears the selection and highlight and shows no count; EndUpdate is still
        ' called to balance BeginUpdate.
        If testo = "" Then
            controllo.EndUpdate()
            controllo.Refresh()
            Exit Sub
        End If

        Dim numeroSelezioni As Integer
        Dim riga As Boolean
        ' A row that matches in both columns is selected once and counted once through riga.
        For j = 1 To controllo.RowCount

            riga = False

            If (controllo(j, 2).Text <> "") Then
                If controllo(j, 2).Text.ToLower.Contains(testo) Then
                    controllo.Selections.SelectRange(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(j, 1, j, controllo.ColCount), True)
                    riga = True

                    ' Column 2 is checked before column 1, so when both match in the first chosen
                    ' row, the column 2 cell becomes current.
                    If Not trovato Then
                        If prossimo Then
                            If j > cellaOriginale Then
                                controllo.TopRowIndex = j
                                controllo.CurrentCell.SetCurrentCellNoActivate(j, 2)
                                trovato = True
                            End If
                        Else
                            controllo.TopRowIndex = j
                            controllo.CurrentCell.SetCurrentCellNoActivate(j, 2)
                            trovato = True
                        End If
                    End If

                End If
            End If


            If (controllo(j, 1).Text <> "") Then
                If controllo(j, 1).Text.ToLower.Contains(testo) Then
                    controllo.Selections.SelectRange(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(j, 1, j, controllo.ColCount), True)
                    riga = True

                    If Not trovato Then
                        If prossimo Then
                            If j > cellaOriginale Then
                                controllo.TopRowIndex = j
                                controllo.CurrentCell.SetCurrentCellNoActivate(j, 1)
                                trovato = True
                            End If
                        Else
                            controllo.TopRowIndex = j
                            controllo.CurrentCell.SetCurrentCellNoActivate(j, 1)
                            trovato = True
                        End If
                    End If

                End If
            End If

            If (riga) Then

                numeroSelezioni += 1
            End If

        Next

        ' The label stays hidden when nothing matches; counts above one are shown with digit
        ' grouping, e.g. "trovate 1.234 righe" or "trovate 1,234 righe" depending on culture.
        If numeroSelezioni > 0 Then
            If numeroSelezioni = 1 Then
                lblSelezione.Text = "trovata 1 riga"
            Else
                lblSelezione.Text = String.Format("trovate {0} righe", numeroSelezioni.ToString("N0"))
            End If
            lblSelezione.Visible = True
        End If

        ' Wrap-around: when no match lies below the starting row, the first selected range becomes
        ' current. With the cursor on row 40 and matches on rows 5 and 12, row 5 is chosen.
        If prossimo And Not (trovato) And controllo.Selections.Count > 0 Then
            controllo.TopRowIndex = controllo.Selections.Ranges(0).Top
            controllo.CurrentCell.SetCurrentCellNoActivate(controllo.TopRowIndex, 1)
        End If


        ' Matches the BeginUpdate above; the grid repaints with the new selection only after this.
        controllo.EndUpdate()
        controllo.Refresh()

    End Sub


End Class
