' Edits the shared ClGlobal.prog.ImpiantiFER list in one Syncfusion grid, with one row per
' clImpiantoFER holding name, type, power, panel area and four cadastral fields. New_Load writes
' list item i-1 into grid row i. Controlla checks the rows and stops at the first bad one.
' Registra clears the list and rebuilds it from the rows, so callers should run Controlla first,
' because Registra saves whatever the grid holds. SettaTipo enables either power or area according
' to the type, and the QueryNextCurrentCellPosition handler stops the cursor from landing on the
' disabled cell.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Syncfusion.Drawing
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Progetto
Imports TERMOLOG.Archivi.Progetto.clImpiantoFER
Imports TERMOLOG.Strumenti

Public Class ctrCENED_FER

    ''' <summary>
    ''' Grid column indexes, where row 0 is the header and data rows start at 1. New_Load,
    ''' Controlla, Registra and SettaTipo use the literal numbers 1 to 8 instead, so renumbering
    ''' this enum means updating those literals too.
    ''' </summary>
    Private Enum E_COLONNE As Integer
        Nome = 1
        Tipo = 2
        Potenza = 3
        Sup = 4
        SezUrbana = 5
        Foglio = 6
        Particella = 7
        Subalterno = 8
    End Enum

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata  InitializeComponent().
        InitForm()
    End Sub

    Private Sub InitForm()
        ' Under On Error Resume Next a failing step is skipped and the following steps still run,
        ' so a missing image does not stop the grid setup.
        On Error Resume Next

        ToolStripGriglia.Renderer = New Strumenti.MyRendererToolbarPiatta
        btnNuovo.Image = My.Resources.nuovo_
        btnElimina.Image = My.Resources.elimina_16
        btnDuplica.Image = My.Resources.duplica_16

        btnNuovo.ToolTipText = "Aggiungi un nuovo impianto FER"
        btnElimina.ToolTipText = "Elimina l'impianto selezionato"
        btnDuplica.ToolTipText = "Duplica l'impianto selezionato"

        InitGriglie()
    End Sub

    ''' <summary>
    ''' BeginUpdate/EndUpdate batch the repaint. With an empty list RowCount becomes 0 and no row is
    ''' filled.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        gridCostiIniziali.BeginUpdate()
        ' Setting RowCount first drops any earlier rows and creates the rows that Item(i, …)
        ' writes into. For example, three plants give rows 1 to 3 holding items 0 to 2.
        gridCostiIniziali.RowCount = ClGlobal.prog.ImpiantiFER.Count
        If ClGlobal.prog.ImpiantiFER.Count > 0 Then
            For i As Integer = 1 To ClGlobal.prog.ImpiantiFER.Count
                With ClGlobal.prog.ImpiantiFER(i - 1)
                    gridCostiIniziali.Item(i, 1).Text = .Nome
                    ' The type is stored as its Integer, the same kind of value as the combo's
                    ' ValueMember "Id" set in InitGriglie.
                    gridCostiIniziali.Item(i, 2).CellValue = CInt(.Tipo)
                    gridCostiIniziali.Item(i, 3).CellValue = .Potenza
                    gridCostiIniziali.Item(i, 4).CellValue = .Superficie
                    gridCostiIniziali.Item(i, 5).Text = .SezUrbana
                    gridCostiIniziali.Item(i, 6).Text = .Foglio
                    gridCostiIniziali.Item(i, 7).Text = .Particella
                    gridCostiIniziali.Item(i, 8).Text = .Subalterno
                    ' Applied after the values are written, so each row's editable field matches
                    ' its loaded type.
                    SettaTipo(i, .Tipo)
                End With
            Next
        End If
        gridCostiIniziali.EndUpdate()
    End Sub

    ''' <summary>
    ''' The checks run row by row in this order: power or area, then Foglio (column 6), then
    ''' Particella (column 7). The first failure shows a message, moves the current cell to the bad
    ''' field and returns False. Sezione urbana and Subalterno are optional. An empty grid returns
    ''' True.
    ''' </summary>
    Public Function Controlla() As Boolean
        On Error Resume Next

        For i As Integer = 1 To gridCostiIniziali.RowCount
            If Not ControllaQuantita(gridCostiIniziali, i, gridCostiIniziali.Item(i, 2).CellValue) Then Return False

            If String.IsNullOrEmpty(gridCostiIniziali.Item(i, 6).Text) Then
                MsgBox(My.Resources.Devi_indicare_il_foglio_dei_da,
                       MsgBoxStyle.Exclamation,
                       My.Resources.Attenzione)
                gridCostiIniziali.CurrentCell.MoveTo(i, 6)
                Return False
            End If

            If String.IsNullOrEmpty(gridCostiIniziali.Item(i, 7).Text) Then
                MsgBox(My.Resources.Devi_indicare_la_particella_de,
                       MsgBoxStyle.Exclamation,
                       My.Resources.Attenzione)
                gridCostiIniziali.CurrentCell.MoveTo(i, 7)
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Only the field SettaTipo leaves enabled is checked. Solare and Fotovoltaico rows need area
    ''' &gt; 0, and every other type needs power &gt; 0. For example, a Fotovoltaico row with power
    ''' 5 and area 0 fails on the area column, and the message ends with the row number.
    ''' </summary>
    Private Function ControllaQuantita(ByRef grid As GridControl,
                                       nRiga As Integer,
                                       tipo As TipoImpiantoFER) As Boolean
        On Error Resume Next

        If tipo = TipoImpiantoFER.Solare OrElse
        tipo = TipoImpiantoFER.Fotovoltaico Then
            'controllo sulla superficie dei pannelli
            If CDbl(grid.Item(nRiga, E_COLONNE.Sup).CellValue) <= 0 Then
                MsgBox(My.Resources.Inserire_la_superficie_alla_ri & CStr(nRiga),
                   MsgBoxStyle.Exclamation,
                   My.Resources.Attenzione)
                grid.CurrentCell.MoveTo(nRiga, E_COLONNE.Sup)
                Return False
            End If
        Else
            'necessario indicare il valore di potenza
            If CDbl(grid.Item(nRiga, E_COLONNE.Potenza).CellValue) <= 0 Then
                MsgBox(My.Resources.E_necessario_inserire_la_poten0 &
                   CStr(nRiga),
                   MsgBoxStyle.Exclamation,
                   My.Resources.Attenzione)
                grid.CurrentCell.MoveTo(nRiga, E_COLONNE.Potenza)
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Registra does no validation. The list is emptied and then refilled in grid order, so grid
    ''' row i becomes list index i-1, the same mapping New_Load reads. Both power and area are saved
    ''' whatever the type, including the disabled one.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next

        ClGlobal.prog.ImpiantiFER.Clear()
        If gridCostiIniziali.RowCount > 0 Then
            For i As Integer = 1 To gridCostiIniziali.RowCount
                Dim imp As New clImpiantoFER
                imp.Nome = gridCostiIniziali.Item(i, 1).Text()
                imp.Tipo = CInt(gridCostiIniziali.Item(i, 2).CellValue())
                ' CSng narrows the grid's Double values to Single on save.
                imp.Potenza = CSng(gridCostiIniziali.Item(i, 3).CellValue())
                imp.Superficie = CSng(gridCostiIniziali.Item(i, 4).CellValue())
                imp.SezUrbana = gridCostiIniziali.Item(i, 5).Text()
                imp.Foglio = gridCostiIniziali.Item(i, 6).Text()
                imp.Particella = gridCostiIniziali.Item(i, 7).Text()
                imp.Subalterno = gridCostiIniziali.Item(i, 8).Text()

                ClGlobal.prog.ImpiantiFER.Add(imp)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the empty eight-column grid. New_Load and AggiungiRiga supply the rows later.
    ''' </summary>
    Private Sub InitGriglie()
        On Error Resume Next

        ' The custom double cell model is registered here, before the Potenza and Sup column
        ' styles name it as their CellType.
        RegisterCellModel.GridCellType(gridCostiIniziali, CustomCellTypes.GridDoubleCellModel)
        gridCostiIniziali.Dock = DockStyle.Fill
        Griglia.initGriglia(gridCostiIniziali, Me.BackColor, New BrushInfo(Color.WhiteSmoke))
        GrigliaDefaultAlignLeft(gridCostiIniziali)

        gridCostiIniziali.Properties.RowHeaders = False
        gridCostiIniziali.RowCount = 0
        gridCostiIniziali.ColCount = 8

        gridCostiIniziali(0, 1).Text = My.Resources.Nome0
        gridCostiIniziali(0, 2).Text = My.Resources.Tipologia
        gridCostiIniziali(0, 3).Text = "Potenza [kW]"
        gridCostiIniziali(0, 4).Text = My.Resources.Superficie_m
        gridCostiIniziali(0, 5).Text = My.Resources.Sezione_urbana
        gridCostiIniziali(0, 6).Text = My.Resources.Foglio0
        gridCostiIniziali(0, 7).Text = My.Resources.Particella0
        gridCostiIniziali(0, 8).Text = My.Resources.Subalterno0

        'impostazioni colonna Nome
        gridCostiIniziali.ColStyles(E_COLONNE.Nome).CellTipText = "Nome dell'impianto FER"
        gridCostiIniziali.ColWidths(E_COLONNE.Nome) = 189
        'impostazioni colonna Tipo
        gridCostiIniziali.ColStyles(E_COLONNE.Tipo).CellType = GridCellTypeName.ComboBox
        gridCostiIniziali.ColStyles(E_COLONNE.Tipo).DropDownStyle = GridDropDownStyle.Exclusive
        gridCostiIniziali.ColStyles(E_COLONNE.Tipo).CellTipText = "Tipo di impianto FER"
        gridCostiIniziali.ColWidths(E_COLONNE.Tipo) = 189
        'impostazioni colonna Potenza
        gridCostiIniziali.ColStyles(E_COLONNE.Potenza).HorizontalAlignment = GridHorizontalAlignment.Right
        gridCostiIniziali.ColStyles(E_COLONNE.Potenza).CellType = CustomCellTypes.GridDoubleCellModel.ToString
        gridCostiIniziali.ColStyles(E_COLONNE.Potenza).CellTipText = "Potenza dell'impianto in kW"
        gridCostiIniziali.ColWidths(E_COLONNE.Potenza) = 70
        'impostazioni colonna Superficie
        gridCostiIniziali.ColStyles(E_COLONNE.Sup).HorizontalAlignment = GridHorizontalAlignment.Right
        gridCostiIniziali.ColStyles(E_COLONNE.Sup).CellType = CustomCellTypes.GridDoubleCellModel.ToString
        gridCostiIniziali.ColStyles(E_COLONNE.Sup).CellTipText = "Superficie dei pannelli in m²"
        gridCostiIniziali.ColWidths(E_COLONNE.Sup) = 70
        'impostazioni colonna sezione urbana
        gridCostiIniziali.ColStyles(E_COLONNE.SezUrbana).CellTipText = "Edificio ospitante: " & My.Resources.Sezione_urbana
        gridCostiIniziali.ColWidths(E_COLONNE.SezUrbana) = 70
        'impostazioni colonna Foglio
        gridCostiIniziali.ColStyles(E_COLONNE.Foglio).CellTipText = "Edificio ospitante: " & My.Resources.Foglio0
        gridCostiIniziali.ColWidths(E_COLONNE.Foglio) = 70
        'impostazioni colonna Particella
        gridCostiIniziali.ColStyles(E_COLONNE.Particella).CellTipText = "Edificio ospitante: " & My.Resources.Particella0
        gridCostiIniziali.ColWidths(E_COLONNE.Particella) = 70
        'impostazioni colonna Subalterno
        gridCostiIniziali.ColStyles(E_COLONNE.Subalterno).CellTipText = "Edificio ospitante: " & My.Resources.Subalterno0
        gridCostiIniziali.ColWidths(E_COLONNE.Subalterno) = 75

        gridCostiIniziali.RowHeights(0) = 40
        gridCostiIniziali.DefaultRowHeight = 21

        ' The combo shows each item's Text and stores its Id in the cell, and that Id is what
        ' SettaTipo, Controlla and Registra read as the type. If the list is Nothing, the type
        ' combo gets no items.
        Dim lista As List(Of clElementoCombo) = clImpiantoFER.GetListaTipi()
        If lista IsNot Nothing Then
            gridCostiIniziali.ColStyles(E_COLONNE.Tipo).DataSource = lista
            gridCostiIniziali.ColStyles(E_COLONNE.Tipo).DisplayMember = "Text"
            gridCostiIniziali.ColStyles(E_COLONNE.Tipo).ValueMember = "Id"
        End If
    End Sub

    Private Sub AggiungiRiga()
        AggiungiRiga(gridCostiIniziali)
    End Sub

    Private Sub EliminaRiga()
        EliminaRiga(gridCostiIniziali)
    End Sub

    Private Sub DuplicaRiga()
        DuplicaRiga(gridCostiIniziali)
    End Sub

    ''' <summary>
    ''' Appends a row at the bottom with a default name and zeros for type, power and area. The
    ''' cadastral cells stay empty, so Controlla rejects the row until Foglio and Particella are
    ''' filled in.
    ''' </summary>
    Private Sub AggiungiRiga(ByRef grid As GridControl)
        On Error Resume Next

        Dim count As Integer
        grid.RowCount += 1
        count = grid.RowCount()
        grid(count, E_COLONNE.Nome).Text = "Impianto FER"
        grid(count, E_COLONNE.Tipo).CellValue = 0
        grid(count, E_COLONNE.Potenza).CellValue = 0
        grid(count, E_COLONNE.Sup).CellValue = 0
        ' Fixes the new row's enabled cells as for Solare, whatever plant the type value 0 selects
        ' in the combo.
        SettaTipo(count, TipoImpiantoFER.Solare)
        ' The grid takes focus before MoveTo so the new row's Nome cell becomes current and ready
        ' for typing.
        grid.Focus()
        grid.CurrentCell.MoveTo(count, E_COLONNE.Nome, GridSetCurrentCellOptions.None)
    End Sub

    ''' <summary>
    ''' Works on the top row of the first selected range and asks for confirmation first. With no
    ''' selection it only shows a message.
    ''' </summary>
    Private Sub EliminaRiga(ByRef grid As GridControl)
        On Error Resume Next

        If grid.Selections.Count = 0 Then
            MsgBox(My.Resources.Seleziona_una_voce,
                   MsgBoxStyle.Information,
                   My.Resources.Attenzione)
            Return
        End If
        Dim indice As Integer = grid.Selections.Ranges(0).Top
        Dim ris As Integer = MsgBox(My.Resources.Eliminare_la_voce_selezionata,
                                    MsgBoxStyle.Question + MsgBoxStyle.YesNo,
                                    My.Resources.Attenzione)
        If ris = MsgBoxResult.Yes Then
            ' RemoveRange(indice, indice) removes the rows from indice through indice, which is
            ' that single row.
            grid.Rows.RemoveRange(indice, indice)
        End If
    End Sub

    ''' <summary>
    ''' The source row number is read before AggiungiRiga, because the added row always becomes the
    ''' last one. For example, with row 2 of 3 selected, row 4 receives row 2's eight values.
    ''' </summary>
    Private Sub DuplicaRiga(ByRef grid As GridControl)
        On Error Resume Next

        If grid.Selections.Count = 0 Then
            MsgBox(My.Resources.Seleziona_una_voce,
                   MsgBoxStyle.Information,
                   My.Resources.Attenzione)
            Return
        End If
        Dim riga As Integer = grid.Selections.Ranges(0).Top
        AggiungiRiga(grid)
        Dim rigaNew As Integer = grid.RowCount()
        grid(rigaNew, E_COLONNE.Nome).Text = grid.Item(riga, E_COLONNE.Nome).Text
        grid(rigaNew, E_COLONNE.Tipo).CellValue = grid.Item(riga, E_COLONNE.Tipo).CellValue
        grid(rigaNew, E_COLONNE.Potenza).CellValue = grid.Item(riga, E_COLONNE.Potenza).CellValue
        grid(rigaNew, E_COLONNE.Sup).CellValue = grid.Item(riga, E_COLONNE.Sup).CellValue

        grid(rigaNew, E_COLONNE.SezUrbana).Text = grid.Item(riga, E_COLONNE.SezUrbana).Text
        grid(rigaNew, E_COLONNE.Foglio).Text = grid.Item(riga, E_COLONNE.Foglio).Text
        grid(rigaNew, E_COLONNE.Particella).Text = grid.Item(riga, E_COLONNE.Particella).Text
        grid(rigaNew, E_COLONNE.Subalterno).Text = grid.Item(riga, E_COLONNE.Subalterno).Text
        ' Replaces the Solare-style enabled state that AggiungiRiga set with the one for the
        ' copied type.
        SettaTipo(rigaNew, CInt(grid(rigaNew, E_COLONNE.Tipo).CellValue))
    End Sub

    ''' <summary>
    ''' Rows beyond RowCount are ignored. Switching type greys out and disables one field but leaves
    ''' its value in place, and Registra still saves that value.
    ''' </summary>
    Private Sub SettaTipo(nRiga As Integer, tipo As TipoImpiantoFER)
        On Error Resume Next

        If gridCostiIniziali.RowCount < nRiga Then Return

        If tipo = TipoImpiantoFER.Solare OrElse
            tipo = TipoImpiantoFER.Fotovoltaico Then
            gridCostiIniziali.Item(nRiga, 3).Enabled = False
            gridCostiIniziali.Item(nRiga, 3).BackColor = CostantiColori.GRIGIO_CHIARO
            gridCostiIniziali.Item(nRiga, 4).Enabled = True
            gridCostiIniziali.Item(nRiga, 4).BackColor = gridCostiIniziali.BackColor
        Else
            gridCostiIniziali.Item(nRiga, 3).Enabled = True
            gridCostiIniziali.Item(nRiga, 3).BackColor = gridCostiIniziali.BackColor
            gridCostiIniziali.Item(nRiga, 4).Enabled = False
            gridCostiIniziali.Item(nRiga, 4).BackColor = CostantiColori.GRIGIO_CHIARO
        End If
    End Sub

    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        AggiungiRiga()
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        EliminaRiga()
    End Sub

    Private Sub btnDuplica_Click(sender As Object, e As EventArgs) Handles btnDuplica.Click
        DuplicaRiga()
    End Sub

    ''' <summary>
    ''' Commits an edit still in progress when the grid loses focus, so Controlla and Registra read
    ''' the typed value and not the previous one.
    ''' </summary>
    Private Sub gridCostiIniziali_LostFocus(sender As Object, e As EventArgs) Handles gridCostiIniziali.LostFocus
        On Error Resume Next

        If gridCostiIniziali.CurrentCell.IsEditing Then
            Me.gridCostiIniziali.CurrentCell.EndEdit()
        End If
    End Sub

    ''' <summary>
    ''' The Delete key asks to remove the selected row instead of clearing the cell.
    ''' </summary>
    Private Sub gridCostiIniziali_KeyDown(sender As Object, e As KeyEventArgs) Handles gridCostiIniziali.KeyDown
        On Error Resume Next

        If e.KeyCode = Keys.Delete Then
            EliminaRiga()
        End If

        ' Keys for which IsKeyPermesso returns False are marked handled, so the grid does not act
        ' on them.
        e.Handled = Not IsKeyPermesso(e.KeyCode)
    End Sub

    Private Sub gridCostiIniziali_QueryNextCurrentCellPosition(sender As Object,
          e As GridQueryNextCurrentCellPositionEventArgs) Handles _
             gridCostiIniziali.QueryNextCurrentCellPosition
        On Error Resume Next

        ' A target outside the grid is left to the grid's default handling, so Item is never read
        ' out of range.
        If gridCostiIniziali.ColCount < e.ColIndex OrElse gridCostiIniziali.RowCount < e.RowIndex Then Return
        ' Refusing a move onto a disabled cell keeps the cursor off the field SettaTipo switched
        ' off for this row's type.
        If Not gridCostiIniziali.Item(e.RowIndex, e.ColIndex).Enabled Then
            e.Result = False
            e.Handled = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' Only the Nome column is checked here. The text is read from the cell renderer's edit
    ''' control, because the cell value is not committed yet. Cancelling keeps the user in the cell,
    ''' with the error message shown, until the name is non-empty.
    ''' </summary>
    Private Sub gridCostiIniziali_CurrentCellValidating(sender As Object, e As CancelEventArgs) Handles gridCostiIniziali.CurrentCellValidating
        On Error Resume Next

        If gridCostiIniziali.CurrentCell.ColIndex = E_COLONNE.Nome Then
            Dim rend As GridTextBoxCellRenderer = CType(gridCostiIniziali.CurrentCell.Renderer(), GridTextBoxCellRenderer)
            If String.IsNullOrEmpty(rend.ControlText()) Then
                gridCostiIniziali.CurrentCell.ErrorMessage = "Il nome dell'impianto non può essere nullo"
                e.Cancel = True
            End If
            Return
        End If
    End Sub

    ''' <summary>
    ''' Reapplies SettaTipo as soon as a type is picked, using the renderer's ControlValue, which is
    ''' the selected Id, so power or area is enabled for the new type.
    ''' </summary>
    Private Sub gridCostiIniziali_CurrentCellCloseDropDown(sender As Object, e As PopupClosedEventArgs) Handles gridCostiIniziali.CurrentCellCloseDropDown
        If gridCostiIniziali.CurrentCell.ColIndex = E_COLONNE.Tipo Then
            SettaTipo(gridCostiIniziali.CurrentCell.RowIndex, CInt(gridCostiIniziali.CurrentCell.Renderer.ControlValue))
        End If
    End Sub

End Class
