' User control that shows the building's layers and the current level's DXF background layers in
' one Syncfusion grid, and lets the user switch each layer's visible, locked, snap and selectable
' flags. Mostra builds the rows from ClGlobal.edificio and Livelli_LivelloCorrente, while Aggiorna
' only rewrites flags, colours and tooltips on rows that already exist. Every click handler writes
' the flags straight onto the LayerDXF objects, then raises AggiornaDisegno, AggiornaDisegnoHard
' or Filtro so the host can redraw. The grid's cells connect each row to its layer: column 1's Tag
' holds the layer index (1000 plus the index for background layers), and column 2's Tag holds the
' layer's Nome.
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.DXF
Imports TERMOLOG.Archivi.ElementiGrafici

Namespace TERMOLOG.IG
''' <summary>
''' usercontrol da usare per visualizzare e cambiare lo stato dei layers
''' 
''' </summary>
''' <remarks></remarks>
Partial Public Class ctrLayersNew
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised after the visibility menu commands and the header-cell or name clicks, so the host
    ''' can redraw the view.
    ''' </summary>
    Public Event AggiornaDisegno(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised only at the end of a checkbox click, after one or more layer flags have changed.
    ''' </summary>
    Public Event AggiornaDisegnoHard(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised only when column 5 (selectable) changes, through a checkbox click or a header click.
    ''' </summary>
    Public Event Filtro(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event UndoPush(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised with the row's displayed description as sender; removing the layer from the model is
    ''' left to the handler.
    ''' </summary>
    Public Event EliminaLayer(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Nome of the layer whose row was clicked last, taken from column 2's Tag. A name click
    ''' selects structures only when it repeats the previous click's layer.
    ''' </summary>
    Private pLastLayer As String = ""

    Public Property Modificato As Boolean
    ''' <summary>
    ''' Index into edificio.Livelli that picks which level's background DXF layers and structures
    ''' are shown and changed. Set it before calling Mostra or New_Load.
    ''' </summary>
    Public Property Livelli_LivelloCorrente As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' Grid styling and header setup need the designer controls, so InitForm must run after
        ' InitializeComponent.
        InitForm()
    End Sub

    ''' <summary>
    ''' Cancelling stops the Delete key from clearing a cell's text or checkbox value. Cleared text
    ''' would lose the row's displayed name.
    ''' </summary>
    Private Sub gridLayers_CurrentCellDeleting(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles gridLayers.CurrentCellDeleting
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Deletes only background DXF rows. Their column 1 Tag is 1000 or more, while building layers
    ''' keep tags below 1000 and cannot be removed from here.
    ''' </summary>
    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        'qui ci deve essere il comando che gestisce l'eliminazione del layer dello sfondo selezionato
        On Error Resume Next
        Dim nome As String

        Dim myPar As New System.EventArgs

        ' Reads column 1's Text, which is the layer's Descrizione and not the Nome stored in
        ' column 2's Tag. This Text is what listeners of EliminaLayer receive.
        nome = gridLayers.Item(gridLayers.CurrentCell.RowIndex, 1).Text

        'esegui if sul numero di livello
        If gridLayers.Item(gridLayers.CurrentCell.RowIndex, 1).Tag >= 1000 Then
            If nome <> "" Then
                RaiseEvent EliminaLayer(nome, myPar)
                ' RemoveRange is given the same index as start and end, so only the current row is
                ' removed from the grid.
                gridLayers.Rows.RemoveRange(gridLayers.CurrentCell.RowIndex, gridLayers.CurrentCell.RowIndex)
            End If
        Else
            'Condizione anomala che non dovrebbe esistere
        End If
    End Sub


    ''' <summary>
    ''' Each "solo" menu command follows the same pattern: switch every building layer off, switch
    ''' the chosen ones back on, resync the grid with Aggiorna, then ask for a redraw.
    ''' </summary>
    Private Sub SoloIPavimentiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SoloIPavimentiToolStripMenuItem.Click
        ClGlobal.edificio.Layers.SpegniTutti()
        ClGlobal.edificio.Layers.SetLayerVisibile("Pavimenti", True)
        Aggiorna()
        RaiseEvent AggiornaDisegno(Me, New System.EventArgs)
    End Sub

    Private Sub SoloISoffittiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SoloISoffittiToolStripMenuItem.Click
        ClGlobal.edificio.Layers.SpegniTutti()
        ClGlobal.edificio.Layers.SetLayerVisibile("Soffitti", True)
        Aggiorna()
        RaiseEvent AggiornaDisegno(Me, New System.EventArgs)
    End Sub

    Private Sub SoloElementiVerticaliToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SoloElementiVerticaliToolStripMenuItem.Click
        ' SoloVerticali decides for itself which layers stay on, so no SpegniTutti call comes
        ' before it.
        ClGlobal.edificio.Layers.SoloVerticali()
        Aggiorna()
        RaiseEvent AggiornaDisegno(Me, New System.EventArgs)
    End Sub

    Private Sub SoloILocaliToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SoloILocaliToolStripMenuItem.Click
        ClGlobal.edificio.Layers.SpegniTutti()
        ClGlobal.edificio.Layers.SetLayerVisibile("Locali", True)
        Aggiorna()
        RaiseEvent AggiornaDisegno(Me, New System.EventArgs)
    End Sub

    Private Sub SoloLaCoperturaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SoloLaCoperturaToolStripMenuItem.Click
        ClGlobal.edificio.Layers.SpegniTutti()
        ClGlobal.edificio.Layers.SetLayerVisibile("Coperture", True)
        Aggiorna()
        RaiseEvent AggiornaDisegno(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Hides only the current level's background layers. Building layers keep their state.
    ''' </summary>
    Private Sub SpegniLoSfondoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpegniLoSfondoToolStripMenuItem.Click
        'spegni tutti i lavers relativi allo sfondo
        On Error Resume Next

        ' If the level has no background, On Error Resume Next makes the loop raise no error, and
        ' the grid and drawing are still refreshed.
        With ClGlobal.edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF
            For i As Integer = 0 To .Count - 1
                With .Item(i)
                    .Visibile = False
                End With
            Next
        End With

        Aggiorna()
        RaiseEvent AggiornaDisegno(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Switches every building layer on. Background DXF layers are not touched here.
    ''' </summary>
    Private Sub TuttoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TuttoToolStripMenuItem.Click
        ClGlobal.edificio.Layers.AccendiTutti()
        Aggiorna()
        RaiseEvent AggiornaDisegno(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Same as the single-layer commands, but leaves two named layers on together.
    ''' </summary>
    Private Sub CoperturaELocaliToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CoperturaELocaliToolStripMenuItem.Click
        ClGlobal.edificio.Layers.SpegniTutti()
        ClGlobal.edificio.Layers.SetLayerVisibile("Coperture", True)
        ClGlobal.edificio.Layers.SetLayerVisibile("Locali", True)
        Aggiorna()
        RaiseEvent AggiornaDisegno(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid, so rows, descriptions and hidden rows are recomputed, not just the
    ''' flags.
    ''' </summary>
    Private Sub btnLayers_Aggiorna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayers_Aggiorna.Click
        Mostra()
    End Sub

    ''' <summary>
    ''' Handles one checkbox click. A left click toggles one layer. A right click first sets every
    ''' layer in that column to the clicked cell's old value, then gives the clicked layer the
    ''' opposite value. For example, right-clicking an unchecked "visible" box hides all layers and
    ''' shows only the clicked one. Ctrl, Shift or a multi-row selection then copies the new value
    ''' to the other selected rows.
    ''' </summary>
    Private Sub gridLayers_CheckBoxClick(ByVal sender As System.Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridLayers.CheckBoxClick
        On Error Resume Next

        Dim myVal As Boolean
        Dim editaFiltro As Boolean
        Dim layerS As LayerDXF
        Dim layerNum As Integer

        'Prendo il numero di layer corrispondente a quel click
        layerNum = CType(gridLayers.Item(e.RowIndex, 1).Tag, Integer)
        ' Tags below 1000 are indexes into edificio.Layers. Tags from 1000 upward are 1000 plus an
        ' index into the current level's background list, so tag 1003 is background layer 3.
        If layerNum < 1000 Then
            layerS = edificio.Layers.Item(layerNum)
        Else
            layerS = ClGlobal.edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF.Item(layerNum - 1000)
        End If

        ' At this point the cell still holds the value from before the click. The grid toggles it
        ' afterwards, so the new state is worked out further down as Not myVal.
        myVal = gridLayers(e.RowIndex, e.ColIndex).CellValue

        ' Only the selectable column affects the filter, so Filtro is raised later only for column
        ' 5.
        editaFiltro = (e.ColIndex = 5)

        Me.Cursor = Cursors.WaitCursor

        ' BeginUpdate holds back repainting while many cells change. The matching EndUpdate and
        ' Refresh come at the end of the method.
        gridLayers.BeginUpdate()

        'Verifico se e' premuto il tasto destro del mouse
        If e.MouseEventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Right click: the loop runs from row 1 through RowCount, so rows hidden by the
            ' reduced view are changed too.
            For riga As Integer = 1 To gridLayers.RowCount
                'Imposto le riga del grigliato
                gridLayers(riga, e.ColIndex).CellValue = myVal
                'devo mascherare le checkbox non editabili
                gridLayers(riga, 3).Enabled = gridLayers(riga, 2).CellValue
                ' Lock, snap and selectable are only editable while the row's visible box is
                ' checked. Each row's column 2 value drives the Enabled state of columns 3 to 5.
                gridLayers(riga, 4).Enabled = gridLayers(riga, 2).CellValue
                gridLayers(riga, 5).Enabled = gridLayers(riga, 2).CellValue
            Next

            Dim squalificatore As LayerDXF
            ' The grid loop above only changed cells. This loop and the background loop below
            ' write the same old value into every LayerDXF, so model and grid match before the
            ' clicked layer is set.
            For riga As Integer = 0 To edificio.Layers.Count - 1
                squalificatore = edificio.Layers.Item(riga)

                Select Case e.ColIndex
                    Case 2
                        squalificatore.Visibile = myVal
                    Case 3
                        squalificatore.Bloccato = myVal
                    Case 4
                        squalificatore.Snap = myVal
                    Case 5
                        squalificatore.Selezionabile = myVal
                End Select
                squalificatore = Nothing
            Next

            ' Checks each level of the path in turn, because a level may have no background
            ' loaded.
            If Not edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF Is Nothing Then
                If Not edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF Is Nothing Then
                    With ClGlobal.edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF
                        For i As Integer = 0 To .Count - 1
                            squalificatore = .Item(i)

                            Select Case e.ColIndex
                                Case 2
                                    squalificatore.Visibile = myVal
                                Case 3
                                    squalificatore.Bloccato = myVal
                                Case 4
                                    squalificatore.Snap = myVal
                                Case 5
                                    squalificatore.Selezionabile = myVal
                            End Select
                            squalificatore = Nothing
                        Next
                    End With
                    'Dalla lettura della riga e dall'indice della colonna posso capire quale layer modificare
                End If
            End If
        End If

        'Inverto la variabile data dal click poiché fa riferimento al settaggio delle checkbox da impostare e non all'effettivo stato
        myVal = Not (myVal)

        ' Sets only the clicked layer to the toggled value. After a right click this is what
        ' leaves it opposite to all the others.
        Select Case e.ColIndex
            Case 2 'checkbox visibile
                layerS.Visibile = myVal
            Case 3 'checkbox bloccato
                layerS.Bloccato = myVal
            Case 4 'checkbox snap
                layerS.Snap = myVal
            Case 5 'checkbox selezionaili
                layerS.Selezionabile = myVal
        End Select

        ' Grey text marks a hidden layer. Its other checkboxes are disabled so that only
        ' visibility can be changed.
        If e.ColIndex = 2 Then
            'come scure cambio il colore del nome del layer
            If myVal Then
                gridLayers(e.RowIndex, 1).TextColor = Color.Black
            Else
                gridLayers(e.RowIndex, 1).TextColor = Color.Gray
            End If

            gridLayers(e.RowIndex, 3).Enabled = myVal
            gridLayers(e.RowIndex, 4).Enabled = myVal
            gridLayers(e.RowIndex, 5).Enabled = myVal
        End If

        ' Reads the current grid selection to decide whether the new value should spread to other
        ' rows.
        Dim currentRangeInfoList As Syncfusion.Windows.Forms.Grid.GridRangeInfoList = New Syncfusion.Windows.Forms.Grid.GridRangeInfoList()
        gridLayers.Selections.GetSelectedRanges(currentRangeInfoList, False)
        ' The value spreads when the modifier keys are exactly Ctrl or exactly Shift, or when the
        ' active selected range is taller than one row. A plain click on a single row changes only
        ' that row.
        If Not (Control.ModifierKeys <> Keys.Control AndAlso Control.ModifierKeys <> Keys.Shift) OrElse (currentRangeInfoList.ActiveRange.Height > 1) Then
            RipetiSuSelezione(e.ColIndex, myVal, e.RowIndex)
        End If

        ' editaFiltro was set before the right-click branch, so the filter is notified whichever
        ' mouse button was used.
        If editaFiltro Then
            RaiseEvent Filtro(Me, New System.EventArgs)
        End If
        ' Raised on every checkbox click, even when no modifier was held and only one layer
        ' changed.
        RaiseEvent AggiornaDisegnoHard(Me, New System.EventArgs)

        ' Closes the BeginUpdate above. Refresh then repaints the checkbox states and colours that
        ' were changed.
        gridLayers.EndUpdate()
        gridLayers.Refresh()

        Me.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Clicks on header row 0 act on all layers at once. Clicks on data rows can select the
    ''' structures that belong to a layer.
    ''' </summary>
    Private Sub gridLayers_CellClick(ByVal sender As System.Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridLayers.CellClick
        On Error Resume Next

        If e.RowIndex = 0 Then
            Dim myVal As Boolean
            Dim editaFiltro As Boolean
            ' Header column 1 marks every structure of the current level as selected, without
            ' changing any selection already set.
            If e.ColIndex = 1 Then
                'seleziona e illumina tutte le strutture
                With ClGlobal.edificio.Livelli(Livelli_LivelloCorrente).Strutture
                    For i As Integer = 0 To .Count - 1
                        .Item(i).Grafica.Selezionata = True
                    Next
                End With
            Else
                ' GetValore chooses one value for the whole column from the current mix of states,
                ' so a header click works like a "set all" toggle.
                myVal = Me.GetValore(e.ColIndex)
                editaFiltro = (e.ColIndex = 5)

                ' Writes the chosen value into every building layer, including the "tramezzi"
                ' layer, which has no grid row.
                For i As Integer = 0 To ClGlobal.edificio.Layers.Count - 1
                    With ClGlobal.edificio.Layers.Item(i)
                        Select Case e.ColIndex
                            Case 2 'checkbox visibile
                                .Visibile = myVal
                            Case 3 'checkbox bloccato
                                .Bloccato = myVal
                            Case 4 'checkbox snap
                                .Snap = myVal
                            Case 5 'checkbox selezionaili
                                .Selezionabile = myVal
                        End Select
                    End With
                Next

                ' Background layers get the same value. Columns 3 and 5 show "-" for them in the
                ' grid but are still set here in the model.
                If Not edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF Is Nothing Then
                    If Not edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF Is Nothing Then
                        With edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF
                            For i As Integer = 0 To .Count - 1
                                Select Case e.ColIndex
                                    Case 2
                                        .Item(i).Visibile = myVal
                                    Case 3
                                        .Item(i).Bloccato = myVal
                                    Case 4
                                        .Item(i).Snap = myVal
                                    Case 5
                                        .Item(i).Selezionabile = myVal
                                End Select

                            Next
                        End With
                    End If
                End If

                If editaFiltro Then
                    RaiseEvent Filtro(Me, New System.EventArgs)
                End If

                ' The model changed outside the grid, so Aggiorna copies the new values back into
                ' the checkboxes.
                Me.Aggiorna()
            End If

            ' Raised for both header branches, including the select-all-structures one.
            RaiseEvent AggiornaDisegno(Me, New System.EventArgs)
        Else
            'Se vado a click sul nome
            Dim currentLayer As String = gridLayers.Item(e.RowIndex, 2).Tag

            ' Structures are selected only by a second click on the name cell of the same layer.
            ' pLastLayer is updated on every data-row click, so clicking a checkbox of that row
            ' first also counts as a first click.
            If e.ColIndex = 1 AndAlso pLastLayer = currentLayer Then
                Dim riga As Integer = CType(gridLayers.Item(e.RowIndex, 1).Tag, Integer)
                ' Background DXF rows (tag 1000 or more) have no structures, so a name click on
                ' them does nothing.
                If riga >= 1000 Then
                Else
                    ' Structures on this layer become selected and all others are deselected, so
                    ' the result replaces the previous selection.
                    Dim lStrutture As Strutture = ClGlobal.edificio.Livelli(Livelli_LivelloCorrente).Strutture
                    For i As Integer = 0 To lStrutture.Count - 1
                        ' Layer names are compared case-insensitively with the current culture. An
                        ' empty Nome tag selects every structure.
                        If currentLayer = "" OrElse String.Equals(lStrutture.Item(i).Grafica.Layer, currentLayer, System.StringComparison.CurrentCultureIgnoreCase) Then
                            lStrutture.Item(i).Grafica.Selezionata = True
                        Else
                            lStrutture.Item(i).Grafica.Selezionata = False
                        End If
                    Next
                    RaiseEvent AggiornaDisegno(Me, New System.EventArgs)
                End If
            End If
            ' Stored on every data-row click, whichever column was hit, so the next click can tell
            ' whether the same layer was clicked twice.
            pLastLayer = currentLayer
        End If

    End Sub

    ''' <summary>
    ''' One-time styling of the grid and toolbar. On Error Resume Next lets the control still load
    ''' if any single styling step fails.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        ToolStrip3.Renderer = New Strumenti.MyRendererToolbarPiatta()

        'FORM INIT AREA
        Strumenti.Griglia.initGriglia(Me.gridLayers, Me.BackColor, New BrushInfo(System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        ' Clears any rows left over before the header cells are set up. The data rows themselves
        ' are created later by Mostra.
        Strumenti.Griglia.PulisciGriglia(Me.gridLayers)

        Me.btnElimina.Image = My.Resources.elimina_161
        Me.btnElimina.ToolTipText = "Elimina livello dello sfondo"
        ' Column 1 is static text, so the layer name cannot be edited in place.
        Me.gridLayers.ColStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        Me.gridLayers.ColStyles(1).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle

        Me.gridLayers.Font = Strumenti.Programma.fontNuovoTabelle
        Strumenti.Griglia.IntestazioneColonne(Me.gridLayers)

        Me.gridLayers.Properties.DisplayVertLines = False

        Me.gridLayers(0, 1).Text = "layer"
        Me.gridLayers(0, 1).CellTipText = My.Resources.Clicca_per_comando_seleziona_t
        Me.gridLayers(0, 2).BackgroundImageMode = Syncfusion.Windows.Forms.Grid.GridBackgroundImageMode.Centered
        Me.gridLayers(0, 2).BackgroundImage = My.Resources.occhio_aperto
        Me.gridLayers(0, 2).CellTipText = My.Resources.Clicca_per_accendere_spegnere_
        Me.gridLayers(0, 3).BackgroundImageMode = Syncfusion.Windows.Forms.Grid.GridBackgroundImageMode.Centered
        Me.gridLayers(0, 3).BackgroundImage = My.Resources.lock_161
        Me.gridLayers(0, 3).CellTipText = My.Resources.Clicca_per_bloccare_sbloccare_0
        Me.gridLayers(0, 4).BackgroundImageMode = Syncfusion.Windows.Forms.Grid.GridBackgroundImageMode.Centered
        Me.gridLayers(0, 4).BackgroundImage = My.Resources.snap
        Me.gridLayers(0, 4).CellTipText = My.Resources.Clicca_per_attivare_disattivar0
        Me.gridLayers(0, 5).BackgroundImageMode = Syncfusion.Windows.Forms.Grid.GridBackgroundImageMode.Centered
        Me.gridLayers(0, 5).BackgroundImage = My.Resources.funnel
        Me.gridLayers(0, 5).CellTipText = My.Resources.Clicca_per_rendere_selezionabi

        ' Multi-row selection is what lets RipetiSuSelezione copy a checkbox change to several
        ' rows at once.
        Me.gridLayers.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.MultiExtended

        'aggiorna le viste dei layers
        Strumenti.Tooltip.Tooltip_Crea(Me.btnLayers_Aggiorna, My.Resources.Aggiorna, My.Resources.Aggiorna_l_elenco_dei_layers, "", True)

    End Sub

    ''' <summary>
    ''' Public entry point for the host to fill the grid once the control is ready.
    ''' </summary>
    Public Sub New_Load()

        Me.Mostra()

    End Sub

    Private Sub Registra()

    End Sub

    ''' <summary>
    ''' Copies the current layer flags into rows that Mostra already laid out. It does not change
    ''' row count, tags, descriptions or hidden rows, so Mostra must have run first.
    ''' </summary>
    Public Sub Aggiorna()
        On Error Resume Next

        Dim riga As Integer = 1

        Me.gridLayers.BeginUpdate()

        For i As Integer = 0 To edificio.Layers.Count - 1
            ' Layers named "tramezzi" (any case) have no row. Skipping them here keeps Aggiorna
            ' from writing into a row that Mostra never set up.
            If edificio.Layers.Item(i).Nome.ToLower = "tramezzi" Then Continue For
            With edificio.Layers(i)
                ' A layer's row comes from its Posizione, not from its index in the list.
                ' Posizione 0 goes to row 1, just below the header.
                riga = .Posizione + 1

                Me.SettaRigaCheckbox(riga, 2)
                Me.SettaRigaCheckbox(riga, 3)
                Me.SettaRigaCheckbox(riga, 4)
                Me.SettaRigaCheckbox(riga, 5)

                gridLayers(riga, 2).CellValue = .Visibile
                gridLayers(riga, 3).CellValue = .Bloccato
                gridLayers(riga, 4).CellValue = .Snap
                gridLayers(riga, 5).CellValue = .Selezionabile

                'come scure cambio il colore del nome del layer
                If .Visibile Then
                    gridLayers(riga, 1).TextColor = Color.Black
                Else
                    gridLayers(riga, 1).TextColor = Color.Gray
                End If

                gridLayers(riga, 3).Enabled = .Visibile
                gridLayers(riga, 4).Enabled = .Visibile
                gridLayers(riga, 5).Enabled = .Visibile

                ' Tooltips depend on each flag's current value, so they are rebuilt together with
                ' the checkboxes.
                Me.CreaTooltip(2, riga, .Visibile)
                Me.CreaTooltip(3, riga, .Bloccato)
                Me.CreaTooltip(4, riga, .Snap)
                Me.CreaTooltip(5, riga, .Selezionabile)
            End With
        Next

        'layer sfondo
        riga = edificio.Layers.Count + 1

        ' Background rows start right after the building block, at row Layers.Count + 1, the same
        ' start row that Mostra uses.
        If Not edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF Is Nothing Then
            If Not edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF Is Nothing Then
                With edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF
                    For i As Integer = 0 To .Count - 1
                        With .Item(i)
                            Me.SettaRigaCheckbox(riga, 2)
                            Me.SettaRigaCheckbox(riga, 4)

                            gridLayers(riga, 2).CellValue = .Visibile
                            gridLayers(riga, 4).CellValue = .Snap

                            'come scure cambio il colore del nome del layer
                            If .Visibile Then
                                gridLayers(riga, 1).TextColor = Color.Black
                            Else
                                gridLayers(riga, 1).TextColor = Color.Gray
                            End If

                            gridLayers(riga, 4).Enabled = .Visibile

                            ' Background layers have no lock or selectable setting in the grid.
                            ' Their columns 3 and 5 are turned into static "-" cells instead of
                            ' checkboxes.
                            gridLayers(riga, 3).Text = "-"
                            gridLayers(riga, 5).Text = "-"
                            gridLayers(riga, 3).CellType = "Static"
                            gridLayers(riga, 5).CellType = "Static"
                            gridLayers(riga, 3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                            gridLayers(riga, 5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

                            Me.CreaTooltip(2, riga, .Visibile)
                            Me.CreaTooltip(4, riga, .Snap)

                            riga += 1
                        End With
                    Next
                End With
                'Dalla lettura della riga e dall'indice della colonna posso capire quale layer modificare
            End If
        End If

        ' Closes the BeginUpdate above and repaints once for all the rows that changed.
        Me.gridLayers.EndUpdate()
        Me.gridLayers.Refresh()


    End Sub

    ''' <summary>
    ''' Picks the tooltip text that matches a flag's current value. Column 1 and numbers outside 2
    ''' to 5 leave the tooltip as it is.
    ''' </summary>
    Public Sub CreaTooltip(ByVal colonna As Integer, ByVal riga As Integer, ByVal valore As Boolean)

        Select Case colonna
            Case 1
                'nothing at all
            Case 2
                gridLayers(riga, colonna).CellTipText = IIf(valore, My.Resources.layer_visibile, My.Resources.layer_nascosto)
            Case 3
                gridLayers(riga, colonna).CellTipText = IIf(valore, My.Resources.layer_bloccato, My.Resources.layer_NON_bloccato)
            Case 4
                gridLayers(riga, colonna).CellTipText = IIf(valore, My.Resources.snap_attivo, My.Resources.snap_NON_attivo)
            Case 5
                gridLayers(riga, colonna).CellTipText = IIf(valore, My.Resources.layer_selezionabile, My.Resources.layer_NON_selezionabile)
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch: one row block for the building layers, then one for the
    ''' current level's background layers, with row tags that map back to the model. Turning on
    ''' btnRidotto hides layers that have no structure on the current level.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next

        Dim dihChiaveLayer As New Dictionary(Of String, Integer)
        ' In reduced mode, counts the current level's structures for each layer name. A layer with
        ' no entry, or with a count of zero, has its row hidden below.
        If btnRidotto.Checked = True Then
            For i As Integer = 0 To edificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1
                Dim mystruttura As Struttura = edificio.Livelli(Livelli_LivelloCorrente).Strutture(i)
                If Not dihChiaveLayer.ContainsKey(mystruttura.Grafica.Layer) Then
                    dihChiaveLayer.Add(mystruttura.Grafica.Layer, 0)
                End If
                ' Keys are the structures' Grafica.Layer strings. The dictionary uses the default
                ' comparer, so here the names must match case-sensitively.
                dihChiaveLayer(mystruttura.Grafica.Layer) += 1
            Next
        End If

        Dim riga As Integer = 1

        Me.gridLayers.BeginUpdate()

        'Imposto l'altezza delle righe
        gridLayers.DefaultRowHeight = 21 'altezzar della riga

        'setto le righe
        gridLayers.RowCount = edificio.Layers.Count


        ' The first block has one row per building layer (RowCount = Layers.Count). A skipped
        ' "tramezzi" layer leaves its Posizione row unused.
        For i As Integer = 0 To edificio.Layers.Count - 1
            If edificio.Layers.Item(i).Nome.ToLower = "tramezzi" Then Continue For

            With edificio.Layers(i)
                ' The row comes from Posizione, so a layer's order in the grid can differ from its
                ' index in edificio.Layers.
                riga = .Posizione + 1
                ' The Tag keeps the list index, not the row. Click handlers use it to get back to
                ' edificio.Layers(i).
                gridLayers(riga, 1).Tag = i
                gridLayers(riga, 1).Text = .Descrizione
                ' Nome is stored in column 2's Tag so that a name click can match structures by
                ' layer name.
                gridLayers(riga, 2).Tag = .Nome

                Me.SettaRigaCheckbox(riga, 2)
                Me.SettaRigaCheckbox(riga, 3)
                Me.SettaRigaCheckbox(riga, 4)
                Me.SettaRigaCheckbox(riga, 5)

                gridLayers(riga, 2).CellValue = .Visibile
                gridLayers(riga, 3).CellValue = .Bloccato
                gridLayers(riga, 4).CellValue = .Snap
                gridLayers(riga, 5).CellValue = .Selezionabile

                gridLayers(riga, 1).CellTipText = My.Resources.Clic_per_selezionare_tutti_gli
                'come scure cambio il colore del nome del layer
                If .Visibile Then
                    gridLayers(riga, 1).TextColor = Color.Black
                Else
                    gridLayers(riga, 1).TextColor = Color.Gray
                End If

                gridLayers(riga, 3).Enabled = .Visibile
                gridLayers(riga, 4).Enabled = .Visibile
                gridLayers(riga, 5).Enabled = .Visibile
                gridLayers(riga, 5).Borders.Right = New GridBorder(GridBorderStyle.Solid, Color.FromArgb(CType((CType(212, Byte)), Integer), CType((CType(212, Byte)), Integer), CType((CType(212, Byte)), Integer)), GridBorderWeight.Thin)

                ' Every row is shown again first, so rows hidden by an earlier reduced-mode pass
                ' come back when the reduced view is turned off.
                gridLayers.HideRows.Item(riga) = False
                If btnRidotto.Checked = True Then
                    If dihChiaveLayer.ContainsKey(.Nome) = False OrElse dihChiaveLayer(.Nome) = 0 Then gridLayers.HideRows.Item(riga) = True
                End If
            End With
        Next


        'sfondo
        If Not edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF Is Nothing Then
            If Not edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF Is Nothing Then
                ' Background rows continue after the building block. For example, with 12 building
                ' layers the first background layer goes in row 13.
                riga = edificio.Layers.Count + 1
                With edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF
                    ' Grows the grid by the number of background layers. This must happen before
                    ' their cells are written, or the rows would not exist.
                    Me.gridLayers.RowCount = Me.gridLayers.RowCount + .Count
                    ' A grey top border on the first background row separates the two blocks
                    ' visually.
                    Me.gridLayers.RowStyles(riga).Borders.Top = New GridBorder(GridBorderStyle.Solid, Color.Gray, GridBorderWeight.Thin)
                    For i As Integer = 0 To .Count - 1
                        With .Item(i)
                            ' The 1000 offset marks a background layer. Click handlers subtract it
                            ' to get the index in ListaLayerDXF.
                            gridLayers(riga, 1).Tag = 1000 + i
                            gridLayers(riga, 1).Text = .Descrizione
                            gridLayers(riga, 2).Tag = .Nome

                            Me.SettaRigaCheckbox(riga, 2)
                            Me.SettaRigaCheckbox(riga, 4)

                            gridLayers(riga, 2).CellValue = .Visibile
                            gridLayers(riga, 4).CellValue = .Snap

                            ' Only visible and snap are editable for background layers. Columns 3
                            ' and 5 show a static "-" instead of a checkbox.
                            gridLayers(riga, 3).Text = "-"
                            gridLayers(riga, 5).Text = "-"
                            gridLayers(riga, 3).CellType = "Static"
                            gridLayers(riga, 5).CellType = "Static"
                            gridLayers(riga, 3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                            gridLayers(riga, 5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

                            'come scure cambio il colore del nome del layer
                            If .Visibile Then
                                gridLayers(riga, 1).TextColor = Color.Black
                            Else
                                gridLayers(riga, 1).TextColor = Color.Gray
                            End If

                            gridLayers(riga, 4).Enabled = .Visibile
                            gridLayers(riga, 5).Borders.Right = New GridBorder(GridBorderStyle.Solid, Color.Gray, GridBorderWeight.Thin)

                            riga += 1
                        End With
                    Next
                End With
                'Dalla lettura della riga e dall'indice della colonna posso capire quale layer modificare
            End If
        End If

        ' Column 1 takes the space left after the scrollbar, the four checkbox columns of 20
        ' pixels each (80) and 2 extra pixels.
        gridLayers.ColWidths(1) = gridLayers.Width - SystemInformation.VerticalScrollBarWidth - 80 - 2

        Me.gridLayers.EndUpdate()
        Me.gridLayers.Refresh()

    End Sub

    ''' <summary>
    ''' Turns one cell into a centred flat checkbox that holds a Boolean value. Both Mostra and
    ''' Aggiorna call it before they write a layer's flag into the cell.
    ''' </summary>
    Private Sub SettaRigaCheckbox(ByVal riga As Integer, ByVal colonna As Integer)

        On Error Resume Next

        gridLayers(riga, colonna).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridLayers(riga, colonna).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        gridLayers(riga, colonna).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.CheckBox
        gridLayers(riga, colonna).CellValueType = GetType(Boolean)
        ' Maps the checkbox states to the strings "true" and "false", so a cell can be read back
        ' directly as a Boolean.
        gridLayers(riga, colonna).CheckBoxOptions = New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo("true", "false", "false", True)
        gridLayers(riga, colonna).CheckBoxOptions.FlatLook = True


        ' Checkbox columns are 20 pixels wide. Mostra's column 1 width calculation depends on this
        ' value.
        gridLayers.ColWidths(colonna) = 20

    End Sub

    ''' <summary>
    ''' Chooses the value that a header click applies to a whole column. If every layer is on it
    ''' returns False, if every layer is off it returns True, and a mix also gives True. For
    ''' example, 5 visible and 2 hidden layers give True, which shows them all.
    ''' </summary>
    Private Function GetValore(ByVal colindex As Integer) As Boolean

        On Error Resume Next

        Dim valDaAnalizzare As Boolean
        Dim primoTrue As Boolean
        Dim primoFalse As Boolean

        ' Unlike Mostra, this scan also counts the "tramezzi" layer and the background layers.
        For i As Integer = 0 To edificio.Layers.Count - 1
            With edificio.Layers(i)
                Select Case colindex
                    Case 2
                        valDaAnalizzare = .Visibile
                    Case 3
                        valDaAnalizzare = .Bloccato
                    Case 4
                        valDaAnalizzare = .Snap
                    Case 5
                        valDaAnalizzare = .Selezionabile
                End Select
            End With

            ' The two flags only record whether a True and whether a False value have been seen;
            ' the counts do not matter.
            If valDaAnalizzare Then primoTrue = True Else primoFalse = True
        Next

        ' Background layers take part in the vote whenever the current level has any.
        If Not edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF Is Nothing Then
            If Not edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF Is Nothing Then
                With edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF
                    For i As Integer = 0 To .Count - 1
                        With .Item(i)
                            Select Case colindex
                                Case 2
                                    valDaAnalizzare = .Visibile
                                Case 3
                                    valDaAnalizzare = .Bloccato
                                Case 4
                                    valDaAnalizzare = .Snap
                                Case 5
                                    valDaAnalizzare = .Selezionabile
                            End Select
                        End With
                        If valDaAnalizzare Then primoTrue = True Else primoFalse = True
                    Next
                End With
                'Dalla lettura della riga e dall'indice della colonna posso capire quale layer modificare
            End If
        End If

        ' If there are no layers at all, neither flag is set, none of the branches runs, and the
        ' function returns its default False.
        If primoTrue And Not (primoFalse) Then
            Return False
        ElseIf Not (primoTrue) And primoFalse Then
            Return True
        ElseIf primoTrue And primoFalse Then
            GetValore = True
        End If

        ' Reached only when there were no layers or the states were mixed, and returns the value
        ' set above.
        Return GetValore
    End Function

    ''' <summary>
    ''' Copies the value from one checkbox click to every other selected row. It updates both the
    ''' grid cells and the LayerDXF behind each row, which it finds through the row's column 1 tag.
    ''' </summary>
    Private Sub RipetiSuSelezione(ByVal colonna As Integer, ByVal valore As Boolean, ByVal riga As Integer)
        On Error Resume Next

        Dim currentRangeInfoList As Syncfusion.Windows.Forms.Grid.GridRangeInfoList = New Syncfusion.Windows.Forms.Grid.GridRangeInfoList()
        ' Uses the selection as it stands after the click, so all ranges picked with Ctrl or Shift
        ' are included.
        gridLayers.Selections.GetSelectedRanges(currentRangeInfoList, False)
        Dim rowIndex As Integer
        Dim lay As LayerDXF
        ' Each range can span several rows. Rows in more than one range are simply set again to
        ' the same value.
        For Each info As Syncfusion.Windows.Forms.Grid.GridRangeInfo In currentRangeInfoList
            For i As Integer = info.Top To info.Bottom
                ' The clicked row is skipped, because its layer was already set by the caller and
                ' its cell is toggled by the grid itself.
                If riga <> i Then
                    gridLayers(i, colonna).CellValue = valore
                    If colonna = 2 Then
                        If valore = True Then
                            gridLayers(i, 1).TextColor = Color.Black
                        Else
                            gridLayers(i, 1).TextColor = Color.Gray
                        End If
                        gridLayers(i, 3).Enabled = valore
                        gridLayers(i, 4).Enabled = valore
                        gridLayers(i, 5).Enabled = valore
                    End If
                    ' Decodes the tag the same way the click handler does: below 1000 it is an
                    ' index into building layers, otherwise 1000 plus an index into background
                    ' layers.
                    rowIndex = CType(gridLayers(i, 1).Tag, Integer)
                    'se il tag del layer e' >=1000 allora e' uno sfondo
                    If rowIndex < 1000 Then
                        lay = edificio.Layers(rowIndex)
                    Else
                        lay = edificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF(rowIndex - 1000)
                    End If
                    Select Case colonna
                        Case 2
                            lay.Visibile = valore
                        Case 3
                            lay.Bloccato = valore
                        Case 4
                            lay.Snap = valore
                        Case 5
                            lay.Selezionabile = valore
                    End Select
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' The reduced view changes which rows are hidden, so the grid is fully rebuilt rather than
    ''' only refreshed.
    ''' </summary>
    Private Sub btnRidotto_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btnRidotto.CheckedChanged
        Mostra()
    End Sub

End Class
End Namespace
