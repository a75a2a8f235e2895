' Provides a modal dialog that edits a list of materials in a six-column grid and writes the edits
' back to that list. The caller assigns Materiali before showing the form; OnLoad binds the
' category column to the category list, and OnShown copies each material into a grid row. OK runs
' the weight check, then rebuilds Materiali from the grid rows and closes with DialogResult.OK.
' Cancel closes without touching the list. The toolbar buttons and the Delete key add, duplicate
' and remove rows, and grid events commit edits, skip disabled cells and reject empty names.
Imports System.ComponentModel
Imports System.Resources
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports System.Linq
Namespace CAM
Public Class frmMaterialiCAM : Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Grid column indexes used by the load, save and check routines. They start at 1 because
    ''' column 0 holds the row headers, and they must match the column order set up in InitGrid.
    ''' </summary>
    Private Enum E_COLONNA_CAM As Integer
        Materiale = 1
        Categoria
        Peso
        I_riciclo
        I_riciclabile
        Strutturale
    End Enum

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call InitForm()
        Call InitGrid()
    End Sub

    ''' <summary>
    ''' The list is edited in place: RegistraMateriali clears and refills this same instance, so the
    ''' caller sees the result through its own reference.
    ''' </summary>
    Private _Materiali As List(Of MaterialeCAM)
    Public Property Materiali() As List(Of MaterialeCAM)
        Get
            Return _Materiali
        End Get
        Set
            _Materiali = Value
        End Set
    End Property

    Private Sub InitForm()
        ' With Resume Next, a missing image or string skips only its own assignment, and the rest
        ' of the setup still runs.
        On Error Resume Next
        btnNuovo.Image = Archivi.My.Resources.nuovo_
        btnElimina.Image = Archivi.My.Resources.elimina_16
        btnDuplica.Image = Archivi.My.Resources.duplica_16

        btnNuovo.ToolTipText = My.Resources.Aggiungi_una_nuova_voce_all_el
        btnElimina.ToolTipText = My.Resources.Elimina_la_voce_selezionata
        btnDuplica.ToolTipText = My.Resources.Duplica_la_voce_selezionata

        ToolStripGriglia.Renderer = New Strumenti.MyRendererToolbarPiatta

    End Sub

    Private Sub InitGrid()
        On Error Resume Next
        gridMateriali.BeginUpdate()

        gridMateriali.ColCount = 6
        gridMateriali.RowCount = 0

        ' The custom numeric and percent cell models are registered here, before ColStyles 3 to 5
        ' refer to them by name.
        RegisterCellModel.GridCellType(gridMateriali, CustomCellTypes.GridNumericSingleCell)
        RegisterCellModel.GridCellType(gridMateriali, CustomCellTypes.GridNumericPercCell)

        Strumenti.Griglia.initGriglia(gridMateriali, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Strumenti.Griglia.PulisciGriglia(gridMateriali)
        Strumenti.Griglia.GrigliaDefaultAlignRight(gridMateriali)
        gridMateriali.Properties.RowHeaders = False
        gridMateriali.DefaultRowHeight = 18

        gridMateriali(0, 1).Text = My.Resources.Materiale
        gridMateriali.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left

        gridMateriali(0, 2).Text = My.Resources.Categoria
        gridMateriali.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left
        ' The combo list for this column is bound later in OnLoad. With Exclusive style, only
        ' values from that list can be chosen.
        gridMateriali.ColStyles(2).CellType = GridCellTypeName.ComboBox
        gridMateriali.ColStyles(2).DropDownStyle = GridDropDownStyle.Exclusive

        gridMateriali(0, 3).Text = My.Resources.Peso_kg
        gridMateriali.ColStyles(3).CellType = CustomCellTypes.GridNumericSingleCell.ToString

        gridMateriali(0, 4).Text = "Materia" & vbCrLf & "riciclata"
        gridMateriali.ColStyles(4).CellTipText = "Percentuale di materiale riciclato (0-100%)"
        gridMateriali.ColStyles(4).CellType = CustomCellTypes.GridNumericPercCell.ToString

        gridMateriali(0, 5).Text = "Materia" & vbCrLf & "riciclabile"
        gridMateriali.ColStyles(5).CellTipText = "Percentuale di materiale riciclabile (0-100%)"
        gridMateriali.ColStyles(5).CellType = CustomCellTypes.GridNumericPercCell.ToString

        gridMateriali(0, 6).Text = "Strutturale"
        gridMateriali.ColStyles(6).CellType = GridCellTypeName.CheckBox
        gridMateriali.ColStyles(6).HorizontalAlignment = GridHorizontalAlignment.Right
        ' The checkbox stores the strings "True" and "False", which RegistraMateriali copies into
        ' Strutturale.
        gridMateriali.ColStyles(6).CheckBoxOptions = New GridCheckBoxCellInfo("True", "False", "", True)

        ' The header row is made taller so the two-line captions built with vbCrLf fit.
        gridMateriali.RowHeights(0) *= 1.5
        gridMateriali.ColWidths(2) = 200
        gridMateriali.ColWidths(3) = 120
        gridMateriali.ColWidths(4) = 80
        gridMateriali.ColWidths(5) = 80
        gridMateriali.ColWidths(6) = 75
        ' Column 1 takes whatever width the other five fixed columns leave: 200+120+80+80+75 =
        ' 555, so a 900-pixel grid gives the name column 345.
        gridMateriali.ColWidths(1) = gridMateriali.Width - 555

        Strumenti.Griglia.IntestazioneColonne(gridMateriali)
        Strumenti.Griglia.IntestazioneRighe(gridMateriali)
        gridMateriali.EndUpdate()
        gridMateriali.Refresh()

    End Sub

    Private Sub AggiungiRiga()
        On Error Resume Next

        ' Any pending edit is committed first, so growing the grid does not lose or misplace typed
        ' text.
        Call Grid_EndEdit()
        With gridMateriali
            .RowCount += 1

            ' Data rows are numbered from 1, so after the increment the new row's index equals
            ' RowCount.
            Dim k As Integer = .RowCount
            gridMateriali(k, 1).Text = My.Resources.Nuovo_materiale
            gridMateriali(k, 2).CellValue = 23
            gridMateriali(k, 3).CellValue = 0
            gridMateriali(k, 4).CellValue = 0
            gridMateriali(k, 5).CellValue = 0
            gridMateriali(k, 6).CellValue = True

            gridMateriali.Focus()
            ' The current cell is passed through the two percent columns before it settles on the
            ' name column of the new row.
            gridMateriali.CurrentCell.MoveTo(k, 4, GridSetCurrentCellOptions.None)
            gridMateriali.CurrentCell.MoveTo(k, 5, GridSetCurrentCellOptions.None)
            gridMateriali.CurrentCell.MoveTo(k, 1, GridSetCurrentCellOptions.None)
        End With

    End Sub

    Private Sub EliminaRiga()
        On Error Resume Next
        If gridMateriali.Selections.Count = 0 Then
            MsgBox(My.Resources.Seleziona_una_voce, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Exit Sub
        End If

        ' Only the top row of the first selected range is deleted. RemoveRange(k, k) removes the
        ' single row k.
        Dim k As Integer = gridMateriali.Selections.Ranges(0).Top
        If MsgBox(My.Resources.Eliminare_la_voce_selezionata, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
            gridMateriali.BeginUpdate()
            gridMateriali.Rows.RemoveRange(k, k)
            gridMateriali.EndUpdate()
        End If
    End Sub

    Private Sub DuplicaRiga()
        On Error Resume Next
        If gridMateriali.Selections.Count = 0 Then
            MsgBox(My.Resources.Seleziona_una_voce, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Exit Sub
        End If

        ' The source row index is read before AggiungiRiga, which moves the current cell to the
        ' new last row.
        Dim j As Integer = gridMateriali.Selections.Ranges(0).Top
        Call AggiungiRiga()

        Dim k As Integer = gridMateriali.RowCount
        ' The new row's defaults are overwritten with all six values from row j.
        gridMateriali(k, 1).Text = gridMateriali(j, 1).Text
        gridMateriali(k, 2).CellValue = gridMateriali(j, 2).CellValue
        gridMateriali(k, 3).CellValue = gridMateriali(j, 3).CellValue
        gridMateriali(k, 4).CellValue = gridMateriali(j, 4).CellValue
        gridMateriali(k, 5).CellValue = gridMateriali(j, 5).CellValue
        gridMateriali(k, 6).CellValue = gridMateriali(j, 6).CellValue

    End Sub

    Private Sub Grid_EndEdit()
        On Error Resume Next
        ' Commits the edit in progress so that code reading cell values gets the typed text rather
        ' than the old value. Nothing happens when no cell is current or no editor is open.
        If gridMateriali.CurrentCell Is Nothing Then Exit Sub

        If gridMateriali.CurrentCell.IsEditing Then
            gridMateriali.CurrentCell.EndEdit()
        End If
    End Sub

    ''' <summary>
    ''' Runs the validation steps before saving. Only the weight check exists so far, and any
    ''' failure returns False.
    ''' </summary>
    Private Function ControllaMateriali() As Boolean
        On Error Resume Next

        If Not ControllaQuantita() Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Scans rows 1 to RowCount and stops at the first negative weight: it shows a warning, moves
    ''' the cursor to that cell and returns False. A weight of zero passes.
    ''' </summary>
    Private Function ControllaQuantita() As Boolean
        On Error Resume Next
        Dim i As Integer

        With gridMateriali
            For i = 1 To .RowCount
                If CDbl(.Item(i, E_COLONNA_CAM.Peso).CellValue) < 0 Then
                    MsgBox("Il peso deve essere un numero positivo.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                    .CurrentCell.MoveTo(i, E_COLONNA_CAM.Peso)
                    Return False
                End If
            Next
        End With

        Return True
    End Function

    ''' <summary>
    ''' Grid row i shows list item i-1. Setting RowCount first also removes any rows left over from
    ''' earlier content.
    ''' </summary>
    Private Sub MostraMateriali()
        On Error Resume Next

        With gridMateriali
            Dim i As Integer

            .RowCount = Materiali.Count
            If Materiali.Count > 0 Then
                For i = 1 To Materiali.Count
                    Dim Mat As MaterialeCAM = Materiali(i - 1)
                    .Item(i, E_COLONNA_CAM.Materiale).Text = Mat.Nome
                    ' The category cell holds the id, and the bound combo shows the matching text.
                    .Item(i, E_COLONNA_CAM.Categoria).CellValue = Mat.CategoriaCAM
                    .Item(i, E_COLONNA_CAM.Peso).CellValue = Mat.Peso
                    .Item(i, E_COLONNA_CAM.I_riciclo).CellValue = Mat.IndiceRiciclo
                    .Item(i, E_COLONNA_CAM.I_riciclabile).CellValue = Mat.IndiceRiciclabilità
                    .Item(i, E_COLONNA_CAM.Strutturale).CellValue = Mat.Strutturale
                    Mat = Nothing
                Next
            End If
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds Materiali from the grid in row order, so deleted rows disappear and new or
    ''' duplicated rows are added.
    ''' </summary>
    Private Sub RegistraMateriali()
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        Materiali.Clear()

        If gridMateriali.RowCount > 0 Then

            Dim i As Integer
            Dim Mat As MaterialeCAM

            For i = 1 To gridMateriali.RowCount
                Mat = New MaterialeCAM()
                ' Each rebuilt item gets the negative of its row number as its ID, so row 3 gets
                ' -3.
                Mat.ID = -i
                Mat.Nome = gridMateriali(i, E_COLONNA_CAM.Materiale).Text
                Mat.CategoriaCAM = gridMateriali(i, E_COLONNA_CAM.Categoria).CellValue
                Mat.Peso = gridMateriali(i, E_COLONNA_CAM.Peso).CellValue
                ' Percent cells may hold text with a percent sign. The "%" is stripped before
                ' conversion, so "25%" becomes 25. Under Resume Next, a failed conversion leaves
                ' the property at the value the new object already held.
                Mat.IndiceRiciclo = CDbl(gridMateriali(i, E_COLONNA_CAM.I_riciclo).CellValue.ToString.Replace("%", ""))
                Mat.IndiceRiciclabilità = CDbl(gridMateriali(i, E_COLONNA_CAM.I_riciclabile).CellValue.ToString.Replace("%", ""))
                Mat.Strutturale = gridMateriali(i, E_COLONNA_CAM.Strutturale).CellValue

                Materiali.Add(Mat)
            Next

        End If

        Me.Cursor = Cursors.Default
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        Dim lista As List(Of Strumenti.clElementoCombo)
        ' The combo takes its items from the category list: Text is shown and Id is stored. If the
        ' list is Nothing, the column stays unbound.
        lista = Archivi.Elementi.clCollezioneMateriali.GetListaCategorieCAM()
        If lista IsNot Nothing Then
            gridMateriali.ColStyles(2).DataSource = lista
            gridMateriali.ColStyles(2).DisplayMember = "Text"
            gridMateriali.ColStyles(2).ValueMember = "Id"
        End If

    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)

        If Materiali Is Nothing Then Me.Close()

        Call MostraMateriali()


    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        ' The list is written and the dialog closed only when validation passes. Otherwise the
        ' form stays open with the cursor on the bad cell.
        If ControllaMateriali() Then
            Call RegistraMateriali()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Materiali is left unchanged, because only RegistraMateriali writes to it.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#Region "GRID MATERIALI AGGIUNTIVI"

    Private Sub btnNuovo_Click(sender As System.Object, e As System.EventArgs) Handles btnNuovo.Click
        Call AggiungiRiga()
    End Sub

    Private Sub btnElimina_Click(sender As System.Object, e As System.EventArgs) Handles btnElimina.Click
        Call EliminaRiga()
    End Sub

    Private Sub btnDuplica_Click(sender As System.Object, e As System.EventArgs) Handles btnDuplica.Click
        Call DuplicaRiga()
    End Sub

    Private Sub gridMateriali_LostFocus(sender As Object, e As System.EventArgs) Handles gridMateriali.LostFocus
        ' Commits an open edit when focus moves to the buttons, so OK reads the final typed
        ' values.
        Call Grid_EndEdit()
    End Sub

    Private Sub gridMateriali_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles gridMateriali.KeyDown
        On Error Resume Next
        ' Delete goes through EliminaRiga, which still asks for confirmation. Keys that
        ' Strumenti.Griglia.IsKeyPermesso rejects are marked handled so the grid ignores them.
        If e.KeyCode = Keys.Delete Then Call EliminaRiga()
        e.Handled = Not Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub

    Private Sub gridMateriali_QueryNextCurrentCellPosition(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridQueryNextCurrentCellPositionEventArgs) Handles gridMateriali.QueryNextCurrentCellPosition
        On Error Resume Next
        ' Target positions outside the grid are left to the default handling.
        If gridMateriali.ColCount < e.ColIndex Then Exit Sub
        If gridMateriali.RowCount < e.RowIndex Then Exit Sub

        ' A disabled cell refuses to become current, so keyboard navigation skips it.
        If Not gridMateriali(e.RowIndex, e.ColIndex).Enabled Then
            e.Result = False
            e.Handled = True
        End If

    End Sub

    Private Sub gridMateriali_CurrentCellValidating(sender As Object, e As CancelEventArgs) Handles gridMateriali.CurrentCellValidating
        On Error Resume Next
        ' Only the name column is checked. It reads the editor's live ControlText because the new
        ' value has not been committed to the cell yet.
        If gridMateriali.CurrentCell.ColIndex = E_COLONNA_CAM.Materiale Then
            Dim TB As GridTextBoxCellRenderer = gridMateriali.CurrentCell.Renderer

            If String.IsNullOrEmpty(TB.ControlText) Then
                gridMateriali.CurrentCell.ErrorMessage = My.Resources.Il_nome_della_voce_non_può_ess
                ' Cancelling keeps the user in the cell until a name is entered.
                e.Cancel = True
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
