' Builds and drives the materials, report and verification parts of the structure design form.
' Materiali_Carica runs in two phases around a shared database connection that it opens and closes
' itself. On its first call it only fills the norm combo; on later calls it rebuilds the material
' tree, grouped by norm, filtered by the search box and sorted by p_OrdinamentoMat. Mouse handlers
' on the layer drawing share p_Strato with the grid `foglio`: pressing highlights a layer and
' selects its row, and releasing clears both. The other handlers keep cost totals, tooltips, tab
' pages and enabled states in step with the controls that drive them.
Imports System.Math
Imports System.Data.SqlServerCe
Imports System.IO.Path
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Glaser
Imports TERMOLOG.Archivi.Draw
Imports TERMOLOG.Archivi.AccessoDataBase
Imports TERMOLOG.Strumenti
Imports DevComponents.AdvTree
Imports Syncfusion.Windows.Forms.Grid


Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

#Region "Variabili private"

    ''' <summary>
    ''' Sort choice turned into a column name for GetMaterialiDaNorma: Descrizione, Lambda, Capacità
    ''' or Ro; any other value leaves the name empty.
    ''' </summary>
    Private p_OrdinamentoMat As enum_OrdinaMateriale

    ''' <summary>
    ''' Folder passed to DrawOpaca when the thumbnail is drawn.
    ''' </summary>
    Private FolderTemp As String

    ''' <summary>
    ''' Buffer grafico per il rendering, per evitare lo sfarfallio 
    ''' </summary>
    ''' <remarks></remarks>
    Private contesto As BufferedGraphics


    ''' <summary>
    ''' Boundary conditions; the surface resistance dialog takes its inside and outside temperatures
    ''' from the first entry of DatiMesiVerifica.
    ''' </summary>
    Private p_Cc As CondizioniAlContorno

    ''' <summary>
    ''' Id of the selected material; the favourite command acts only when it is greater than zero.
    ''' </summary>
    Private p_IdMatSel As Integer

    ''' <summary>
    ''' Layer index found by the hit test on PicGlaser; values of 1 or more are used as grid row
    ''' numbers.
    ''' </summary>
    Private p_Strato As Integer

#End Region

