' Wizard page where the user lists the combustible materials in a fire compartment and sees the
' total heat energy in MJ. Init builds the grid and its columns, New_Load copies the
' CaricoIncendio analyses into grid rows, and Registra validates the quantities and rebuilds that
' collection from the rows. Each row keeps its CaricoIncendioAnalisi object in the Tag of the
' hidden ID cell, and edits write straight into that object to recompute the row total and the
' label total. Init must run before New_Load, and CaricoIncendio must be set before New_Load.
Imports Syncfusion.Windows.Forms.Grid
Imports LOGICAL_Strumenti.clGlobal
Imports TERMOLOG.Archivi.Antincendio
Imports LOGICAL_ControlliBase.Classi
Imports LOGICAL_Strumenti.Utility

Partial Public Class ctrCaricoIncendioMateriali
    Implements RensaTra.Wizard.IWizardable

#Region "Property"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Hidden from the designer and not serialized, so the data is only set from code; New_Load,
    ''' Registra and AggiungiRiga all read it, so it must be set before the page is loaded.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Property CaricoIncendio As CaricoIncendio = Nothing

    ''' <summary>
    ''' Built in Init rather than by the designer; because it is WithEvents, the Handles clauses
    ''' below start receiving events as soon as Init assigns the new instance.
    ''' </summary>
    Private WithEvents GridMateriali As LOGICAL_ControlliBase.Controlli.LogicalGridView

    Public ReadOnly Property Descrizione As String Implements RensaTra.Wizard.IWizardable.Descrizione
        Get
            Return "Determina il valore nominale del carico d’incendio specifico qf"
        End Get
    End Property

    Public ReadOnly Property Titolo As String Implements RensaTra.Wizard.IWizardable.Titolo
        Get
            Return "Materiali combustibili presenti all’interno del compartimento"
        End Get
    End Property

    Public Property Skip As Boolean Implements RensaTra.Wizard.IWizardable.Skip

#End Region


#Region "Gestione Form"

    ''' <summary>
    ''' Builds the whole page at run time: the total label, the grid with its toolbar buttons, and
    ''' the two help tips. It ends with InitGrid, so the columns exist before New_Load fills any
    ''' rows.
    ''' </summary>
    Public Sub Init() Implements RensaTra.Wizard.IWizardable.Init

        lblTotale.Font = New Font("arial", 14)
        lblTotale.FontBold = True
        lblTotale.TextLineAlignment = StringAlignment.Center
        lblTotale.TextAlignment = StringAlignment.Far
        lblTotale.PaddingLeft = 15
        lblTotale.PaddingRight = 15
        lblTotale.Height = 50

        GridMateriali = New LOGICAL_ControlliBase.Controlli.LogicalGridView
        Me.Controls.Add(GridMateriali)
        GridMateriali.Dock = DockStyle.Fill
        GridMateriali.BringToFront()
        GridMateriali.New_Load()

        GridMateriali.ToolStripVisible = True

        GridMateriali.BottoneAggiungi.Visible = True
        GridMateriali.BottoneAggiungi.Font = New Font("arial", 12)
        GridMateriali.BottoneAggiungi.Image = Immagini.Menu_AGGIUNGI(LOGICAL_Strumenti.Renderer.Dimensioni.Medie)
        GridMateriali.BottoneAggiungi.ToolTipText = "Inserisci nell'analisi uno dei materiali presenti in archivio"


        GridMateriali.BottoneElimina.Visible = True
        GridMateriali.BottoneElimina.Font = New Font("arial", 12)
        GridMateriali.BottoneElimina.Image = Immagini.Menu_ELIMINA(LOGICAL_Strumenti.Renderer.Dimensioni.Medie)

        GridMateriali.BottoneNuovo.Visible = True
        GridMateriali.BottoneNuovo.Font = New Font("arial", 12)
        GridMateriali.BottoneNuovo.Image = Immagini.Menu_NUOVO(LOGICAL_Strumenti.Renderer.Dimensioni.Medie)
        GridMateriali.BottoneNuovo.ToolTipText = "Crea un nuovo materiale pesonalizzato"

        'Imposta l'helper sul controllo LogicalTipBox: mostra l'immagine su click del controllo
        tipm.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip(), "0006_antincendio_m", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp())
        ' Each tip loads its help text and image from the program's tooltip file by key, one for
        ' the m column and one for the psi column.
        tippsi.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip(), "0007_antincendio_psi", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp())

        tipm.BringToFront()
        tippsi.BringToFront()

        ' The 150, 60 and 200 terms match the Totale, Frattile and psi widths set in InitGrid.
        ' Each tip therefore lands 60 px left of the right edge of the m or psi header, so
        ' changing those widths moves the tips off their headers.
        tipm.Location = New Point(GridMateriali.Right - 200 - 60 - 150 - 60, GridMateriali.Top + 24 + 5)
        tippsi.Location = New Point(GridMateriali.Right - 60 - 150 - 60, GridMateriali.Top + 24 + 5)

        InitGrid()

    End Sub

    Public Sub New_Load() Implements RensaTra.Wizard.IWizardable.New_Load

        ScriviCampiNelControllo()

    End Sub

    ''' <summary>
    ''' Validates first, so the CaricoIncendio collection is only rebuilt when every quantity is
    ''' numeric; on False nothing in the model is changed.
    ''' </summary>
    Function Registra() As Boolean Implements RensaTra.Wizard.IWizardable.Registra

		If Not Controlla() Then Return False
		LeggiCampiDalControllo()

		Return True

	End Function

    Public Sub Help() Implements RensaTra.Wizard.IWizardable.Help

    End Sub

