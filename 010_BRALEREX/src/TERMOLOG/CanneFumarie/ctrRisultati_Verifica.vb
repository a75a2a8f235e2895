' A user control that shows a 16-row grid of pass/fail checks in four sections, A to D: pressure
' comparisons in Pa for A and B, temperature comparisons in °C for C and D. The constructor runs
' initForm, which writes the fixed headings, formulas and units. The caller must then fill
' risultati and call New_Load, which writes each compared pair into column 2 and SI or NO into
' column 4. The row positions in both methods must stay in step, because each method walks the
' rows with its own counter.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.Database
Imports TERMOLOG.Strumenti.Programma
Imports Servizi.manageJSON
Imports TERMOLOG.Strumenti
Imports Newtonsoft
Imports System.Web
Namespace TERMOLOG.CanneFumarie
Public Class ctrRisultati_Verifica

    ''' <summary>
    ''' Entries 0 to 11 are read by index, so at least 12 items are expected. With fewer, On Error
    ''' Resume Next skips each failing statement and those cells stay blank.
    ''' </summary>
    Public risultati As List(Of cl_calcola_risultati)

    Private Sub initForm()
        On Error Resume Next
        ' Syncfusion's RowCount leaves out header row 0, so rows 1 to 16 are available. Section A
        ' uses rows 1 to 5, B rows 6 to 10, C rows 11 to 13 and D rows 14 to 16.
        Me.gridMateriali.RowCount = 16
        '_________________________________________________________________________
        '
        '                   GRIGLIA
        '_________________________________________________________________________
        Griglia.initGriglia(Me.gridMateriali, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Me.gridMateriali.Font() = TERMOLOG.Strumenti.Programma.fontNuovo12
        Me.gridMateriali.DefaultRowHeight = 26
        ' The scrollbar is off because New_Load sizes the control tall enough to show every row.
        Me.gridMateriali.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.Padding = New Padding(0, 0, 0, 20)
        ' Each section heading row is followed directly by its check rows.
        Dim i As Integer = 1

        Me.gridMateriali.Item(i, 1).Text = "VERIFICA CONDIZIONE A: GENERATORE A POTENZA NOMINALE E TEMPERATURA ESTERNA MASSIMA"

        i += 1
        Me.gridMateriali.Item(i, 1).FloodCell = True
        Me.gridMateriali.Item(i, 1).Text = "PZO <= PZOe"

        i += 1
        Me.gridMateriali.Item(i, 1).Text = "PZO <= PZeccesso"
        i += 1
        Me.gridMateriali.Item(i, 1).Text = "PZO+PFV <= PZeccesso"
        i += 1
        Me.gridMateriali.Item(i, 1).Text = "PZOmin >= PZOemin"

        i += 1
        Me.gridMateriali.Item(i, 1).Text = "VERIFICA CONDIZIONE b: GENERATORE A POTENZA MINIMA E TEMPERATURA ESTERNA MASSIMA"

        i += 1
        Me.gridMateriali.Item(i, 1).FloodCell = True
        Me.gridMateriali.Item(i, 1).Text = "PZO <= PZOe"

        i += 1
        Me.gridMateriali.Item(i, 1).Text = "PZO <= PZeccesso"
        i += 1
        Me.gridMateriali.Item(i, 1).Text = "PZO+PFV <= PZeccesso"
        i += 1
        Me.gridMateriali.Item(i, 1).Text = "PZOmin >= PZOemin"

        i += 1
        Me.gridMateriali.Item(i, 1).Text = "VERIFICA CONDIZIONE C: GENERATORE A POTENZA NOMINALE E TEMPERATURA ESTERNA MINIMA"

        i += 1
        Me.gridMateriali.Item(i, 1).FloodCell = True
        Me.gridMateriali.Item(i, 1).Text = "Tiob>=Tg"
        i += 1
        Me.gridMateriali.Item(i, 1).Text = "Tirb>=Tg"

        i += 1
        Me.gridMateriali.Item(i, 1).Text = "VERIFICA CONDIZIONE D: GENERATORE A POTENZA MINIMA E TEMPERATURA ESTERNA MINIMA"

        i += 1
        Me.gridMateriali.Item(i, 1).FloodCell = True
        Me.gridMateriali.Item(i, 1).Text = "Tiob>=Tg"
        i += 1
        Me.gridMateriali.Item(i, 1).Text = "Tirb>=Tg"
        i += 1

        '_________________________________________________________________________
        '
        '                   UNITA MISURA
        '_________________________________________________________________________
        i = 2
        ' Units start at row 2, the first check under heading A.
        Me.gridMateriali.Item(i, 3).Text = "Pa"
        i += 1
        Me.gridMateriali.Item(i, 3).Text = "Pa"
        i += 1
        Me.gridMateriali.Item(i, 3).Text = "Pa"
        i += 1
        Me.gridMateriali.Item(i, 3).Text = "Pa"

        ' The first increment leaves row 5. The second skips heading row 6, so the B units land on
        ' rows 7 to 10.
        i += 1
        i += 1

        Me.gridMateriali.Item(i, 3).Text = "Pa"
        i += 1
        Me.gridMateriali.Item(i, 3).Text = "Pa"
        i += 1
        Me.gridMateriali.Item(i, 3).Text = "Pa"
        i += 1
        Me.gridMateriali.Item(i, 3).Text = "Pa"

        i += 1
        i += 1

        Me.gridMateriali.Item(i, 3).Text = "°C"
        i += 1
        Me.gridMateriali.Item(i, 3).Text = "°C"

        i += 1
        i += 1

        Me.gridMateriali.Item(i, 3).Text = "°C"
        i += 1
        Me.gridMateriali.Item(i, 3).Text = "°C"
        i += 1

        ' Row 0 holds the column headers. Column 2 (values) and column 4 (result) are left empty
        ' until New_Load fills them.
        Me.gridMateriali.Item(0, 1).Text = "CONDIZIONE"
        Me.gridMateriali.Item(0, 2).Text = "VALORI"
        Me.gridMateriali.Item(0, 3).Text = "UM"
        Me.gridMateriali.Item(0, 4).Text = "VERIFICA"
    End Sub
    ''' <summary>
    ''' Each check row gets "value&lt;=limit" with one decimal, plus SI when the comparison holds
    ''' and NO otherwise. The comparison uses the unrounded values. For example, PZO 12.34 against
    ''' PZOE 15 shows "12.3&lt;=15.0" and SI.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        Dim i As Integer = 2

        i = 2
        ' Condition A takes PZO and PZexcess from entry 1, and PZOE, PF and PZVexcess from entry
        ' 0.
        Me.gridMateriali.Item(i, 2).Text = Format(risultati(1).PZO, "0.0") & "<=" & Format(risultati(0).PZOE, "0.0")
        Me.gridMateriali.Item(i, 4).Text = IIf(risultati(1).PZO <= risultati(0).PZOE, "SI", "NO")

        i += 1
        Me.gridMateriali.Item(i, 2).Text = Format(risultati(1).PZO, "0.0") & "<=" & Format(risultati(1).PZexcess, "0.0")
        Me.gridMateriali.Item(i, 4).Text = IIf(risultati(1).PZO <= risultati(1).PZexcess, "SI", "NO")

        i += 1
        Me.gridMateriali.Item(i, 2).Text = Format(risultati(1).PZO + risultati(0).PF, "0.0") & "<=" & Format(risultati(0).PZVexcess, "0.0")
        Me.gridMateriali.Item(i, 4).Text = IIf(risultati(1).PZO + risultati(0).PF <= risultati(0).PZVexcess, "SI", "NO")

        i += 1
        ' A zero PWOmin on entry 9 turns the minimum-pressure row into "--" in both columns. The
        ' condition B row at the later branch tests the same entry 9.
        If risultati(9).PWOmin = 0 Then
            Me.gridMateriali.Item(i, 2).Text = "--"
            Me.gridMateriali.Item(i, 4).Text = "--"

            ' Both branches add one, so i reaches 6, the B heading. The following increment then
            ' moves it to 7. Dropping either increment would shift every later value by one row.
            i += 1
        Else
            Me.gridMateriali.Item(i, 2).Text = Format(risultati(9).PZOmin, "0.0") & ">=" & Format(risultati(8).PZOEmin, "0.0")

            Me.gridMateriali.Item(i, 4).Text = IIf(risultati(9).PZOmin >= risultati(8).PZOEmin, "SI", "NO")
            i += 1
        End If


        i += 1
        ' Condition B reads entries 5 and 4, and its minimum row reads entries 11 and 10.
        Me.gridMateriali.Item(i, 2).Text = Format(risultati(5).PZO, "0.0") & "<=" & Format(risultati(4).PZOE, "0.0")
        Me.gridMateriali.Item(i, 4).Text = IIf(risultati(5).PZO <= risultati(4).PZOE, "SI", "NO")

        i += 1
        Me.gridMateriali.Item(i, 2).Text = Format(risultati(5).PZO, "0.0") & "<=" & Format(risultati(5).PZexcess, "0.0")
        Me.gridMateriali.Item(i, 4).Text = IIf(risultati(5).PZO <= risultati(5).PZexcess, "SI", "NO")

        i += 1
        Me.gridMateriali.Item(i, 2).Text = Format(risultati(5).PZO + risultati(4).PF, "0.0") & "<=" & Format(risultati(4).PZVexcess, "0.0")
        Me.gridMateriali.Item(i, 4).Text = IIf(risultati(5).PZO + risultati(4).PF <= risultati(4).PZVexcess, "SI", "NO")

        i += 1
        If risultati(9).PWOmin = 0 Then
            Me.gridMateriali.Item(i, 2).Text = "--"
            Me.gridMateriali.Item(i, 4).Text = "--"
            i += 1
        Else
            Me.gridMateriali.Item(i, 2).Text = Format(risultati(11).PZOmin, "0.0") & ">=" & Format(risultati(10).PZOEmin, "0.0")

            Me.gridMateriali.Item(i, 4).Text = IIf(risultati(11).PZOmin >= risultati(10).PZOEmin, "SI", "NO")
            i += 1
        End If


        i += 1
        ' Condition C, at row 12, uses entry 3 only. A Tirb of zero is treated as absent and shown
        ' as "--".
        Me.gridMateriali.Item(i, 2).Text = Format(risultati(3).Tiob, "0.0") & ">=" & Format(risultati(3).TG, "0.0")
        Me.gridMateriali.Item(i, 4).Text = IIf(risultati(3).Tiob >= risultati(3).TG, "SI", "NO")

        i += 1
        If risultati(3).Tirb = 0 Then
            Me.gridMateriali.Item(i, 2).Text = "--"
            Me.gridMateriali.Item(i, 4).Text = "--"
            i += 1
        Else
            Me.gridMateriali.Item(i, 2).Text = Format(risultati(3).Tirb, "0.0") & ">=" & Format(risultati(3).TG, "0.0")
            Me.gridMateriali.Item(i, 4).Text = IIf(risultati(3).Tirb >= risultati(3).TG, "SI", "NO")
            i += 1
        End If

        i += 1
        ' Condition D, at row 15, uses entry 7 in the same way as condition C uses entry 3.
        Me.gridMateriali.Item(i, 2).Text = Format(risultati(7).Tiob, "0.0") & ">=" & Format(risultati(7).TG, "0.0")
        Me.gridMateriali.Item(i, 4).Text = IIf(risultati(7).Tiob >= risultati(7).TG, "SI", "NO")

        i += 1
        If risultati(7).Tirb = 0 Then
            Me.gridMateriali.Item(i, 2).Text = "--"
            Me.gridMateriali.Item(i, 4).Text = "--"
            i += 1
        Else
            Me.gridMateriali.Item(i, 2).Text = Format(risultati(7).Tirb, "0.0") & ">=" & Format(risultati(7).TG, "0.0")
            Me.gridMateriali.Item(i, 4).Text = IIf(risultati(7).Tirb >= risultati(7).TG, "SI", "NO")
            i += 1
        End If

        ' The loop runs from 0 to RowCount inclusive, rows 0 to 16. It gives column 1 a grey left
        ' border and makes every row Static, so the cells are shown and not edited.
        For i = 0 To Me.gridMateriali.RowCount
            Me.gridMateriali.Item(i, 1).Borders.Left = Griglia.bordoGrigio220
            Me.gridMateriali.RowStyles(i).CellType = "Static"
        Next
        ' With 16 rows of 26 pixels this is 17 × 26 + 10 + 20 = 472, plus the title control's
        ' height. The rows fit without the disabled scrollbar.
        Me.Height = (Me.gridMateriali.RowCount + 1) * Me.gridMateriali.DefaultRowHeight + 10 + CtrTitolo1.Height + 20

        Me.gridMateriali.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridMateriali.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridMateriali.ColStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        ' Column 1 is widest so the long section headings fit on one line.
        Me.gridMateriali.ColWidths(1) = 600
        Me.gridMateriali.ColWidths(2) = 180
        Me.gridMateriali.ColWidths(3) = 90
        Me.gridMateriali.ColWidths(4) = 90

    End Sub

    Public Sub Registra()

    End Sub
    ''' <summary>
    ''' InitializeComponent must run first, because it creates gridMateriali, which initForm fills.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta dalla Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub
End Class

End Namespace
