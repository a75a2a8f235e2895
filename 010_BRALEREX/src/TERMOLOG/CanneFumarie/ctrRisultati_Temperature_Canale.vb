' Shows a read-only grid of computed flue-gas and heat-transfer quantities for the smoke channel
' under four conditions. The constructor builds the static layout through initForm: 17 quantity
' rows with description, symbol and unit columns. New_Load then fills condition columns 3 to 6
' from the public risultati list, so the caller must assign that list before calling it. Both
' methods run under On Error Resume Next, so a failing statement, such as a missing list entry, is
' skipped and leaves its cell blank instead of raising an error.
Imports System.Drawing
Imports TERMOLOG.Strumenti.Programma

Namespace TERMOLOG.CanneFumarie
Public Class ctrRisultati_Temperature_Canale
    ''' <summary>
    ''' Only entries 0, 2, 4 and 6 are read by New_Load, so the list needs at least seven items for
    ''' every condition column to be filled.
    ''' </summary>
    Public risultati As List(Of TERMOLOG.CanneFumarie.cl_calcola_risultati)

    Private Sub initForm()
        On Error Resume Next
        ' One row per quantity; row 0 holds the headers. The row order set here must match the
        ' order of the values written in New_Load.
        gridMateriali.RowCount = 17
        Strumenti.Griglia.initGriglia(gridMateriali, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        ' Vertical scrolling is off because New_Load resizes the control to show every row.
        gridMateriali.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        gridMateriali.Font = Strumenti.Programma.fontNuovo12
        ' This row height is also used in New_Load's height calculation, so changing it changes
        ' the control's size.
        gridMateriali.DefaultRowHeight = 26
        Me.Padding = New Padding(0, 0, 0, 20)

        'scrittura destruzione uffucio
        Dim i As Integer
        ' Column 1 holds the descriptions. Row n here must describe the same quantity as row n in
        ' the symbol column, the unit column and the value sequence of New_Load.
        gridMateriali(1, 1).Text = "Viscosità dinamica del gas di scarico"
        gridMateriali(2, 1).Text = "Coefficiente di conduttività termica dei gas di scarico"
        gridMateriali(3, 1).Text = "Capacità termica specifica del gas di scarico"
        gridMateriali(4, 1).Text = "Numero di Prandtl"
        gridMateriali(5, 1).Text = "Massa volumica dei gas di scarico"
        gridMateriali(6, 1).Text = "Velocità dei gas di scarico"
        gridMateriali(7, 1).Text = "Numero di Reynolds"
        gridMateriali(8, 1).Text = "Coefficiente di resistenza dovuto all'attrito per condotto scabro"
        gridMateriali(9, 1).Text = "Coefficiente di resistenza dovuto all'attrito per condotto liscio"
        gridMateriali(10, 1).Text = "Numero di Nusselt"
        gridMateriali(11, 1).Text = "Coefficiente interno di trasmissione del calore"
        gridMateriali(12, 1).Text = "Coefficiente esterno di trasmissione del calore"
        gridMateriali(13, 1).Text = "Coefficiente di trasmissione del calore"
        gridMateriali(14, 1).Text = "Coefficiente di raffreddamento"
        gridMateriali(15, 1).Text = "Temperatura dei gas di scarico all'ingresso del canale da fumo"
        gridMateriali(16, 1).Text = "Temperatura Media dei gas di scarico nel canale da fumo"
        gridMateriali(17, 1).Text = "Temperatura dei gas di scarico all'uscita del canale da fumo"


        'valori

        i = 1
        ' i walks rows 1 to 17. The final increment leaves it at 18, and it is reset before the
        ' unit column is filled.
        gridMateriali(i, 2).Text = "ηv"
        i = i + 1
        gridMateriali(i, 2).Text = "λv"
        i = i + 1
        gridMateriali(i, 2).Text = "Cpv"
        i = i + 1
        gridMateriali(i, 2).Text = "Prv"
        i = i + 1
        gridMateriali(i, 2).Text = "ρv"
        i = i + 1
        gridMateriali(i, 2).Text = "wmv"
        i = i + 1
        gridMateriali(i, 2).Text = "Rev"
        i = i + 1
        gridMateriali(i, 2).Text = "ψv"
        i = i + 1
        gridMateriali(i, 2).Text = "ψlisciov"
        i = i + 1
        gridMateriali(i, 2).Text = "Nuv"
        i = i + 1
        gridMateriali(i, 2).Text = "αiv"
        i = i + 1
        gridMateriali(i, 2).Text = "αov"
        i = i + 1
        gridMateriali(i, 2).Text = "kv"
        i = i + 1
        gridMateriali(i, 2).Text = "Kv"
        i = i + 1
        gridMateriali(i, 2).Text = "Tev"
        i = i + 1
        gridMateriali(i, 2).Text = "Tmv"
        i = i + 1
        gridMateriali(i, 2).Text = "Tov"
        i = i + 1
        i = 1
        ' Column 7 holds the units, in the same row order as the symbols.
        gridMateriali(i, 7).Text = "N s/m²"
        i = i + 1
        gridMateriali(i, 7).Text = "W/(m K)"
        i = i + 1
        gridMateriali(i, 7).Text = "J(kg K)"
        i = i + 1
        gridMateriali(i, 7).Text = "--"
        i = i + 1
        gridMateriali(i, 7).Text = "Kg/m³"
        i = i + 1
        gridMateriali(i, 7).Text = "m/s"
        i = i + 1
        gridMateriali(i, 7).Text = "--"
        i = i + 1
        gridMateriali(i, 7).Text = "--"
        i = i + 1
        gridMateriali(i, 7).Text = "--"
        i = i + 1
        gridMateriali(i, 7).Text = "--"
        i = i + 1
        gridMateriali(i, 7).Text = "W/(m² K)"
        i = i + 1
        gridMateriali(i, 7).Text = "W/(m² K)"
        i = i + 1
        gridMateriali(i, 7).Text = "W/(m² K)"
        i = i + 1
        gridMateriali(i, 7).Text = "--"
        i = i + 1
        gridMateriali(i, 7).Text = "°C"
        i = i + 1
        gridMateriali(i, 7).Text = "°C"
        i = i + 1
        gridMateriali(i, 7).Text = "°C"
        i = i + 1

        'Intestazioni
        gridMateriali(0, 1).Text = "DESCRIZIONE"
        gridMateriali(0, 2).Text = "SIMBOLO"
        ' Columns 3 to 6 are the four condition columns that New_Load fills with numbers.
        gridMateriali(0, 3).Text = "CONDIZIONE A"
        gridMateriali(0, 4).Text = "CONDIZIONE B"
        gridMateriali(0, 5).Text = "CONDIZIONE C"
        gridMateriali(0, 6).Text = "CONDIZIONE D"
        gridMateriali(0, 7).Text = "UM"

        'Disposizione
        gridMateriali.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridMateriali.ColStyles(7).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        ' The numeric condition columns are right-aligned, while the symbol and unit columns are
        ' centred.
        gridMateriali.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridMateriali.ColStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridMateriali.ColStyles(5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridMateriali.ColStyles(6).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

    End Sub

    Public Sub New_Load()
        On Error Resume Next
        'caricamento valori

        Dim i As Integer
        Dim k As Integer
        Dim w As Integer

        i = 1
        For w = 3 To 6
            ' Choose maps each grid column to a list index: w=3 gives 0, w=4 gives 4, w=5 gives 2
            ' and w=6 gives 6. So condition A shows entry 0, B shows entry 4, C shows entry 2 and
            ' D shows entry 6.
            k = Choose(w - 2, 0, 4, 2, 6)
            i = 1
            ' Viscosity uses scientific notation with three decimals. The other rows use
            ' fixed-decimal N formats, which follow the current culture's separators. Reynolds is
            ' shown with no decimals, and the temperatures with one decimal.
            gridMateriali(i, w).Text = risultati(k).eta.ToString("0.000E0")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).lambda.ToString("N3")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).Cp.ToString("N2")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).Pr.ToString("N3")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).rom.ToString("N3")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).wm.ToString("N2")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).Re.ToString("N0")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).Psi.ToString("N3")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).PsiLiscio.ToString("N3")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).NU.ToString("N2")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).alfa_i.ToString("N2")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).alfa_a.ToString("N2")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).k.ToString("N2")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).KK.ToString("N2")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).Te.ToString("N1")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).Tm.ToString("N1")
            i = i + 1
            gridMateriali(i, w).Text = risultati(k).Too.ToString("N1")
            i = i + 1
        Next

        ' With RowCount 17, the loop runs from 0 to 17 inclusive, so the header row and all data
        ' rows get the left border on column 1.
        Dim n = gridMateriali.RowCount
        For i = 0 To n
            gridMateriali(i, 1).Borders.Left = Strumenti.Griglia.bordoGrigio220
            ' The Static cell type makes every row display-only.
            Me.gridMateriali.RowStyles(i).CellType = "Static"
        Next

        ' The height fits all rows plus the title. For example, with 17 rows, 26-pixel rows and a
        ' 40-pixel title: 18*26 + 10 + 40 + 20 = 538.
        Me.Height = (Me.gridMateriali.RowCount + 1) * gridMateriali.DefaultRowHeight + 10 + Me.CtrTitolo1.Height + 20
        Me.gridMateriali.ColWidths(2) = 100
        Me.gridMateriali.ColWidths(3) = 100
        Me.gridMateriali.ColWidths(4) = 100
        Me.gridMateriali.ColWidths(5) = 100
        Me.gridMateriali.ColWidths(6) = 100
        Me.gridMateriali.ColWidths(7) = 100
        ' The description column is wide enough for the longest label, and the other six columns
        ' are each 100 wide.
        Me.gridMateriali.ColWidths(1) = 600
    End Sub
    Public Sub Registra()


    End Sub

    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' initForm must run after InitializeComponent because it uses gridMateriali, which that
        ' call creates. Data values are not loaded here.
        initForm()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

End Class
End Namespace