#End Region


#Region "Gestione Grid"

    ''' <summary>
    ''' Creates one column for each COL_MATERIALI value, in enum order, so column N in the grid is
    ''' the enum member with value N. Then it binds the two drop-down columns to tables built from
    ''' the analysis enums.
    ''' </summary>
    Private Sub InitGrid()

        ' With Resume Next, a failing statement is skipped and setup carries on with the next one.
        On Error Resume Next

        GridMateriali.Griglia.Pulisci()

        GridMateriali.Griglia.Font = New Font("arial", 12)
        GridMateriali.Griglia.BaseStylesMap("Column Header").StyleInfo.Font = New GridFontInfo(New Font("arial", 11))
        GridMateriali.Griglia.DefaultRowHeight = 30

        GridMateriali.Griglia.ShowRowHeaders = True

        GridMateriali.BeginUpdate()

        Dim col As GridColumn

        For Each val As COL_MATERIALI In System.Enum.GetValues(GetType(COL_MATERIALI))
            col = New GridColumn
            Select Case val
                Case COL_MATERIALI.Nome
                    col.CellType = Grid.GRID_CELL_TYPE.TestoLibero
                    col.HorizontalAlignment = GridHorizontalAlignment.Left
                    col.Text = "Descrizione"
                Case COL_MATERIALI.UM
                    col.CellType = Grid.GRID_CELL_TYPE.TestoLibero
                    col.HorizontalAlignment = GridHorizontalAlignment.Center
                    col.Text = "U.M."
                    col.Tip = "Unità di misura"
                    col.Width = 40
                Case COL_MATERIALI.Quantita
                    col.CellType = Grid.GRID_CELL_TYPE.Numerico
                    col.HorizontalAlignment = GridHorizontalAlignment.Right
                    col.Text = "Quantità"
                    col.Width = 100
                Case COL_MATERIALI.PotCal
                    col.CellType = Grid.GRID_CELL_TYPE.TestoLibero
                    col.HorizontalAlignment = GridHorizontalAlignment.Right
                    col.Text = "Pot. Cal./U.M."
                    col.Tip = "Potere calorifico unitario [MJ/um]"
                    col.Width = 100
                Case COL_MATERIALI.m
                    col.CellType = Grid.GRID_CELL_TYPE.DropList
                    col.HorizontalAlignment = GridHorizontalAlignment.Left
                    col.Text = "Materiale"
                    col.Tip = "Tipologia di materiale"
                    col.Width = 200
                Case COL_MATERIALI.psi
                    col.CellType = Grid.GRID_CELL_TYPE.DropList
                    col.HorizontalAlignment = GridHorizontalAlignment.Left
                    col.Text = "Contenitore"
                    col.Tip = "Tipologia di contenitore"
                    col.Width = 200
                Case COL_MATERIALI.Frattile
                    col.CellType = Grid.GRID_CELL_TYPE.TestoLibero
                    col.HorizontalAlignment = GridHorizontalAlignment.Right
                    col.Text = "fr 80%"
                    col.Tip = "Frattile 80%"
                    col.Width = 60
                Case COL_MATERIALI.Totale
                    col.CellType = Grid.GRID_CELL_TYPE.TestoLibero
                    col.HorizontalAlignment = GridHorizontalAlignment.Right
                    col.Text = "Totale [MJ]"
                    col.Width = 150
                Case COL_MATERIALI.ID
                    col.Hidden = True
            End Select

            GridMateriali.AggiungiColonna(col)

        Next

        ' The blank row added here is only a placeholder until New_Load calls Svuota and fills the
        ' real rows.
        GridMateriali.AggiungiRiga(New GridRow)

        GridMateriali.EndUpdate()

        'Inserisce il testo nelle intestazioni delle righe
        GridMateriali.Griglia(0, 0).Text = "N."

        Dim dtTipoMateriale As DataTable
        Dim righeTM As DataRow

        dtTipoMateriale = New DataTable
        dtTipoMateriale.Columns.Add("ID")
        dtTipoMateriale.Columns.Add("Nome")

        ' Each TIPO_MATERIALE value becomes one row: ID holds its integer value and Nome its
        ' description text.
        For Each v As CaricoIncendioAnalisi.TIPO_MATERIALE In [Enum].GetValues(GetType(CaricoIncendioAnalisi.TIPO_MATERIALE))
            righeTM = dtTipoMateriale.NewRow
            righeTM("ID") = CInt(v)
            righeTM("Nome") = Enumeratori.GetEnumDescription(v)
            dtTipoMateriale.Rows.Add(righeTM)
        Next

        ' ColStyles(5) is the m column because COL_MATERIALI.m = 5. With ValueMember "ID", the
        ' cell stores the integer and shows the description. This matches CInt(.Tipo) written in
        ' AggiungiAnalisi and read back in LeggiCampiDalControllo.
        GridMateriali.Griglia.ColStyles(5).DataSource = dtTipoMateriale
        GridMateriali.Griglia.ColStyles(5).DisplayMember = "Nome"
        GridMateriali.Griglia.ColStyles(5).ValueMember = "ID"
        ' Exclusive lets the user pick only from the list, so the cell never holds free text that
        ' CInt would have to convert.
        GridMateriali.Griglia.ColStyles(5).DropDownStyle = GridDropDownStyle.Exclusive

        Dim dtTipoContenitore As DataTable
        Dim righeTC As DataRow

        dtTipoContenitore = New DataTable
        dtTipoContenitore.Columns.Add("ID")
        dtTipoContenitore.Columns.Add("Nome")

        For Each v As CaricoIncendioAnalisi.TIPO_CONTENITORE In [Enum].GetValues(GetType(CaricoIncendioAnalisi.TIPO_CONTENITORE))
            righeTC = dtTipoContenitore.NewRow
            righeTC("ID") = CInt(v)
            righeTC("Nome") = Enumeratori.GetEnumDescription(v)
            dtTipoContenitore.Rows.Add(righeTC)
        Next

        ' Same binding for the psi column (index 6) with the TIPO_CONTENITORE values.
        GridMateriali.Griglia.ColStyles(6).DataSource = dtTipoContenitore
        GridMateriali.Griglia.ColStyles(6).DisplayMember = "Nome"
        GridMateriali.Griglia.ColStyles(6).ValueMember = "ID"
        GridMateriali.Griglia.ColStyles(6).DropDownStyle = GridDropDownStyle.Exclusive

        ' These handlers are attached by hand because they listen on the inner Griglia, not on the
        ' WithEvents wrapper.
        AddHandler GridMateriali.Griglia.CurrentCellEditingComplete, AddressOf GridMateriali_CurrentCellEditingComplete

        AddHandler GridMateriali.Griglia.CurrentCellCloseDropDown, AddressOf GridMateriali_CurrentCellCloseDropDown

    End Sub

#End Region


#Region "Lettura & Scrittura controllo"

    ''' <summary>
    ''' Empties the grid and adds one row per analysis, passing False so the current cell stays
    ''' where it is. It then sums the totals, so the label is right even when the collection is
    ''' empty (total 0).
    ''' </summary>
    Private Sub ScriviCampiNelControllo()

        On Error Resume Next

        GridMateriali.Svuota()

        With CaricoIncendio

            If .AnalisiCaricoIncendio.Count > 0 Then
                For Each analisi As CaricoIncendioAnalisi In .AnalisiCaricoIncendio
                    AggiungiAnalisi(analisi, False)
                Next
            End If

        End With

        CalcolaTotaleTotali()

    End Sub

    ''' <summary>
    ''' Discards the collection and rebuilds it from the grid rows, in row order. It reuses the
    ''' objects held in each row's ID Tag, so rows deleted from the grid drop out of the model only
    ''' here. Rows 1 to RowCount are read because row 0 is the header.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()

        On Error Resume Next

        With CaricoIncendio

            .AnalisiCaricoIncendio.Clear()

            If GridMateriali.Griglia.RowCount > 0 Then

                For i As Integer = 1 To GridMateriali.Griglia.RowCount

                    Dim analisi As CaricoIncendioAnalisi = GridMateriali.Griglia(i, COL_MATERIALI.ID).Tag
                    ' Quantity, material type and container are the only editable values copied
                    ' back. The other cells are display-only and are derived from the object
                    ' itself.
                    analisi.Quantità = CSng(GridMateriali.Griglia(i, COL_MATERIALI.Quantita).CellValue)
                    analisi.Tipo = CInt(GridMateriali.Griglia(i, COL_MATERIALI.m).CellValue)
                    analisi.Contenitore = CInt(GridMateriali.Griglia(i, COL_MATERIALI.psi).CellValue)

                    .AnalisiCaricoIncendio.Add(analisi)

                Next

            End If

        End With

    End Sub

    ''' <summary>
    ''' Stops at the first row whose Quantità is not numeric and names it; for example, "abc" in row
    ''' 3 shows "Quantità non valida alla riga 3" and returns False.
    ''' </summary>
    Private Function Controlla() As Boolean

        On Error Resume Next

        For i As Integer = 1 To GridMateriali.Griglia.RowCount
            If Not IsNumeric(GridMateriali.Griglia(i, COL_MATERIALI.Quantita).CellValue) Then
                LOGICAL_ControlliBase.Helper.LogicalMessageBox.LogicalMessageBox.Show_Warning("Quantità non valida alla riga " & i)
                Return False
            End If
        Next


        Return True

    End Function