#Region "Disegno miniatura materiale selezionato"

    ''' <summary>
    ''' Draws the element with this id onto a white 155 x 125 bitmap and saves it as
    ''' opaca-&lt;id&gt;.bmp in p_cartellaImmagini. On Error Resume Next lets each failing statement
    ''' be skipped, so the file may not be written.
    ''' </summary>
    Private Sub DisegnaThumb(id As Long)
        On Error Resume Next

        Dim larghezzaBMP, altezzaBMP As Single
        larghezzaBMP = 155
        altezzaBMP = 125
        Dim bmp As New Bitmap(CInt(larghezzaBMP), CInt(altezzaBMP), Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.Clear(Color.White)
        Dim oOpa As New Draw.DrawOpaca(progettoCorrente, FolderTemp)
        oOpa.RetrieveFromId(nomeDb, CInt(id), False, Nothing)
        oOpa.DrawFreccia = False
        oOpa.Ghost = False
        oOpa.NoFill = False
        ' The spacer flag follows whether the current structure is glazing.
        oOpa.Distanziatore = CBool(Struttura_isVetro(False))
        oOpa.Colore = Color.FromArgb(32, 32, 32)
        oOpa.OverRideColor = False
        oOpa.Disegna(g, New Rectangle(0, 0, CInt(larghezzaBMP), CInt(altezzaBMP)), 0.75F, False, False)
        ' The folder is created first because Bitmap.Save fails when the target directory does not
        ' exist.
        If Not IO.Directory.Exists(p_cartellaImmagini) Then IO.Directory.CreateDirectory(p_cartellaImmagini)
        bmp.Save(IO.Path.Combine(p_cartellaImmagini, String.Format("opaca-{0}.bmp", id.ToString)))
        g.Dispose()
        bmp.Dispose()

    End Sub

#End Region

#Region "Procedure riguardanti i materiali"

    ''' <summary>
    ''' The first call, with cmbNorme still empty, only fills the combo and exits. Later calls
    ''' rebuild TWElencoMateriali, with one parent node for each norm that has materials and one
    ''' child node for each material.
    ''' </summary>
    Private Sub Materiali_Carica()
        On Error Resume Next
        'richiamato su cambio tipo, cerca materiale, cambio norma, ordina materiale, cambio ro, lambda o capacità, su caricamento componenti in OSAppoggio
        If txtCercaMateriali.Text <> "" Then
            'sostituisco l'apostrofo, in caso nella stazione cercata ci fosse
            If txtCercaMateriali.Text.Contains("'") Then txtCercaMateriali.Text = txtCercaMateriali.Text.Replace("'", "´")
        End If
        ' Both exit paths close this shared connection: the combo-filling branch and the end of
        ' the tree build.
        AccessoDB.ApriConnessioneShared(nomeDb, False)

        Dim isvetro As Boolean = Struttura_isVetro(False)

        Dim ListaAggiornamenti As List(Of Tuple(Of String, String)) = Nothing

        ' ListaAggiornamenti starts as Nothing and is filled by this call with pairs, whose first
        ' item is the norm name. The loop below iterates it, creating one candidate group per
        ' pair.
        Dim norme As List(Of String) = clCollezioneMateriali.GetNorme(Nothing, nomeDb, isvetro, ListaAggiornamenti)

        ' Combo layout that later checks rely on: 0 all, 1 favourites, 2 used, 3 separator, 4 and
        ' above single norms.
        If cmbNorme.Items.Count = 0 Then
            With cmbNorme
                .BeginUpdate()
                .DropDownStyle = ComboBoxStyle.DropDownList 'vert 6.5
                .Items.Clear()
                .Items.Add("Tutti")
                .Items.Add("Preferiti")
                .Items.Add("Usati")
                .Items.Add("-------------") 'elenco descrizioni ed elenco norme
                .Items.AddRange(norme.ToArray)
                .SelectedIndex = 0
                .EndUpdate()
            End With
            AccessoDB.ChiudiDBShared()
            Exit Sub
        End If

        Dim nodeNORMA As Node = Nothing
        Dim nodeMATERIALE As Node = Nothing
        Dim primoNodoMateriale As Node = Nothing

        'se il filtro di ricerca è vuoto sono in modalità di caricamento iniziale, seleziono se presente il componente lavorato in OSShared
        Dim modalitàCaricamentoIniziale As Boolean = (txtCercaMateriali.Text.Trim = "")
        Dim CercaMateriale As String = ControlliStringhe.controlloStringaDaRegistrare(txtCercaMateriali.Text, False)

        ' Maps the enum to the sort column name; for example, Lambda produces the column name
        ' "Lambda".
        Dim sOrd As String = ""
        Select Case p_OrdinamentoMat
            Case enum_OrdinaMateriale.Descrizione
                sOrd = "Descrizione"
            Case enum_OrdinaMateriale.Lambda
                sOrd = "Lambda"
            Case enum_OrdinaMateriale.Capacita
                sOrd = "Capacità"
            Case enum_OrdinaMateriale.Ro
                sOrd = "Ro"
        End Select

        ' Redraw stays suspended until EndUpdate, after all groups are added and the tree is
        ' expanded.
        TWElencoMateriali.BeginUpdate()
        TWElencoMateriali.Nodes.Clear()
        TWElencoMateriali.Styles(1).Font = Programma.fontNuovoPiccolo

        Dim listanode As New List(Of Node)
        ' Passed to each GetMaterialiDaNorma call. When a call leaves it True, the first material
        ' of that group is revealed, and the flag is then reset.
        Dim showlastclick As Boolean

        For Each n As Tuple(Of String, String) In ListaAggiornamenti
            ' Pairs whose norm name is a database null are skipped.
            If IsDBNull(n.Item1) Then Continue For
            If isvetro Then
                ' For glazing, the group caption joins both items, e.g. "A" and "B" give "A (B)".
                nodeNORMA = New Node(String.Format("{0} ({1})", n.Item1, n.Item2))

            Else
                nodeNORMA = New Node(n.Item1)
            End If
            nodeNORMA.Style = TWElencoMateriali.Styles(0)
            nodeNORMA.StyleSelected = TWElencoMateriali.Styles(0) 'SELECTION!
            ' The material query uses the combo index and text, the current group's norm, the
            ' normalised search text, the sort column and the glazing flag.
            Dim materiali As List(Of Materiale) = clCollezioneMateriali.GetMaterialiDaNorma(Nothing, _
                                                                       nomeDb, _
                                                                       cmbNorme.SelectedIndex, _
                                                                       n.Item1, _
                                                                       cmbNorme.Text, _
                                                                       CercaMateriale, _
                                                                       sOrd, _
                                                                       isvetro, _
                                                                       showlastclick)

            ' Groups with no materials are never added to the tree.
            If materiali Is Nothing OrElse materiali.Count = 0 Then Continue For

            listanode.Add(nodeNORMA)

            For Each m As Materiale In materiali

                nodeMATERIALE = New Node(m.Nome)

                nodeMATERIALE.Style = TWElencoMateriali.Styles(0)
                nodeMATERIALE.StyleSelected = TWElencoMateriali.Styles(0) 'SELECTION!
                ' Tag carries the material id and Name is "T" plus the type, e.g. type 3 gives
                ' "T3".
                nodeMATERIALE.Tag = m.Id
                nodeMATERIALE.Name = "T" & CStr(m.Tipo)
                nodeMATERIALE.Tooltip = m.Nome

                ' Four value cells follow the name: Lambda, Ro, Capacità and MuA, each with three
                ' decimals, e.g. 0.0375 shows as 0.038 in the current culture.
                Dim oCella As New Cell
                oCella.Text = CDbl(m.Lambda).ToString("N3")
                oCella.Tooltip = oCella.Text
                oCella.StyleNormal = TWElencoMateriali.Styles(1) 'vert
                nodeMATERIALE.Cells.Add(oCella)
                oCella = New Cell
                oCella.Text = CDbl(m.Ro).ToString("N3")
                oCella.Tooltip = oCella.Text
                oCella.StyleNormal = TWElencoMateriali.Styles(1) 'vert
                nodeMATERIALE.Cells.Add(oCella)
                oCella = New Cell
                oCella.Text = CDbl(m.Capacita).ToString("N3")
                oCella.Tooltip = oCella.Text
                oCella.StyleNormal = TWElencoMateriali.Styles(1) 'vert
                nodeMATERIALE.Cells.Add(oCella)

                oCella = New Cell
                oCella.Text = CDbl(m.MuA).ToString("N3")
                oCella.Tooltip = oCella.Text
                oCella.StyleNormal = TWElencoMateriali.Styles(1) 'vert
                nodeMATERIALE.Cells.Add(oCella)

                nodeNORMA.Nodes.Add(nodeMATERIALE)

                ' Expands the group and scrolls this material into view once, then clears the flag
                ' so later materials do not move the view.
                If showlastclick Then
                    nodeNORMA.Expand()
                    nodeMATERIALE.EnsureVisible()
                    showlastclick = False
                End If

                nodeMATERIALE = Nothing
                If Not modalitàCaricamentoIniziale Then
                    If primoNodoMateriale Is Nothing Then primoNodoMateriale = nodeNORMA
                End If
            Next
            nodeNORMA = Nothing
        Next
        ' All groups are added in one call after the loop.
        TWElencoMateriali.Nodes.AddRange(listanode.ToArray)
        AccessoDB.ChiudiDBShared()

        ' The context menu is attached only if none is set yet.
        If TWElencoMateriali.ContextMenuStrip Is Nothing Then
            TWElencoMateriali.ContextMenuStrip = ContextMenuStrip1
        End If
        ' Expands everything when searching or when favourites, used or a single norm is chosen;
        ' "Tutti" leaves the groups collapsed.
        If txtCercaMateriali.Text <> "" Or cmbNorme.SelectedIndex = 1 Or cmbNorme.SelectedIndex = 2 Or cmbNorme.SelectedIndex > 3 Then TWElencoMateriali.ExpandAll()
        TWElencoMateriali.EndUpdate()
        ' Without a remembered group, falls back to the first top-level node, if any.
        If primoNodoMateriale Is Nothing AndAlso TWElencoMateriali.Nodes.Count > 0 Then primoNodoMateriale = TWElencoMateriali.Nodes(0)
        ' An existing selection is kept; a node is selected only if the tree has none.
        If TWElencoMateriali.SelectedNode Is Nothing And primoNodoMateriale IsNot Nothing Then
            TWElencoMateriali.SelectedNode = primoNodoMateriale
            TWElencoMateriali.SelectedNode.EnsureVisible()
        End If
    End Sub


