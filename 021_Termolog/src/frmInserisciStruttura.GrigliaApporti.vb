' Sets up and drives the solar-gains grid and the zone and room pickers of the structure-entry
' form. It also decides whether the solar-gains tab is shown, loads a structure's stored
' dimensions into the editors, and recomputes gross and net areas. Selecting a zone refills
' p_idZone/p_idLocali, calls AbilitaDisabilitaRispettoZonaRiscONon, which ends in
' ApportiSolari_ControlloTab, which in turn asks ApportiSolari_Vietati whether gains are allowed
' for the current verso. The id lists run in step with the combo items, so a combo index is read
' straight from the list. Area edits go through Aggiorna_AreaTotale, which suspends dataListener
' while it writes back into the same text boxes.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ClGlobal
Partial Public Class frmInserisciStruttura
    Inherits RensaTra.LogicalForm

    '-----------------------------------------------------------------APPORTI SOLARI
    Public Sub Apporti_SistemaRiga(ByVal riga As String)
        ' Formats one row of the solar-gains grid: the six value columns a, b, c, d, H and B (8 to
        ' 13) show "-" when empty, centred, and numbers right-aligned; with On Error Resume Next a
        ' failing cell access just moves on to the next statement.
        On Error Resume Next
        For i = 8 To 13

            ' Blank cells are turned into "-" first, so the following check centres them in the
            ' same pass.
            If GridApporti(riga, i).Text = "" Then

                GridApporti(riga, i).Text = "-"
            End If

            If GridApporti(riga, i).Text = "-" Then
                GridApporti(riga, i).HorizontalAlignment = GridHorizontalAlignment.Center
            Else
                GridApporti(riga, i).HorizontalAlignment = GridHorizontalAlignment.Right
            End If

        Next


        ' Column 14 has a blank header and is always left-aligned, whatever it contains.
        GridApporti(riga, 14).HorizontalAlignment = GridHorizontalAlignment.Left


    End Sub

    ' Inizializza la griglia degli apporti
    Private Sub InizializzaGrigliaApporti()
        ' Shared width of the seven narrow columns 8 to 14, and width of column 2.
        Dim LunghezzaPercDescrizione As Single
        Dim WidthDescrizione As Single

        On Error Resume Next
        ' Applies the common grid look with the form's back colour and a brush of RGB 213, 220,
        ' 226, then empties the grid and right-aligns by default.
        Strumenti.Griglia.initGriglia(GridApporti, BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        Strumenti.Griglia.PulisciGriglia(GridApporti)
        Strumenti.Griglia.GrigliaDefaultAlignRight(GridApporti)
        GridApporti.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One ' per impedire la selezione multipla
        GridApporti.NumberedRowHeaders = False ' rimuove il lay-out della prima colonna come rownumber
        GridApporti.Properties.RowHeaders = False ' rimuove il lay-out della prima colonna come rownumber
        ' Index 0 of both rows and columns is the header, so data lives in columns 1 to 14 and
        ' rows 1 to 12.
        GridApporti.ColCount = 14 ' oltre la numerazione delle righe
        GridApporti.RowCount = 12 ' oltre la numerazione delle colonne

        ' Headers for the value columns that Apporti_SistemaRiga formats; column 14 gets a single
        ' space.
        GridApporti(0, 8).Text = "a"
        GridApporti(0, 9).Text = "b"
        GridApporti(0, 10).Text = "c"
        GridApporti(0, 11).Text = "d"
        GridApporti(0, 12).Text = "H"
        GridApporti(0, 13).Text = "B"
        GridApporti(0, 14).Text = " "

        ' Columns 2 to 7 are hidden; 3 to 7 are still typed as Double below, so they can hold
        ' numbers the user does not see.
        GridApporti.HideCols.SetRange(3, 7, True) 'Nascondi le colonne 3-7

        GridApporti.HideCols.SetRange(2, 2, True) 'Nascondi la colonna 2

        ' Column 1 is the visible description column, static text truncated with an ellipsis when
        ' too long.
        GridApporti(0, 1).Text = My.Resources.Ostruzioni_esterne_e_aggetti_p

        GridApporti.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        GridApporti.ColStyles(1).CellType = "Static" ' che tra gli altri vale per la cella Header
        GridApporti.ColStyles(1).CellValueType = GetType(String)
        GridApporti.ColStyles(1).Trimming = System.Drawing.StringTrimming.EllipsisCharacter

        ' All value columns are static, so the user cannot type into them; they change only
        ' through the add, edit and delete actions.
        GridApporti.ColStyles(8).CellType = "Static"
        GridApporti.ColStyles(9).CellType = "Static"
        GridApporti.ColStyles(10).CellType = "Static"
        GridApporti.ColStyles(11).CellType = "Static"
        GridApporti.ColStyles(12).CellType = "Static"
        GridApporti.ColStyles(13).CellType = "Static"
        GridApporti.ColStyles(14).CellType = "Static"
        GridApporti(0, 2).Text = " "

        GridApporti.ColStyles(2).CellType = "Static"
        GridApporti.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left
        GridApporti.ColStyles(2).TextColor = System.Drawing.Color.Black

        GridApporti.ColStyles(3).CellType = "Double"
        GridApporti.ColStyles(4).CellType = "Double"
        GridApporti.ColStyles(5).CellType = "Double"
        GridApporti.ColStyles(6).CellType = "Double"
        GridApporti.ColStyles(7).CellType = "Double"

        ' Column 1 takes the space left after the scrollbar and seven 50-wide columns; for a grid
        ' 800 wide with a 17 scrollbar that is 800 - 17 - 350 = 433.
        LunghezzaPercDescrizione = 50
        WidthDescrizione = 100
        GridApporti.ColWidths(8) = LunghezzaPercDescrizione
        GridApporti.ColWidths(9) = LunghezzaPercDescrizione
        GridApporti.ColWidths(10) = LunghezzaPercDescrizione
        GridApporti.ColWidths(11) = LunghezzaPercDescrizione
        GridApporti.ColWidths(12) = LunghezzaPercDescrizione
        GridApporti.ColWidths(13) = LunghezzaPercDescrizione
        GridApporti.ColWidths(14) = LunghezzaPercDescrizione
        GridApporti.ColWidths(2) = WidthDescrizione
        GridApporti.ColWidths(1) = GridApporti.Width - SystemInformation.VerticalScrollBarWidth - LunghezzaPercDescrizione * 7


        ' A dashed silver left border runs down the description column, header included.
        GridApporti.ColStyles(1).Borders.Left = New GridBorder(GridBorderStyle.Dashed, System.Drawing.Color.Silver)

        GridApporti(0, 1).Borders.Left = New GridBorder(GridBorderStyle.Dashed, System.Drawing.Color.Silver)
        GridApporti(0, 1).Font.Bold = True
        GridApporti(0, 2).Font.Bold = True


        GridApporti(0, 1).TextColor = System.Drawing.Color.Gray
        GridApporti(0, 2).TextColor = System.Drawing.Color.Gray

    End Sub


    ''' <summary>
    ''' Double-clicking any cell opens the edit of the selected item, the same as the edit button.
    ''' </summary>
    Private Sub GridApporti_CellDoubleClick(sender As Object, e As GridCellClickEventArgs) Handles GridApporti.CellDoubleClick
        Aggetto_Modifica()
    End Sub

    ''' <summary>
    ''' The drop ignores the dragged data and runs the same add routine as the add button.
    ''' </summary>
    Private Sub GridApporti_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridApporti.DragDrop
        ApportiSolari_AggiungiAggettoAStruttura()
    End Sub

    ''' <summary>
    ''' Accepting every effect on enter and over lets the Copy drag started from trvAlbero be
    ''' dropped here.
    ''' </summary>
    Private Sub GridApporti_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridApporti.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub GridApporti_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles GridApporti.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub GridApporti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridApporti.KeyDown
        On Error Resume Next

        ' Delete only acts on rows whose description is not empty; marking the key handled keeps
        ' the grid from clearing the cell on its own.
        If GridApporti(GridApporti.CurrentCell.RowIndex, 1).Text <> "" And e.KeyCode = Keys.Delete Then
            ApportiSolari_EliminaAggettoDaGriglia()
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Fills cmbZona and p_idZone in step: heated zones with their positive id, a separator with id
    ''' 0, unheated zones with the negated id.
    ''' </summary>
    Private Sub MostraZone()
        On Error Resume Next

        ' When the current relation database name comes back empty, nothing is loaded and the
        ' combos keep their old content.
        If Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp).Equals("") Then
            Exit Sub
        End If

        ' cmbZona_SelectedIndexChanged reads p_idZone(cmbZona.SelectedIndex), so every Items.Add
        ' here must be paired with exactly one p_idZone.Add.
        p_idZone = New List(Of Integer)
        cmbZona.BeginUpdate()
        cmbZona.Items.Clear()

        Dim PrimaZonaAggiunta As Boolean = False
        ' Heated zones are skipped when the structure goes from an unheated zone to the outside;
        ' only zones with at least one room are listed.
        If strutturaAttuale.verso.ToLower() <> "da zona non riscaldata verso esterno" Then
            PrimaZonaAggiunta = True
            For i As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                With progettoCorrente.IstanzaProprieta.gb_Zone(i)
                    If .numLoc > 0 Then
                        p_idZone.Add(.id)
                        cmbZona.Items.Add(.Nome)
                    End If
                End With

            Next
        End If

        'aggiunge le znr e la struttura è senior, verso esterno oppure da ZNR verso esterno oppure verso terreno

        If strutturaAttuale.verso.ToLower() = "esterno" Or strutturaAttuale.verso.ToLower() = "da zona non riscaldata verso esterno" Or strutturaAttuale.verso.ToLower() = "terreno" Then
            ' For a Trombe wall no unheated zones are offered.
            If strutturaAttuale.muroTrombe = True Then
            Else
                ' Without analytic adjacent zones and without SuperBonus only sunspaces (TipoZNR
                ' 1) are offered and the count is Conta_SerreSolari; otherwise TipoZNR 0 and 1 are
                ' offered and the count is gb_numZoneNon.
                Dim vSerreAnalitico As Boolean = (progettoCorrente.boolAnalitico_ZoneConfinanti = False And progettoCorrente.SuperBonus = False)
                If If(vSerreAnalitico, progettoCorrente.IstanzaProprieta.Conta_SerreSolari > 0, progettoCorrente.IstanzaProprieta.gb_numZoneNon > 0) Then
                    If PrimaZonaAggiunta = True Then
                        ' The separator is added whenever the heated branch ran, even when none of
                        ' its zones had rooms.
                        p_idZone.Add(0)
                        cmbZona.Items.Add("--------------------")
                    End If
                    For i As Short = 1 To CShort(progettoCorrente.IstanzaProprieta.gb_numZoneNon)
                        With progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                            If (vSerreAnalitico AndAlso (.TipoZNR = 1)) OrElse (vSerreAnalitico = False AndAlso (.TipoZNR = 0 Or .TipoZNR = 1)) Then
                                'aggiungo serra solare e zna generica (tipozzr 0 e 1)

                                p_idZone.Add(-.id)
                                ' The id is stored negated so unheated zones stay distinct from
                                ' heated ones sharing the same number.
                                cmbZona.Items.Add(.Nome)
                            End If
                        End With
                    Next
                End If
            End If

        End If
        cmbZona.EndUpdate()
        ' Selection of the starting zone and room happens only after both combos are filled.
        Call SettoZonaeLocale_inizialmente()

        ' With at most one zone and one room there is nothing to choose, so the info panel is cut
        ' to just below lblCodice plus 10.
        If cmbZona.Items.Count <= 1 AndAlso cmbLocale.Items.Count <= 1 Then
            PanelInfo.Height = lblCodice.Bottom + 10
        End If
    End Sub

    ''' <summary>
    ''' Disponibilita aggetti per gli apporti solari
    ''' </summary>
    Public Shared Function ApportiSolari_Vietati(progettoCorrente As Archivi.clProgetto, strutturaAttuale_Tipo As E_TIPO_STRUTTURA, p_disp_di_EdificioConfinanteRiscaldato As Boolean, Verso_Stringa As String) As Boolean
        ' Returns True when solar gains must be excluded: bridges and ground structures always, a
        ' heated adjacent building, a verso equal to an unheated zone name (case-insensitive), or
        ' a verso mapping to est, ovest, TERRENO, EDIFICIO_CONFINANTE_RISCALDATO or
        ' LOCALE_INTERNO_ALLA_ZONA.
        On Error Resume Next
        Dim vVietato As Boolean = False
        Select Case strutturaAttuale_Tipo
            Case E_TIPO_STRUTTURA.PONTE, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                vVietato = True
            Case Else
                If p_disp_di_EdificioConfinanteRiscaldato = True Then
                    vVietato = True
                Else
                    '20181126 caso 5848 no per finestre verso znr senior

                    Dim vSenior As Boolean = False
                    ' Zone names are compared to the verso text itself, so a renamed zone no
                    ' longer matches.
                    For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                        With progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                            If .Nome.ToLower() = Verso_Stringa.ToLower() Then
                                vSenior = True
                            End If
                        End With
                    Next
                    If vSenior = True Then
                        vVietato = True
                    Else
                        ' Only reached when the verso is not an unheated zone name; enum values
                        ' not listed below leave vVietato False.
                        Dim vVersoEnum As ClGlobal.E_VERSO = VERSO_DaStringaAEnum(Verso_Stringa)
                        Select Case vVersoEnum
                            Case ClGlobal.E_VERSO.est
                                vVietato = True
                            Case ClGlobal.E_VERSO.TERRENO
                                vVietato = True
                            Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                                vVietato = True
                            Case ClGlobal.E_VERSO.ovest
                                vVietato = True
                            Case ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                                vVietato = True
                        End Select
                    End If
                End If
        End Select


        Return vVietato
    End Function

    ''' <summary>
    ''' Shows or hides TabApportiSolari according to ApportiSolari_Vietati and the fiscal-bonus-only
    ''' flag.
    ''' </summary>
    Private Sub ApportiSolari_ControlloTab()
        On Error Resume Next

        ' The tab is detected by scanning TabPages, since a removed page is no longer in the
        ' collection.
        Dim vTabAperta As Boolean = False
        Dim myTabPage As TabPage
        For Each myTabPage In TabControl1.TabPages
            If myTabPage Is TabApportiSolari Then
                vTabAperta = True
            End If
        Next

        ' Reset first, then set True only for a generic unheated zone whose record with id pIdZona
        ' has TipoZNR 2.
        p_disp_di_EdificioConfinanteRiscaldato = False
        If p_disp_di_ZNR_generica = True Then
            For i As Short = 1 To CShort(progettoCorrente.IstanzaProprieta.gb_numZoneNon)
                With progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                    If .id = pIdZona Then
                        If .TipoZNR = 2 Then
                            p_disp_di_EdificioConfinanteRiscaldato = True
                        End If
                    End If
                End With
            Next
        End If

        ' cmbVerso.Text is read here, so callers must set the verso before calling.
        If ApportiSolari_Vietati(progettoCorrente, strutturaAttuale.Tipo, p_disp_di_EdificioConfinanteRiscaldato, cmbVerso.Text) OrElse progettoCorrente.SoloBonusFiscali Then

            If vTabAperta Then
                TabControl1.TabPages.Remove(TabApportiSolari)
            End If
            ' Hiding the tab also forces the exclude option, so no gains stay active on a hidden
            ' tab.
            RadioEscludi.Checked = True
        Else
            'Apri la tab: ApportiSolari

            If vTabAperta = False Then
                ' A re-added page goes to the end of the tab list.
                TabControl1.TabPages.Add(TabApportiSolari)
            End If


        End If

    End Sub

    ''' <summary>
    ''' A generic unheated zone locks the room and verso combos and resets the verso to its first
    ''' item before the tab check, which reads that verso.
    ''' </summary>
    Private Sub AbilitaDisabilitaRispettoZonaRiscONon()
        On Error Resume Next

        cmbLocale.Enabled = Not p_disp_di_ZNR_generica
        cmbVerso.Enabled = Not p_disp_di_ZNR_generica
        If Not cmbVerso.Enabled Then
            cmbVerso.SelectedIndex = 0
        End If

        ' A generic unheated zone cannot keep an associated thermal bridge.
        If p_disp_di_ZNR_generica And chkAssociaPonte.Checked Then chkAssociaPonte.Checked = False '20151221

        Call AggiornaForm_PonteAssociato_oppure_MaggPonteTermico_oppure_Btrx()

        ApportiSolari_ControlloTab()

    End Sub

    ''' <summary>
    ''' A zone change made by the user, not during initial set-up, disables chkDetrazione.
    ''' </summary>
    Private Sub cmbZona_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZona.SelectedIndexChanged
        On Error Resume Next
        If p_idZone(cmbZona.SelectedIndex) <> pIdZona Then
            If Not settaggioIniziale Then
                chkDetrazione.Enabled = False
            End If
        End If
        ' idZona is updated before AbilitaDisabilitaRispettoZonaRiscONon and RiempiLocali, which
        ' both depend on the new zone.
        idZona = p_idZone(cmbZona.SelectedIndex)
        Call AbilitaDisabilitaRispettoZonaRiscONon()
        ' p_idLocali is recreated here because RiempiLocali only appends to it.
        p_idLocali = New List(Of Integer)
        cmbLocale.Enabled = False
        cmbLocale.Items.Clear()
        ' For a generic unheated zone the room combo stays empty and disabled with no selection.
        If p_disp_di_ZNR_generica Then
            cmbLocale.SelectedIndex = -1
        Else

            If cmbZona.Enabled Then cmbLocale.Enabled = True
            Call RiempiLocali()

        End If
    End Sub

    ''' <summary>
    ''' Appends to p_idLocali and cmbLocale the rooms (1 to numLoc) of the zone whose id equals
    ''' idZona, keeping the two in step by index.
    ''' </summary>
    Private Sub RiempiLocali()
        On Error Resume Next
        cmbLocale.BeginUpdate()
        cmbLocale.Items.Clear()
        For i As Short = 1 To CShort(progettoCorrente.IstanzaProprieta.gb_numZone)
            If progettoCorrente.IstanzaProprieta.gb_Zone(i).id = idZona Then
                For j As Short = 1 To CShort(progettoCorrente.IstanzaProprieta.gb_Zone(i).numLoc)
                    p_idLocali.Add(progettoCorrente.IstanzaProprieta.gb_Zone(i).idLocale(j))
                    cmbLocale.Items.Add(progettoCorrente.IstanzaProprieta.gb_Zone(i).Locali_Nomi(j))
                Next
            End If
        Next
        cmbLocale.EndUpdate()
        ' Selecting the first room raises cmbLocale_SelectedIndexChanged, which records its id.
        cmbLocale.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' Copies the stored size of strutturaAttuale into the dimension editors according to its type,
    ''' then the verso and the info label.
    ''' </summary>
    Private Sub CaricaDimensioniStruttura()
        On Error Resume Next

        Select Case strutturaAttuale.Tipo
            Case E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_STRUTTURA.STRU_VS_TERRENO
                txtAreaSingola.TextBox.Value = strutturaAttuale.Area
                txtAreaNetta.TextBox.Value = txtAreaSingola.TextBox.Value
                Call SettaCmbSchermoDellaStrutturaComeDefault(strutturaAttuale.schermo_Opaca)

            Case E_TIPO_STRUTTURA.FINESTRA
                ' Stored window base and height are divided by 100 for the editors: a stored base
                ' of 120 shows as 1.2.
                txtBase.TextBox.Value = strutturaAttuale.base / 100
                txtAltezza1.TextBox.Value = strutturaAttuale.altezza / 100

                ' With no base and height, or a non-rectangular window, area mode is chosen and
                ' the single area is Ag + Af.
                If (strutturaAttuale.base = 0 And strutturaAttuale.altezza = 0) Or strutturaAttuale.FinestraNonRettangolare Then
                    optArea.Checked = True 'passa nel tab area
                    txtAreaSingola.TextBox.Value = strutturaAttuale.Ag + strutturaAttuale.Af
                End If

                ' Net dimensions start equal to the gross ones.
                txtBaseNetta.TextBox.Value = txtBase.TextBox.Value
                txtAltezza1Netta.TextBox.Value = txtAltezza1.TextBox.Value
                txtAltezza2Netta.TextBox.Value = txtAltezza2.TextBox.Value

            Case E_TIPO_STRUTTURA.Copertura, E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                txtAreaSingola.TextBox.Value = strutturaAttuale.Area
                txtAreaNetta.TextBox.Value = txtAreaSingola.TextBox.Value
                Call SettaCmbSchermoDellaStrutturaComeDefault(strutturaAttuale.schermo_Opaca)

            Case E_TIPO_STRUTTURA.Finestra

            Case E_TIPO_STRUTTURA.PONTE

            Case E_TIPO_STRUTTURA.FINESTRA


        End Select

        ' The verso combo is set only when the structure already has a verso.
        If strutturaAttuale.verso <> "" Then Call RiempiCmb_SettaVersoDellaStruttura(strutturaAttuale.verso)
        Call Mostra_InfoSTRUTTURA()
    End Sub

    Private Sub Mostra_InfoSTRUTTURA()
        On Error Resume Next

        ' Builds the label as name in capitals, U with three decimals, and W/mK for bridges or
        ' W/m²K otherwise; U = 0.3456 appears as 0.346.
        lblInfoSTRUTTURA.Text = strutturaAttuale.Nome.ToUpper & " - U: " & Format(strutturaAttuale.U, "#,##0.000") & IIf(strutturaAttuale.Tipo = E_TIPO_STRUTTURA.PONTE, " W/mK", " W/m²K")
        lblInfoSTRUTTURA.Text = lblInfoSTRUTTURA.Text & My.Resources._Tipologia
        lblInfoSTRUTTURA.Text = lblInfoSTRUTTURA.Text & clProprietaProgetto.Stringa_TipologiaStruttura(strutturaAttuale)
        lblInfoSTRUTTURA.Text = lblInfoSTRUTTURA.Text & My.Resources._Verso0 & strutturaAttuale.verso

    End Sub

    Private Sub btnNuovoAggetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovoAggetto.Click
        Aggetto_Nuovo()
    End Sub

    Private Sub btnModificaAggetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificaAggetto.Click
        Aggetto_Modifica()
    End Sub

    ''' <summary>
    ''' Deletes the item itself through Aggetto_Elimina, unlike the two handlers below that act on
    ''' the grid rows.
    ''' </summary>
    Private Sub btnEliminaAggetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaAggetto.Click
        Aggetto_Elimina()
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaAggettoSuStruttura.Click
        ApportiSolari_EliminaAggettoDaGriglia()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungiAggettoSuStruttura.Click
        ApportiSolari_AggiungiAggettoAStruttura()
    End Sub

    Private Sub trvAlbero_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles trvAlbero.ItemDrag
        On Error Resume Next
        ' Root nodes are groups and cannot be dragged; only child nodes start a drag.
        If CType(e.Item, TreeNode).Parent Is Nothing Then Exit Sub

        ' The dragged node becomes the selected node before the drag, so the selection matches it
        ' when GridApporti_DragDrop runs.
        trvAlbero.SelectedNode = e.Item
        trvAlbero.Refresh()
        Me.DoDragDrop(e.Item, System.Windows.Forms.DragDropEffects.Copy)

    End Sub

    Private Sub trvAlbero_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvAlbero.AfterSelect
        On Error Resume Next
        ' The add button follows the same rule as dragging: enabled only for child nodes.
        If e.Node.Parent Is Nothing Then
            btnAggiungiAggettoSuStruttura.Enabled = False
            Exit Sub
        End If
        btnAggiungiAggettoSuStruttura.Enabled = True

    End Sub

    ''' <summary>
    ''' The getter reads only the label; the setter shows or hides label and combo together.
    ''' </summary>
    Private Property PanelVerso() As Boolean
        Get
            Return lblVerso.Visible
        End Get

        Set(ByVal value As Boolean)
            lblVerso.Visible = value
            cmbVerso.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' The room label and combo always follow the visibility of PanelLocali.
    ''' </summary>
    Private Sub PanelLocali_VisibleChanged(sender As Object, e As EventArgs) Handles PanelLocali.VisibleChanged
        On Error Resume Next
        lblLocale.Visible = PanelLocali.Visible
        cmbLocale.Visible = PanelLocali.Visible
    End Sub

    Private Sub cmbNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbNo.SelectedIndexChanged
        On Error Resume Next
        Call Aggiorna_AreaTotale()
    End Sub

    ''' <summary>
    ''' Recomputes single and total areas, gross and net, from the editors; the listener is
    ''' suspended so the writes back into the text boxes do not re-enter through the Changed
    ''' handlers.
    ''' </summary>
    Private Sub Aggiorna_AreaTotale()
        On Error Resume Next
        Dim vAreaSingola As Double
        Dim vAreaSingolaNetta As Double

        If dataListener Is Nothing Then Exit Sub

        If dataListener.IsSospeso = True Then Exit Sub
        dataListener.SospendiListener()

        Select Case strutturaAttuale.Tipo
            Case E_TIPO_STRUTTURA.FINESTRA
                If optDimensioni.Checked Then
                    ' Windows in dimension mode use base times height; otherwise the single area
                    ' field is used as both gross and net.
                    vAreaSingola = CDbl(txtBase.TextBox.Value) * CDbl(txtAltezza1.TextBox.Value)
                    vAreaSingolaNetta = vAreaSingola
                Else
                    vAreaSingola = txtAreaSingola.TextBox.Value
                    vAreaSingolaNetta = vAreaSingola

                    txtAreaSingola.TextBox.Value = vAreaSingolaNetta

                End If
            ' Bridges and ground structures take both values as typed.
            Case E_TIPO_STRUTTURA.PONTE, E_TIPO_STRUTTURA.STRU_VS_TERRENO
                vAreaSingola = txtAreaSingola.TextBox.Value
                vAreaSingolaNetta = txtAreaNetta.TextBox.Value
            Case E_TIPO_STRUTTURA.Copertura, E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                'SE RETTANGOLARE
                If optDimensioni.Checked Then
                    ' Opaque structures use the trapezoid formula: base 4, heights 3 and 2 give 4
                    ' * (3 + 2) / 2 = 10.
                    vAreaSingola = CDbl(txtBase.TextBox.Value) * (CDbl(txtAltezza1.TextBox.Value) + CDbl(txtAltezza2.TextBox.Value)) / 2
                    vAreaSingolaNetta = CDbl(txtBaseNetta.TextBox.Value) * (CDbl(txtAltezza1Netta.TextBox.Value) + CDbl(txtAltezza2Netta.TextBox.Value)) / 2
                    ' A net area larger than a positive gross area is capped at the gross one.
                    If vAreaSingolaNetta > vAreaSingola And vAreaSingola > 0 Then
                        vAreaSingolaNetta = vAreaSingola ' 20150724 
                    End If
                    txtAreaSingola.TextBox.Value = vAreaSingola
                    txtAreaNetta.TextBox.Value = vAreaSingolaNetta
                Else
                    vAreaSingola = txtAreaSingola.TextBox.Value
                    vAreaSingolaNetta = txtAreaNetta.TextBox.Value

                End If
        End Select

        ' The count multiplies both areas; CInt rounds a decimal count, and non-numeric text
        ' leaves the totals unchanged.
        If IsNumeric(cmbNo.Text) Then
            txtAreaTotale.Value = vAreaSingola * CInt(cmbNo.Text)
            txtAreaTotaleNetta.Value = vAreaSingolaNetta * CInt(cmbNo.Text)
        End If

        ' The listener is switched back on only here, at the end.
        If Not dataListener Is Nothing Then
            dataListener.AttivaListener()
        End If


    End Sub

    ''' <summary>
    ''' Each size editor recomputes the areas unless the listener is suspended, which is the case
    ''' while Aggiorna_AreaTotale itself writes values.
    ''' </summary>
    Private Sub txtAltezza1_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltezza1.Changed
        If dataListener.IsSospeso = True Then Exit Sub
        Call Aggiorna_AreaTotale()

    End Sub

    Private Sub txtAltezza2_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltezza2.Changed
        If dataListener.IsSospeso = True Then Exit Sub
        Call Aggiorna_AreaTotale()

    End Sub

    Private Sub txtBase_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBase.Changed
        If dataListener.IsSospeso = True Then Exit Sub
        Call Aggiorna_AreaTotale()

    End Sub

    Private Sub txtArea_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAreaSingola.Changed
        If dataListener.IsSospeso = True Then Exit Sub
        Call Aggiorna_AreaTotale()
    End Sub

    ''' <summary>
    ''' As with zones, a room changed by the user disables chkDetrazione.
    ''' </summary>
    Private Sub cmbLocale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLocale.SelectedIndexChanged
        On Error Resume Next


        If p_idLocali(cmbLocale.SelectedIndex) <> pIdLocale Then
            If Not settaggioIniziale Then
                chkDetrazione.Enabled = False
            End If
        End If

        ' During initial set-up pIdLocale keeps its loaded value and the bridge associations are
        ' not refreshed.
        If settaggioIniziale Then Exit Sub

        pIdLocale = p_idLocali(cmbLocale.SelectedIndex)
        Call AggiornaComboAssociazioniPerPT_ConZonaLocale()

    End Sub

    Private Sub chkDetrazione_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDetrazione.CheckedChanged
        On Error Resume Next
        ' Unless the orientation is locked, checking chkDetrazione disables the direction panel.
        If Not orientamentoBloccato Then
            PanelDir.Enabled = Not chkDetrazione.Checked
        End If
        Call AbilitaDisabilita_e()

        Call Abilita_Disabilita_cmbZonaLocale()

    End Sub

    ''' <summary>
    ''' Finishes set-up once the form is visible: focus, checks on zones, default group, areas and
    ''' solar gains.
    ''' </summary>
    Private Sub frmInserisciStruttura_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        On Error Resume Next


        ' On the third tab the focus goes to the notes when txtNote.Tag is set, otherwise to the
        ' group combo.
        If TabControl1.SelectedIndex = 2 Then
            If txtNote.Tag <> "" Then
                txtNote.Focus()
            Else
                cmbGruppo.Focus()
            End If
        End If

        If cmbLocale.Enabled Then
            ' The form closes if no zone could be listed, with one message when zones exist and
            ' another when none are defined.
            If cmbZona.Items.Count = 0 And progettoCorrente.IstanzaProprieta.gb_numZone > 0 Then
                MsgBox(My.Resources.Attenzione_le_zone_termiche_so, vbInformation, My.Resources.Attenzione)
                Me.Close()
            ElseIf cmbZona.Items.Count = 0 And progettoCorrente.IstanzaProprieta.gb_numZone = 0 Then
                MsgBox(My.Resources.Attenzione_devi_definire_le_zo0, vbInformation, My.Resources.Attenzione)
                Me.Close()
            End If
        End If

        ' With no group chosen the first item is selected.
        If cmbGruppo.SelectedIndex = -1 Then
            'setto Superficie opaca
            cmbGruppo.SelectedIndex = 0
        End If

        ' For windows the net dimensions are reset to the gross ones before the areas are
        ' computed.
        If strutturaAttuale.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
            txtAltezza1Netta.TextBox.Value = txtAltezza1.TextBox.Value
            txtAltezza2Netta.TextBox.Value = txtAltezza2.TextBox.Value
            txtBaseNetta.TextBox.Value = txtBase.TextBox.Value

        End If

        'GENERALE
        GroupBoxPonte.Visible = False
        Call Associazioni_Mostra()
        ' Areas are recomputed once after all editors are loaded, then the solar-gains part is set
        ' up.
        Call Aggiorna_AreaTotale()

        Call ApportiSolari()

    End Sub

End Class