#End Region


#Region "Gestione Grid"

    ''' <summary>
    ''' Appends one row for an analysis and fills every column from it. RowCount is read after
    ''' AggiungiRiga, so every write below targets the new last row. The analysis object itself is
    ''' stored in the ID cell's Tag for later edits and reads.
    ''' </summary>
    Private Overloads Sub AggiungiAnalisi(ByRef analisi As CaricoIncendioAnalisi, selected As Boolean)

        On Error Resume Next

        ' The row header text is the position the row will take; with 2 rows already present, the
        ' new row is labelled "3".
        GridMateriali.AggiungiRiga(New GridRow With {.Text = CStr(GridMateriali.Griglia.RowCount + 1)})

        'Colora lo sfondo cella nel caso non sia editabile
        GridMateriali.Griglia(GridMateriali.Griglia.RowCount, COL_MATERIALI.PotCal).BackColor = Colori.BIANCO_FUMO
        GridMateriali.Griglia(GridMateriali.Griglia.RowCount, COL_MATERIALI.Frattile).BackColor = Colori.BIANCO_FUMO
        GridMateriali.Griglia(GridMateriali.Griglia.RowCount, COL_MATERIALI.Totale).BackColor = Colori.BIANCO_FUMO

        With analisi
            GridMateriali.Griglia(GridMateriali.Griglia.RowCount, COL_MATERIALI.Nome).CellValue = .Text
            GridMateriali.Griglia(GridMateriali.Griglia.RowCount, COL_MATERIALI.UM).CellValue = .Materiale.UMstring
            GridMateriali.Griglia(GridMateriali.Griglia.RowCount, COL_MATERIALI.Quantita).CellValue = .Quantità
            ' The potential, fractile and total are written as formatted text, to one or two
            ' decimal places.
            GridMateriali.Griglia(GridMateriali.Griglia.RowCount, COL_MATERIALI.PotCal).CellValue = .PotereCalorifico.ToString("N1") & vbTab
            GridMateriali.Griglia(GridMateriali.Griglia.RowCount, COL_MATERIALI.m).CellValue = CInt(.Tipo)
            GridMateriali.Griglia(GridMateriali.Griglia.RowCount, COL_MATERIALI.psi).CellValue = CInt(.Contenitore)
            GridMateriali.Griglia(GridMateriali.Griglia.RowCount, COL_MATERIALI.Frattile).CellValue = .Frattile.ToString("N2") & vbTab
            GridMateriali.Griglia(GridMateriali.Griglia.RowCount, COL_MATERIALI.Totale).CellValue = .Totale.ToString("N2") & vbTab
            GridMateriali.Griglia(GridMateriali.Griglia.RowCount, COL_MATERIALI.ID).CellValue = .IDMateriale
            GridMateriali.Griglia(GridMateriali.Griglia.RowCount, COL_MATERIALI.ID).Tag = analisi
        End With

        ' When True, the current cell moves to the new row's Quantità, so the user can type the
        ' amount right away; used for rows added by hand.
        If selected Then
            GridMateriali.Griglia.CurrentCell.MoveTo(GridMateriali.Griglia.RowCount, COL_MATERIALI.Quantita, CType(8, GridSetCurrentCellOptions), False)
        End If

        GridMateriali.Griglia.Model.RowHeights.ResizeToFit(GridRangeInfo.Row(GridMateriali.Griglia.RowCount), GridResizeToFitOptions.None)

    End Sub

    ''' <summary>
    ''' Called with an archive material ID chosen by the user. The material is imported first, and
    ''' the analysis refers to the ID that the import returns, not to the one passed in.
    ''' </summary>
    Private Overloads Sub AggiungiRiga(idMateriale As Integer)

        On Error Resume Next

        'Importo il materiale in archivio
        Dim idm As Integer = HelperAntincendio.ImportaMateriale(idMateriale, True)

        'Se non ho importato nulla, esco
        If idm <= 0 Then Exit Sub

        Dim analisi As New CaricoIncendioAnalisi
        analisi.IDMateriale = idm

        AggiungiAnalisi(analisi, True)

        ' The analysis also goes into the collection at once, but Registra later rebuilds that
        ' collection from the grid anyway.
        CaricoIncendio.AnalisiCaricoIncendio.Add(analisi)

    End Sub

    ''' <summary>
    ''' Deletes the selected row only. RowIndex 0 is the header row, so it is never removed. The
    ''' model collection is left alone here and catches up when Registra rebuilds it. If rows
    ''' remain, the current cell moves to the last row's Quantità; then the overall total is
    ''' recomputed.
    ''' </summary>
    Private Sub EliminaAnalisi()

        On Error Resume Next

        If GridMateriali.SelectedCell IsNot Nothing Then
            If GridMateriali.SelectedCell.RowIndex > 0 Then
                GridMateriali.RimuoviRiga(GridMateriali.SelectedCell.RowIndex)
                If GridMateriali.Griglia.RowCount > 0 Then
                    GridMateriali.Griglia.CurrentCell.MoveTo(GridMateriali.Griglia.RowCount, COL_MATERIALI.Quantita, CType(8, GridSetCurrentCellOptions), True)
                End If
                CalcolaTotaleTotali()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs after each cell edit. It pushes the row's quantity, type and container into the Tag
    ''' object, then reads back its Totale. Only the Totale cell is rewritten, and then the label
    ''' total is recomputed from all rows.
    ''' </summary>
    Private Sub CalcolaTotale()

        On Error Resume Next

        If GridMateriali.SelectedCell IsNot Nothing Then
            If GridMateriali.SelectedCell.RowIndex > 0 Then

                Dim iy As Integer = GridMateriali.SelectedCell.RowIndex

                Dim analisi As CaricoIncendioAnalisi = GridMateriali.Griglia(iy, COL_MATERIALI.ID).Tag
                analisi.Quantità = CSng(GridMateriali.Griglia(iy, COL_MATERIALI.Quantita).CellValue)
                analisi.Tipo = CInt(GridMateriali.Griglia(iy, COL_MATERIALI.m).CellValue)
                analisi.Contenitore = CInt(GridMateriali.Griglia(iy, COL_MATERIALI.psi).CellValue)

                GridMateriali.Griglia(iy, COL_MATERIALI.Totale).CellValue = analisi.Totale.ToString("N2")

                CalcolaTotaleTotali()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Sums the Totale cells of rows 1 to RowCount, skipping any that are not numeric, and shows
    ''' the sum with two decimals in lblTotale.
    ''' </summary>
    Private Sub CalcolaTotaleTotali()

        On Error Resume Next

        Dim val As Single = 0

        For i As Integer = 1 To GridMateriali.Griglia.RowCount
            If IsNumeric(GridMateriali.Griglia(i, COL_MATERIALI.Totale).CellValue) Then
                val += GridMateriali.Griglia(i, COL_MATERIALI.Totale).CellValue
            End If
        Next

        lblTotale.Text = "Totale: " & val.ToString("N2") & " MJ"

    End Sub

