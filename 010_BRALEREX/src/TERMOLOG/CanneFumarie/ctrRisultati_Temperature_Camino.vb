' Displays chimney flue-gas calculation results in a 20-row Syncfusion grid with four condition
' columns side by side. The constructor builds the fixed layout through initForm: descriptions go
' in column 1, symbols in column 2, units in column 7 and headers in row 0. The caller must then
' assign the public risultati list and call New_Load. New_Load copies one result object into each
' of columns 3 to 6, locks the cells and sizes the control to fit every row. Both setup methods
' run under On Error Resume Next, so a statement that fails is skipped and the load carries on.
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid
Namespace TERMOLOG.CanneFumarie
Public Class ctrRisultati_Temperature_Camino

    ''' <summary>
    ''' Builds the static part of the grid. Item takes (row, column), so each quantity owns one row
    ''' from 1 to 20, and the three label columns must stay in the same row order as the value rows
    ''' written by New_Load.
    ''' </summary>
    Private Sub initForm()
        ' With this handler, any grid call that throws is skipped and the remaining labels are
        ' still written.
        On Error Resume Next

        ' Twenty rows match the twenty quantities listed below. Adding a quantity means raising
        ' this count and adding a label, a symbol, a unit and a value line in New_Load.
        gridMateriali.RowCount = 20
        Dim col As Integer
        Call Griglia.initGriglia(Me.gridMateriali, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        gridMateriali.Font = Programma.fontNuovo12
        gridMateriali.DefaultRowHeight = 26
        ' Vertical scrolling is off because New_Load grows the control's Height to show every row.
        gridMateriali.VScrollBehavior = GridScrollbarMode.Disabled

        Me.Padding = New Padding(0, 0, 0, 20)

        '****************************** DESCRIZIONI ************************************
        gridMateriali.Item(1, 1).Text = "Viscosità dinamica del gas di scarico"
        gridMateriali.Item(2, 1).Text = "Coefficiente di conduttività termica dei gas di scarico"
        gridMateriali.Item(3, 1).Text = "Capacità termica specifica del gas di scarico"
        gridMateriali.Item(4, 1).Text = "Numero di Prandtl"
        gridMateriali.Item(5, 1).Text = "Massa volumica dei gas di scarico"
        gridMateriali.Item(6, 1).Text = "Velocità dei gas di scarico"
        gridMateriali.Item(7, 1).Text = "Numero di Reynolds"
        gridMateriali.Item(8, 1).Text = "Coefficiente di resistenza dovuto all'attrito per condotto scabro"
        gridMateriali.Item(9, 1).Text = "Coefficiente di resistenza dovuto all'attrito per condotto liscio"
        gridMateriali.Item(10, 1).Text = "Numero di Nusselt"
        gridMateriali.Item(11, 1).Text = "Coefficiente interno di trasmissione del calore"
        gridMateriali.Item(12, 1).Text = "Coefficiente esterno di trasmissione del calore"
        gridMateriali.Item(13, 1).Text = "Coefficiente di trasmissione del calore"
        gridMateriali.Item(14, 1).Text = "Coefficiente di raffreddamento"
        gridMateriali.Item(15, 1).Text = "Temperatura dei gas di scarico all'ingresso del camino"
        gridMateriali.Item(16, 1).Text = "Temperatura Media dei gas di scarico nel camino"
        gridMateriali.Item(17, 1).Text = "Temperatura dei gas di scarico all'uscita del camino"
        gridMateriali.Item(18, 1).Text = "Temperatura della parete interna allo sbocco del camino in equilibrio termico"
        gridMateriali.Item(19, 1).Text = "Temperatura della parete interna del camino prima dell’isolamento supplementare del comignolo in equilibrio termico"
        gridMateriali.Item(20, 1).Text = "Temperatura di condensazione"
        col = 1
        '****************************** SIMBOLI ************************************
        gridMateriali.Item(col, 2).Text = "ηv" : col += 1
        gridMateriali.Item(col, 2).Text = "λv" : col += 1
        gridMateriali.Item(col, 2).Text = "Cpv" : col += 1
        gridMateriali.Item(col, 2).Text = "Prv" : col += 1
        gridMateriali.Item(col, 2).Text = "ρv" : col += 1
        gridMateriali.Item(col, 2).Text = "wmv" : col += 1
        gridMateriali.Item(col, 2).Text = "Rev" : col += 1
        gridMateriali.Item(col, 2).Text = "ψv" : col += 1
        gridMateriali.Item(col, 2).Text = "ψlisciov" : col += 1
        gridMateriali.Item(col, 2).Text = "Nuv" : col += 1
        gridMateriali.Item(col, 2).Text = "αiv" : col += 1
        gridMateriali.Item(col, 2).Text = "αov" : col += 1
        gridMateriali.Item(col, 2).Text = "kv" : col += 1
        gridMateriali.Item(col, 2).Text = "Kv" : col += 1
        gridMateriali.Item(col, 2).Text = "Tev" : col += 1
        gridMateriali.Item(col, 2).Text = "Tmv" : col += 1
        gridMateriali.Item(col, 2).Text = "Tov" : col += 1
        gridMateriali.Item(col, 2).Text = "Iiob" : col += 1
        gridMateriali.Item(col, 2).Text = "Tirb" : col += 1
        gridMateriali.Item(col, 2).Text = "Tsp" : col += 1

        '****************************** UNITA' DI MISURA ************************************

        col = 1
        ' The same counter was reset to 1 so the units in column 7 follow the same row order. "--"
        ' marks dimensionless quantities such as the Prandtl and Reynolds numbers.
        gridMateriali.Item(col, 7).Text = "N s/m²" : col += 1
        gridMateriali.Item(col, 7).Text = "W/(m K)" : col += 1
        gridMateriali.Item(col, 7).Text = "J(kg K)" : col += 1
        gridMateriali.Item(col, 7).Text = "--" : col += 1
        gridMateriali.Item(col, 7).Text = "Kg/m³" : col += 1
        gridMateriali.Item(col, 7).Text = "m/s" : col += 1
        gridMateriali.Item(col, 7).Text = "--" : col += 1
        gridMateriali.Item(col, 7).Text = "--" : col += 1
        gridMateriali.Item(col, 7).Text = "--" : col += 1
        gridMateriali.Item(col, 7).Text = "--" : col += 1
        gridMateriali.Item(col, 7).Text = "W/(m² K)" : col += 1
        gridMateriali.Item(col, 7).Text = "W/(m² K)" : col += 1
        gridMateriali.Item(col, 7).Text = "W/(m² K)" : col += 1
        gridMateriali.Item(col, 7).Text = "--" : col += 1
        gridMateriali.Item(col, 7).Text = "°C" : col += 1
        gridMateriali.Item(col, 7).Text = "°C" : col += 1
        gridMateriali.Item(col, 7).Text = "°C" : col += 1
        gridMateriali.Item(col, 7).Text = "°C" : col += 1
        gridMateriali.Item(col, 7).Text = "°C" : col += 1
        gridMateriali.Item(col, 7).Text = "°C" : col += 1

        ' Row 0 is the header row. Columns 3 to 6 are the four conditions A to D that New_Load
        ' fills.
        gridMateriali.Item(0, 1).Text = "DESCRIZIONE"
        gridMateriali.Item(0, 2).Text = "SIMBOLO"
        gridMateriali.Item(0, 3).Text = "CONDIZIONE A"
        gridMateriali.Item(0, 4).Text = "CONDIZIONE B"
        gridMateriali.Item(0, 5).Text = "CONDIZIONE C"
        gridMateriali.Item(0, 6).Text = "CONDIZIONE D"
        gridMateriali.Item(0, 7).Text = "UM"

        ' The symbol and unit columns are centred, while the value columns are left-aligned.
        gridMateriali.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Center
        gridMateriali.ColStyles(7).HorizontalAlignment = GridHorizontalAlignment.Center
        gridMateriali.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Left
        gridMateriali.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Left
        gridMateriali.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Left
        gridMateriali.ColStyles(6).HorizontalAlignment = GridHorizontalAlignment.Left

    End Sub

    ''' <summary>
    ''' Fills the value columns from risultati, then locks and sizes the grid. risultati must be set
    ''' before this call and needs entries at indices 0, 2, 4 and 6.
    ''' </summary>
    Public Sub New_Load()

        ' If risultati is Nothing or has fewer than seven items, each failing line is skipped and
        ' the affected cells are simply not written.
        On Error Resume Next
        Dim riga As Integer = 1
        Dim iScelta As Integer
        For i = 3 To 6
            ' Choose is 1-based, so i - 2 runs from 1 to 4 and picks list indices 0, 4, 2 and 6.
            ' For example, column 4 (CONDIZIONE B) gets i - 2 = 2 and so reads risultati(4), while
            ' column 5 (CONDIZIONE C) reads risultati(2).
            iScelta = Choose(i - 2, 0, 4, 2, 6)
            'il primo viene prelevato il risultato con Tei più vicina alla Temperatura non isolata
            riga = 1
            ' Viscosity is tiny, so it uses scientific notation: 0.0000234 becomes "2.340E-5". The
            ' N formats below add culture-specific group separators and a fixed number of
            ' decimals.
            gridMateriali.Item(riga, i).Text = risultati(iScelta).eta.ToString("0.000E0") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).lambda.ToString("N3") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).Cp.ToString("N2") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).Pr.ToString("N3") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).rom.ToString("N3") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).wm.ToString("N2") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).Re.ToString("N0") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).Psi.ToString("N3") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).PsiLiscio.ToString("N3") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).NU.ToString("N2") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).alfa_i.ToString("N2") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).alfa_a.ToString("N2") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).k.ToString("N2") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).KK.ToString("N2") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).Te.ToString("N1") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).Tm.ToString("N1") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).Too.ToString("N1") : riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).Tiob.ToString("N1") : riga += 1
            ' A Tirb of exactly zero is shown as "-" rather than "0.0". riga advances on its own
            ' line so that both branches of this single-line If move to the next row.
            If risultati(iScelta).Tirb = 0 Then gridMateriali.Item(riga, i).Text = "-" Else gridMateriali.Item(riga, i).Text = risultati(iScelta).Tirb.ToString("N1")
            riga += 1
            gridMateriali.Item(riga, i).Text = risultati(iScelta).Tp.ToString("N1") : riga += 1
        Next

        ' The loop runs to RowCount inclusive, so it covers header row 0 and all twenty data rows.
        ' The Static cell type makes every cell display-only.
        For iR As Integer = 0 To gridMateriali.RowCount
            gridMateriali.Item(iR, 1).Borders.Left = Griglia.bordoGrigio220
            gridMateriali.RowStyles(iR).CellType = "Static"
        Next

        ' The height fits RowCount + 1 rows (the header included) plus the title control and
        ' margins. With 20 rows of 26 pixels that is 21 × 26 = 546, plus 10, plus
        ' CtrTitolo1.Height, plus 20.
        Me.Height = (gridMateriali.RowCount + 1) * gridMateriali.DefaultRowHeight + 10 + CtrTitolo1.Height + 20


        ' The symbol, condition and unit columns get 100 pixels each, and column 1 gets 600 for
        ' the long descriptions.
        gridMateriali.ColWidths(2) = 100
        gridMateriali.ColWidths(3) = 100
        gridMateriali.ColWidths(4) = 100
        gridMateriali.ColWidths(5) = 100
        gridMateriali.ColWidths(6) = 100
        gridMateriali.ColWidths(7) = 100
        gridMateriali.ColWidths(1) = 600


    End Sub

    Public Sub Registra()

    End Sub

    ''' <summary>
    ''' Result objects supplied by the caller. New_Load reads items 0, 2, 4 and 6 and never changes
    ''' the list.
    ''' </summary>
    Public risultati As List(Of cl_calcola_risultati)
    ''' <summary>
    ''' Only the layout is built here. Values appear once risultati is set and New_Load is called.
    ''' </summary>
    Public Sub New()


        InitializeComponent()
        initForm()

    End Sub
End Class
End Namespace
