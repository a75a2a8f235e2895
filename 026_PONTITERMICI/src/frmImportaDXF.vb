' Runs a wizard that imports a thermal bridge from a DXF or DWG drawing into the shared object
' Globale.ilPonte. Each drawing layer is shown as a checkable thumbnail in two panels. The first
' panel picks the layer whose polylines become material polygons, and the second picks the layer
' whose text labels name those polygons. Polylines and lines on layers called "interno" or
' "esterno" become boundary conditions. The labels are listed in a grid, where the user drops
' library materials onto them; that mapping is kept across sessions in diziomateriali.txt, and the
' other wizard choices are saved in a text file named after the drawing. On Finish, Importa
' rebuilds the bridge, gives each polygon the material of the label lying inside it, then saves
' both files.
Imports WW.Cad.IO
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Math
Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Public Class frmImportaDXF
    ''' <summary>
    ''' Guards PreparaMateriali so the grid is built only once. btnAssociazioniStandard clears it to
    ''' force a rebuild, which refills the grid from pDizionarioMateriali and so drops grid edits
    ''' made since the last import.
    ''' </summary>
    Dim pFattoMateriali As Boolean
    ''' <summary>
    ''' Maps label text from the drawing to a material id. It is loaded from diziomateriali.txt in
    ''' initForm, used to prefill the grid, updated in Importa and written back by
    ''' SalvaDizionarioMateriali.
    ''' </summary>
    Dim pDizionarioMateriali As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Path of the drawing. A name ending in ".dxf" (any case) is read with DxfReader, and any
    ''' other name with DwgReader. Its file name also names the per-drawing settings file, and
    ''' DXF_ShowCase does nothing while it is empty.
    ''' </summary>
    Public Property nomeFile As String


    ''' <summary>
    ''' The constructor cannot see nomeFile, because a property can only be set once New returns.
    ''' initForm therefore prepares only the data that does not depend on the drawing, and the layer
    ''' panels are filled later in the Shown handler.
    ''' </summary>
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Me.initForm()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Rewrites both '.' (code 46) and ',' (code 44) into Programma.Sep_Dec, so numeric fields
    ''' accept either key. Keystrokes made while the town box has focus are left untouched.
    ''' </summary>
    Private Sub me_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        On Error Resume Next
        If txtComune.Focused Then Exit Sub
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then e.KeyChar = CChar(Programma.Sep_Dec)
        End If
    End Sub


    ''' <summary>
    ''' The progress bar is centred over PanelUM before DXF_ShowCase uses it. CaricaImportazione
    ''' must run after both panels are filled, because it checks buttons found by layer name. It
    ''' also replaces the unit that DXF_ShowCase guessed with the saved one.
    ''' </summary>
    Private Sub frmImportaDXF_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        On Error Resume Next
        ProgressBar1.Left = (PanelUM.Width / 2) - (ProgressBar1.Width / 2)
        ProgressBar1.Top = (PanelUM.Height / 2) - (ProgressBar1.Height / 2)
        DXF_ShowCase(NumericUpDown1.Value, ItemPanel1)
        DXF_ShowCase(NumericUpDown1.Value, ItemPanel2)
        CaricaImportazione()
    End Sub


    ''' <summary>
    ''' Only a double click on column 1 (the drawing text) with a non-empty cell starts a search of
    ''' the material list for that text.
    ''' </summary>
    Private Sub gridMateriali_DoubleClick(sender As Object, e As System.EventArgs) Handles gridMateriali.DoubleClick
        On Error Resume Next
        If gridMateriali.CurrentCell.ColIndex <> 1 Then Exit Sub
        If gridMateriali.Item(gridMateriali.CurrentCell.RowIndex, 1).Text = "" Then Exit Sub
        CtrElencoMateriali1.Cerca(gridMateriali.Item(gridMateriali.CurrentCell.RowIndex, 1).Text)
    End Sub


    ''' <summary>
    ''' Creates the sample drawing through DXFViewer.PontiFEM_CreaNuovo when it is missing.
    ''' Err.Clear runs just before Process.Start, so Err.Number reports only a failure to open the
    ''' file, for example when no program is associated with it. In that case the user is shown the
    ''' containing folder instead.
    ''' </summary>
    Private Sub btnEsempio_Click(sender As Object, e As System.EventArgs) Handles btnEsempio.Click
        On Error Resume Next
        Dim fileEsempio As String = IO.Path.Combine(Programma.Folder_Progetti, "esempio_ponte_termico.dwg")

        If Not IO.File.Exists(fileEsempio) Then
            DXFViewer.PontiFEM_CreaNuovo(fileEsempio)
        End If

        If IO.File.Exists(fileEsempio) Then
            Err.Clear()
            Process.Start(fileEsempio)
            If Err.Number <> 0 Then MsgBox(String.Format(My.Resources.String24, My.Computer.FileSystem.GetParentPath(fileEsempio)), vbInformation + vbOKOnly, My.Resources.Attenzione)
        Else
            MsgBox(My.Resources.Non_riesco_a_trovare_il_file_d, vbInformation + vbOKOnly, My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Redraws both panels in the new colour mode. Clearing the panels drops the checked state,
    ''' which then comes back only from the saved settings file, if one exists.
    ''' </summary>
    Private Sub chkBW_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkBW.CheckedChanged
        On Error Resume Next
        DXF_ShowCase(NumericUpDown1.Value, ItemPanel1)
        DXF_ShowCase(NumericUpDown1.Value, ItemPanel2)
        CaricaImportazione()
    End Sub

    ''' <summary>
    ''' Clears the once-only flag so the grid is rebuilt from the remembered label-to-material map.
    ''' </summary>
    Private Sub btnAssociazioniStandard_Click(sender As Object, e As System.EventArgs) Handles btnAssociazioniStandard.Click
        pFattoMateriali = False
        PreparaMateriali()
    End Sub


    ''' <summary>
    ''' Rows start at 1 because row 0 is the header. Emptying both Text and Tag of column 2 makes
    ''' Importa treat each row as having no material and drop it from the remembered map.
    ''' </summary>
    Private Sub btnEliminaTutto_Click(sender As Object, e As System.EventArgs) Handles btnEliminaTutto.Click
        On Error Resume Next
        If MsgBox(My.Resources.Elimino_tutte_le_associazioni, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then Exit Sub
        For i As Integer = 1 To gridMateriali.RowCount
            gridMateriali.Item(i, 2).Text = ""
            gridMateriali.Item(i, 2).Tag = ""
        Next
    End Sub

    ''' <summary>
    ''' idx &lt;= 0 covers both the header row and the case where there is no current cell.
    ''' </summary>
    Private Sub btnEliminaRiga_Click(sender As Object, e As System.EventArgs) Handles btnEliminaRiga.Click
        On Error Resume Next
        Dim idx As Integer = gridMateriali.CurrentCell.RowIndex
        If idx <= 0 Then Exit Sub
        If MsgBox(String.Format(My.Resources.Elimino_l_associazione_0_1, gridMateriali.Item(idx, 1).Text, gridMateriali.Item(idx, 2).Text), vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then Exit Sub
        gridMateriali.Item(idx, 2).Text = ""
        gridMateriali.Item(idx, 2).Tag = ""
    End Sub

    ''' <summary>
    ''' Delete goes through the row-delete button, so the user still gets the confirmation. For
    ''' other keys, Griglia.IsKeyPermesso decides whether the grid swallows them.
    ''' </summary>
    Private Sub gridMateriali_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles gridMateriali.KeyDown
        If e.KeyCode = Keys.Delete Then
            btnEliminaRiga.PerformClick()
        Else
            e.Handled = Griglia.IsKeyPermesso(e.KeyCode)
        End If
    End Sub

    ''' <summary>
    ''' Accepts only AdvTree nodes, whose Tag holds a material id. Math.Abs maps a negative tag to
    ''' the same id, and id 0 is ignored. The drop point is converted from screen to grid
    ''' coordinates, and row 0 (the header) is refused. The id goes into the Tag of column 2, which
    ''' Importa reads.
    ''' </summary>
    Private Sub gridMateriali_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles gridMateriali.DragDrop
        On Error Resume Next
        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            Dim obj As DevComponents.AdvTree.Node
            obj = e.Data.GetData("DevComponents.AdvTree.Node")

            Dim mat As New Elementi.Materiale
            Dim id As Integer = CInt(Math.Abs(obj.Tag))

            If id > 0 Then
                mat.RetrieveFromId(Programma.Nome_db, id, True)
                Dim p As Point
                p = gridMateriali.PointToClient(New Point(e.X, e.Y))

                Dim r, c As Integer
                gridMateriali.PointToRowCol(p, r, c)

                If r > 0 Then
                    gridMateriali.Item(r, 2).Text = mat.Nome
                    gridMateriali.Item(r, 2).Tag = id
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any effect is allowed here; the check on the dragged data type happens in DragDrop.
    ''' </summary>
    Private Sub gridMateriali_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles gridMateriali.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub gridMateriali_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles gridMateriali.DragOver
        e.Effect = DragDropEffects.All
    End Sub


    ''' <summary>
    ''' Enter looks the town up and refreshes the outside temperature through Mostra_Comune.
    ''' </summary>
    Private Sub txtComune_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtComune.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Enter Then Mostra_Comune()
    End Sub

    ''' <summary>
    ''' The column count sets the thumbnail size, so both panels are rebuilt and the saved selection
    ''' is reapplied.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        On Error Resume Next
        DXF_ShowCase(NumericUpDown1.Value, ItemPanel1)
        DXF_ShowCase(NumericUpDown1.Value, ItemPanel2)
        CaricaImportazione()
    End Sub


    ''' <summary>
    ''' On the geometry page, Next is cancelled until a layer in ItemPanel1 is checked. Leaving the
    ''' units page builds the materials grid, so the text layer checked by that point decides the
    ''' rows.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.NextButtonClick
        If WizardPageLayerGeometria.IsSelected Then
            If LayerSelezionato() = "" Then
                MsgBox(My.Resources.Seleziona_il_layer_da_cui_impo, vbInformation + vbOKOnly, My.Resources.Attenzione)
                e.Cancel = True
            End If
        End If

        If WizardPageUMComune.IsSelected Then
            PreparaMateriali()
        End If
    End Sub

    ''' <summary>
    ''' Finish from the units page requires a unit, because Importa turns SelectedIndex into the
    ''' coordinate scale. Finishing from any other page skips this check.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        If WizardPageUMComune.IsSelected Then
            If cmbUM.SelectedIndex = -1 Then
                MsgBox(My.Resources.Seleziona_l_unità_di_misura_co, vbOKOnly + vbInformation, My.Resources.Attenzione)
                e.Cancel = True
                Exit Sub
            End If
        End If
        Importa()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Wizard1_CancelButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the help text that belongs to whichever wizard page is selected.
    ''' </summary>
    Private Sub Wizard1_HelpButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.HelpButtonClick
        If WizardPageLayerGeometria.IsSelected Then MsgBox(My.Resources.In_questa_schermata_trovi_il_d, vbInformation + vbOKOnly, My.Resources.Attenzione)
        If WizardPageLayerCC.IsSelected Then MsgBox(My.Resources.Seleziona_il_layer_che_contien, vbInformation + vbOKOnly, My.Resources.Attenzione)
        If WizardPageMateriali.IsSelected Then MsgBox(My.Resources.In_questa_schermata_devi_assoc, vbInformation + vbOKOnly, My.Resources.Attenzione)
        If WizardPageCalcolo.IsSelected Then MsgBox(My.Resources.Introduci_il_valore_della_tras, vbInformation + vbOKOnly, My.Resources.Attenzione)
        If WizardPageUMComune.IsSelected Then MsgBox(My.Resources.Seleziona_l_unità_di_misura_co0, vbInformation + vbOKOnly, My.Resources.Attenzione)
    End Sub

    ''' <summary>
    ''' Writes 14 fields, each ending in '|', to Folder_INI\&lt;drawing file name&gt;.txt, so
    ''' "nodo.dwg" is saved as "nodo.dwg.txt". The first write overwrites the file and the rest
    ''' append. The field order must match the indices 0 to 13 that CaricaImportazione reads.
    ''' </summary>
    Private Sub SalvaImportazione()
        On Error Resume Next

        Dim file As String = IO.Path.GetFileName(nomeFile)
        file = IO.Path.Combine(Programma.Folder_INI, file)
        file += ".txt"

        My.Computer.FileSystem.WriteAllText(file, LayerSelezionato() & "|", False)
        My.Computer.FileSystem.WriteAllText(file, LayerSelezionatoTesti() & "|", True)
        My.Computer.FileSystem.WriteAllText(file, cmbUM.Text & "|", True)

        My.Computer.FileSystem.WriteAllText(file, txtComune.Text & "|", True)
        My.Computer.FileSystem.WriteAllText(file, txtRse.Text & "|", True)
        My.Computer.FileSystem.WriteAllText(file, txtRsi.Text & "|", True)
        My.Computer.FileSystem.WriteAllText(file, txtTEst.Text & "|", True)
        My.Computer.FileSystem.WriteAllText(file, txtTInt.Text & "|", True)

        My.Computer.FileSystem.WriteAllText(file, txtUPrimaria.Text & "|", True)
        My.Computer.FileSystem.WriteAllText(file, txtLEsternaPrimaria.Text & "|", True)
        My.Computer.FileSystem.WriteAllText(file, txtLInternaPrimaria.Text & "|", True)

        My.Computer.FileSystem.WriteAllText(file, txtUSecondaria.Text & "|", True)
        My.Computer.FileSystem.WriteAllText(file, txtLEsternaSecondaria.Text & "|", True)
        My.Computer.FileSystem.WriteAllText(file, txtLInternaSecondaria.Text & "|", True)

    End Sub


    ''' <summary>
    ''' Restores the choices saved by SalvaImportazione. Checking a button fires pct_CheckedChanged,
    ''' which unchecks the other buttons in that panel. If the file is shorter than expected, the
    ''' indexing error skips each assignment from the first missing field on, so those controls keep
    ''' their values.
    ''' </summary>
    Private Sub CaricaImportazione()
        On Error Resume Next

        Dim file As String = IO.Path.GetFileName(nomeFile)
        file = IO.Path.Combine(Programma.Folder_INI, file)
        file += ".txt"


        If Not IO.File.Exists(file) Then Exit Sub

        Dim ptxt As String
        ptxt = IO.File.ReadAllText(file)
        ' Because every field ends in '|', "L1|T1|metri|...|" splits into the 14 values plus a
        ' trailing empty element.
        Dim Cdati As String() = ptxt.Split("|"c)
        Dim mybutton As DevComponents.DotNetBar.ButtonItem

        For i As Integer = 0 To ItemPanel1.Items.Count - 1
            If ItemPanel1.Items(i).Name = Cdati(0) Then
                mybutton = CType(ItemPanel1.Items(i), DevComponents.DotNetBar.ButtonItem)
                mybutton.Checked = True
                Exit For
            End If
        Next i

        For i As Integer = 0 To ItemPanel2.Items.Count - 1
            If ItemPanel2.Items(i).Name = Cdati(1) Then
                mybutton = CType(ItemPanel2.Items(i), DevComponents.DotNetBar.ButtonItem)
                mybutton.Checked = True
                Exit For
            End If
        Next i
        cmbUM.Text = Cdati(2)
        txtComune.Text = Cdati(3)
        txtRse.Text = Cdati(4)
        txtRsi.Text = Cdati(5)
        txtTEst.Text = Cdati(6)
        txtTInt.Text = Cdati(7)
        txtUPrimaria.Text = Cdati(8)
        txtLEsternaPrimaria.Text = Cdati(9)
        txtLInternaPrimaria.Text = Cdati(10)
        txtUSecondaria.Text = Cdati(11)
        txtLEsternaSecondaria.Text = Cdati(12)
        txtLInternaSecondaria.Text = Cdati(13)
    End Sub


    ''' <summary>
    ''' Looks the town up in the database, and ID &gt; 0 means it was found. If the town lacks the
    ''' 2013 climate data, that data is recalculated and the town is read again. The outside
    ''' temperature becomes the lowest of the 12 monthly means, so means of -1.2, 0.5, 4.0 and so on
    ''' give -1.2. A town that is not found leaves the field unchanged.
    ''' </summary>
    Private Sub Mostra_Comune()
        On Error Resume Next
        Dim lComune As New TERMOLOG.Archivi.Elementi.Comune
        Dim Comune_AggiornatoAlDataset As Boolean

        lComune.RetrieveFromDbSqlCE(txtComune.Text, Programma.Nome_db)
        If lComune.ID > 0 Then
            Comune_AggiornatoAlDataset = TERMOLOG.Archivi.Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text, False), Programma.Nome_db)
            If Not Comune_AggiornatoAlDataset Then
                TERMOLOG.Archivi.Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text, False), True)
                lComune.RetrieveFromDbSqlCE(txtComune.Text, Programma.Nome_db)
            End If
            ' Starting from Double.MaxValue makes the first month always replace it.
            Dim min As Double = Double.MaxValue
            For i As Int32 = 0 To 11
                min = Math.Min(min, lComune.Temperatura_MediaMensile_2013(i))
            Next

            txtTEst.Value = CDec(min)
        End If
    End Sub

    ''' <summary>
    ''' Sets up everything that does not need the drawing: captions, unit list, default surface
    ''' resistances, town and temperature, material list, remembered material map and archetype
    ''' list.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
        cmbPeso.SelectedIndex = 0

        btnAssociazioniStandard.Image = TERMOLOG.Archivi.My.Resources.Resources.Edit_16x16_72
        btnEliminaRiga.Image = TERMOLOG.Archivi.My.Resources.Resources.elimina_16
        btnEliminaTutto.Image = TERMOLOG.Archivi.My.Resources.Resources.nuovo_
        btnAssociazioniStandard.ToolTipText = My.Resources.Ripristina_le_associazioni_sta
        btnEliminaRiga.ToolTipText = My.Resources.Elimina_l_associazione_nome_ma
        btnEliminaTutto.ToolTipText = My.Resources.Elimina_tutte_le_associazioni_
        Wizard1.HeaderImage = TERMOLOG.Archivi.My.Resources.Resources.wizard_24
        WizardPageLayerGeometria.PageTitle = My.Resources.LAYER_GEOMETRIA_PONTE_TERMICO
        WizardPageLayerGeometria.PageDescription = My.Resources.Seleziona_il_layer_che_contien0
        WizardPageLayerCC.PageTitle = My.Resources.LAYER_MATERIALI
        WizardPageLayerCC.PageDescription = My.Resources.Seleziona_il_layer_che_contien1
        WizardPageUMComune.PageTitle = My.Resources.UNITÀ_DI_MISURA_E_CONDIZIONI_A
        WizardPageUMComune.PageDescription = My.Resources.Seleziona_l_unità_di_misura_co1
        WizardPageMateriali.PageTitle = My.Resources.MATERIALI
        WizardPageMateriali.PageDescription = My.Resources.Associa_ad_ogni_codice_il_mate
        WizardPageCalcolo.PageTitle = My.Resources.CALCOLO0
        WizardPageCalcolo.PageDescription = My.Resources.Indica_le_trasmittanze_delle_s


        ' The order is fixed. DXF_ShowCase picks indices 0, 1 and 2 for mm, cm and m, and Importa
        ' maps the same indices to scales 1000, 100 and 1.
        cmbUM.Items.Add("millimetri")
        cmbUM.Items.Add("centimetri")
        cmbUM.Items.Add("metri")

        ' Starts from the town of the current bridge; the Mostra_Comune call below then fills in
        ' its outside temperature.
        txtComune.Text = TERMOLOG.Archivi.Globale.ilPonte.Città.Nome
        txtRsi.Value = 0.13D
        txtRse.Value = 0.04D

        Mostra_Comune()

        CtrElencoMateriali1.nomeDB = Programma.Nome_db
        CtrElencoMateriali1.Filtro = ctrElencoMateriali.E_COSA_MOSTRO.SOLO_MATERIALI
        CtrElencoMateriali1.Aggiorna()

        ' Must run before PreparaMateriali, which uses this map to prefill the grid.
        CaricaDizionarioMateriali()

        cmbTipologia.BeginUpdate()
        cmbTipologia.Items.Clear()


        ' Every archetype except the value 16 is listed by its description. Importa stores the
        ' selected combo index as the bridge archetype.
        For Each id As Int32 In [Enum].GetValues(GetType(TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO))
            If id = 16 Then Continue For
            cmbTipologia.Items.Add(TERMOLOG.Archivi.Globale.GetEnumDescription(CType(id, TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO)))
        Next

        cmbTipologia.EndUpdate()
        cmbTipologia.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Fills one panel with a checkable button per layer, each drawn as a thumbnail by
    ''' DXFViewer.DXFDisegnaBis. It then picks the unit combo entry from the largest value found in
    ''' ValoreLUnità. ValoreLUnità is only passed to that call and never assigned here.
    ''' </summary>
    Private Sub DXF_ShowCase(ByVal numColonne As Int32, ByVal dove As DevComponents.DotNetBar.ItemPanel)
        On Error Resume Next
        ' Nothing is done without a positive column count or a file name.
        If numColonne <= 0 Or nomeFile = "" Then Exit Sub
        Dim model As DxfModel
        If nomeFile.ToLower.EndsWith(".dxf") Then
            model = DxfReader.Read(nomeFile)
        Else
            model = DwgReader.Read(nomeFile)
        End If

        dove.Items.Clear()
        ' Side length of a square thumbnail: a 600-pixel panel with 3 columns gives 600/3 - 18 =
        ' 182.
        Dim [dim] As Single = ((dove.Width) / numColonne) - 18
        model.Dispose()
        If nomeFile.ToLower.EndsWith(".dxf") Then
            model = DxfReader.Read(nomeFile)
        Else
            model = DwgReader.Read(nomeFile)
        End If
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = model.Layers.Count
        ProgressBar1.Visible = True
        Application.DoEvents()
        Dim MaxValoreLUnità As Double = Double.MinValue
        Dim ValoreLUnità As Double
        For i As Int32 = 0 To model.Layers.Count - 1
            ' Name holds the layer name, which is used to match buttons in pct_CheckedChanged,
            ' LayerSelezionato and CaricaImportazione. AutoCheckOnClick lets a click toggle the
            ' button.
            Dim pct As New DevComponents.DotNetBar.ButtonItem()
            pct.Size = New Size([dim], [dim])
            pct.Name = model.Layers(i).Name
            pct.Tag = "£" & model.Layers(i).Name & "|" & nomeFile
            pct.Cursor = Cursors.Hand
            pct.Tooltip = My.Resources.Clicca_per_importare_da_questo
            pct.AutoCheckOnClick = True
            AddHandler pct.CheckedChanged, AddressOf pct_CheckedChanged
            dove.Items.Add(pct)

            ' A layer with no entities still gets a button, but no drawing, and it does not count
            ' toward the unit estimate or the progress bar.
            If model.Layers(i).Model.Entities.Count = 0 Then Continue For

            TERMOLOG.Strumenti.DXFViewer.DXFDisegnaBis(model, pct, nomeFile, model.Layers(i).Name, ValoreLUnità, chkBW.Checked)
            MaxValoreLUnità = Math.Max(ValoreLUnità, MaxValoreLUnità)
            ProgressBar1.Increment(1)
        Next

        ' When the drawing has a single layer, that layer is checked automatically.
        If dove.Items.Count = 1 Then
            CType(dove.Items(0), DevComponents.DotNetBar.ButtonItem).Checked = True
        End If
        model.Dispose()
        ProgressBar1.Visible = False
        dove.Refresh()
        Application.DoEvents()

        'di che unità? mm, cm o mt?
        If MaxValoreLUnità < 20 Then
            ' The largest value decides the unit. Below 20 means metres, 20 up to 1000 means
            ' centimetres, and 1000 or more means millimetres, so 350 selects centimetres. With no
            ' non-empty layer the maximum stays Double.MinValue, which selects metres.
            cmbUM.SelectedIndex = 2
        ElseIf MaxValoreLUnità >= 20 And MaxValoreLUnità < 1000 Then
            cmbUM.SelectedIndex = 1
        ElseIf MaxValoreLUnità >= 1000 Then
            cmbUM.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Makes the buttons of one panel act like radio buttons: checking one unchecks the others, and
    ''' each button's tooltip follows its own state. Tag "A" marks a button being unchecked here, so
    ''' its own CheckedChanged returns at once instead of looping over the panel again. The Tag is
    ''' then set to "", which replaces the "£" tag set in DXF_ShowCase.
    ''' </summary>
    Private Sub pct_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        Dim pct As DevComponents.DotNetBar.ButtonItem = CType(sender, DevComponents.DotNetBar.ButtonItem)
        If pct.Tag = "A" Then Exit Sub
        Dim pct2 As DevComponents.DotNetBar.ButtonItem
        Dim myP As DevComponents.DotNetBar.ItemPanel

        ' The panel is found from the parent of the clicked button, so the same handler serves
        ' both panels.
        If pct.Parent Is ItemPanel1 Then
            myP = ItemPanel1
        Else
            myP = ItemPanel2
        End If

        For i As Int32 = 0 To myP.Items.Count - 1
            pct2 = CType(myP.Items(i), DevComponents.DotNetBar.ButtonItem)
            If pct2.Name = pct.Name Then
                If pct2.Checked Then
                    pct2.Tooltip = My.Resources.Il_ponte_termico_sarà_importat
                Else
                    pct2.Tooltip = My.Resources.Clicca_per_importare_il_ponte_
                End If
            Else
                pct2.Tag = "A"
                pct2.Checked = False
                pct2.Tag = ""
                pct2.Tooltip = My.Resources.Clicca_per_importare_il_ponte_
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the name of the first checked layer in ItemPanel1, or "" when none is checked, which
    ''' blocks Next on the geometry page.
    ''' </summary>
    Private Function LayerSelezionato() As String
        On Error Resume Next
        For i As Int32 = 0 To ItemPanel1.Items.Count - 1
            Dim pct As DevComponents.DotNetBar.ButtonItem = CType(ItemPanel1.Items(i), DevComponents.DotNetBar.ButtonItem)
            If pct.Checked Then Return pct.Name
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Same as LayerSelezionato, but for the text-label panel ItemPanel2. "" means no label layer,
    ''' in which case Importa skips material assignment.
    ''' </summary>
    Private Function LayerSelezionatoTesti() As String
        On Error Resume Next
        For i As Int32 = 0 To ItemPanel2.Items.Count - 1
            Dim pct As DevComponents.DotNetBar.ButtonItem = CType(ItemPanel2.Items(i), DevComponents.DotNetBar.ButtonItem)
            If pct.Checked Then Return pct.Name
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Builds the grid with one row per distinct label text found on the text layer. Each row's
    ''' material is prefilled from pDizionarioMateriali when the text is known, with the name in
    ''' Text and the id in Tag. If no text layer is checked, only the header row is left.
    ''' </summary>
    Private Sub PreparaMateriali()
        On Error Resume Next
        If pFattoMateriali Then Exit Sub
        pFattoMateriali = True

        Dim idxr As Int32 = 1
        Dim dizionarioTesti As New Dictionary(Of String, String)
        Dim codice As String

        Griglia.initGriglia(gridMateriali, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke))
        Griglia.PulisciGriglia(gridMateriali)

        gridMateriali.Item(0, 1).Text = My.Resources.Testo_disegno
        gridMateriali.Item(0, 2).Text = My.Resources.Materiale_di_TERMOLOG

        gridMateriali.ColStyles.Item(1).CellTipText = "Doppio clic per cercare tra i materiali"
        ' The grid is emptied to two columns and no data rows. Rows are then added one at a time,
        ' and idxr starts at 1 because row 0 is the header.
        gridMateriali.ColCount = 2
        gridMateriali.RowCount = 0
        gridMateriali.Item(0, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dotted, System.Drawing.Color.Silver)

        codice = LayerSelezionatoTesti()
        If codice <> "" Then
            Dim model As DxfModel
            If nomeFile.ToLower.EndsWith(".dxf") Then
                model = DxfReader.Read(nomeFile)
            Else
                model = DwgReader.Read(nomeFile)
            End If

            Dim ilMateriale As New TERMOLOG.Archivi.Elementi.Materiale
            Dim dizionarioGiaMettiTesti As New List(Of String)
            Dim idMateriale As Int32
            ' Only DxfText and DxfMText entities on the chosen layer are listed, and repeated
            ' strings are skipped. Three "M1" labels and one "M2" therefore give two rows.
            For Each ent As DxfEntity In model.Entities
                If ent.Layer.Name <> codice Then Continue For

                If TypeOf ent Is DxfText Then
                    If dizionarioGiaMettiTesti.Contains(CType(ent, DxfText).Text) Then Continue For
                    Dim d As DxfText = CType(ent, DxfText)

                    If dizionarioTesti.ContainsKey(d.Text) Then Continue For
                    dizionarioTesti.Add(d.Text, d.Text)

                    gridMateriali.RowCount += 1
                    gridMateriali.Item(idxr, 1).Text = d.Text
                    gridMateriali.Item(idxr, 1).CellType = "Static"

                    ' A text already in the remembered map gets its material's name loaded from
                    ' the database, and its id goes into Tag, where Importa reads it.
                    If pDizionarioMateriali.ContainsKey(d.Text) Then
                        idMateriale = pDizionarioMateriali.Item(d.Text)
                        ilMateriale.RetrieveFromId(Programma.Nome_db, idMateriale, True)
                        gridMateriali.Item(idxr, 2).Text = ilMateriale.Nome
                        gridMateriali.Item(idxr, 2).Tag = idMateriale
                    Else
                        gridMateriali.Item(idxr, 2).Text = ""
                    End If
                    gridMateriali.Item(idxr, 2).CellType = "Static"

                    gridMateriali.Item(idxr, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dotted, System.Drawing.Color.FromArgb(230, 230, 230))
                    dizionarioGiaMettiTesti.Add(gridMateriali.Item(idxr, 1).Text)
                    idxr += 1
                ElseIf TypeOf ent Is DxfMText Then
                    If dizionarioGiaMettiTesti.Contains(CType(ent, DxfMText).Text) Then Continue For

                    Dim d As DxfMText = CType(ent, DxfMText)

                    If dizionarioTesti.ContainsKey(d.Text) Then Continue For
                    dizionarioTesti.Add(d.Text, d.Text)

                    gridMateriali.RowCount += 1
                    gridMateriali.Item(idxr, 1).Text = d.Text
                    gridMateriali.Item(idxr, 1).CellType = "Static"

                    If pDizionarioMateriali.ContainsKey(d.Text) Then
                        idMateriale = pDizionarioMateriali.Item(d.Text)
                        ilMateriale.RetrieveFromId(Programma.Nome_db, idMateriale, True)
                        gridMateriali.Item(idxr, 2).Text = ilMateriale.Nome
                        gridMateriali.Item(idxr, 2).Tag = idMateriale
                    Else
                        gridMateriali.Item(idxr, 2).Text = ""
                    End If
                    gridMateriali.Item(idxr, 2).CellType = "Static"


                    gridMateriali.Item(idxr, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dotted, System.Drawing.Color.FromArgb(230, 230, 230))
                    dizionarioGiaMettiTesti.Add(gridMateriali.Item(idxr, 1).Text)

                    idxr += 1
                End If
            Next
        End If

        ' The two columns share the grid width, with 2 pixels taken off the second.
        gridMateriali.ColWidths(1) = gridMateriali.GridBounds.Width / 2
        gridMateriali.ColWidths(2) = (gridMateriali.GridBounds.Width / 2) - 2
    End Sub

    ''' <summary>
    ''' Replaces Globale.ilPonte with a new bridge built from the drawing. The steps run in this
    ''' order: collect labels, convert entities, add measurement segments, run the helpers, assign
    ''' materials, set metadata, centre and dimension the bridge, refresh climate data, then save
    ''' the settings and the map.
    ''' </summary>
    Private Sub Importa()
        On Error Resume Next

        TERMOLOG.Archivi.Globale.ilPonte = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM()

        ' Choose is 1-based, so index 0 (mm) gives 1000, index 1 (cm) gives 100 and index 2 (m)
        ' gives 1. Dividing drawing coordinates by it gives metres, so 2500 mm becomes 2.5.
        Dim scala As Double = CDbl(Choose(cmbUM.SelectedIndex + 1, 1000.0, 100.0, 1.0))

        Dim model As DxfModel
        If nomeFile.ToLower.EndsWith(".dxf") Then
            model = DxfReader.Read(nomeFile)
        Else
            model = DwgReader.Read(nomeFile)
        End If
        Dim layCC As String = LayerSelezionato()

        Dim layTesti As String = LayerSelezionatoTesti()
        Dim x, y As Double
        Dim pt As New List(Of PointF)
        Dim ps As New List(Of String)
        Dim dxfL As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura

        ' pt and ps are parallel lists: the label position at each index belongs to the text at
        ' the same index. DxfText uses AlignmentPoint1 and DxfMText uses InsertionPoint.
        If layTesti <> "" Then
            For Each ent As DxfEntity In model.Entities
                If ent.Layer.Name <> layTesti Then Continue For

                If TypeOf ent Is DxfText Then
                    Dim d As DxfText = CType(ent, DxfText)
                    pt.Add(New PointF(d.AlignmentPoint1.X / scala, d.AlignmentPoint1.Y / scala))
                    ps.Add(d.Text)
                ElseIf TypeOf ent Is DxfMText Then
                    Dim d As DxfMText = CType(ent, DxfMText)
                    pt.Add(New PointF(d.InsertionPoint.X / scala, d.InsertionPoint.Y / scala))
                    ps.Add(d.Text)
                End If
            Next
        End If

        ' Only top-level entities are scanned. Layer names are lower-cased for the "interno" and
        ' "esterno" tests, but compared with layCC exactly. A layer matching those names becomes
        ' boundary conditions even if it is also the geometry layer.
        For Each ent As DxfEntity In model.Entities
            Dim layX As String = ent.Layer.Name.ToLower

            If TypeOf ent Is DxfPolyline2D Then

                Dim ep As DxfPolyline2D = CType(ent, DxfPolyline2D)
                ' Each pair of consecutive vertices becomes one boundary segment, so 4 vertices
                ' give 3 segments and no closing segment is added. "interno" uses the inside
                ' temperature and Rsi, and "esterno" uses the outside temperature and Rse.
                If layX = "interno" Or layX = "esterno" Then
                    For k As Int32 = 0 To ep.Vertices.Count - 2
                        Dim b As New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CondizioneAlContorno
                        If layX = "interno" Then
                            b.Posizione = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Interno
                            b.Temperatura = CDbl(txtTInt.Value)
                            b.RSuperficiale = CDbl(txtRsi.Value)
                        Else
                            b.Posizione = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Esterno
                            b.Temperatura = CDbl(txtTEst.Value)
                            b.RSuperficiale = CDbl(txtRse.Value)
                        End If
                        b.PuntoA = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto(ep.Vertices.Item(k).X / scala, ep.Vertices.Item(k).Y / scala, 4)
                        b.PuntoB = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto(ep.Vertices.Item(k + 1).X / scala, ep.Vertices.Item(k + 1).Y / scala, 4)
                        TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno.Add(b)
                    Next
                ElseIf ent.Layer.Name = layCC Then
                    Dim puntiP As New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono
                    For k As Int32 = 0 To ep.Vertices.Count - 1
                        puntiP.Punti.Add(New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto(ep.Vertices.Item(k).X / scala, ep.Vertices.Item(k).Y / scala, 4))
                    Next
                    x = Math.Abs(puntiP.Punti.Item(0).x - puntiP.Punti.Item(puntiP.Punti.Count - 1).x)
                    y = Math.Abs(puntiP.Punti.Item(0).y - puntiP.Punti.Item(puntiP.Punti.Count - 1).y)
                    If x < 0.00001 AndAlso y < 0.00001 Then
                        puntiP.Punti.RemoveAt(puntiP.Punti.Count - 1)
                    End If

                    puntiP.Materiale = New TERMOLOG.Archivi.Elementi.Materiale
                    puntiP.Nome = ep.Handle.ToString
                    puntiP.Origine = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.IMPORTATO_DWG_DXF
                    TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Add(puntiP)

                End If
            ElseIf TypeOf ent Is DxfLwPolyline Then
                Dim ep As DxfLwPolyline = CType(ent, DxfLwPolyline)
                If layX = "interno" Or layX = "esterno" Then
                    For k As Int32 = 0 To ep.Vertices.Count - 2
                        Dim b As New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CondizioneAlContorno
                        If layX = "interno" Then
                            b.Posizione = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Interno
                            b.Temperatura = CDbl(txtTInt.Value)
                            b.RSuperficiale = CDbl(txtRsi.Value)
                        Else
                            b.Posizione = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Esterno
                            b.Temperatura = CDbl(txtTEst.Value)
                            b.RSuperficiale = CDbl(txtRse.Value)
                        End If
                        b.PuntoA = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto(ep.Vertices.Item(k).X / scala, ep.Vertices.Item(k).Y / scala, 4)
                        b.PuntoB = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto(ep.Vertices.Item(k + 1).X / scala, ep.Vertices.Item(k + 1).Y / scala, 4)
                        TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno.Add(b)
                    Next
                ElseIf ent.Layer.Name = layCC Then
                    Dim puntiP As New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono
                    For k As Int32 = 0 To ep.Vertices.Count - 1
                        puntiP.Punti.Add(New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto(ep.Vertices.Item(k).X / scala, ep.Vertices.Item(k).Y / scala, 4))
                    Next
                    x = Math.Abs(puntiP.Punti.Item(0).x - puntiP.Punti.Item(puntiP.Punti.Count - 1).x)
                    y = Math.Abs(puntiP.Punti.Item(0).y - puntiP.Punti.Item(puntiP.Punti.Count - 1).y)
                    If x < 0.00001 AndAlso y < 0.00001 Then
                        puntiP.Punti.RemoveAt(puntiP.Punti.Count - 1)
                    End If

                    puntiP.Materiale = New TERMOLOG.Archivi.Elementi.Materiale
                    puntiP.Nome = ep.Handle.ToString
                    puntiP.Origine = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.IMPORTATO_DWG_DXF
                    TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Add(puntiP)


                End If
            ElseIf TypeOf ent Is DxfLine Then
                If layX = "interno" Or layX = "esterno" Then
                    Dim ep As DxfLine = CType(ent, DxfLine)
                    Dim b As New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CondizioneAlContorno
                    If layX = "interno" Then
                        b.Posizione = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Interno
                        b.Temperatura = CDbl(txtTInt.Value)
                        b.RSuperficiale = CDbl(txtRsi.Value)
                    Else
                        b.Posizione = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Esterno
                        b.Temperatura = CDbl(txtTEst.Value)
                        b.RSuperficiale = CDbl(txtRse.Value)
                    End If
                    b.PuntoA = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto(ep.Start.X / scala, ep.Start.Y / scala, 4)
                    b.PuntoB = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto(ep.End.X / scala, ep.End.Y / scala, 4)
                    TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno.Add(b)
                End If
            End If
        Next

        ' Each of up to four measurement segments is added only when both its U and its length are
        ' positive. The two primary segments are inside and outside; the two secondary ones set
        ' Secondario.
        If txtUPrimaria.Value > 0 And txtLInternaPrimaria.Value > 0 Then
            dxfL = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura
            dxfL.Numerico = True
            dxfL.U = txtUPrimaria.Value
            dxfL.L = txtLInternaPrimaria.Value
            dxfL.Tipo = TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.Interno
            TERMOLOG.Archivi.Globale.ilPonte.SegmentiDiMisura.Add(dxfL)
        End If

        If txtUPrimaria.Value > 0 And txtLEsternaPrimaria.Value > 0 Then
            dxfL = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura
            dxfL.Numerico = True
            dxfL.U = txtUPrimaria.Value
            dxfL.L = txtLEsternaPrimaria.Value
            dxfL.Tipo = TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.Esterno
            TERMOLOG.Archivi.Globale.ilPonte.SegmentiDiMisura.Add(dxfL)
        End If

        If txtUSecondaria.Value > 0 And txtLEsternaSecondaria.Value > 0 Then
            dxfL = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura
            dxfL.Numerico = True
            dxfL.U = txtUSecondaria.Value
            dxfL.L = txtLEsternaSecondaria.Value
            dxfL.Tipo = TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.Esterno
            dxfL.Secondario = True
            TERMOLOG.Archivi.Globale.ilPonte.SegmentiDiMisura.Add(dxfL)
        End If

        If txtUSecondaria.Value > 0 And txtLInternaSecondaria.Value > 0 Then
            dxfL = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura
            dxfL.Numerico = True
            dxfL.U = txtUSecondaria.Value
            dxfL.L = txtLInternaSecondaria.Value
            dxfL.Tipo = TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.Interno
            dxfL.Secondario = True
            TERMOLOG.Archivi.Globale.ilPonte.SegmentiDiMisura.Add(dxfL)
        End If


        ' The combo index is stored directly as the direction value.
        TERMOLOG.Archivi.Globale.ilPonte.DirezionePeso = cmbPeso.SelectedIndex

        ' These helpers run once all polygons and boundary conditions are in place.
        TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.NominaStrati(TERMOLOG.Archivi.Globale.ilPonte, True)
        TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.SistemaDirezioneFlussiCC(TERMOLOG.Archivi.Globale.ilPonte, True)

        ' Reads the grid into dizionarioMateriali for this import and brings the remembered map up
        ' to date. A row without a material removes its text from the remembered map, and a row
        ' with one adds or overwrites the entry.
        If layTesti <> "" Then
            Dim dizionarioMateriali As New Dictionary(Of String, Int32)
            Dim idMateriale As Int32
            For R As Int32 = 1 To gridMateriali.RowCount
                idMateriale = 0
                If gridMateriali.Item(R, 2).Tag <> "" Then
                    idMateriale = CType(gridMateriali.Item(R, 2).Tag, Int32)
                End If

                If idMateriale = 0 Then
                    pDizionarioMateriali.Remove(gridMateriali.Item(R, 1).Text)
                    Continue For
                End If
                dizionarioMateriali.Add(gridMateriali.Item(R, 1).Text, idMateriale)
                If pDizionarioMateriali.ContainsKey(gridMateriali.Item(R, 1).Text) Then
                    pDizionarioMateriali(gridMateriali.Item(R, 1).Text) = idMateriale
                Else
                    pDizionarioMateriali.Add(gridMateriali.Item(R, 1).Text, idMateriale)
                End If
            Next


            Dim pf As WW.Math.Geometry.Polygon2D
            Dim mat As TERMOLOG.Archivi.Elementi.Materiale

            ' For each polygon, the first remaining label whose position lies inside it supplies
            ' the polygon's Codice and material. That label is then removed from pt and ps before
            ' moving on. Each label is used at most once, and when polygons overlap the earlier
            ' one in drawing order takes it.
            For i As Int32 = 0 To TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Count - 1
                For k As Int32 = 0 To ps.Count - 1

                    pf = New WW.Math.Geometry.Polygon2D
                    For jk As Int32 = 0 To TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Item(i).Punti.Count - 1
                        pf.Add(New WW.Math.Point2D(TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Item(i).Punti.Item(jk).x, TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Item(i).Punti.Item(jk).y))
                    Next

                    If pf.IsInside(New Point2D(pt.Item(k).X, CType(pt.Item(k).Y, Double))) Then
                        TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Item(i).Codice = ps.Item(k)
                        idMateriale = 0
                        ' The grid of this import is checked first, then the remembered map. A
                        ' positive id loads the material and stores a clone of it in the polygon.
                        If dizionarioMateriali.ContainsKey(ps.Item(k)) Then idMateriale = dizionarioMateriali.Item(ps.Item(k))
                        If idMateriale = 0 Then
                            If pDizionarioMateriali.Item(ps.Item(k)) <> 0 Then
                                idMateriale = pDizionarioMateriali.Item(ps.Item(k))
                            End If
                        End If

                        If idMateriale > 0 Then
                            mat = New TERMOLOG.Archivi.Elementi.Materiale
                            mat.RetrieveFromId(Programma.Nome_db, idMateriale, True)
                            TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Item(i).Materiale = CType(mat.Clone, TERMOLOG.Archivi.Elementi.Materiale)
                        End If

                        ps.RemoveAt(k)
                        pt.RemoveAt(k)
                        Exit For
                    End If
                Next
            Next
        End If

        ' The bridge is named after the drawing without its extension: "nodo.dwg" gives "nodo".
        TERMOLOG.Archivi.Globale.ilPonte.Nome = IO.Path.GetFileName(nomeFile)
        TERMOLOG.Archivi.Globale.ilPonte.Nome = TERMOLOG.Archivi.Globale.ilPonte.Nome.Substring(0, TERMOLOG.Archivi.Globale.ilPonte.Nome.LastIndexOf("."))
        TERMOLOG.Archivi.Globale.ilPonte.Città.Nome = txtComune.Text
        TERMOLOG.Archivi.Globale.ilPonte.TemperaturaEsterna = CDbl(txtTEst.Value)
        TERMOLOG.Archivi.Globale.ilPonte.TemperaturaInterna = CDbl(txtTInt.Value)
        TERMOLOG.Archivi.Globale.ilPonte.RseH = CDbl(txtRse.Value)
        TERMOLOG.Archivi.Globale.ilPonte.RsiH = CDbl(txtRsi.Value)
        TERMOLOG.Archivi.Globale.ilPonte.Archetipo = cmbTipologia.SelectedIndex
        TERMOLOG.Archivi.Globale.ilPonte.AreaMaxMesh = 0.001

        ' With no polygons the user is warned, but the new empty bridge stays in Globale.ilPonte
        ' and the settings are still saved.
        If TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Count = 0 Then
            MsgBox(My.Resources.Non_ho_trovato_nessun_poligono, vbInformation + vbOKOnly, My.Resources.Attenzione)
        Else
            TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.CentraPonte(TERMOLOG.Archivi.Globale.ilPonte)
            TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.QuotaPonte(TERMOLOG.Archivi.Globale.ilPonte, 0.1, 0.5)
        End If

        TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.AggiornaDatiClimatici(TERMOLOG.Archivi.Globale.ilPonte, False, 0)

        ' Settings and the material map are saved on every import, so the next import of the same
        ' drawing starts from these choices.
        SalvaImportazione()
        SalvaDizionarioMateriali()

    End Sub

    ''' <summary>
    ''' Rewrites the whole map as pairs of the form key|value|, so {"M1"→12, "M2"→7} becomes
    ''' "M1|12|M2|7|". The file is deleted first because each pair is appended, and an empty map
    ''' leaves no file.
    ''' </summary>
    Private Sub SalvaDizionarioMateriali()
        On Error Resume Next

        Dim file As String = IO.Path.Combine(Programma.Folder_INI, "diziomateriali.txt")

        If IO.File.Exists(file) Then
            IO.File.Delete(file)
        End If

        For Each pt As KeyValuePair(Of String, Int32) In pDizionarioMateriali
            My.Computer.FileSystem.WriteAllText(file, String.Format("{0}|{1}|", pt.Key, pt.Value.ToString), True)
        Next
    End Sub

    ''' <summary>
    ''' Reads the pairs written by SalvaDizionarioMateriali. "M1|12|M2|7|" splits into 5 elements,
    ''' so i takes the values 0 and 2 and the trailing empty element is never read as a key.
    ''' </summary>
    Private Sub CaricaDizionarioMateriali()
        On Error Resume Next

        Dim file As String = IO.Path.Combine(Programma.Folder_INI, "diziomateriali.txt")

        If Not IO.File.Exists(file) Then Exit Sub

        Dim ptxt As String
        ptxt = IO.File.ReadAllText(file)
        Dim Cdati As String() = ptxt.Split("|"c)

        For i As Int32 = 0 To Cdati.Length - 2 Step 2
            pDizionarioMateriali.Add(Cdati(i), CType(Cdati(i + 1), Int32))
        Next i
    End Sub
End Class