#End Region

#Region "Procedure riguardanti la relazione tecnica"

    Private Sub cmbMite_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMite.SelectedIndexChanged
        On Error Resume Next
        ' Text and tooltip are reset first, so no selection or an unknown category shows 0.00 €.
        txtMite.Text = "0.00 €"
        ToolTip1.SetToolTip(cmbMite, My.Resources.Seleziona_la_categoria_MiTE)
        If cmbMite.SelectedIndex < 0 Then Exit Sub
        Dim catmite As Archivi.BonusFiscali.clCategoriaMiTE = ClGlobal.prog.CategorieDecretoMiTE.Find(Me.CategoriaMiTESelezionata)
        If catmite Is Nothing Then Return
        txtMite.Text = catmite.SpesaToString
        ToolTip1.SetToolTip(cmbMite, catmite.Nome)
    End Sub

    ''' <summary>
    ''' One handler for all three cost fields; the total is their sum with two decimals, e.g. 100 +
    ''' 50 + 22 gives 172.00 in the current culture's format.
    ''' </summary>
    Private Sub txtCostoMite_ValueChanged(sender As Object, e As EventArgs) Handles txtCostoMite.ValueChanged, txtCostoNonMite.ValueChanged, txtCostoIVA.ValueChanged
        On Error Resume Next
        txtCostoTotale.Text = CDec(txtCostoMite.Value + txtCostoNonMite.Value + txtCostoIVA.Value).ToString("N2")
    End Sub

