' Runs a wizard that builds a finite-element thermal bridge from a spreadsheet of polygon
' coordinates, then maps the spreadsheet's material names onto archived materials. Choosing the
' file, with the button or Next on the file page, calls ImportaGeometria. It reads the sheet
' through a temporary grid into Ponte.Poligoni and then fills gridMateriali through
' PreparaMateriali. The user completes that grid by dragging from the material tree or
' double-clicking a row, while the town lookup sets the external temperature. Finish runs Importa,
' which swaps in the archived materials, adds measure segments and boundary conditions, and saves
' the name-to-id map that CaricaDizionarioMateriali reloads on the next Load to prefill the grid.
Imports RensaTra.LogicalGridConverter
Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports System.ComponentModel

Public Class frmImportaXLS
    ''' <summary>
    ''' Set by the first PreparaMateriali call; later calls return at once, so the material grid
    ''' keeps the rows built for the first geometry read.
    ''' </summary>
    Private pFattoMateriali As Boolean
    ''' <summary>
    ''' Maps a spreadsheet material name to an archived material id. It is loaded from
    ''' diziomateriali.txt at Load, prefills gridMateriali, serves as the fallback in Importa, and
    ''' is updated and written back when Importa finishes.
    ''' </summary>
    Private pDizionarioMateriali As New Dictionary(Of String, Integer)
    Public Property NomeDB As String
    ''' <summary>
    ''' Read once in initForm for the starting town name, then replaced by a new instance; after the
    ''' dialog returns OK it holds the imported bridge.
    ''' </summary>
    Public Property Ponte As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM
    Private pFileName As String

    ''' <summary>
    ''' Keeps lblNome in step with the chosen path; ImportaGeometria reads from this path, and an
    ''' empty value stops the wizard on the file page.
    ''' </summary>
    Public Overloads Property FileName As String
        Get

            Return pFileName
        End Get
        Set(value As String)
            pFileName = value
            lblNome.Text = value
        End Set
    End Property

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        lblNome.Text = ""

    End Sub
    Private Sub frmImportaXLS_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        initForm()
    End Sub
    Private Sub frmImportaXLS_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        txtNome.Focus()
    End Sub
    Private Sub gridMateriali_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles gridMateriali.DragDrop

        'Lo zio figo che trascina un materiale dall'elenco di sinistra associandolo alla griglia MATERIALI PER FILE XLS COL MATERIALE TERMOLOG che devo esportare

        On Error Resume Next

        ' Only tree nodes are accepted. Their Tag must hold an archived material id, negated for a
        ' starred one.
        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            Dim dragNode As DevComponents.AdvTree.Node = CType(e.Data.GetData("DevComponents.AdvTree.Node"), DevComponents.AdvTree.Node)
            Dim mat As New Elementi.Materiale
            ' Math.Abs turns a negated Tag back into the id; a zero id is ignored and never
            ' reaches the grid.
            Dim IDmat As Integer = Math.Abs(CInt(dragNode.Tag))
            If IDmat > 0 Then
                mat.RetrieveFromId(Strumenti.Programma.Nome_db, IDmat, True)
                Dim cell_pos As New Point() 'Mi serve per determinare la posizione del cursore all'interno della griglia.

                'Convert screen coords to client coords.

                cell_pos = Me.gridMateriali.PointToClient(New Point(e.X, e.Y))
                Dim riga As Integer
                Dim col As Integer
                'Use the PointToRowCol method to retrieve the cell at the specific coordinates.
                Me.gridMateriali.PointToRowCol(cell_pos, riga, col)

                ' Row 0 is the header row, so a drop there is ignored; whatever column is hit, the
                ' match always goes in column 2, with the id in Tag for Importa to read.
                If riga > 0 Then
                    Me.gridMateriali(riga, 2).Text = mat.Nome
                    Me.gridMateriali(riga, 2).Tag = IDmat
                    Me.gridMateriali(riga, 2).CellTipText = Me.gridMateriali(riga, 2).Text
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Accepting every effect on enter and over is what lets the drop reach DragDrop; the data type
    ''' is checked only there.
    ''' </summary>
    Private Sub gridMateriali_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles gridMateriali.DragEnter
        e.Effect = DragDropEffects.All
    End Sub
    Private Sub gridMateriali_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles gridMateriali.DragOver
        e.Effect = DragDropEffects.All
    End Sub
    Private Sub txtComune_KeyDown(sender As Object, e As KeyEventArgs) Handles txtComune.KeyDown
        'Gestione tasto INVIO
        On Error Resume Next

        ' Enter reloads the town from the typed name and recomputes the external temperature.
        If e.KeyCode = Keys.Enter Then
            Mostra_Comune()
        End If
    End Sub
    Private Sub Wizard1_NextButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.NextButtonClick
        ' Only the file page has a guard: without a path the move is cancelled with a message.
        If (WizardPageFile.IsSelected) Then
            If (FileName = "") Then
                MsgBox(My.Resources.Seleziona_il_file_da_cui_impor, MsgBoxStyle.Information, My.Resources.Attenzione)
                e.Cancel = True
            End If
            ' Reading the geometry when leaving the file page fills gridMateriali before the user
            ' needs it.
            ImportaGeometria()
        End If
    End Sub
    Private Sub Wizard1_FinishButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        ' Importa edits Ponte before OK is returned, so the caller can read the finished bridge
        ' from Ponte.
        Importa()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Wizard1_CancelButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub Wizard1_HelpButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.HelpButtonClick
        ' Each help message shows only while its page is selected; the file page has none.
        If (WizardPageMateriali.IsSelected) Then MsgBox(My.Resources.In_questa_schermata_devi_assoc, MsgBoxStyle.Information, My.Resources.Attenzione)
        If (WizardPageCalcolo.IsSelected) Then MsgBox(My.Resources.Introduci_il_valore_della_tras, MsgBoxStyle.Information, My.Resources.Attenzione)
        If (WizardPageComune.IsSelected) Then MsgBox(My.Resources.Imposta_i_dati_del_comune, MsgBoxStyle.Information, My.Resources.Attenzione)
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim openFileDialog1 As New OpenFileDialog
        openFileDialog1.Title = My.Resources.Importa_il_ponte_termico_in_fo
        openFileDialog1.InitialDirectory = Strumenti.Programma.Folder_Progetti
        openFileDialog1.Filter = My.Resources.FOGLIO_DI_CALCOLO_xls_xls
        openFileDialog1.DefaultExt = ".xls"
        openFileDialog1.CheckPathExists = True
        ' Reopens the last chosen file, or else proposes the name of the global current bridge
        ' with an .xls extension.
        If FileName <> "" Then
            openFileDialog1.FileName = FileName
        Else
            openFileDialog1.FileName = TERMOLOG.Archivi.Globale.ilPonte.Nome & ".xls"
        End If


        Dim DialogResult As DialogResult = openFileDialog1.ShowDialog
        ' Choosing a file re-reads the geometry right away, replacing Ponte.Poligoni.
        If DialogResult = Windows.Forms.DialogResult.OK Then
            FileName = openFileDialog1.FileName
            ImportaGeometria()
        End If
    End Sub
    Private Sub gridMateriali_CellDoubleClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridMateriali.CellDoubleClick

        'Cerco di settare lo stesso nome anche dall'elenco di SX della sostituzione XLS / TERMOLOG

        On Error Resume Next


        ' Column 1 holds the spreadsheet name; the same name is searched in the material list on
        ' the left and, if it resolves to an id, copied into column 2.
        Dim NomeMaterialeDaTrovare As String = Me.gridMateriali(e.RowIndex, 1).Text
        If NomeMaterialeDaTrovare <> "" Then
            CtrElencoMateriali1.FindMateriale(NomeMaterialeDaTrovare)
            Dim IDmaterialeTrovato As Integer = CtrElencoMateriali1.GetIDMateriale
            If IDmaterialeTrovato > 0 Then
                ' An existing match is replaced only after the user confirms; answering No leaves
                ' the row unchanged.
                If Me.gridMateriali(e.RowIndex, 2).Text <> "" Then
                    If MsgBox(String.Format(My.Resources.Vuoi_sostituire_il_materiale_0, Me.gridMateriali(e.RowIndex, 2).Text, Me.CtrElencoMateriali1.GetNomeMateriale), MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
                End If
                Me.gridMateriali(e.RowIndex, 2).Text = Me.CtrElencoMateriali1.GetNomeMateriale
                Me.gridMateriali(e.RowIndex, 2).Tag = IDmaterialeTrovato
            End If
        End If




    End Sub
    ''' <summary>
    ''' Sets wizard texts, default surface resistances and the town, loads the material list and the
    ''' saved name map, and finally replaces Ponte with an empty bridge.
    ''' </summary>
    Private Sub initForm()

        On Error Resume Next

        Wizard1.HeaderImage = My.Resources.wizard_24
        WizardPageFile.PageTitle = My.Resources._PONTE_TERMICO
        WizardPageFile.PageDescription = My.Resources.Seleziona_il_file_XLS_che_cont
        WizardPageMateriali.PageTitle = My.Resources._MATERIALI
        WizardPageMateriali.PageDescription = My.Resources.Associa_ad_ogni_codice_il_mate
        WizardPageComune.PageTitle = My.Resources._CONDIZIONI_AL_CONTORNO
        WizardPageComune.PageDescription = My.Resources.Seleziona_il_comune_e_imposta_
        WizardPageCalcolo.PageTitle = My.Resources._CALCOLO
        WizardPageCalcolo.PageDescription = My.Resources.Indica_le_trasmittanze_delle_s


        ' The incoming Ponte is read here only for its town name, before it is replaced below.
        txtComune.Text = Me.Ponte.Città.Nome
        ' Defaults for the internal and external surface resistance fields, which Importa copies
        ' into RsiH and RseH.
        txtRsi.Value = 0.13
        txtRse.Value = 0.04
        Me.Mostra_Comune()
        Me.CtrElencoMateriali1.nomeDB = Strumenti.Programma.Nome_db
        CtrElencoMateriali1.Filtro = ctrElencoMateriali.E_COSA_MOSTRO.TUTTO
        CtrElencoMateriali1.Aggiorna()

        ' The saved map must be loaded before any geometry is read, since PreparaMateriali uses it
        ' to prefill matches.
        Me.CaricaDizionarioMateriali()

        ' From here on Ponte is a fresh bridge that ImportaGeometria fills and Importa completes.
        Me.Ponte = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM


    End Sub
    Private Sub PreparaMateriali()
        'Preparo elenco dei materiali trovati nel file XLS
        On Error Resume Next
        If Me.pFattoMateriali = True Then Exit Sub
        pFattoMateriali = True

        ' Row 0 holds the headers, so material rows start at 1 and RigaAttuale moves on only when
        ' a new name is added.
        Dim RigaAttuale As Integer = 1
        Dim NomiMaterialiPresenti As New Dictionary(Of String, String)
        Strumenti.Griglia.initGriglia(Me.gridMateriali, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Strumenti.Griglia.PulisciGriglia(Me.gridMateriali)

        Me.gridMateriali(0, 1).Text = My.Resources.Materiale_file_XLS
        Me.gridMateriali(0, 2).Text = My.Resources.Materiale_di_TERMOLOG
        Me.gridMateriali.ColCount = 2
        ' Starting from zero rows, RowCount grows by one per distinct name, so it ends equal to
        ' the number of distinct names.
        Me.gridMateriali.RowCount = 0
        Me.gridMateriali(0, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

        Dim listaRiga As New List(Of String)
        Dim nuovoMat As New Elementi.Materiale
        Dim IDmat As Integer

        For i As Integer = 0 To Ponte.Poligoni.Count - 1
            ' Each material name appears once however many polygons use it; polygons named A, B, A
            ' give the two rows A and B.
            If Not NomiMaterialiPresenti.ContainsKey(Ponte.Poligoni(i).Materiale.Nome) Then
                NomiMaterialiPresenti.Add(Ponte.Poligoni(i).Materiale.Nome, Ponte.Poligoni(i).Materiale.Nome)

                Me.gridMateriali.RowCount += 1
                Me.gridMateriali(RigaAttuale, 1).Text = Ponte.Poligoni(i).Materiale.Nome
                Me.gridMateriali(RigaAttuale, 1).CellType = "Static"
                Me.gridMateriali(RigaAttuale, 1).CellTipText = Me.gridMateriali(RigaAttuale, 1).Text

                ' Names matched in an earlier import are prefilled from the saved map, showing the
                ' archived name and keeping the id in Tag; other rows start blank.
                If Me.pDizionarioMateriali.ContainsKey(Ponte.Poligoni(i).Materiale.Nome) Then
                    IDmat = Me.pDizionarioMateriali(Ponte.Poligoni(i).Materiale.Nome)
                    nuovoMat.RetrieveFromId(Strumenti.Programma.Nome_db, IDmat, True)
                    Me.gridMateriali(RigaAttuale, 2).Text = nuovoMat.Nome
                    Me.gridMateriali(RigaAttuale, 2).Tag = IDmat
                Else
                    Me.gridMateriali(RigaAttuale, 2).Text = "" 'trova materiale termolog per file xls
                End If
                Me.gridMateriali(RigaAttuale, 2).CellTipText = Me.gridMateriali(RigaAttuale, 2).Text
                Me.gridMateriali(RigaAttuale, 2).CellType = "Static"

                Me.gridMateriali(RigaAttuale, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.FromArgb(230, 230, 230))
                listaRiga.Add(Me.gridMateriali(RigaAttuale, 1).Text)
                RigaAttuale += 1
            End If
        Next

        ' The two columns share the grid width, the second two units narrower.
        Me.gridMateriali.ColWidths(1) = Me.gridMateriali.GridBounds.Width / 2
        Me.gridMateriali.ColWidths(2) = Me.gridMateriali.GridBounds.Width / 2 - 2
    End Sub
    Private Sub SalvaDizionarioMateriali()
        On Error Resume Next

        ' The map is stored under the INI folder as one run of name|id| pairs, so Mattone with 12
        ' and Cls with 5 give Mattone|12|Cls|5|.
        Dim nomeFile As String = IO.Path.Combine(Strumenti.Programma.Folder_INI, "diziomateriali.txt")
        ' The old file is deleted first because each pair is then appended, so the file ends up
        ' holding exactly the current map.
        If IO.File.Exists(nomeFile) Then IO.File.Delete(nomeFile)

        For Each riga As KeyValuePair(Of String, Integer) In Me.pDizionarioMateriali
            My.Computer.FileSystem.WriteAllText(nomeFile, String.Format("{0}|{1}|", riga.Key, riga.Value.ToString), True)
        Next
    End Sub
    Private Sub CaricaDizionarioMateriali()
        On Error Resume Next

        Dim nomeFile As String = IO.Path.Combine(Strumenti.Programma.Folder_INI, "diziomateriali.txt")
        If IO.File.Exists(nomeFile) Then
            Dim tutto As String = IO.File.ReadAllText(nomeFile)
            ' Splitting Mattone|12|Cls|5| gives five items, the last empty; stepping by 2 up to
            ' Length-2 reads the pairs at 0 and 2 and ignores the trailing empty item.
            Dim tutte = tutto.Split("|"c)

            For i As Integer = 0 To tutte.Length - 2 Step 2
                Me.pDizionarioMateriali.Add(tutte(i), CInt(tutte(i + 1)))
            Next
        End If
    End Sub
    Private Sub Mostra_Comune()
        On Error Resume Next

        ' The town is looked up by the typed name; a town whose ID is not above 0 leaves the
        ' temperature unchanged.
        Dim comune As New Elementi.Comune
        comune.RetrieveFromDbSqlCE(Me.txtComune.Text, Strumenti.Programma.Nome_db)
        If comune.ID > 0 Then
            Dim esiste As Boolean = True
            esiste = Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtComune.Text, False), Strumenti.Programma.Nome_db)
            ' A town without 2013 climate data gets it recomputed, and the record is read again so
            ' the monthly values below are filled.
            If Not esiste Then
                Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtComune.Text, False), True)
                comune.RetrieveFromDbSqlCE(Me.txtComune.Text, Strumenti.Programma.Nome_db)
            End If
            ' The external temperature is the coldest of the twelve monthly means: starting from
            ' Double.MaxValue, means such as 4.2, 1.8 and 6.0 leave 1.8.
            Dim min As Double = Double.MaxValue
            For i As Integer = 0 To 11
                min = Math.Min(min, comune.Temperatura_MediaMensile_2013(i))
            Next
            Me.txtTEst.Value = min
        End If
    End Sub
    ''' <summary>
    ''' Works in three passes: collect the matches from gridMateriali, put the matched archived
    ''' materials into the polygons, then set segments, boundary conditions, grid, names and
    ''' styling, and save the map.
    ''' </summary>
    Private Sub Importa()
        'Leggo da griglia tutte le associazioni dal materiale XLS al materiale Termolog (colonne 2 e 3)

        'Imposto nel ponte estratto da file XLS i materiali esistenti di Termolog
        On Error Resume Next

        Dim dicio As New Dictionary(Of String, Integer)
        Dim IDmaterialeTERMOLOG As Integer
        For riga As Integer = 1 To gridMateriali.RowCount
            IDmaterialeTERMOLOG = 0
            ' Rows without an id in Tag were never matched and are skipped, so their names are
            ' neither applied nor saved.
            If gridMateriali(riga, 2).Tag <> "" Then
                IDmaterialeTERMOLOG = CInt(gridMateriali(riga, 2).Tag)
            End If
            If IDmaterialeTERMOLOG = 0 Then Continue For
            'Questo dizionario mi serve per dopo
            dicio.Add(gridMateriali(riga, 1).Text, IDmaterialeTERMOLOG)

            'Dizionario globale per configurazione dei materiali (mantenuto salvato in APPDATA\ditta aperta)
            If Me.pDizionarioMateriali.ContainsKey(gridMateriali(riga, 1).Text) Then
                ' A match chosen now overrides the saved one for the same spreadsheet name.
                Me.pDizionarioMateriali(gridMateriali(riga, 1).Text) = IDmaterialeTERMOLOG
            Else
                Me.pDizionarioMateriali.Add(gridMateriali(riga, 1).Text, IDmaterialeTERMOLOG)
            End If

        Next

        Dim nuovoMat As Elementi.Materiale
        For i As Integer = 0 To Ponte.Poligoni.Count - 1
            IDmaterialeTERMOLOG = 0
            ' A polygon takes the id chosen in this session for its material name, otherwise the
            ' saved id; without either it keeps the material read from the sheet, with its own
            ' lambda.
            If dicio.ContainsKey(Ponte.Poligoni(i).Materiale.Nome) Then
                IDmaterialeTERMOLOG = dicio(Ponte.Poligoni(i).Materiale.Nome)
            End If
            If IDmaterialeTERMOLOG = 0 AndAlso Me.pDizionarioMateriali(Ponte.Poligoni(i).Materiale.Nome) <> 0 Then
                IDmaterialeTERMOLOG = Me.pDizionarioMateriali(Ponte.Poligoni(i).Materiale.Nome)
            End If

            If IDmaterialeTERMOLOG > 0 Then
                nuovoMat = New Elementi.Materiale
                ' The archived material is read from NomeDB, not from the program database used
                ' elsewhere in this form, and its Clone is assigned to the polygon.
                nuovoMat.RetrieveFromId(Me.NomeDB, IDmaterialeTERMOLOG, True)
                Ponte.Poligoni(i).Materiale = nuovoMat.Clone
            End If
        Next

        'Imposto segmenti di misura (solo se < 1 e l'utente ha messo qualche dato)
        Dim Segm As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura
        ' Up to four measure segments are added: primary and secondary U, each with an internal
        ' length as SEGMENTO and an external length as PARZIALE; each one is added only when both
        ' its U and its length are above zero.
        If Me.txtUPrimaria.Value > 0 And Me.txtLInternaPrimaria.Value > 0 Then
            Segm = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura
            Segm.Numerico = True
            Segm.U = txtUPrimaria.Value
            Segm.L = txtLInternaPrimaria.Value
            Segm.Tipo = TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.SEGMENTO
            Ponte.SegmentiDiMisura.Add(Segm)
        End If
        If Me.txtUPrimaria.Value > 0 And Me.txtLEsternaPrimaria.Value > 0 Then
            Segm = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura
            Segm.Numerico = True
            Segm.U = txtUPrimaria.Value
            Segm.L = txtLEsternaPrimaria.Value
            Segm.Tipo = TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.PARZIALE
            Ponte.SegmentiDiMisura.Add(Segm)
        End If
        If Me.txtUSecondaria.Value > 0 And Me.txtLEsternaSecondaria.Value > 0 Then
            Segm = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura
            Segm.Numerico = True
            Segm.U = txtUSecondaria.Value
            Segm.L = txtLEsternaSecondaria.Value
            Segm.Tipo = TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.PARZIALE
            ' Secondario marks the segments built from the secondary U.
            Segm.Secondario = True
            Ponte.SegmentiDiMisura.Add(Segm)
        End If
        If Me.txtUSecondaria.Value > 0 And Me.txtLInternaSecondaria.Value > 0 Then
            Segm = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura
            Segm.Numerico = True
            Segm.U = txtUSecondaria.Value
            Segm.L = txtLInternaSecondaria.Value
            Segm.Tipo = TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.SEGMENTO
            Segm.Secondario = True
            Ponte.SegmentiDiMisura.Add(Segm)
        End If


        'Imposto il comune
        Ponte.Città.Nome = Me.txtComune.Text
        ' Boundary conditions come from the town page and the surface resistance fields.
        Ponte.TemperaturaEsterna = Me.txtTEst.Value
        Ponte.TemperaturaInterna = Me.txtTInt.Value
        Ponte.RseH = Me.txtRse.Value
        Ponte.RsiH = Me.txtRsi.Value

        'Pulisco il ponte e glielo rinomino
        TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.NominaStrati(Ponte, True)

        ' The imported bridge is detached from any archetype and main structure, and stamped with
        ' the customer code and the current time.
        Ponte.Archetipo = TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.nessuno
        Ponte.Nome = "Ponte termico"
        Ponte.IdStrutturaPrincipale = 0
        Ponte.Autore = Strumenti.Abilitazione.CodiceClienteStrong
        Ponte.DataModifica = Now

        Dim BoundBox As RectangleF = Ponte.getBoundingBox
        'Imposto griglia automatica
        Ponte.Griglia.L = Math.Max(Math.Abs(BoundBox.Width), Math.Abs(BoundBox.Height)) * 1.5
        Ponte.Griglia.H = Ponte.Griglia.L
        Ponte.Griglia.Dx = 10
        Ponte.Griglia.DxPrimario = 100
        Ponte.Griglia.UnitàMisura = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Griglia.E_UNITA.CENTIMETRI

        'Setto nome e descrizione dalla wizardform
        Ponte.Nome = Me.txtNome.Text
        ' Name and notes come from the wizard fields, so the fixed name set earlier does not
        ' survive.
        Ponte.Note = Me.txtDescrizione.Text

        ' Layers are named, coloured and dimensioned only after the final materials are in place.
        TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.NominaStrati(Ponte, True)
        TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.ColoraStrati(Ponte)
        TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.QuotaPonte(Ponte, 0.1, 0.5)

        ' Saving last persists every match made in this session for the next import.
        Me.SalvaDizionarioMateriali()

    End Sub
    ''' <summary>
    ''' Each polygon is a triplet of columns: x, y, then a third column holding the material name on
    ''' the first data row and its lambda on the second; columns A to C describe the first polygon,
    ''' D to F the second.
    ''' </summary>
    Private Sub ImportaGeometria()
        On Error Resume Next
        ' A temporary grid control receives the Excel data; it is added to the form while loading
        ' and removed afterwards.
        Dim Griglia As New Syncfusion.Windows.Forms.Grid.GridControl
        Griglia.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Griglia.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Griglia.Dock = System.Windows.Forms.DockStyle.Fill
        Griglia.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Griglia.Name = "griglia"
        Griglia.Properties.Buttons3D = False
        Griglia.Properties.ForceImmediateRepaint = False
        Griglia.Properties.MarkColHeader = False
        Griglia.Properties.MarkRowHeader = False
        Griglia.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Griglia.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Griglia.Size = New System.Drawing.Size(545, 406)
        Griglia.ThemesEnabled = True
        Dim primaRiga As Integer = 1
        Dim primaColonna As Integer = 1
        Griglia.CreateControl()
        Griglia.RowCount = 1

        For rigaCella As Integer = 1 To Griglia.RowCount
            For col As Integer = 1 To Griglia.ColCount

                If IsNumeric(Griglia(rigaCella, col).Text) Then
                    Griglia(rigaCella, col).CellValueType = GetType(Double)
                End If

            Next
        Next

        Dim o As New Syncfusion.GridExcelConverter.GridExcelConverterControl
        o.ExportStyle = False
        o.AutoFitColumns = True
        o.ExportBorders = True
        Me.Controls.Add(Griglia)
        ' The whole spreadsheet at FileName is loaded into the temporary grid's model.
        o.ExcelToGrid(Me.FileName, Griglia.Model)

        Dim riga As Integer = 1
        Dim MaterialiUsatiNomeId As New Dictionary(Of String, Integer)
        Dim ultimoID As Integer = 1
        'Alla riga "riga" metto la prima riga con dato coordinate

        If Not IsNumeric(Griglia(riga, 1).Text) Then
            ' A non-numeric first cell marks a header row, so data start on row 2.
            riga = riga + 1
        End If

        Dim x As Double
        Dim y As Double
        ' The previous geometry is dropped, so reading a new file replaces it.
        Ponte.Poligoni.Clear()

        ' Columns are scanned in steps of three up to 1000; the first triplet with no points ends
        ' the scan.
        For colonna As Integer = primaColonna To 1000 Step 3

            'Ogni iterazione dà un poligono della lista
            Dim poligono As New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono
            For r As Integer = riga To 1000
                ' Rows whose x or y is not numeric are skipped without ending the polygon, so gaps
                ' inside a column are passed over.
                If IsNumeric(Griglia(r, colonna).Text) And IsNumeric(Griglia(r, colonna + 1).Text) Then
                    x = Griglia(r, colonna).CellValue
                    y = Griglia(r, colonna + 1).CellValue
                    ' Name and lambda are read only on the rows at riga and riga+1, so they must
                    ' sit on the first two data rows, and those rows must also carry numeric x and
                    ' y.
                    If r = riga Then
                        'Ottengo materiale e lambda
                        If Griglia(r, colonna + 2).Text <> "" Then
                            poligono.Materiale.Nome = Griglia(r, colonna + 2).Text
                            ' Distinct names are tallied in MaterialiUsatiNomeId, and the
                            ' polygon's Id is then set to the negated counter.
                            If MaterialiUsatiNomeId.ContainsKey(poligono.Materiale.Nome) Then
                                poligono.Materiale.Id = MaterialiUsatiNomeId(poligono.Materiale.Nome)
                            Else
                                MaterialiUsatiNomeId.Add(poligono.Materiale.Nome, ultimoID)
                                ultimoID += 1
                            End If
                            poligono.Materiale.Id = 0 - ultimoID
                        End If
                    Else
                        If r = riga + 1 Then
                            If IsNumeric(Griglia(r, colonna + 2).Text) Then
                                poligono.Materiale.Lambda = Griglia(r, colonna + 2).CellValue
                            End If
                        End If
                    End If
                    poligono.Punti.Add(New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Punto(x, y))

                End If
            Next
            ' Polygons are named after their material and flagged as coming from a spreadsheet.
            poligono.Nome = poligono.Materiale.Nome
            poligono.Origine = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.XLS
            If poligono.Punti.Count = 0 Then Exit For
            ' Fewer than three points cannot enclose an area, so such triplets are dropped but the
            ' scan goes on.
            If poligono.Punti.Count >= 3 Then Ponte.Poligoni.Add(poligono)
        Next

        ' With the temporary grid removed, the material list is built from the new polygons.
        Me.Controls.Remove(Griglia)

        'Precompilo il griglione dei materiali
        Me.PreparaMateriali()
    End Sub
End Class
