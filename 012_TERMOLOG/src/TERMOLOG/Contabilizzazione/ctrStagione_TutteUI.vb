' Loads the readings of one season into three grids (building meters, apartment meters and
' per-radiator readings), lets the user edit only the reading cells, and writes the texts back
' into the season objects. New_Load, or an import or copy action, calls Mostra. Mostra rebuilds
' the grids from Stagione, tags each data row with the indices or GUID needed to find its object
' again, and recomputes consumption with Calcola. Cell edits and pastes rerun Calcola and set
' Modificato. Registra later walks the grids by those tags and assigns the texts to the objects.
' Stagione must be set before New_Load, since Mostra, Registra and the copy, import and export
' actions all read it.
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Contabilizzazione
''' <summary>
''' The control keeps no copy of the readings: between Mostra and Registra the grid texts are the
''' working data. The Tags that Mostra stores are the only link from a grid row back to its
''' building, apartment or radiator.
''' </summary>
Public Class ctrStagione_TutteUI
    ''' <summary>
    ''' Set to True when a cell edit completes. Set back to False at the end of Mostra and of a
    ''' successful Registra.
    ''' </summary>
    Public Property Modificato As Boolean
    ''' <summary>
    ''' Season whose readings are shown and edited. Mostra reads from it and Registra assigns into
    ''' its objects, so it must be set before New_Load is called.
    ''' </summary>
    Public Property [Stagione] As Archivi.Contabilizzazione.Stagione
    ''' <summary>
    ''' Read only at the end of Mostra. Its HaContatoreH, HaContatoreW and HaContatoreC flags decide
    ''' whether the building meter panel is visible.
    ''' </summary>
    Public Property [Edificio] As Archivi.Contabilizzazione.Edificio

    ''' <summary>
    ''' Column positions shared by the building and apartment meter grids. The readings are columns
    ''' 2 to 4, from which Calcola derives column 5. Several handlers use the same positions as bare
    ''' numbers, so these values must stay in step with them.
    ''' </summary>
    Private Enum E_COLONNA
        Servizio = 1
        LetturaIni = 2
        LetturaFin = 3
        LetturaAgg = 4
        Consumo = 5
        Codice = 6
    End Enum
    ''' <summary>
    ''' Column positions of gridUR. Room and element take columns 1 and 2, which shifts the readings
    ''' one column right compared with E_COLONNA, so the computed units land in column 6.
    ''' </summary>
    Private Enum E_COLONNA_RIP
        Ambiente = 1
        Elemento = 2
        LetturaIni = 3
        LetturaFin = 4
        LetturaAgg = 5
        Unita = 6
        Codice = 7
    End Enum

    ''' <summary>
    ''' Only the grid layouts are built here. No season data is shown until New_Load runs.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        Me.InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.initForm()

    End Sub

    ''' <summary>
    ''' Cancels any selection that touches the room, element, units or code columns, so a selected
    ''' block can only cover the three reading columns 3 to 5.
    ''' </summary>
    Private Sub gridUR_SelectionChanging(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridSelectionChangingEventArgs) Handles gridUR.SelectionChanging
        If e.Range.IntersectsWith(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cols(1, 2)) Then e.Cancel = True
        If e.Range.IntersectsWith(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cols(6, 7)) Then e.Cancel = True
    End Sub
    ''' <summary>
    ''' Runs once for each cell of a paste. Pastes into the reading columns are allowed; a paste
    ''' into any other column is cancelled.
    ''' </summary>
    Private Sub gridUR_PasteCellText(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridPasteCellTextEventArgs) Handles gridUR.PasteCellText
        On Error Resume Next

        If e.ColIndex = E_COLONNA_RIP.LetturaIni _
            Or e.ColIndex = E_COLONNA_RIP.LetturaFin _
            Or e.ColIndex = E_COLONNA_RIP.LetturaAgg Then

            ' Queued with BeginInvoke so the recalculation runs after this handler returns and can
            ' see the pasted text. Passing -1 recalculates every row, since a paste can span rows,
            ' and each pasted cell queues one such pass.
            Me.BeginInvoke(New Action(Of Syncfusion.Windows.Forms.Grid.GridControl, Integer)(AddressOf Calcola), gridUR, -1)
            Modificato = True

        Else
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Shared by both meter grids: only columns 2 to 4, the readings, can be selected. The service
    ''' name, consumption and code columns cannot.
    ''' </summary>
    Private Sub gridContatoriEdifici_SelectionChanging(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridSelectionChangingEventArgs) Handles gridContatoriEdifici.SelectionChanging, gridContatoriAppartamenti.SelectionChanging
        If e.Range.IntersectsWith(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cols(1, 1)) Then e.Cancel = True
        If e.Range.IntersectsWith(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cols(5, 6)) Then e.Cancel = True
    End Sub
    ''' <summary>
    ''' Same paste rule as gridUR, but the recalculation targets the sender, so it covers whichever
    ''' meter grid received the paste.
    ''' </summary>
    Private Sub gridContEdi_PasteCellText(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridPasteCellTextEventArgs) Handles gridContatoriEdifici.PasteCellText, gridContatoriAppartamenti.PasteCellText
        On Error Resume Next

        If e.ColIndex = E_COLONNA.LetturaIni _
            Or e.ColIndex = E_COLONNA.LetturaFin _
            Or e.ColIndex = E_COLONNA.LetturaAgg Then

            Me.BeginInvoke(New Action(Of Syncfusion.Windows.Forms.Grid.GridControl, Integer)(AddressOf Calcola), sender, -1)
            Modificato = True

        Else
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Steers the current cell of gridUR onto columns 3 to 5, the only columns let through
    ''' unchanged.
    ''' </summary>
    Private Sub gridUR_CurrentCellActivating(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridUR.CurrentCellActivating
        On Error Resume Next

        Select Case e.ColIndex

            ' In the room column, an apartment header row is not clickable, so the cell drops to
            ' the first radiator row below it. The cell always lands on the initial reading.
            Case 1
                With e
                    If gridUR(.RowIndex, .ColIndex).Clickable = False Then .RowIndex += 1
                    .ColIndex = 3
                End With

            Case 3, 4, 5

            Case Else
                With e
                    ' When focus is being set, or no options are given, moving past the readings
                    ' goes to the initial reading of the next radiator row. Otherwise the cell
                    ' stays on this row at the additional reading.
                    If (.Options And Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.SetFocus) = Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.SetFocus _
                                    OrElse .Options = Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.None Then
                        ' Past the last row it wraps to row 2, because Mostra always puts the
                        ' first apartment's header in row 1.
                        If e.RowIndex = gridUR.RowCount Then
                            e.RowIndex = 2
                        Else
                            ' Radiator rows carry their GUID in the column 1 Tag. A header row has
                            ' no Tag, which compares equal to an empty string, so the move skips
                            ' over it. Example: from row 4 with a header in row 5, the cell goes
                            ' to row 6.
                            If (gridUR(.RowIndex + 1, 1).Tag <> "") Then .RowIndex += 1 Else .RowIndex += 2
                        End If

                        .ColIndex = 3

                    Else
                        .ColIndex = 5

                    End If
                End With

        End Select

    End Sub
    ''' <summary>
    ''' Same steering as gridUR for the two meter grids, whose readings sit in columns 2 to 4. Here
    ''' header rows are recognised by Clickable instead of by Tag.
    ''' </summary>
    Private Sub gridContEdi_CurrentCellActivating(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridContatoriEdifici.CurrentCellActivating, gridContatoriAppartamenti.CurrentCellActivating
        On Error Resume Next

        Select Case e.ColIndex

            Case 1
                With e
                    ' A non-clickable cell in column 1 is an apartment header row, so the cell
                    ' drops to the meter row beneath it.
                    If CType(sender, Syncfusion.Windows.Forms.Grid.GridControl)(.RowIndex, .ColIndex).Clickable = False Then .RowIndex += 1
                    .ColIndex = E_COLONNA.LetturaIni
                End With

            Case E_COLONNA.LetturaIni, E_COLONNA.LetturaFin, E_COLONNA.LetturaAgg
                Return

            Case Else
                With e
                    ' With focus being set, leaving the reading columns moves the cell to the next
                    ' service row at the initial reading and wraps to row 2 after the last row. Otherwise
                    ' the cell stays on the row at the additional reading.
                    If .Options = Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.SetFocus Then
                        If .RowIndex = sender.rowcount Then
                            e.RowIndex = 2
                        Else
                            ' Example: from row 3 with an apartment header in row 4, the cell
                            ' moves to row 5, the header's first service row.
                            If CType(sender, Syncfusion.Windows.Forms.Grid.GridControl)(.RowIndex + 1, 1).Clickable = False Then .RowIndex += 2 Else .RowIndex += 1
                        End If

                        .ColIndex = E_COLONNA.LetturaIni
                    Else
                        .ColIndex = E_COLONNA.LetturaAgg
                    End If
                End With

        End Select
    End Sub
    ''' <summary>
    ''' Recomputes only the edited row, so its consumption updates at once, and marks the control as
    ''' modified.
    ''' </summary>
    Private Sub gridContEdi_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridContatoriEdifici.CurrentCellEditingComplete
        On Error Resume Next

        Calcola(Me.gridContatoriEdifici, gridContatoriEdifici.CurrentCell.RowIndex)
        Modificato = True

    End Sub
    ''' <summary>
    ''' Shared by the apartment meter grid and gridUR. Calcola chooses the column layout from the
    ''' grid passed as sender.
    ''' </summary>
    Private Sub gridContCent_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridContatoriAppartamenti.CurrentCellEditingComplete, gridUR.CurrentCellEditingComplete
        On Error Resume Next

        Calcola(sender, CType(sender, Syncfusion.Windows.Forms.Grid.GridControl).CurrentCell.RowIndex)
        Modificato = True

    End Sub
    Private Sub LinkImportaUR_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkImportaUR.LinkClicked
        ' LinkImportaUR triggers the radiator import; see Importa.
        Importa()
    End Sub
    Private Sub LinkImportaCont_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkImportaCont.LinkClicked
        ' Opens the service menu just below the link. The menu items perform the import.
        Me.ContextMenuStrip1.Show(Me.LinkImportaCont, 0, Me.LinkImportaCont.Height)
    End Sub
    Private Sub ServizioHToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServizioHToolStripMenuItem.Click
        ' The three flags select the service. H sets the first flag, while W sets the third and C
        ' the second, so the flags do not follow H, W, C order.
        Call TERMOLOG.Contabilizzazione.ctrStagione_UI.ImportaContatori(Stagione, True, False, False)
        ' Mostra rebuilds the grids from the objects, so grid edits not yet passed to Registra are
        ' replaced, and Modificato is cleared.
        Mostra()
    End Sub
    Private Sub ServizioWToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServizioWToolStripMenuItem.Click
        Call TERMOLOG.Contabilizzazione.ctrStagione_UI.ImportaContatori(Stagione, False, False, True)
        Mostra()
    End Sub
    Private Sub ServizioCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServizioCToolStripMenuItem.Click
        Call TERMOLOG.Contabilizzazione.ctrStagione_UI.ImportaContatori(Stagione, False, True, False)
        Mostra()
    End Sub
    ''' <summary>
    ''' Copies readings from another season chosen in a dialog that leaves out the current one. The
    ''' link clicked decides whether meter readings or radiator readings are copied.
    ''' </summary>
    Private Sub LinkCopia_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkCopiaCont.LinkClicked, LinkCopiaUR.LinkClicked
        On Error Resume Next

        Using frmSeleziona As New frmSelezionaStagione
            frmSeleziona.GUID_Escludere = Stagione.GUID
            If frmSeleziona.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                ' Finds the chosen season by GUID among all the seasons of ilCondo.
                Dim stgCopia As Archivi.Contabilizzazione.Stagione = ilCondo.Contabilizzazione.Stagioni.Find(frmSeleziona.GUID_StagioneSelezionata)

                If sender Is LinkCopiaCont Then Stagione.ImportaLetture_Contatori(stgCopia)
                If sender Is LinkCopiaUR Then Stagione.ImportaLetture_Radiatori(stgCopia)

                ' New_Load rather than Mostra, so the copy links' visibility is also refreshed.
                ' The grids then show the copied values in place of any unregistered edits.
                New_Load()
            End If
        End Using

    End Sub
    ''' <summary>
    ''' Writes either the apartment meter grid or gridUR to an .xls file named after the season in
    ''' the project folder. Both links use the same path, and the building meter grid is not
    ''' exported here.
    ''' </summary>
    Private Sub LinkEsporta_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkEsportaCont.LinkClicked, LinkEsportaUR.LinkClicked
        On Error Resume Next
        Dim sPath As String = System.IO.Path.Combine(Programma.Folder_Progetti, "Letture " & Stagione.Nome & ".xls")

        If sender Is LinkEsportaCont Then Call TERMOLOG.Strumenti.Griglia.EsportaXLS(gridContatoriAppartamenti, sPath, False, True, CType(6, Syncfusion.GridExcelConverter.ConverterOptions))
        If sender Is LinkEsportaUR Then Call TERMOLOG.Strumenti.Griglia.EsportaXLS(gridUR, sPath, False, True, CType(6, Syncfusion.GridExcelConverter.ConverterOptions))

    End Sub

    ''' <summary>
    ''' Runs once from the constructor. Every data column of the apartment grid and of gridUR is
    ''' made Static here. Mostra later turns single reading cells into TextBox cells, so only those
    ''' cells become editable and header rows stay read-only.
    ''' </summary>
    Private Sub initForm()

        On Error Resume Next

        Me.BackColor = Color.White

        Call RibbonControl.initExpandable(Me.ExpandablePanelAppartamenti, True, False, True)
        Call RibbonControl.initExpandable(Me.ExpandablePanelAppartamentiUR, True, False, True)
        Call RibbonControl.initExpandable(Me.ExpandablePanelEdificio, True, False, True)


        Call initGriglia(Me.gridContatoriAppartamenti, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Call GrigliaDefaultAlignRight(Me.gridContatoriAppartamenti)

        With gridContatoriAppartamenti
            ' Starts with no rows; Mostra adds rows as it walks the apartments.
            .RowCount = 0
            .ColCount = 6
            .Properties.RowHeaders = False

            .Item(0, 1).Text = "Servizio"
            .ColStyles(1).CellTipText = "Servizio servito"

            .Item(0, 2).Text = "Lett. iniziale"
            .ColStyles(2).CellTipText = "Lettura iniziale del contatore"


            .Item(0, 3).Text = "Lett. finale"
            .ColStyles(3).CellTipText = "Lettura finale del contatore"

            .Item(0, 4).Text = "Lett. agg."
            .ColStyles(4).CellTipText = "Lettura aggiuntiva di correzione"

            .Item(0, 5).Text = "Consumo"
            .ColStyles(5).CellTipText = "Consumo totale"

            .Item(0, 6).Text = "Codice"
            .ColStyles(6).CellTipText = "Codice del contatore"

            .ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            .ColStyles(6).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

            .ColStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(5).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(5).BackColor = Color.WhiteSmoke
            .ColStyles(6).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

            .ColWidths(1) = 80
            .ColWidths(2) = 80
            .ColWidths(3) = 80
            .ColWidths(4) = 80
            .ColWidths(5) = 80
            .ColWidths(6) = 80


            ' Six columns of 80 with no row headers give this width.
            .Width = 480

        End With

        Call initGriglia(Me.gridUR, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Call GrigliaDefaultAlignRight(Me.gridUR)

        With gridUR

            .ColCount = 7
            .Properties.RowHeaders = False

            .Item(0, 1).Text = "Ambiente"
            .ColStyles(1).CellTipText = "Ambiente"

            .Item(0, 2).Text = "El. scald."
            .ColStyles(2).CellTipText = "Elemento scaldante"

            .Item(0, 3).Text = "Lett. iniziale"
            .ColStyles(3).CellTipText = "Lettura iniziale del contatore"

            .Item(0, 4).Text = "Lett. finale"
            .ColStyles(4).CellTipText = "Lettura finale del contatore"

            .Item(0, 5).Text = "Lett. agg."
            .ColStyles(5).CellTipText = "Lettura aggiuntiva di correzione"

            .Item(0, 6).Text = "Unità r."
            .ColStyles(6).CellTipText = "Unità di ripartizione"

            .Item(0, 7).Text = "N°ripartitore"
            .ColStyles(7).CellTipText = "Codice del ripartitore"

            .ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

            .ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            .ColStyles(7).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

            .ColStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(5).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(6).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            .ColStyles(6).BackColor = Color.WhiteSmoke
            .ColStyles(7).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static


            .ColWidths(1) = 80
            .ColWidths(2) = 80
            .ColWidths(3) = 80
            .ColWidths(4) = 80
            .ColWidths(5) = 80
            .ColWidths(6) = 80
            .ColWidths(7) = 80

            ' Seven columns of 80 with no row headers give this width.
            .Width = 560

        End With

        ' Builds each apartment's radiator dictionary before any grid is filled. This is skipped
        ' when ilCondo is Nothing.
        If ilCondo IsNot Nothing Then

            For Each Edificio As Archivi.Contabilizzazione.Edificio In ilCondo.Edifici
                For Each App As Archivi.Contabilizzazione.Appartamento In Edificio.Appartamenti
                    Call App.CostruisciDizionarioCorpiScaldanti()
                Next
            Next

        End If

        ' centralizzato False sizes the building grid for three rows per building.
        Call InitGriglie(Me.gridContatoriEdifici, False)

    End Sub
    ''' <summary>
    ''' Prepares a meter grid with the same six columns as the apartment grid. Here only the service
    ''' and consumption columns are made Static, and the service and code columns are 60 wide
    ''' instead of 80.
    ''' </summary>
    Private Sub InitGriglie(ByRef griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal centralizzato As Boolean)

        On Error Resume Next

        Call initGriglia(griglia, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Call GrigliaDefaultAlignRight(griglia)

        griglia.ColCount = 6
        griglia.Properties.RowHeaders = False

        griglia.Item(0, 1).Text = "Servizio"
        griglia.ColStyles(1).CellTipText = "Servizio servito"

        griglia.Item(0, 6).Text = "Codice"
        griglia.ColStyles(6).CellTipText = "Codice del contatore"

        griglia.Item(0, 2).Text = "Lett. iniziale"
        griglia.ColStyles(2).CellTipText = "Lettura iniziale del contatore"


        griglia.Item(0, 3).Text = "Lett. finale"
        griglia.ColStyles(3).CellTipText = "Lettura finale del contatore"

        griglia.Item(0, 4).Text = "Lett. agg."
        griglia.ColStyles(4).CellTipText = "Lettura aggiuntiva di correzione"

        griglia.Item(0, 5).Text = "Consumo"
        griglia.ColStyles(5).CellTipText = "Consumo totale"


        griglia.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        griglia.ColStyles(6).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        griglia.ColStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        griglia.ColStyles(5).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        griglia.ColStyles(5).BackColor = Color.WhiteSmoke

        griglia.ColWidths(1) = 60
        griglia.ColWidths(6) = 60
        griglia.ColWidths(2) = 80
        griglia.ColWidths(3) = 80
        griglia.ColWidths(4) = 80
        griglia.ColWidths(5) = 80


        ' One row per service (H, W, C), or three for each building of ilCondo when not
        ' centralizzato; for example, 4 buildings give 12 rows. Mostra later trims the count to
        ' the rows it fills.
        griglia.RowCount = 3
        If ilCondo IsNot Nothing AndAlso centralizzato = False Then griglia.RowCount = ilCondo.Edifici.Count * 3

        griglia.DefaultRowHeight = 20
        ' Mostra later replaces this with NextCell.
        griglia.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down

        griglia.Model.Options.WrapCellBehavior = Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior.SizeToFit
        griglia.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.None
    End Sub

    ''' <summary>
    ''' Writes the grid texts back into the Stagione objects. Each row is located through the Tags
    ''' set by Mostra. In the building grid, column 1 holds the building index. In the apartment
    ''' grid, columns 6 and 2 hold the building and apartment indices. In gridUR, column 1 holds the
    ''' radiator GUID. Text is converted implicitly to the target property. A text that cannot be
    ''' converted skips only that assignment and leaves the previous value. The function then
    ''' says so, returns False and Modificato stays True.
    ''' </summary>
    Public Function Registra() As Boolean
        ' A failing statement jumps to Errore, which flags the error and resumes after it, so the
        ' remaining rows and fields are still written.
        On Error GoTo Errore

        Dim bErrore As Boolean = False

        Dim idx_Edificio As Integer           'indice nell'array
        Dim idx_Appartamento As Integer       'indice nell'array
        Dim guid_Radiatore As String


        For rig As Integer = 1 To gridContatoriEdifici.RowCount

            With gridContatoriEdifici

                ' Tag read back as the index into Stagione.Edifici that Mostra stored.
                idx_Edificio = .Item(rig, 1).Tag

                ' Mostra writes the service names exactly as "Servizio H/W/C", so an exact
                ' upper-case match is enough. Rows that Mostra hid are written back too.
                Select Case .Item(rig, 1).Text.ToUpper

                    Case "SERVIZIO H"
                        Stagione.Edifici(idx_Edificio).ContatoreH.L1 = .Item(rig, 2).Text
                        Stagione.Edifici(idx_Edificio).ContatoreH.L2 = .Item(rig, 3).Text
                        Stagione.Edifici(idx_Edificio).ContatoreH.L2N = .Item(rig, 4).Text
                        ' Qct takes whatever Calcola last wrote into column 5.
                        Stagione.Edifici(idx_Edificio).ContatoreH.Qct = .Item(rig, 5).Text
                        Stagione.Edifici(idx_Edificio).ContatoreH.Codice = .Item(rig, 6).Text
                    Case "SERVIZIO W"
                        Stagione.Edifici(idx_Edificio).ContatoreW.L1 = .Item(rig, 2).Text
                        Stagione.Edifici(idx_Edificio).ContatoreW.L2 = .Item(rig, 3).Text
                        Stagione.Edifici(idx_Edificio).ContatoreW.L2N = .Item(rig, 4).Text
                        Stagione.Edifici(idx_Edificio).ContatoreW.Qct = .Item(rig, 5).Text
                        Stagione.Edifici(idx_Edificio).ContatoreW.Codice = .Item(rig, 6).Text
                    Case "SERVIZIO C"
                        Stagione.Edifici(idx_Edificio).ContatoreC.L1 = .Item(rig, 2).Text
                        Stagione.Edifici(idx_Edificio).ContatoreC.L2 = .Item(rig, 3).Text
                        Stagione.Edifici(idx_Edificio).ContatoreC.L2N = .Item(rig, 4).Text
                        Stagione.Edifici(idx_Edificio).ContatoreC.Qct = .Item(rig, 5).Text
                        Stagione.Edifici(idx_Edificio).ContatoreC.Codice = .Item(rig, 6).Text

                End Select

            End With
        Next

        For rig As Integer = 1 To gridContatoriAppartamenti.RowCount

            ' Apartment header rows carry no Tags and hold no readings, so they are skipped, as in
            ' gridUR below; their indices would otherwise read as 0.
            If gridContatoriAppartamenti.Item(rig, 6).Tag Is Nothing Then Continue For

            With gridContatoriAppartamenti
                idx_Edificio = .Item(rig, 6).Tag
                idx_Appartamento = .Item(rig, 2).Tag
                With Stagione.Edifici(idx_Edificio).Appartamenti(idx_Appartamento)


                    ' Apartment service texts carry a bullet prefix (" •  Servizio H"), so
                    ' Contains is used instead of the exact match used for buildings.
                    If gridContatoriAppartamenti.Item(rig, 1).Text.ToUpper.Contains("SERVIZIO H") Then

                        With .LetturaContatoreH
                            .L1 = gridContatoriAppartamenti.Item(rig, 2).Text
                            .L2 = gridContatoriAppartamenti.Item(rig, 3).Text
                            .L2N = gridContatoriAppartamenti.Item(rig, 4).Text
                            .Qct = gridContatoriAppartamenti.Item(rig, 5).Text
                        End With
                        ' Column 6 serves twice: its Tag holds the building index and its Text
                        ' holds the meter code assigned here.
                        .CodiceContatore_H = gridContatoriAppartamenti.Item(rig, 6).Text
                    Else
                        If gridContatoriAppartamenti.Item(rig, 1).Text.ToUpper.Contains("SERVIZIO C") Then
                            With .LetturaContatoreC
                                .L1 = gridContatoriAppartamenti.Item(rig, 2).Text
                                .L2 = gridContatoriAppartamenti.Item(rig, 3).Text
                                .L2N = gridContatoriAppartamenti.Item(rig, 4).Text
                                .Qct = gridContatoriAppartamenti.Item(rig, 5).Text
                            End With
                            .CodiceContatore_C = gridContatoriAppartamenti.Item(rig, 6).Text
                        Else
                            If gridContatoriAppartamenti.Item(rig, 1).Text.ToUpper.Contains("SERVIZIO W") Then
                                With .LetturaContatoreW
                                    .L1 = gridContatoriAppartamenti.Item(rig, 2).Text
                                    .L2 = gridContatoriAppartamenti.Item(rig, 3).Text
                                    .L2N = gridContatoriAppartamenti.Item(rig, 4).Text
                                    .Qct = gridContatoriAppartamenti.Item(rig, 5).Text
                                End With
                                .CodiceContatore_W = gridContatoriAppartamenti.Item(rig, 6).Text
                            End If
                        End If
                    End If
                End With
            End With
        Next

        For rig As Integer = 1 To gridUR.RowCount

            ' Header rows have no Tag. Assigning Nothing to a String gives Nothing, which VB
            ' compares equal to "", so header rows are skipped by the next test.
            guid_Radiatore = ""

            With gridUR
                guid_Radiatore = .Item(rig, 1).Tag
                If guid_Radiatore = "" Then Continue For

                ' Only the three readings are written for radiators; the units that Calcola puts
                ' in column 6 are not written back.
                Dim oRad As Archivi.Contabilizzazione.Radiatore = Stagione.GetRadiatoreFromGUID(guid_Radiatore)
                ' A GUID that matches no radiator of this season is skipped without any message.
                If oRad Is Nothing Then Continue For

                'la stagione e gli appartamenti sono passati per riferimento
                oRad.LetturaRipartitori.L1 = .Item(rig, 3).Text
                oRad.LetturaRipartitori.L2 = .Item(rig, 4).Text
                oRad.LetturaRipartitori.L2N = .Item(rig, 5).Text

            End With
        Next

        ' Any error raised in the loops, not only a failed text conversion, leads to this message
        ' and a False result.
        If bErrore Then
            MsgBox("Le letture dei contatori devono essere numeriche.", MsgBoxStyle.Information, "Attenzione")
            Return False
        End If

        Modificato = False

        Return True

' Resume Next continues at the statement after the failing one, inside the same With block, so one
' bad cell affects only its own field.
Errore:
        bErrore = True
        Resume Next

    End Function
    ''' <summary>
    ''' Entry point once Stagione is set. The copy links are shown only when there is another season
    ''' to copy from, then the grids are filled. There is no error trap here, so an exception
    ''' reaches the caller.
    ''' </summary>
    Public Sub New_Load()
        Me.LinkCopiaCont.Visible = ilCondo.Contabilizzazione.Stagioni.Count > 1
        Me.LinkCopiaUR.Visible = ilCondo.Contabilizzazione.Stagioni.Count > 1

        Call Mostra()
    End Sub
    ''' <summary>
    ''' Rebuilds the three grids from Stagione in the order apartment meters, radiators, building
    ''' meters, then recomputes every consumption and clears Modificato. Errors are skipped
    ''' statement by statement, so a failing line leaves its cell unchanged and the fill continues.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        'APPARTAMENTI - contatori
        Dim i As Integer = 0

        gridContatoriAppartamenti.BeginUpdate()

        gridContatoriAppartamenti.RowCount = 0

        For Each Edificio As Archivi.Contabilizzazione.Edificio In Stagione.Edifici
            For Each Appartamento As Archivi.Contabilizzazione.Appartamento In Edificio.Appartamenti

                ' An apartment gets a meter row for a service only when the season has that
                ' service and the apartment's accounting type for it uses a meter. For W, both
                ' Ripartizione and CONTATORE_CALORE count.
                Dim bHaContatoreH As Boolean = (Stagione.DatiGenerali.ServizioH AndAlso Appartamento.TipoContabilizzazioneH = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.Contabile)
                Dim bHaContatoreW As Boolean = (Stagione.DatiGenerali.ServizioW AndAlso (Appartamento.TipoContabilizzazioneW = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_W.Ripartizione OrElse Appartamento.TipoContabilizzazioneW = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_W.CONTATORE_CALORE))
                Dim bHaContatoreC As Boolean = (Stagione.DatiGenerali.ServizioC AndAlso Appartamento.TipoContabilizzazioneC = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.Contabile)

                ' An apartment with no meter rows gets no header row either.
                If Not bHaContatoreH AndAlso Not bHaContatoreW AndAlso Not bHaContatoreC Then Continue For

                ' Header row: a covered range across all columns shows the apartment name. The row
                ' is not clickable and has no Tags, which the steering handlers and Registra use
                ' to tell it apart from meter rows. Example: an apartment with H and C meters
                ' takes three rows: header, H and C.
                i += 1
                gridContatoriAppartamenti.RowCount = i

                With gridContatoriAppartamenti

                    .CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(i, 1, i, .ColCount))

                    gridContatoriAppartamenti.RowStyles(i).BackColor = Color.WhiteSmoke

                    .Item(i, 1).Text = Appartamento.Nome
                    .Item(i, 1).Clickable = False

                    If bHaContatoreH Then
                        i += 1
                        gridContatoriAppartamenti.RowCount = i

                        ' These Tags let Registra find the apartment again: column 6 holds the
                        ' building index and column 2 holds the apartment's index within that
                        ' building.
                        .Item(i, 6).Tag = Stagione.Edifici.IndexOf(Edificio)
                        .Item(i, 2).Tag = Edificio.Appartamenti.IndexOf(Appartamento)

                        .Item(i, 1).Text = " • " & " " & "Servizio H"

                        .Item(i, E_COLONNA.LetturaIni).Text = Appartamento.LetturaContatoreH.L1.ToString("N2")
                        .Item(i, E_COLONNA.LetturaFin).Text = Appartamento.LetturaContatoreH.L2.ToString("N2")
                        .Item(i, E_COLONNA.LetturaAgg).Text = Appartamento.LetturaContatoreH.L2N.ToString("N2")
                        .Item(i, E_COLONNA.Consumo).Text = Appartamento.LetturaContatoreH.Qct.ToString("N2")
                        .Item(i, E_COLONNA.Codice).Text = Appartamento.CodiceContatore_H

                        ' Only these three cells become editable; consumption and code stay
                        ' Static.
                        .Item(i, E_COLONNA.LetturaIni).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                        .Item(i, E_COLONNA.LetturaFin).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                        .Item(i, E_COLONNA.LetturaAgg).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                    End If

                    If bHaContatoreW Then
                        i += 1
                        gridContatoriAppartamenti.RowCount = i


                        .Item(i, 6).Tag = Stagione.Edifici.IndexOf(Edificio)
                        .Item(i, 2).Tag = Edificio.Appartamenti.IndexOf(Appartamento)

                        .Item(i, E_COLONNA.Servizio).Text = " • " & " " & "Servizio W"

                        .Item(i, E_COLONNA.LetturaIni).Text = Appartamento.LetturaContatoreW.L1.ToString("N2")
                        .Item(i, E_COLONNA.LetturaFin).Text = Appartamento.LetturaContatoreW.L2.ToString("N2")
                        .Item(i, E_COLONNA.LetturaAgg).Text = Appartamento.LetturaContatoreW.L2N.ToString("N2")
                        .Item(i, E_COLONNA.Consumo).Text = Appartamento.LetturaContatoreW.Qct.ToString("N2")
                        .Item(i, E_COLONNA.Codice).Text = Appartamento.CodiceContatore_W

                        .Item(i, E_COLONNA.LetturaIni).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                        .Item(i, E_COLONNA.LetturaFin).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                        .Item(i, E_COLONNA.LetturaAgg).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                    End If

                    If bHaContatoreC Then
                        i += 1
                        gridContatoriAppartamenti.RowCount = i

                        .Item(i, E_COLONNA.Servizio).Text = " • " & " " & "Servizio C"

                        .Item(i, 6).Tag = Stagione.Edifici.IndexOf(Edificio)
                        .Item(i, 2).Tag = Edificio.Appartamenti.IndexOf(Appartamento)

                        .Item(i, E_COLONNA.LetturaIni).Text = Appartamento.LetturaContatoreC.L1.ToString("N2")
                        .Item(i, E_COLONNA.LetturaFin).Text = Appartamento.LetturaContatoreC.L2.ToString("N2")
                        .Item(i, E_COLONNA.LetturaAgg).Text = Appartamento.LetturaContatoreC.L2N.ToString("N2")
                        .Item(i, E_COLONNA.Consumo).Text = Appartamento.LetturaContatoreC.Qct.ToString("N2")
                        .Item(i, E_COLONNA.Codice).Text = Appartamento.CodiceContatore_C

                        .Item(i, E_COLONNA.LetturaIni).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                        .Item(i, E_COLONNA.LetturaFin).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                        .Item(i, E_COLONNA.LetturaAgg).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                    End If

                    ' Draws a line under the apartment's last row, whichever service that row
                    ' belongs to, to separate one apartment from the next.
                    .RowStyles(i).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Gray)

                End With
            Next
        Next

        gridContatoriAppartamenti.EndUpdate()

        gridContatoriAppartamenti.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.None
        gridContatoriAppartamenti.Refresh()

        ' The panel is hidden when no apartment has a meter row.
        ExpandablePanelAppartamenti.Visible = gridContatoriAppartamenti.RowCount > 0

        'APPARTAMENTI - radiatori/ripartitori
        Dim iur As Integer = 0

        gridUR.BeginUpdate()

        gridUR.RowCount = 0

        For Each Edificio As Archivi.Contabilizzazione.Edificio In Stagione.Edifici
            For Each Appartamento As Archivi.Contabilizzazione.Appartamento In Edificio.Appartamenti

                ' Only apartments whose H accounting uses RIPARTITORI get rows here, whether or
                ' not the season has service H enabled.
                If Appartamento.TipoContabilizzazioneH = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI Then

                    iur += 1
                    gridUR.RowCount = iur

                    With gridUR

                        .CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(iur, 1, iur, .ColCount))

                        gridUR.RowStyles(iur).BackColor = Color.WhiteSmoke

                        .Item(iur, E_COLONNA_RIP.Ambiente).Text = Appartamento.Nome
                        .Item(iur, E_COLONNA_RIP.Ambiente).Clickable = False

                        ' One row per radiator across all rooms of the apartment. Example: two
                        ' rooms with one and two radiators give a header plus three rows.
                        For Each Ambiente As Archivi.Contabilizzazione.Ambiente In Appartamento.Ambienti
                            For Each oRad As Archivi.Contabilizzazione.Radiatore In Ambiente.Radiatori

                                iur += 1
                                gridUR.RowCount = iur

                                ' The GUID in this Tag is how Registra and the gridUR steering
                                ' handler recognise a radiator row.
                                .Item(iur, E_COLONNA_RIP.Ambiente).Tag = oRad.GUID

                                .Item(iur, E_COLONNA_RIP.Ambiente).Text = " • " & Ambiente.Nome

                                .Item(iur, E_COLONNA_RIP.Elemento).Text = oRad.Codice
                                .Item(iur, E_COLONNA_RIP.LetturaIni).Text = oRad.LetturaRipartitori.L1.ToString("N2")
                                .Item(iur, E_COLONNA_RIP.LetturaFin).Text = oRad.LetturaRipartitori.L2.ToString("N2")
                                .Item(iur, E_COLONNA_RIP.LetturaAgg).Text = oRad.LetturaRipartitori.L2N.ToString("N2")
                                .Item(iur, E_COLONNA_RIP.Unita).Text = oRad.LetturaRipartitori.Qct.ToString("N2")
                                .Item(iur, E_COLONNA_RIP.Codice).Text = oRad.Ripartitore.Codice

                                .Item(iur, E_COLONNA_RIP.LetturaIni).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                                .Item(iur, E_COLONNA_RIP.LetturaFin).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                                .Item(iur, E_COLONNA_RIP.LetturaAgg).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                            Next
                        Next

                        ' When the apartment has no radiators, the border goes under its header
                        ' row.
                        .RowStyles(iur).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Gray)

                    End With   'gridUR

                End If

            Next
        Next

        gridUR.EndUpdate()

        gridUR.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.None
        gridUR.Refresh()

        ExpandablePanelAppartamentiUR.Visible = gridUR.RowCount > 0

        'PARTIE COMUNI
        Dim c As Integer = 1

        ' Per building, one row for each service enabled in ilCondo's general data, in H, W, C
        ' order, with c as the next free row. Example: two buildings with H and C enabled fill
        ' rows 1 to 4 and leave c at 5.
        For edi As Integer = 0 To Stagione.Edifici.Count - 1

            If ilCondo.Contabilizzazione.DatiGenerali.ServizioH Then
                With gridContatoriEdifici
                    ' Building index in Stagione.Edifici, read back by Registra.
                    .Item(c, 1).Tag = edi
                    .Item(c, 1).Text = "Servizio H"

                    .Item(c, 6).Text = Stagione.Edifici(edi).ContatoreH.Codice
                    .Item(c, 2).Text = Stagione.Edifici(edi).ContatoreH.L1.ToString("N2")
                    .Item(c, 3).Text = Stagione.Edifici(edi).ContatoreH.L2.ToString("N2")
                    .Item(c, 4).Text = Stagione.Edifici(edi).ContatoreH.L2N.ToString("N2")
                    .Item(c, 5).Text = Stagione.Edifici(edi).ContatoreH.Qct.ToString("N2")

                    .Item(c, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                    .Item(c, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                    .Item(c, 4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox

                    ' The row stays in the grid but is hidden when the season's accounting type
                    ' for this service is not Diretta.
                    .HideRows(c) = Stagione.Contabilizzazione.TipoContab_ServizioH <> Archivi.Contabilizzazione.RipartizioneSpese_Contabilizzazione.E_TIPO_CONTAB_GENERAZIONE.Diretta
                End With

                c += 1
            End If

            If ilCondo.Contabilizzazione.DatiGenerali.ServizioW Then
                With gridContatoriEdifici
                    .Item(c, 1).Tag = edi
                    .Item(c, 1).Text = "Servizio W"

                    .Item(c, 6).Text = Stagione.Edifici(edi).ContatoreW.Codice
                    .Item(c, 2).Text = Stagione.Edifici(edi).ContatoreW.L1.ToString("N2")
                    .Item(c, 3).Text = Stagione.Edifici(edi).ContatoreW.L2.ToString("N2")
                    .Item(c, 4).Text = Stagione.Edifici(edi).ContatoreW.L2N.ToString("N2")
                    .Item(c, 5).Text = Stagione.Edifici(edi).ContatoreW.Qct.ToString("N2")

                    .Item(c, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                    .Item(c, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                    .Item(c, 4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox

                    .HideRows(c) = Stagione.Contabilizzazione.TipoContab_ServizioW <> Archivi.Contabilizzazione.RipartizioneSpese_Contabilizzazione.E_TIPO_CONTAB_GENERAZIONE.Diretta
                End With

                c += 1
            End If

            If ilCondo.Contabilizzazione.DatiGenerali.ServizioC Then
                With gridContatoriEdifici
                    .Item(c, 1).Tag = edi
                    .Item(c, 1).Text = "Servizio C"

                    .Item(c, 6).Text = Stagione.Edifici(edi).ContatoreC.Codice
                    .Item(c, 2).Text = Stagione.Edifici(edi).ContatoreC.L1.ToString("N2")
                    .Item(c, 3).Text = Stagione.Edifici(edi).ContatoreC.L2.ToString("N2")
                    .Item(c, 4).Text = Stagione.Edifici(edi).ContatoreC.L2N.ToString("N2")
                    .Item(c, 5).Text = Stagione.Edifici(edi).ContatoreC.Qct.ToString("N2")

                    .Item(c, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                    .Item(c, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                    .Item(c, 4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox

                    .HideRows(c) = Stagione.Contabilizzazione.TipoContab_ServizioC <> Archivi.Contabilizzazione.RipartizioneSpese_Contabilizzazione.E_TIPO_CONTAB_GENERAZIONE.Diretta
                End With

                c += 1
            End If

        Next

        ' The grid is not cleared first. Setting the count after the loop trims it to the c - 1
        ' rows just filled.
        gridContatoriEdifici.RowCount = c - 1

        gridContatoriEdifici.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.None
        gridContatoriEdifici.Refresh()

        ' Visibility follows the meter flags of the Edificio property, not the number of rows
        ' written above.
        ExpandablePanelEdificio.Visible = Edificio.HaContatoreH = True OrElse Edificio.HaContatoreC = True OrElse Edificio.HaContatoreW = True

        Call TERMOLOG.Strumenti.Griglia.SettaHGriglia(Me.gridUR, True, -1)
        Call TERMOLOG.Strumenti.Griglia.SettaHGriglia(Me.gridContatoriEdifici, True, -1)
        Call TERMOLOG.Strumenti.Griglia.SettaHGriglia(Me.gridContatoriAppartamenti, True, -1)

        Call TERMOLOG.Strumenti.Griglia.SettaLGriglia(Me.gridContatoriAppartamenti, 1, True, 800, 0)
        Call TERMOLOG.Strumenti.Griglia.SettaLGriglia(Me.gridContatoriEdifici, 1, True, 800, 0)
        Call TERMOLOG.Strumenti.Griglia.SettaLGriglia(Me.gridUR, 1, True, 800, 0)

        With gridContatoriAppartamenti
            ' Enter moves to the next cell on all three grids from here on.
            .EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.NextCell
        End With

        With gridContatoriEdifici
            .EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.NextCell
        End With

        With gridUR
            .EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.NextCell
        End With

        ' Recomputing overwrites the stored Qct values shown above, so each grid shows final minus
        ' initial plus additional for the current readings.
        Calcola(gridContatoriEdifici)
        Calcola(gridContatoriAppartamenti)
        Calcola(gridUR)

        ' Cleared last, so a freshly shown season counts as unmodified.
        Modificato = False

    End Sub
    ''' <summary>
    ''' Computes consumption as final minus initial plus additional, for one row or for every row
    ''' when riga is -1. A reading whose text is not numeric counts as 0. Example: initial 120.50,
    ''' final 180.25 and additional 3.00 give 62.75, written with two decimals.
    ''' </summary>
    Public Sub Calcola(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl, Optional ByVal riga As Integer = -1)

        On Error Resume Next

        Dim vecchia As Double
        Dim newFin As Double
        Dim newAgg As Double
        Dim consumo As Double
        Dim r1, r2 As Integer

        If riga = -1 Then
            r1 = 1
            r2 = dove.RowCount
        Else
            r1 = riga
            r2 = riga
        End If

        ' The two meter grids read columns 2 to 4 and write column 5. Any other grid is handled as
        ' gridUR, reading columns 3 to 5 and writing column 6.
        If dove Is gridContatoriAppartamenti OrElse dove Is gridContatoriEdifici Then
            For rig As Integer = r1 To r2

                vecchia = 0
                newFin = 0
                newAgg = 0

                ' Header rows have empty reading cells, so they get 0.00 in the result column,
                ' which their covered range hides.
                If IsNumeric(dove.Item(rig, 2).Text) Then vecchia = dove.Item(rig, 2).Text
                If IsNumeric(dove.Item(rig, 3).Text) Then newFin = dove.Item(rig, 3).Text
                If IsNumeric(dove.Item(rig, 4).Text) Then newAgg = dove.Item(rig, 4).Text

                consumo = newFin - vecchia + newAgg
                dove.Item(rig, 5).Text = consumo.ToString("N2")

            Next
        Else
            For rig As Integer = r1 To r2

                vecchia = 0
                newFin = 0
                newAgg = 0

                If IsNumeric(dove.Item(rig, 3).Text) Then vecchia = dove.Item(rig, 3).Text
                If IsNumeric(dove.Item(rig, 4).Text) Then newFin = dove.Item(rig, 4).Text
                If IsNumeric(dove.Item(rig, 5).Text) Then newAgg = dove.Item(rig, 5).Text

                consumo = newFin - vecchia + newAgg
                dove.Item(rig, 6).Text = consumo.ToString("N2")

            Next
        End If

    End Sub

    ''' <summary>
    ''' Runs ctrStagione_UI.ImportaRipartitori on the season, then rebuilds the grids. Grid edits
    ''' not yet passed to Registra are replaced, and Modificato is cleared.
    ''' </summary>
    Private Sub Importa()

        Call ctrStagione_UI.ImportaRipartitori(Stagione)

        Mostra()

    End Sub


End Class
End Namespace
