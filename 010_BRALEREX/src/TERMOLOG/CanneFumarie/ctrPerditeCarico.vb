' A Windows Forms control lists every kind of accidentalità except the custom and "none" values in
' a Syncfusion grid. Each row shows the item's description, its coefficient from ValoreZ and an
' editable count. Mostra copies counts from ElencoPerdite into the grid, matching rows by the enum
' value kept in the row's Tag. Registra rebuilds ElencoPerdite from the grid, and calcola sums
' coefficient times count into Z. The caller must set ElencoPerdite before calling Mostra or
' Registra.
Namespace TERMOLOG.CanneFumarie

Public Class ctrPerditeCarico

    ''' <summary>
    ''' The caller supplies this list. Mostra reads counts from it and Registra replaces its
    ''' contents in place, so any other holder of the same list sees the update.
    ''' </summary>
    Property ElencoPerdite As List(Of TERMOLOG.Archivi.CanneFumarie.Accidentalita)
    Public Property Modificato As Boolean
    ''' <summary>
    ''' Set by calcola to the sum, over all rows, of coefficient times count.
    ''' </summary>
    Public Property Z As Double

    Public Sub New()

        ' Progettazione Windows Form.
        InitializeComponent()
        ' inizializzo la mia form.
        init_Form()

    End Sub

#Region "Inizializzazioni"

    ' MIE FUNZIONI e PROCEDURE

    Private Sub init_Form()

        Strumenti.Griglia.initGriglia(Me.gridPerditeCarico, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        gridPerditeCarico.Properties.RowHeaders = False

        Me.gridPerditeCarico(0, 1).Text = "Accidentalità"
        Me.gridPerditeCarico(0, 2).Text = "Valore"
        Me.gridPerditeCarico(0, 3).Text = "N°"

        Me.gridPerditeCarico.ColCount = 3
        ' aggiorno il numero di righe.

        Me.gridPerditeCarico.RowCount = 10

        Me.gridPerditeCarico.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Me.gridPerditeCarico.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridPerditeCarico.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        Me.gridPerditeCarico.ColStyles(1).Clickable = False
        Me.gridPerditeCarico.ColStyles(2).Clickable = False
        Me.gridPerditeCarico.ColStyles(1).CellType = "Static"
        Me.gridPerditeCarico.ColStyles(2).CellType = "Static"

        Me.gridPerditeCarico.ColStyles(2).Format = "#,##0.00"
        Me.gridPerditeCarico.ColStyles(3).Format = "#,##0"

        ' Column 1 takes whatever grid width remains after columns 2 and 3, minus one pixel.
        Me.gridPerditeCarico.ColWidths(1) = Me.gridPerditeCarico.GridBounds.Width - Me.gridPerditeCarico.ColWidths(2) - Me.gridPerditeCarico.ColWidths(3) - 1


        ' Aggiungo le accidentalità.
        Dim i As Integer = 1
        Dim intIndice As Array

        intIndice = [Enum].GetValues(GetType(Archivi.CanneFumarie.Accidentalita.E_ACCIDENTALITA))

        ' Rows restart from zero and grow one at a time, with i as the next free row, so skipped
        ' enum values leave no gaps. For example, values NONE, A, B, PERSONALIZZATA fill only rows
        ' 1 and 2.
        gridPerditeCarico.RowCount = 0
        With gridPerditeCarico
            For Each Indice In intIndice
                If Indice = Archivi.CanneFumarie.Accidentalita.E_ACCIDENTALITA.ACCIDENTALITA_PERSONALIZZATA Or
                    Indice = Archivi.CanneFumarie.Accidentalita.E_ACCIDENTALITA.ACCIDENTALITA_NONE Then

                Else
                    .RowCount = i
                    ' The enum value stored here is the key that Mostra and Registra use to match
                    ' rows to list entries.
                    .Item(i, 1).Tag = Indice
                    .Item(i, 1).Text = Archivi.Globale.GetEnumDescription(Indice)
                    .Item(i, 2).Text = Archivi.CanneFumarie.Accidentalita.ValoreZ(Indice)
                    ' Counts start at zero, and only this column stays clickable and editable.
                    .Item(i, 3).Text = 0
                    .Item(i, 1).Borders.Left() = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
                    i += 1
                End If
            Next

        End With

        gridPerditeCarico(0, 1).Borders.Left() = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

    End Sub

    Public Sub New_Load()

        Call Mostra()

    End Sub

    Public Sub Mostra()

        ' Any failing statement, such as an empty list reference, is skipped and execution
        ' continues.
        On Error Resume Next

        Dim i, j As Integer

        For i = 1 To gridPerditeCarico.RowCount
            For j = 0 To ElencoPerdite.Count - 1
                ' The first entry of matching Tipo wins. Rows with no matching entry keep their
                ' current count.
                If ElencoPerdite(j).Tipo = gridPerditeCarico.Item(i, 1).Tag Then
                    gridPerditeCarico.Item(i, 3).Text = ElencoPerdite(j).Numero
                    Exit For
                End If
            Next
        Next

    End Sub

    Public Sub Registra()

        On Error Resume Next
        Dim i As Integer
        Dim Perdite As Archivi.CanneFumarie.Accidentalita

        ' After this, the list holds exactly one entry per grid row, including rows whose count is
        ' zero.
        ElencoPerdite.Clear()

        ' aggiorno il contenitore delle perdite.

        For i = 1 To gridPerditeCarico.RowCount
            Perdite = New Archivi.CanneFumarie.Accidentalita
            ' Cell text is converted implicitly, and a failed conversion is passed over by On
            ' Error Resume Next.
            Perdite.Numero = gridPerditeCarico.Item(i, 3).Text
            Perdite.Valore = gridPerditeCarico.Item(i, 2).Text
            Perdite.Tipo = gridPerditeCarico.Item(i, 1).Tag
            ElencoPerdite.Add(Perdite)
        Next

    End Sub

    Public Sub calcola()
        On Error Resume Next

        Dim n, Valore As Double


        ' calcolo la Z delle perdite impiegando i dati della griglia.
        Z = 0

        For i As Integer = 1 To gridPerditeCarico.RowCount
            n = 0
            n = gridPerditeCarico.Item(i, 3).Text
            Valore = gridPerditeCarico.Item(i, 2).Text
            ' Example: a coefficient of 0.50 with count 3 adds 1.5 to Z.
            Z += Valore * n
        Next

    End Sub

#End Region

#Region "Eventi controllo griglia"

    ''' <summary>
    ''' Handler currently performs no action.
    ''' </summary>
    Private Sub gridPerditeCarico_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridPerditeCarico.CellClick
        ' evento verificato a seguito di click sulla griglia.


    End Sub

#End Region

End Class
End Namespace
