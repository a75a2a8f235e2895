' Edits the heating efficiency data of the global building in one of two modes chosen by
' ClGlobal.edificio.CENTRALIZZATO_Riscaldamento. The centralized mode uses combo boxes and numeric
' inputs bound to RendimentiConsip. The autonomous mode uses a grid with one row per unit in
' UnitàImmobiliari. The constructor builds the lists, combos and grid, then attaches the change
' listener. After that, New_Load fills the controls from the building while the listener is
' suspended, Controlla validates the grid, and Registra writes the values back and resets the
' listener that Modificato reads.
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi.clRendimentiConsip
Imports RensaTra
Imports RensaTra.Logica
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti.clElementoCombo
Imports TERMOLOG.Strumenti

Public Class ctrRendimentiConsip
    ''' <summary>
    ''' Stays Nothing until InitForm creates it, so Modificato returns False before then.
    ''' </summary>
    Private dataListener As DataChangeListener
    ''' <summary>
    ''' Shared by cmbIsolamento and the grid's isolation column. Each item's Id equals its list
    ''' position (0 to 3), so a SelectedIndex in centralized mode and an Id in grid cells mean the
    ''' same value.
    ''' </summary>
    Private itemsIsolamento As List(Of clElementoCombo)
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        Me.InitializeComponent()
        ' Must run after InitializeComponent, because it fills controls created by the designer.
        Me.InitForm()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub
#Region "Members"


#End Region

