' Partial form code that builds and formats the dispersion grid, the abaco grid and the project
' tree. InitForm runs first: it stores grid column indices in the Tag of each filter button and
' creates the two node styles that CaricaGriglia later uses. Mostra refreshes the project data,
' has ctrDispersioni clear and fill gridDispersioni, then reformats it and hides each column whose
' filter button is unchecked. It ends with TabellaDispersioni_ResizeColonne, which hands the spare
' width to the element column. CaricaGriglia nests buildings, units, zones and rooms by searching
' for node names that encode their GUIDs.
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid

Imports WW.Cad.Base
Imports WW.Cad.Drawing
Imports WW.Cad.IO
Imports WW.Math
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables
Imports Syncfusion.Windows.Forms.Tools

Partial Public Class frmDispersioni
    Inherits LogicalForm

    ''' <summary>
    ''' Sets the cursor by the cell under the pointer. The hand shows only on data rows (row &gt; 0)
    ''' past column 2. The header row and the first two columns get the arrow.
    ''' </summary>
    Private Sub gridDispersioni_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridDispersioni.MouseMove
        On Error Resume Next
        Dim iRow As Integer
        Dim iCol As Integer

        gridDispersioni.PointToRowCol(New Point(e.X, e.Y), iRow, iCol)
        If iRow > 0 Then
            If iCol > 2 Then ' SOLO VOCI CHE APRONO TABX
                gridDispersioni.Cursor = Cursors.Hand
            Else
                gridDispersioni.Cursor = Cursors.Arrow
            End If
        Else
            gridDispersioni.Cursor = Cursors.Arrow
        End If
    End Sub

    ''' <summary>
    ''' Must run before Mostra and CaricaGriglia, because they read the button Tags and the
    ''' pStileBold styles set here. Under On Error Resume Next a failing step is skipped and the
    ''' rest still run.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next
        caricaOpzioni()

        MyBase.InnerBorderVisibility = False
        MyBase.DropShadow = True

        ' A width of 0 collapses the first column of the layout panel.
        TableLayoutPanel1.ColumnStyles(0).Width = 0

        PanelTAB1.Visible = False
        PanelTAB2.Visible = False

        txtFind.ButtonCustom.Visible = False
        txtFind.ButtonCustom.Image = Archivi.My.Resources.chiudi_ricerca
        txtFind.WatermarkImage = Archivi.My.Resources.cerca_16
        txtFind.WatermarkImageAlignment = ContentAlignment.MiddleLeft

        ' Each Tag holds the grid column index that its button controls. Mostra reads it back with
        ' CInt and hides that column while the button is unchecked.
        btnDispFiltro_Codice.Tag = ctrDispersioni.E_COLONNA.CODICE
        btnDispFiltro_Detrai.Tag = ctrDispersioni.E_COLONNA.A_DETRATTA
        btnDispFiltro_ALorda.Tag = ctrDispersioni.E_COLONNA.A_LORDA
        btnDispFiltro_Tipologia.Tag = ctrDispersioni.E_COLONNA.TIPOLOGIA
        btnDispFiltro_Note.Tag = ctrDispersioni.E_COLONNA.NOTE
        btnDispFiltro_Orientamento.Tag = ctrDispersioni.E_COLONNA.ORIENTAMENTO
        btnDispFiltro_Gruppo.Tag = ctrDispersioni.E_COLONNA.GRUPPO
        btnDispFiltro_e.Tag = ctrDispersioni.E_COLONNA.E

        PanelTAB1.BackgroundImage = Archivi.My.Resources.tabellare_24
        PanelTAB1.BackgroundImageLayout = ImageLayout.Center

        PanelTAB2.BackgroundImage = Archivi.My.Resources.raccolta_24
        PanelTAB2.BackgroundImageLayout = ImageLayout.Center

        btnGruppo.Enabled = False

        PanelGriglia.Visible = False

        btnAggiorna.Image = My.Resources.RefreshArrow_Green_16x16_72
        btnEsporta.Image = Archivi.My.Resources.salva_16

        ' Both styles use the same font. Only this one adds a 1-pixel light top border, and
        ' CaricaGriglia gives it to buildings and to units without a building, so those rows are
        ' visually separated.
        pStileBoldConBordo = New ElementStyle
        pStileBoldConBordo.Font = New Font("segoe ui", 8, FontStyle.Regular)
        pStileBoldConBordo.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        pStileBoldConBordo.BorderTopColor = Color.FromArgb(240, 240, 240)
        pStileBoldConBordo.BorderTopWidth = 1

        pStileBoldSenzaBordo = New ElementStyle
        pStileBoldSenzaBordo.Font = New Font("segoe ui", 8, FontStyle.Regular)

        helper.advTree_SistemaColori(AdvTreeProgetto, True, False, 3)

        SplitContainerFiltro.SplitterDistance = 250

        btnComprimiTutto.Image = Archivi.My.Resources.comprimi_16
        btnEspandiSoloSelezione.Image = Archivi.My.Resources.espandi_selezione_16
        btnEspandiTutto.Image = Archivi.My.Resources.espandi_16

        ' ABACO
        Strumenti.Griglia.initGriglia(grigliaAbaco, Color.White, New BrushInfo(Color.FromArgb(213, 220, 226)))

        grigliaAbaco.Properties.RowHeaders = False

        ' The width is read before the columns are set, and column 1 takes what remains. For
        ' example, 500 − 100 − 100 − 17 (scrollbar) − 1 = 282.
        Dim l As Single = grigliaAbaco.Width
        grigliaAbaco.ColCount = 3
        grigliaAbaco.ColWidths(2) = 100
        grigliaAbaco.ColWidths(3) = 100
        grigliaAbaco.ColWidths(1) = l - grigliaAbaco.ColWidths(2) - grigliaAbaco.ColWidths(3) - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth - 1

        grigliaAbaco(0, 1).Text = "Strutture"
        grigliaAbaco(0, 2).Text = My.Resources.Numero
        grigliaAbaco(0, 3).Text = My.Resources.Misura & " [m²/m]"

        grigliaAbaco.ColStyles(1).CellType = "Static"
        grigliaAbaco.ColStyles(2).CellType = "Static"
        grigliaAbaco.ColStyles(3).CellType = "Static"

        grigliaAbaco.ColStyles(2).Format = "#,##0"
        grigliaAbaco.ColStyles(3).Format = "#,##0.00"

        grigliaAbaco.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        grigliaAbaco.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center
        grigliaAbaco.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Center

        grigliaAbaco.ColStyles(1).VerticalAlignment = GridVerticalAlignment.Middle
        grigliaAbaco.ColStyles(3).VerticalAlignment = GridVerticalAlignment.Middle
        grigliaAbaco.ColStyles(2).VerticalAlignment = GridVerticalAlignment.Middle

        grigliaAbaco.DefaultRowHeight = 20

        grigliaAbaco(0, 1).Tag = 0
        grigliaAbaco(0, 2).Tag = 0
        grigliaAbaco(0, 3).Tag = 0

        Dim t As ButtonItem
        ' One checked, self-toggling menu item per structure, using the 1-based structure index
        ' (stored in Tag). Only the first item starts a group, and every item shares the
        ' btnOrienta_N_CheckedChanged handler.
        For i As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            t = New ButtonItem
            t.Text = ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).Nome
            t.Tag = i
            t.AutoCheckOnClick = True
            t.Checked = True
            t.BeginGroup = (i = 1)

            btnStrutture.SubItems.Add(t)

            AddHandler t.CheckedChanged, AddressOf btnOrienta_N_CheckedChanged

        Next
    End Sub

    ''' <summary>
    ''' Unlike most methods here it has no On Error Resume Next, so an exception reaches the caller
    ''' with the wait cursor still set and the grid panel hidden.
    ''' </summary>
    Private Sub Mostra()
        Cursor = Cursors.WaitCursor
        PanelGriglia.Visible = False
        ' DoEvents lets the form repaint with the panel hidden before the long refresh starts.
        Application.DoEvents()

        ' The data is refreshed before the grid is cleared and filled, so
        ' TabellaDispersioni_Mostra works on current values.
        clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)

        ctrDispersioni.TabellaDispersioni_PulisciEFormatta(gridDispersioni, ImageList1)

        ctrDispersioni.TabellaDispersioni_Mostra(gridDispersioni, ImageList1, 0, True, lblTitolo, New Point(0, 0))

        gridDispersioni.BeginUpdate()

        ' This overrides the header text written by TabellaDispersioni_Mostra, so it must come
        ' after that call.
        gridDispersioni(0, 2).Text = "Elemento"

        For C = 1 To gridDispersioni.ColCount
            gridDispersioni.ColStyles(C).Trimming = StringTrimming.EllipsisCharacter
            gridDispersioni.ColStyles(C).WrapText = False
        Next
        For r = 1 To gridDispersioni.RowCount
            ' Each row's tooltip is "col1 - col2 (col3)", taken from the texts just filled in.
            ' Column 1's image is then removed.
            gridDispersioni.RowStyles(r).CellTipText = String.Format("{0} - {1} ({2})", gridDispersioni(r, 1).Text, gridDispersioni(r, 2).Text, gridDispersioni(r, 3).Text)
            gridDispersioni.RowStyles(r).BackColor = Color.White

            gridDispersioni(r, 1).ResetImageIndex()
        Next
        gridDispersioni.DefaultRowHeight = 22

        ' When there are more than 50 rows, the last 50 are dropped. For example, 120 rows become
        ' 70, while 50 or fewer are left untouched.
        If gridDispersioni.RowCount > 50 Then
            gridDispersioni.RowCount -= 50
        End If

        ' Outer borders go on the left of column 1 and the right of column 12. SistemaBordi moves
        ' them when the code or note column is toggled.
        Dim mBorder As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(187, 194, 203))
        gridDispersioni.ColStyles(1).Borders.Left = mBorder
        gridDispersioni.ColStyles(12).Borders.Right = mBorder

        gridDispersioni.Font = New Font("segoe ui", 9)

        gridDispersioni.DisplayVerticalLines = False
        gridDispersioni.DisplayHorizontalLines = False

        ' An unchecked button hides its column. Doing this inside BeginUpdate/EndUpdate gives a
        ' single repaint.
        gridDispersioni.HideCols(CInt(btnDispFiltro_Codice.Tag)) = Not btnDispFiltro_Codice.Checked

        gridDispersioni.HideCols(CInt(btnDispFiltro_ALorda.Tag)) = Not btnDispFiltro_ALorda.Checked
        gridDispersioni.HideCols(CInt(btnDispFiltro_Detrai.Tag)) = Not btnDispFiltro_Detrai.Checked

        gridDispersioni.HideCols(CInt(btnDispFiltro_Orientamento.Tag)) = Not btnDispFiltro_Orientamento.Checked
        gridDispersioni.HideCols(CInt(btnDispFiltro_e.Tag)) = Not btnDispFiltro_e.Checked

        gridDispersioni.HideCols(CInt(btnDispFiltro_Note.Tag)) = Not btnDispFiltro_Note.Checked
        gridDispersioni.HideCols(CInt(btnDispFiltro_Gruppo.Tag)) = Not btnDispFiltro_Gruppo.Checked
        gridDispersioni.HideCols(CInt(btnDispFiltro_Tipologia.Tag)) = Not btnDispFiltro_Tipologia.Checked

        gridDispersioni.EndUpdate()

        ' Right-aligns the title with a 5-pixel margin and centres it vertically in the top panel.
        lblTitolo.Left = PanelGriglia_Top.Width - lblTitolo.Width - 5
        lblTitolo.Top = PanelGriglia_Top.Height / 2 - lblTitolo.Height / 2

        ' Must follow the HideCols calls, because the resize subtracts only the widths of visible
        ' columns.
        TabellaDispersioni_ResizeColonne(gridDispersioni)

        PanelGriglia.Visible = True

        Cursor = Cursors.Arrow

        ' Refresh is possible only when ctrDispe exists, since SalvaEMostraDispersioni calls its
        ' save method.
        btnAggiorna.Enabled = (Not (ctrDispe Is Nothing))

        ' The group menu is filled only once, while it holds just its initial item; later calls
        ' keep the existing entries and their checked state. The button is enabled only if at
        ' least one group was added.
        If btnGruppo.SubItems.Count = 1 Then
            Dim lGruppi As List(Of String) = ClGlobal.edificio.Gruppi_GetLista()

            For Each p In lGruppi
                Dim mMenu As ButtonItem = New ButtonItem

                mMenu.Text = p
                mMenu.AutoCheckOnClick = True
                mMenu.Checked = True

                btnGruppo.SubItems.Add(mMenu)
            Next
        End If

        btnGruppo.Enabled = btnGruppo.SubItems.Count > 1
    End Sub

    ''' <summary>
    ''' Re-applies the outer borders after a filter change. The left border goes on column 1 when
    ''' the code column is shown, otherwise on column 2. The right border of column 12 is drawn only
    ''' while notes are shown.
    ''' </summary>
    Private Sub SistemaBordi()
        On Error Resume Next
        Dim mBorder As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(187, 194, 203))

        ' REINIMPOSTA LO STILE
        gridDispersioni.ColStyles(2).Borders.ResetLeft()

        ' LEGGO LE OPZIONI E AGGIORNO LO STILE
        If btnDispFiltro_Codice.Checked Then
            gridDispersioni.ColStyles(1).Borders.Left = mBorder
        Else
            gridDispersioni.ColStyles(2).Borders.Left = mBorder
        End If

        gridDispersioni.ColStyles(12).Borders.ResetRight()
        If btnDispFiltro_Note.Checked = True Then
            gridDispersioni.ColStyles(12).Borders.Right = mBorder
        End If
    End Sub

    Private Sub SalvaEMostraDispersioni()
        On Error Resume Next
        ' The loop bound is evaluated once and index 1 is always removed, so every item except the
        ' first is removed. For example, 4 items lead to 3 removals, leaving 1.
        For i = 1 To btnStrutture.SubItems.Count - 1
            btnStrutture.SubItems.RemoveAt(1)
        Next

        ' Hides the group button, saves through ctrDispe, then rebuilds the display with Mostra.
        btnGruppo.Visible = False
        ctrDispe.TabellaDispersioni_Salva(True)

        Mostra()
    End Sub

    ''' <summary>
    ''' Does nothing when the grid Tag is "A" or pEsci is set. Otherwise it sets a fixed width for
    ''' each listed column, then gives ELEMENTO_DISPERDENTE the width left after the other visible
    ''' columns.
    ''' </summary>
    Public Sub TabellaDispersioni_ResizeColonne(ByVal dove As GridControl)
        On Error Resume Next
        If dove.Tag = "A" Or pEsci Then Exit Sub

        dove.Visible = False
        dove.BeginUpdate()

        Dim l As Single

        ' Starts from the grid's inner width minus 2. The loop below subtracts every visible
        ' column except the element column.
        l = dove.GridBounds.Width - 2

        ' IMPOSTO I LIMITI MINIMI
        dove.ColWidths.SetSize(CInt(ctrDispersioni.E_COLONNA.CODICE), 70)
        dove.ColWidths.SetSize(CInt(ctrDispersioni.E_COLONNA.ELEMENTO_DISPERDENTE), 200)
        dove.ColWidths.SetSize(CInt(ctrDispersioni.E_COLONNA.TIPOLOGIA), 90)
        dove.ColWidths.SetSize(CInt(ctrDispersioni.E_COLONNA.A_LORDA), 130)
        dove.ColWidths.SetSize(CInt(ctrDispersioni.E_COLONNA.ORIENTAMENTO), 30)
        dove.ColWidths.SetSize(CInt(ctrDispersioni.E_COLONNA.GRUPPO), 35)
        dove.ColWidths.SetSize(CInt(ctrDispersioni.E_COLONNA.A_DETRATTA), 70)
        dove.ColWidths.SetSize(CInt(ctrDispersioni.E_COLONNA.A_NETTA), 65)
        dove.ColWidths.SetSize(CInt(ctrDispersioni.E_COLONNA.U), 65)
        dove.ColWidths.SetSize(CInt(ctrDispersioni.E_COLONNA.e), 50)
        dove.ColWidths.SetSize(CInt(ctrDispersioni.E_COLONNA.VERSO), 90)
        dove.ColWidths.SetSize(CInt(ctrDispersioni.E_COLONNA.NOTE), 130)

        For i = 1 To dove.ColCount
            If (Not dove.HideCols(i)) And Not i = CInt(ctrDispersioni.E_COLONNA.ELEMENTO_DISPERDENTE) Then l -= dove.ColWidths(i)
        Next

        ' The spare width is applied only above 100; otherwise the element column keeps its 200.
        ' For example, with bounds 1000 and the other eleven listed columns visible (825 in
        ' total), l = 998 − 825 = 173, which becomes the element width.
        If l > 100 Then dove.ColWidths.SetSize(CInt(ctrDispersioni.E_COLONNA.ELEMENTO_DISPERDENTE), l)

        dove.EndUpdate()
        dove.Model.Refresh()
        dove.Refresh()

        ' The control is hidden during the resize and shown again once the widths and refresh are
        ' done.
        dove.Visible = True
    End Sub

    ''' <summary>
    ''' Rebuilds the tree in three passes: buildings, then units, then zones with their rooms. Each
    ''' pass finds its parent by a node name key ("EE|…", "UI|…"), so changing these formats or the
    ''' pass order breaks nesting.
    ''' </summary>
    Private Sub CaricaGriglia()
        On Error Resume Next
        Dim nodoEdificio As Node
        Dim nTemp() As Node

        Dim nodoMultipli As Node
        Dim nodoParent As Node

        Dim Etichetta As String

        Dim nodoZona As Node
        Dim nodoLocale As Node

        AdvTreeProgetto.BeginUpdate()

        AdvTreeProgetto.BackColor = Color.FromArgb(238, 238, 238)
        AdvTreeProgetto.BackgroundStyle.BackColor = AdvTreeProgetto.BackColor
        AdvTreeProgetto.BackgroundStyle.BackColor2 = AdvTreeProgetto.BackColor

        AdvTreeProgetto.ClearAndDisposeAllNodes()

        For E = 0 To ClGlobal.edificio.Edifici.Count - 1

            ' Counts this building's units. The "Tabelle SV" cell is added only when more than one
            ' unit belongs to it.
            Dim numUI = 0

            For ui = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                If ClGlobal.edificio.UnitàImmobiliari(ui).Edificio = ClGlobal.edificio.Edifici(E).GUID Then
                    numUI += 1
                End If
            Next

            nodoEdificio = New Node
            nodoEdificio.Text = (ClGlobal.edificio.Edifici(E).Nome & String.Format("<br/><font color=""Gray"">{0}</font>", ClGlobal.edificio.Edifici(E).Città.ToString))

            If numUI > 1 Then
                nodoEdificio.Cells.Add(New Cell("Tabelle SV" & "<br/><font color=""Gray"" size=""-1"">Clicca per visualizzare</font>"))
            End If

            nodoEdificio.Tag = E
            ' The building GUID is written twice. The unit and zone passes rebuild exactly this
            ' string to find the parent.
            nodoEdificio.Name = String.Format("EE|{0}|{1}|", ClGlobal.edificio.Edifici(E).GUID, ClGlobal.edificio.Edifici(E).GUID)
            nodoEdificio.Image = Archivi.My.Resources.edificio_16

            nodoEdificio.Style = pStileBoldConBordo

            nodoEdificio.DragDropEnabled = False

            nodoEdificio.FullRowBackground = True

            ' Each node starts expanded unless its item is marked Chiusa.
            nodoEdificio.Expanded = Not ClGlobal.edificio.Edifici(E).Chiusa

            AdvTreeProgetto.Nodes.Add(nodoEdificio)
        Next

        For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            nodoMultipli = New Node

            nodoMultipli.Text = ClGlobal.edificio.UnitàImmobiliari(i).Nome
            nodoMultipli.Cells.Add(New Cell(ClGlobal.edificio.UnitàImmobiliari(i).Dati_Aggiuntivi.Visura))
            nodoMultipli.Tag = i
            nodoMultipli.Name = String.Format("UI|{0}|{1}|{2}|", ClGlobal.edificio.UnitàImmobiliari(i).GUID, ClGlobal.edificio.UnitàImmobiliari(i).GUID, ClGlobal.edificio.UnitàImmobiliari(i).Edificio)
            nodoMultipli.Image = Archivi.My.Resources.edificio_16

            nodoMultipli.DragDropEnabled = False

            nodoMultipli.FullRowBackground = True

            nodoMultipli.Expanded = Not ClGlobal.edificio.UnitàImmobiliari(i).Chiusa

            ' A unit with a building GUID goes under the matching building node, or at the root
            ' when that node isn't found. Units without a building go at the root and use the
            ' bordered style.
            If ClGlobal.edificio.UnitàImmobiliari(i).Edificio <> "" Then
                Etichetta = String.Format("EE|{0}|{1}|", ClGlobal.edificio.UnitàImmobiliari(i).Edificio, ClGlobal.edificio.UnitàImmobiliari(i).Edificio)

                nodoParent = AdvTreeProgetto.FindNodeByName(Etichetta)

                If nodoParent Is Nothing Then
                    AdvTreeProgetto.Nodes.Add(nodoMultipli)
                Else
                    nodoParent.Nodes.Add(nodoMultipli)
                End If

                nodoMultipli.Style = pStileBoldSenzaBordo
            Else
                AdvTreeProgetto.Nodes.Add(nodoMultipli)
                nodoMultipli.Style = pStileBoldConBordo
            End If
        Next

        ' ZONE
        For Z = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            Dim mZona As TIPO_ZONE = ClGlobal.prog.IstanzaProprieta.gb_Zone(Z)

            ' A zone with no unit GUID is given the GUID of the first unit, so it nests under that
            ' unit.
            If mZona.GUIDUI_ZR = "" Then mZona.GUIDUI_ZR = ClGlobal.edificio.UnitàImmobiliari(0).GUID

            nodoZona = New Node
            nodoZona.Text = mZona.Nome
            nodoZona.Tag = mZona.id

            nodoZona.Style = pStileBoldSenzaBordo

            nodoZona.Name = String.Format("ZO|{0}|{1}|{2}|", mZona.GUIDUI_ZR, mZona.GUIDUI_ZR, mZona.GUIDZona)
            nodoZona.Image = Archivi.My.Resources.generica_TV
            nodoZona.Expanded = Not mZona.Chiusa
            nodoZona.Tooltip = My.Resources.CLIC_per_visualizzare_e_modifi

            ' AGGIUNGO NODO ZONA A NODO PADRE
            Etichetta = String.Format("UI|{0}|{1}|{2}|", mZona.GUIDUI_ZR, mZona.GUIDUI_ZR, ClGlobal.edificio.UnitàImmobiliari.Find(mZona.GUIDUI_ZR).Edificio)

            'CERCA P_NEW NEGLI EDIFICI
            nTemp = AdvTreeProgetto.Nodes.Find(Etichetta, True)
            ' Only a single match is used. Zero or several matches fall through to the building
            ' lookup and then to the root. A zone whose unit is not found goes to the root.
            If ClGlobal.edificio.UnitàImmobiliari.Find(mZona.GUIDUI_ZR) Is Nothing Then
                AdvTreeProgetto.Nodes.Add(nodoZona)
            ElseIf nTemp.Length = 1 Then
                nTemp(0).Nodes.Add(nodoZona)
            Else
                Etichetta = String.Format("EE|{0}|{1}|", ClGlobal.edificio.UnitàImmobiliari.Find(mZona.GUIDUI_ZR).Edificio, ClGlobal.edificio.UnitàImmobiliari.Find(mZona.GUIDUI_ZR).Edificio)
                nTemp = AdvTreeProgetto.Nodes.Find(Etichetta, True)

                If nTemp.Length = 1 Then
                    nTemp(0).Nodes.Add(nodoZona)
                Else
                    AdvTreeProgetto.Nodes.Add(nodoZona)
                End If
            End If

            For l = 1 To mZona.numLoc
                nodoLocale = New Node
                nodoLocale.Text = mZona.Locali_Nomi(l)
                nodoLocale.Tag = mZona.idLocale(l)
                ' The room key carries the unit GUID, zone GUID, zone id, room id and the 1-based
                ' index l.
                nodoLocale.Name = String.Format("LO|{0}|{1}|{2}|{3}|{4}|{5}|", mZona.GUIDUI_ZR, mZona.GUIDUI_ZR, mZona.GUIDZona, mZona.id.ToString, mZona.idLocale(l), l.ToString)
                nodoLocale.DragDropEnabled = False
                nodoLocale.Image = Archivi.My.Resources.generica_TV

                ' The cell shows the useful area formatted to one decimal, while its Tag keeps the
                ' raw number.
                nodoLocale.Cells.Add(New Cell("Su=" & mZona.Locali_Sutile(l).ToString("#,##0.0 m²")))
                nodoLocale.Cells(1).Tag = mZona.Locali_Sutile(l)

                nodoLocale.Cells(0).Images.Image = Archivi.My.Resources.generica_TV
                nodoLocale.Cells(0).ImageAlignment = DevComponents.AdvTree.eCellPartAlignment.Default
                nodoLocale.Cells(0).Images.AutoDispose = True

                nodoZona.Nodes.Add(nodoLocale)
            Next

            mZona = Nothing
        Next

        AdvTreeProgetto.EndUpdate()
    End Sub

    ''' <summary>
    ''' Scrolls so the first row whose zone and room ids match becomes the top row. Rows with an
    ''' empty id are skipped, and nothing moves if no row matches.
    ''' </summary>
    Private Sub Griglia_GoTo(_idz As Integer, _idl As Integer)
        On Error Resume Next
        Dim iz As Integer
        Dim il As Integer

        For r As Integer = 1 To gridDispersioni.RowCount
            If gridDispersioni(r, ctrDispersioni.E_COLONNA.IDZONA).Text <> "" AndAlso gridDispersioni(r, ctrDispersioni.E_COLONNA.IDLOCALE).Text <> "" Then
                iz = CInt(gridDispersioni(r, ctrDispersioni.E_COLONNA.IDZONA).CellValue)
                il = CInt(gridDispersioni(r, ctrDispersioni.E_COLONNA.IDLOCALE).CellValue)

                If iz = _idz AndAlso il = _idl Then
                    gridDispersioni.SetTopRow(r)
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The dictionaries are built first because Abaco_MostraValori displays from them.
    ''' </summary>
    Private Sub Abaco_Aggiorna()
        On Error Resume Next
        Abaco_CostruisciDizionari()
        Abaco_MostraValori()
    End Sub
End Class