#End Region


#Region "Bottoni in fondo a schermata"

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        On Error Resume Next
        'verifico se è il primo salvataggio del progetto e se il nome è quello di default (se la struttura è nuova però)
        If IDStruttura = 0 Then
            If String.IsNullOrEmpty(txtNome.Text) OrElse txtNome.Text.StartsWith(String.Concat(My.Resources.Nuova_struttura, " - ", CategoriaStruttura_perNuovo_COMBO)) Then
                txtNome.Text = Trim(InputBox(My.Resources.Digitare_il_nome_della_nuova_s, My.Resources.Nuovo, txtNome.Text))
            End If
        End If


        ' Saving is done through the save button's own click path.
        btnSalva.RaiseClick()

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub


#End Region


    Private Sub btnDocumenti_Click(sender As Object, e As EventArgs) Handles btnDocumenti.Click
        On Error Resume Next

        ' Shows or hides the documents tab according to the button's checked state, and brings it
        ' forward when shown.
        If btnDocumenti.Checked Then
            TabControlAdvMain.TabPages.Add(TabPageAdvDocumenti)
            TabControlAdvMain.SelectedTab = TabPageAdvDocumenti
        Else
            TabControlAdvMain.TabPages.Remove(TabPageAdvDocumenti)
        End If
    End Sub

    Private Sub CmbIsolamento_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbIsolamento.SelectedIndexChanged
        AbilitaDisabilitaCipAnteopera()
    End Sub

    Private Sub chkVerificheAutomatiche_CheckedChanged(sender As Object, e As EventArgs) Handles chkVerificheAutomatiche.CheckedChanged
        On Error Resume Next
        ' When the Tag is "A" the handler returns without changing anything.
        If chkVerificheAutomatiche.Tag = "A" Then Exit Sub
        If chkVerificheAutomatiche.Checked Then
            ' Turning automatic checks on reruns the dispersion-direction handler with null
            ' arguments.
            cmbDisperdeVerso_SelectedIndexChanged(Nothing, Nothing)
        End If
        chkTrasmittanza.Enabled = Not (chkVerificheAutomatiche.Checked)
        chkSfasa.Enabled = Not (chkVerificheAutomatiche.Checked)
        txtboxUprima.Enabled = chkVerificheAutomatiche.Checked
        LabelUprima.Enabled = chkVerificheAutomatiche.Checked
        ' For SuperBonusProgettista projects outside the general archive, the U-prime field stays
        ' enabled whatever the checkbox says.
        If Not LavoroSuArchivioGenerale AndAlso progettoCorrente.SuperBonusProgettista Then
            txtboxUprima.Enabled = True
            LabelUprima.Enabled = True
        End If
    End Sub

    Private Sub chkVerificheAutomatiche_EnabledChanged(sender As Object, e As EventArgs) Handles chkVerificheAutomatiche.EnabledChanged
        ' Mirrors the checkbox's enabled state onto the U-prime field, with the same SuperBonus
        ' override.
        txtboxUprima.Enabled = chkVerificheAutomatiche.Enabled
        LabelUprima.Enabled = chkVerificheAutomatiche.Enabled
        If Not LavoroSuArchivioGenerale AndAlso progettoCorrente.SuperBonusProgettista Then
            txtboxUprima.Enabled = True
            LabelUprima.Enabled = True
        End If

    End Sub

