' Dialog that collects two lists of temperatures, a hot list in gridCaldo and a cold list in
' gridFreddo, each with one value column under a header row. The NCaldo and NFreddo counters set
' how many rows each grid has. Callers read or write the values through the indexed properties,
' whose zero-based index maps to grid row index+1. Both the form and the grids turn a typed point
' or comma into the separator in Programma.Sep_Dec. On OK, blank or non-numeric cells become 0
' before the dialog closes, so values read afterwards are numbers.
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid

Public Class frmPompaDiCalore_Tabella

    ''' <summary>
    ''' Default indexed property where index 0 is grid row 1, because row 0 holds the headers. If
    ''' the cell cannot be read, On Error Resume Next leaves the return value at its default of 0.
    ''' </summary>
    Default Public Property Temp_Calda(ByVal indice As Integer) As Double
        Get
            On Error Resume Next
            Temp_Calda = gridCaldo(indice + 1, 1).CellValue
        End Get
        Set(value As Double)
            gridCaldo(indice + 1, 1).CellValue = value
        End Set
    End Property
    ''' <summary>
    ''' Same index-to-row mapping as Temp_Calda, but for the cold grid; a cell that cannot be read
    ''' also yields 0.
    ''' </summary>
    Public Property Temp_Fredda(ByVal indice As Integer) As Double
        Get
            On Error Resume Next
            Temp_Fredda = gridFreddo(indice + 1, 1).CellValue
        End Get
        Set(value As Double)
            gridFreddo(indice + 1, 1).CellValue = value
        End Set
    End Property
    ''' <summary>
    ''' Setting this changes NCaldo, whose ValueChanged handler resizes gridCaldo, so set the count
    ''' before writing Temp_Calda values for new rows.
    ''' </summary>
    Public Property numCaldo As Integer
        Get
            Return NCaldo.Value
        End Get
        Set(value As Integer)
            NCaldo.Value = value
        End Set
    End Property
    Public Property numFreddo As Integer
        Get
            Return NFreddo.Value
        End Get
        Set(value As Integer)
            NFreddo.Value = value
        End Set
    End Property
    ''' <summary>
    ''' ASCII 46 and 44 are the point and the comma, and either one is replaced by the configured
    ''' separator.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        On Error Resume Next
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the header row: column 0 gets the Tc or Tf label depending on which grid is passed,
    ''' and column 1 gets the unit.
    ''' </summary>
    Private Sub initGrid(ByRef grigliaDati As GridControl)
        On Error Resume Next
        Griglia.initGriglia(grigliaDati, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Griglia.PulisciGriglia(grigliaDati)
        Griglia.GrigliaDefaultAlignRight(grigliaDati)
        grigliaDati.ColCount = 1
        If grigliaDati Is gridCaldo Then
            grigliaDati(0, 0).Text = "Tc"
        Else
            grigliaDati(0, 0).Text = "Tf"
        End If
        grigliaDati(0, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        grigliaDati(0, 1).Text = "[°C]"
        grigliaDati.ListBoxSelectionMode = SelectionMode.One
        grigliaDati(0, 0).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver, GridBorderWeight.Medium)
        ' Only row 1 gets the left border here; rows added later get it in the counters'
        ' ValueChanged handlers.
        grigliaDati(1, 0).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver, GridBorderWeight.Medium)
        grigliaDati.EnterKeyBehavior = 3
        grigliaDati.Refresh()
    End Sub

    ''' <summary>
    ''' When the typed point or comma differs from the trimmed separator, the key is suppressed and
    ''' the separator is appended to the end of the edit text, with the caret moved to the end. For
    ''' example, with separator "," typing "." in "12" gives "12,".
    ''' </summary>
    Private Sub gridCaldo_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles gridCaldo.CurrentCellKeyPress
        On Error Resume Next
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not (Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec))) Then
                e.Handled = True
                CType(gridCaldo.CurrentCell.Renderer, GridTextBoxCellRenderer).ControlText &= Programma.Sep_Dec
                CType(gridCaldo.CurrentCell.Renderer, GridTextBoxCellRenderer).TextBox.SelectionStart = CType(gridCaldo.CurrentCell.Renderer, GridTextBoxCellRenderer).TextBox.TextLength
                CType(gridCaldo.CurrentCell.Renderer, GridTextBoxCellRenderer).TextBox.SelectionLength = 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the gridCaldo handler, applied to the cold grid.
    ''' </summary>
    Private Sub gridFreddo_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles gridFreddo.CurrentCellKeyPress
        On Error Resume Next
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not (Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec))) Then
                e.Handled = True
                CType(gridFreddo.CurrentCell.Renderer, GridTextBoxCellRenderer).ControlText &= Programma.Sep_Dec
                CType(gridFreddo.CurrentCell.Renderer, GridTextBoxCellRenderer).TextBox.SelectionStart = CType(gridFreddo.CurrentCell.Renderer, GridTextBoxCellRenderer).TextBox.TextLength
                CType(gridFreddo.CurrentCell.Renderer, GridTextBoxCellRenderer).TextBox.SelectionLength = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' The row count follows the counter, and the border loop runs again over every row because
    ''' newly added rows have no left border.
    ''' </summary>
    Private Sub NFreddo_ValueChanged(sender As Object, e As EventArgs) Handles NFreddo.ValueChanged
        On Error Resume Next
        gridFreddo.RowCount = NFreddo.Value
        For ii As Integer = 1 To gridFreddo.RowCount
            gridFreddo(ii, 0).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver, GridBorderWeight.Medium)
        Next
    End Sub

    Private Sub NCaldo_ValueChanged(sender As Object, e As EventArgs) Handles NCaldo.ValueChanged
        On Error Resume Next
        gridCaldo.RowCount = NCaldo.Value
        For ii As Integer = 1 To gridCaldo.RowCount
            gridCaldo(ii, 0).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver, GridBorderWeight.Medium)
        Next
    End Sub

    ''' <summary>
    ''' initGrid needs the grids created by InitializeComponent, so it must run after that call.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initGrid(gridCaldo)
        initGrid(gridFreddo)
        Me.Text = My.Resources.Creazione_rapida_tabelle
    End Sub
    ''' <summary>
    ''' Blank or non-numeric cells are set to 0 (for example "abc" becomes 0), so the Temp
    ''' properties return numbers once the caller sees DialogResult.OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        For kk As Integer = 1 To gridFreddo.RowCount
            If gridFreddo(kk, 1).Text = "" Then gridFreddo(kk, 1).CellValue = 0
            If Not IsNumeric(gridFreddo(kk, 1).Text) Then gridFreddo(kk, 1).CellValue = 0
        Next
        For kk As Integer = 1 To gridCaldo.RowCount
            If gridCaldo(kk, 1).Text = "" Then gridCaldo(kk, 1).CellValue = 0
            If Not IsNumeric(gridCaldo(kk, 1).Text) Then gridCaldo(kk, 1).CellValue = 0
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Cells are left as typed here, and the caller receives DialogResult.Cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        On Error Resume Next
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