#End Region


#Region "Gestione Eventi"

    ''' <summary>
    ''' Opens the new-material dialog and adds a row only when it returns a positive ID.
    ''' </summary>
    Private Sub GridMateriali_Nuovo(sender As Object, e As EventArgs) Handles GridMateriali.Nuovo

        Dim m As Integer = ArchiviUI.Antincendio.HelperAntincendio.MostraNuovoMateriale()

        If m > 0 Then
            AggiungiRiga(m)
        End If

    End Sub

    ''' <summary>
    ''' Same flow as Nuovo, but the ID comes from the archive search dialog.
    ''' </summary>
    Private Sub GridMateriali_Aggiungi(sender As Object, e As EventArgs) Handles GridMateriali.Aggiungi

        Dim m As Integer = ArchiviUI.Antincendio.HelperAntincendio.MostraRicercaMateriali()

        If m > 0 Then
            AggiungiRiga(m)
        End If

    End Sub

    Private Sub GridMateriali_Elimina(sender As Object, e As EventArgs) Handles GridMateriali.Elimina

        EliminaAnalisi()

    End Sub

    ''' <summary>
    ''' The Delete key does the same as the Elimina button; Handled keeps the key from reaching the
    ''' grid's own handling.
    ''' </summary>
    Private Sub GridAnalisi_KeyDown(sender As Object, e As KeyEventArgs) Handles GridMateriali.KeyDown

        If e.KeyCode = Keys.Delete Then
            EliminaAnalisi()
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Closing a drop-down ends the edit at once, so the chosen type or container is committed to
    ''' the cell without waiting for focus to leave; the row height is then refitted to the new
    ''' text.
    ''' </summary>
    Private Sub GridMateriali_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs)

        GridMateriali.Griglia.CurrentCell.EndEdit()
        GridMateriali.Griglia.Model.RowHeights.ResizeToFit(GridRangeInfo.Row(GridMateriali.Griglia.CurrentCell.RowIndex), GridResizeToFitOptions.None)

    End Sub

    Private Sub GridMateriali_CurrentCellEditingComplete(sender As Object, e As EventArgs)

        CalcolaTotale()

    End Sub

#End Region

    ''' <summary>
    ''' Values start at 1 because grid column 0 holds the row headers. The numbers are used directly
    ''' as column indexes, including the hard-coded 5 and 6 in InitGrid, so reordering or
    ''' renumbering members changes which column each one addresses.
    ''' </summary>
    Private Enum COL_MATERIALI
        Nome = 1
        UM = 2
        Quantita = 3
        PotCal = 4
        m = 5
        psi = 6
        Frattile = 7
        Totale = 8
        ID = 9
    End Enum

End Class