#Region "Disegno della trasmittanza raggiungibile"

    Private Sub PicTrasmittanza_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PicTrasmittanza.Paint
        Struttura_DisegnaVerifica(e.Graphics)
    End Sub

    ''' <summary>
    ''' Five hit areas, 150 wide and 50 tall, starting at x 30 with a 2-pixel gap: tops at 10, 62,
    ''' 114, 166 and 218.
    ''' </summary>
    Private Sub PicTrasmittanza_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PicTrasmittanza.MouseMove
        On Error Resume Next
        Dim isVetro As Boolean = Struttura_isVetro(True)
        Dim y(4) As Single
        Dim Offset As Single = 50
        y(0) = 10 + Offset / 2
        y(1) = y(0) + Offset + 2
        y(2) = y(1) + Offset + 2
        y(3) = y(2) + Offset + 2
        y(4) = y(3) + Offset + 2
        Dim r(4) As Rectangle
        r(0) = New Rectangle(CInt(Offset - 20), CInt(y(0) - Offset / 2), CInt(200 - Offset), CInt(Offset))
        r(1) = New Rectangle(CInt(Offset - 20), CInt(y(1) - Offset / 2), CInt(200 - Offset), CInt(Offset))
        r(2) = New Rectangle(CInt(Offset - 20), CInt(y(2) - Offset / 2), CInt(200 - Offset), CInt(Offset))
        r(3) = New Rectangle(CInt(Offset - 20), CInt(y(3) - Offset / 2), CInt(200 - Offset), CInt(Offset))
        r(4) = New Rectangle(CInt(Offset - 20), CInt(y(4) - Offset / 2), CInt(200 - Offset), CInt(Offset))
        ' n is 1 without SuperBonus, so every row after the Ecobonus row moves up by one.
        Dim n As Byte
        n = 1
        If ClGlobal.prog.SuperBonus Then
            n = 0
        End If
        ' The first matching case wins. Each row index is reduced by the rows hidden above it; an
        ' unchecked chkIgro, or glazing, removes both condensation rows. Example: SuperBonus on,
        ' all boxes checked, not glazing gives rows 0 to 4 in order.
        Select Case True
            Case r(0).Contains(e.Location) AndAlso (ClGlobal.prog.SuperBonus)
                Struttura_AggiornaToolTipVerificaU("", "Confronto con il limite di trasmittanza del Decreto Requisiti Ecobonus")
            Case r(1 - n - IIf(chkTrasmittanza.Checked AndAlso Not isVetro, 0, 1)).Contains(e.Location)
                Struttura_AggiornaToolTipVerificaU("", "Confronto con il limite di trasmittanza del Decreto Requisiti Minimi")
            Case r(2 - n - IIf(chkTrasmittanza.Checked AndAlso Not isVetro, 0, 1) - IIf(chkIgro.Checked AndAlso Not isVetro, 0, 1)).Contains(e.Location)
                Struttura_AggiornaToolTipVerificaU("", "Verifica di formazione di condensa superficiale ")
            Case r(3 - n - IIf(chkTrasmittanza.Checked AndAlso Not isVetro, 0, 1) - IIf(chkIgro.Checked AndAlso Not isVetro, 0, 2)).Contains(e.Location)
                Struttura_AggiornaToolTipVerificaU("", "Verifica di formazione di condensa interstiziale")
            Case r(4 - n - IIf(chkTrasmittanza.Checked AndAlso Not isVetro, 0, 1) - IIf(chkIgro.Checked AndAlso Not isVetro, 0, 2) - IIf(chkSfasa.Checked AndAlso Not isVetro, 0, 1)).Contains(e.Location)
                Struttura_AggiornaToolTipVerificaU("", "Verifica di inerzia della struttura")
        End Select
    End Sub