#Region "Properties"

    ''' <summary>
    ''' Grid column indices. Row 0 holds the headers, so data rows start at 1.
    ''' </summary>
    Private Enum E_COLONNA_AUT
        UI = 1
        ISOLAMENTO = 2
        GENERAZIONE = 3
    End Enum
   
    Public ReadOnly Property Modificato() As Boolean
        Get
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged
        End Get
    End Property
#End Region


#Region "Methods"

    Private Sub InitForm()

        ' With On Error Resume Next, a step that raises an error is skipped and the rest of the
        ' setup still runs.
        On Error Resume Next
        itemsIsolamento = New List(Of clElementoCombo)
        itemsIsolamento.Add(New clElementoCombo("Insufficiente - Prima del 1961", 0, String.Empty))
        itemsIsolamento.Add(New clElementoCombo("Medio - Tra 1961-1976", 1, String.Empty))
        itemsIsolamento.Add(New clElementoCombo("Discreto - Tra 1977-1993", 2, String.Empty))
        itemsIsolamento.Add(New clElementoCombo("Legge 10/91 - Dopo il 1993", 3, String.Empty))


        Me.cmbDistribuzione.BeginUpdate()
        Me.cmbDistribuzione.Items.Clear()
        ' Index 0 ("Verticale") is the only choice that enables the risers combo, as
        ' cmbDistribuzione_SelectedIndexChanged shows. The index itself is what gets stored as
        ' Distribuzione.
        Me.cmbDistribuzione.Items.AddRange(New Object() {"Verticale", "Orizzontale"})
        Me.cmbDistribuzione.EndUpdate()

        Me.cmbMontanti.BeginUpdate()
        Me.cmbMontanti.Items.Clear()
        ' The selected position, not the text, is saved as Montanti and restored by New_Load.
        Me.cmbMontanti.Items.AddRange(New Object() {"dopo il 1993", "tra il 1993 e il 1977", "prima del 1977"})
        Me.cmbMontanti.EndUpdate()

        Me.cmbIsolamento.BeginUpdate()
        Me.cmbIsolamento.Items.Clear()
        ' The list is bound through DataSource with Text shown and Id as the value, so the items
        ' come from itemsIsolamento, not from Items.
        Me.cmbIsolamento.DataSource = itemsIsolamento
        Me.cmbIsolamento.DisplayMember = "Text"
        Me.cmbIsolamento.ValueMember = "Id"
        Me.cmbIsolamento.EndUpdate()

        ' Limits the number of floors to between 1 and 999.
        Me.txtPiani.Minimum = 1
        Me.txtPiani.Maximum = 999
        HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtGenerazione, 1.5, 3, 0)

        Me.InitGrid()


        ' Created last, after every control already holds its initial items, and then registered
        ' on the whole control.
        dataListener = New RensaTra.Controlli.DataChangeListener
        dataListener.RegistraControllo(Me)
    End Sub

    Private Sub InitGrid()
        On Error Resume Next
        ' Custom cell type 11 is registered here before InitGrid assigns its name as the CellType
        ' of the generation column.
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(Grid_Autonomo, CType(11, Syncfusion.GridHelperClasses.CustomCellTypes))
        Grid_Autonomo.BeginUpdate()
        Griglia.initGriglia(Grid_Autonomo, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Griglia.PulisciGriglia(Grid_Autonomo)
        Griglia.GrigliaDefaultAlignLeft(Grid_Autonomo)

        Grid_Autonomo.VScrollBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        Grid_Autonomo.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Grid_Autonomo.Properties.RowHeaders = False
        Grid_Autonomo.ListBoxSelectionMode = SelectionMode.One
        Grid_Autonomo.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)
        Grid_Autonomo.ColStyles(Grid_Autonomo.ColCount).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)
        Grid_Autonomo.DefaultRowHeight = 24
        ' The header row is taller than the data rows (36 versus 24) so the two-line isolation
        ' header fits.
        Grid_Autonomo.RowHeights(0) = 36

        ' Three data columns and no rows. New_Load sets the row count from the building's units.
        Grid_Autonomo.ColCount = 3
        Grid_Autonomo.RowCount = 0

        Grid_Autonomo.BackColor = Color.White
        Grid_Autonomo.Properties.BackgroundColor = Color.White

        Grid_Autonomo.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)

        Grid_Autonomo(0, E_COLONNA_AUT.UI).Text = My.Resources.Unità_immobiliare
        Grid_Autonomo.ColStyles(E_COLONNA_AUT.UI).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        Grid_Autonomo(0, E_COLONNA_AUT.ISOLAMENTO).Text = "Grado di isolamento" + vbNewLine + "delle tubazioni"
        Grid_Autonomo.ColStyles(E_COLONNA_AUT.ISOLAMENTO).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.ComboBox
        Grid_Autonomo.ColStyles(E_COLONNA_AUT.ISOLAMENTO).DropDownStyle = CType(1, Syncfusion.Windows.Forms.Grid.GridDropDownStyle)

        ' Cells in this column take the Id of the chosen item, which Registra reads back with
        ' CInt.
        Grid_Autonomo.ColStyles(E_COLONNA_AUT.ISOLAMENTO).DataSource = itemsIsolamento
        Grid_Autonomo.ColStyles(E_COLONNA_AUT.ISOLAMENTO).DisplayMember = "Text"
        Grid_Autonomo.ColStyles(E_COLONNA_AUT.ISOLAMENTO).ValueMember = "Id"

        Grid_Autonomo(0, E_COLONNA_AUT.GENERAZIONE).Text = "Rendimento di generazione"
        Grid_Autonomo.ColStyles(E_COLONNA_AUT.GENERAZIONE).CellType = CType(11, Syncfusion.GridHelperClasses.CustomCellTypes).ToString
        Grid_Autonomo.ColStyles(E_COLONNA_AUT.GENERAZIONE).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        ' These widths are the starting sizes. New_Load later resizes the UI column to fill the
        ' rest of the grid width.
        Grid_Autonomo.Model.ColWidths.SetSize(E_COLONNA_AUT.ISOLAMENTO, 200)
        Grid_Autonomo.Model.ColWidths.SetSize(E_COLONNA_AUT.GENERAZIONE, 100)
        Grid_Autonomo.Model.ColWidths.SetSize(E_COLONNA_AUT.UI, 200)
        Griglia.IntestazioneColonne(Grid_Autonomo)
        Grid_Autonomo.EndUpdate()
    End Sub
    Public Sub New_Load()

        On Error Resume Next
        ' The listener is suspended so that filling the controls from the building is not recorded
        ' as a user change.
        Me.dataListener.SospendiListener()

        ' Both panels fill the control, and exactly one of them is visible, depending on the
        ' heating mode.
        pnlAutonomo.Visible = Not ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
        pnlAutonomo.Dock = DockStyle.Fill

        pnlCentralizzato.Visible = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
        pnlCentralizzato.Dock = DockStyle.Fill

        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            With ClGlobal.edificio.RendimentiConsip
                ' Stored integers are used directly as combo indices. An index out of range raises
                ' an error that On Error Resume Next skips, and that combo keeps its previous
                ' selection.
                Me.cmbDistribuzione.SelectedIndex = .Distribuzione
                Me.txtPiani.Value = .NrPiani
                Me.cmbMontanti.SelectedIndex = .Montanti
                Me.cmbIsolamento.SelectedIndex = .GradoIsolamento
                Me.txtGenerazione.Value = .Generazione
            End With
        Else
            Grid_Autonomo.BeginUpdate()
            ' Unit i goes to row i + 1 because row 0 is the header. For example, three units fill
            ' rows 1 to 3.
            Grid_Autonomo.RowCount = ClGlobal.edificio.UnitàImmobiliari.Count
            For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                With ClGlobal.edificio.UnitàImmobiliari(i)
                    Grid_Autonomo(i + 1, E_COLONNA_AUT.UI).Text = .Nome
                    Grid_Autonomo(i + 1, E_COLONNA_AUT.ISOLAMENTO).CellValue = .GradoIsolamento
                    Grid_Autonomo(i + 1, E_COLONNA_AUT.GENERAZIONE).CellValue = .Generazione
                End With
            Next
            ' The UI column takes the width the other two columns leave. For example, a grid 800
            ' wide gives 800 − 330 = 470.
            Grid_Autonomo.Model.ColWidths.SetSize(E_COLONNA_AUT.UI, Grid_Autonomo.Width - 330)
            Grid_Autonomo.EndUpdate()

        End If
        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Reverses New_Load. In centralized mode combo indices are saved as they are. In autonomous
    ''' mode each row i + 1 is written to unit i, so the row order must still match
    ''' UnitàImmobiliari.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            With ClGlobal.edificio.RendimentiConsip
                .Distribuzione = Me.cmbDistribuzione.SelectedIndex
                .NrPiani = CInt(Me.txtPiani.Value)
                .Montanti = Me.cmbMontanti.SelectedIndex
                .GradoIsolamento = Me.cmbIsolamento.SelectedIndex
                .Generazione = CSng(Me.txtGenerazione.Value)
            End With
        Else
            For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                With ClGlobal.edificio.UnitàImmobiliari(i)
                    ' A cell left empty or holding text that does not convert raises an error
                    ' here, and On Error Resume Next skips the assignment.
                    .GradoIsolamento = CInt(Grid_Autonomo(i + 1, E_COLONNA_AUT.ISOLAMENTO).CellValue)
                    .Generazione = CSng(Grid_Autonomo(i + 1, E_COLONNA_AUT.GENERAZIONE).CellValue)

                End With
            Next
        End If
        Me.dataListener.ResetListener()
    End Sub

    ''' <summary>
    ''' Centralized mode has no checks and always returns True. Autonomous mode returns the grid
    ''' check's result.
    ''' </summary>
    Public Function Controlla() As Boolean
        On Error Resume Next

        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
        Else
            If Not ControllaRendimento() Then Return False
        End If
        Return True
    End Function

    Private Function ControllaRendimento() As Boolean
        On Error Resume Next
        ' Scans rows 1 to RowCount and stops at the first bad row. An empty or non-numeric cell
        ' keeps rend at −1 and fails. For example, 1.6 fails, while 0 and 1.5 pass. The focus then
        ' moves to that cell before returning False.
        For g As Integer = 1 To Grid_Autonomo.RowCount
            Dim rend As Double = -1
            If IsNumeric(Grid_Autonomo(g, E_COLONNA_AUT.GENERAZIONE).CellValue) Then rend = CDbl(Grid_Autonomo(g, E_COLONNA_AUT.GENERAZIONE).CellValue)
            If rend < 0 OrElse rend > 1.5 Then
                MsgBox("Il rendimento di generazione deve essere compreso tra 0 e 1.5", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Grid_Autonomo.CurrentCell.MoveTo(g, E_COLONNA_AUT.GENERAZIONE)
                Return False
            End If
        Next
        Return True
    End Function
    Private Sub cmbDistribuzione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDistribuzione.SelectedIndexChanged
        ' The risers label and combo are enabled only for vertical distribution (index 0). They
        ' are disabled for horizontal, and also when nothing is selected (−1).
        Me.lblMontanti.Enabled = Me.cmbDistribuzione.SelectedIndex = 0
        Me.cmbMontanti.Enabled = Me.cmbDistribuzione.SelectedIndex = 0

    End Sub

    Private Sub Grid_Autonomo_LostFocus(sender As Object, e As EventArgs) Handles Grid_Autonomo.LostFocus
        On Error Resume Next
        ' Ends any cell edit in progress when focus leaves, so that Registra and Controlla read
        ' values that were committed to CellValue.
        If Grid_Autonomo.CurrentCell.IsEditing Then Grid_Autonomo.CurrentCell.EndEdit()
    End Sub

    Private Sub Grid_Autonomo_KeyDown(sender As Object, e As KeyEventArgs) Handles Grid_Autonomo.KeyDown
        On Error Resume Next
        ' Any key that IsKeyPermesso rejects is marked as handled, so the grid ignores it.
        e.Handled = Not TERMOLOG.Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub
#End Region

End Class