#End Region

#Region "Colori di sfondo "

    Private Sub btnCalcResSup_Click(sender As System.Object, e As System.EventArgs) Handles btnCalcResSup.Click
        On Error Resume Next
        Using oform As New frm_ResistenzaSuperficiale
            'passo nome db e materiali selezionati

            oform.nomeDB = nomeDb


            ' Wind speed is looked up for the municipality in cmbComune.
            oform.VelocitàImposta = Archivi.Elementi.Comune.GetVelVento_Relazione(nomeDb, cmbComune.Text)

            oform.Tint = p_Cc.DatiMesiVerifica(0).Ti
            oform.Test = p_Cc.DatiMesiVerifica(0).Te


            ' Column 7 is read as the material id. The inner and outer ids are passed only when
            ' column 9 of the first or last row is 0.
            If foglio(1, 9).CellValue = 0 Then oform.idMaterialeI = CInt(foglio(1, 7).CellValue)
            If foglio(Struttura_dammiLastRow, 9).CellValue = 0 Then oform.idMaterialeE = CInt(foglio(Struttura_dammiLastRow, 7).CellValue)

            If oform.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' After OK, a side's material is replaced only if that side is checked and the
                ' chosen id differs from the current one.
                If oform.chkInterna.Checked And oform.idMaterialeI <> foglio(1, 7).CellValue Then
                    Materiale_Aggiungi(1, oform.idMaterialeI, True)
                End If

                If oform.chkEsterna.Checked And oform.idMaterialeE <> foglio(Struttura_dammiLastRow, 7).CellValue Then
                    Materiale_Aggiungi(Struttura_dammiLastRow, oform.idMaterialeE, True)
                End If


            End If

        End Using

    End Sub

    Private Sub Panel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        ' Draws a silver line along the panel's top edge.
        e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, 0, Panel1.Width, 0)
    End Sub

    Private Sub txtboxUprima_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtboxUprima.KeyPress
        ' Setting Handled to True discards the keystroke, so only digits and the decimal separator
        ' reach the box.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub

    Private Sub ExpandablePanelDatiGenerali_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles ExpandablePanelDatiGenerali.Paint
        ' The bottom border line is drawn only in fast mode, and is as wide as Panel1.
        If ModalitàVeloce Then e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, ExpandablePanelDatiGenerali.Height - 1, Panel1.Width, ExpandablePanelDatiGenerali.Height - 1)
    End Sub

    Private Sub SplitContainerRight_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles SplitContainerRight.Paint
        ' Draws a vertical divider at the splitter position only while the second panel is
        ' visible.
        If Not SplitContainerRight.Panel2Collapsed Then e.Graphics.DrawLine(System.Drawing.Pens.Silver, SplitContainerRight.SplitterDistance, 0, SplitContainerRight.SplitterDistance, SplitContainerRight.Height)
    End Sub

#End Region

#Region "Evidenziazione layer su disegno"

    Private Sub PicGlaser_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PicGlaser.MouseDown
        On Error Resume Next
        ' The selection is cleared first, so a click outside any layer leaves no row selected.
        foglio.Model.Selections.Clear()
        p_Strato = Struttura_HitTestStrato(e.X, e.Y)

        ' A left click on a layer highlights it in the drawing and moves the grid to that row,
        ' ready to edit column 2; any other click clears the tooltip.
        If p_Strato >= 1 And e.Button = System.Windows.Forms.MouseButtons.Left Then
            'clic su riga
            p_DisegnoOpaca.EvidenzaStratoNumero = p_Strato

            Dim spessoremancante As Single = Calcolo_CalcolaLMancante(p_Strato)
            ' A positive missing thickness is shown in mm, masked in the demo version. Otherwise
            ' the tooltip shows the layer name and the inverse of column 24.
            If spessoremancante > 0 Then
                ToolTip1.SetToolTip(PicGlaser, "Spessore mancante: " & IIf(Programma.VersioneDEMO, "[demo]", Format(spessoremancante, Formattazione.FormatSpessori)) & " mm")
            Else
                ToolTip1.SetToolTip(PicGlaser, foglio(p_Strato, 1).Text & " - U: " & Format(1 / foglio(p_Strato, 24).CellValue, Formattazione.FormatU) & " m²K/W")
            End If
            foglio.Model.Selections.Add(GridRangeInfo.Row(p_Strato))
            foglio.CurrentCell.AdjustRowColIfCoveredCell(p_Strato, 1)
            foglio.CurrentCell.MoveTo(p_Strato, 2, GridSetCurrentCellOptions.SelectEntireRow)
            foglio.CurrentCell.BeginEdit()
        Else
            ToolTip1.SetToolTip(PicGlaser, "")
        End If
    End Sub

    Private Sub PicGlaser_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PicGlaser.MouseUp
        On Error Resume Next
        ' Releasing the mouse ends the highlight, so it lasts only while the button is held.
        p_DisegnoOpaca.EvidenzaStratoNumero = 0
        foglio.Model.Selections.Clear()
    End Sub

    Private Sub PicGlaser_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PicGlaser.Paint
        ' Copies the buffered image to the screen; while contesto is Nothing, nothing is painted.
        If contesto IsNot Nothing Then
            contesto.Render(e.Graphics)
        End If
    End Sub

#End Region

#Region "Preferito"

    Private Sub PreferitoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PreferitoToolStripMenuItem.Click
        On Error Resume Next
        ' Marks the selected material as a favourite; ids of zero or less are ignored.
        If p_IdMatSel > 0 Then
            clCollezioneMateriali.SetPreferito(nomeDb, p_IdMatSel, True)
        End If
    End Sub

#End Region

End Class
