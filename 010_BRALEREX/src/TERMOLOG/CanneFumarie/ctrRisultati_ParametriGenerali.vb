' Displays four general parameters (gas constant, outside air temperature, outside air pressure
' and outside air density) for conditions A to D in a read-only Syncfusion grid. The constructor
' calls initForm, which lays out the fixed text and alignment. The caller must then set risultati
' and call New_Load, which fills columns 3 to 6, locks the cells and sizes the control. Both
' methods run under On Error Resume Next, so a failing statement is skipped and the rest still
' runs.
Imports TERMOLOG.Strumenti
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.CanneFumarie
Public Class ctrRisultati_ParametriGenerali

    ''' <summary>
    ''' New_Load reads indexes 0, 4, 2 and 6, so the list needs at least seven entries. With fewer,
    ''' the affected cells stay empty and no error is raised.
    ''' </summary>
    Public risultati As List(Of cl_calcola_risultati)

    Private Sub initForm()
        On Error Resume Next
        Dim ggg = Me.gridMateriali
        ' The grid goes through the local ggg and is then assigned back, so the control keeps
        ' whatever initGriglia leaves in that variable.
        initGriglia(ggg, Me.BackColor, New BrushInfo(System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        Me.gridMateriali = ggg
        Me.gridMateriali.Font = fontNuovo12
        Me.gridMateriali.DefaultRowHeight = 26
        Me.gridMateriali.VScrollBehavior = GridScrollbarMode.Disabled

        Me.Padding = New Padding(0, 0, 0, 20)

        ' Row 0 holds the headers and rows 1 to 4 the parameters. Columns 1 to 7 match the header
        ' texts set below.
        Me.gridMateriali.RowCount = 4
        Me.gridMateriali.ColCount = 7

        Dim riga As Integer = 1
        'descrizioni
        Me.gridMateriali(riga, 1).Text = "Costante dei gas del gas di scarico" : riga += 1
        Me.gridMateriali(riga, 1).Text = "Temperatura dell’aria esterna" : riga += 1
        Me.gridMateriali(riga, 1).Text = "Pressione dell’aria esterna" : riga += 1
        Me.gridMateriali(riga, 1).Text = "Massa volumica dell’aria esterna" : riga += 1

        'simboli
        riga = 1
        Me.gridMateriali(riga, 2).Text = "R" : riga += 1
        Me.gridMateriali(riga, 2).Text = "TL" : riga += 1
        Me.gridMateriali(riga, 2).Text = "pL" : riga += 1
        Me.gridMateriali(riga, 2).Text = "ρL" : riga += 1

        'um
        riga = 1
        Me.gridMateriali(riga, 7).Text = "J/(kg K)" : riga += 1
        Me.gridMateriali(riga, 7).Text = "°C" : riga += 1
        Me.gridMateriali(riga, 7).Text = "Pa" : riga += 1
        Me.gridMateriali(riga, 7).Text = "Kg/m³" : riga += 1


        Me.gridMateriali.Item(0, 1).Text = "DESCRIZIONE"
        Me.gridMateriali.Item(0, 2).Text = "SIMBOLO"
        Me.gridMateriali.Item(0, 3).Text = "CONDIZIONE A"
        Me.gridMateriali.Item(0, 4).Text = "CONDIZIONE B"
        Me.gridMateriali.Item(0, 5).Text = "CONDIZIONE C"
        Me.gridMateriali.Item(0, 6).Text = "CONDIZIONE D"
        Me.gridMateriali.Item(0, 7).Text = "UM"

        Me.gridMateriali.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridMateriali.ColStyles(7).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        Me.gridMateriali.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridMateriali.ColStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridMateriali.ColStyles(5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridMateriali.ColStyles(6).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right


    End Sub

    Sub New_Load()
        On Error Resume Next
        Dim gridrow As Integer = 1

        'condizioni
        Dim condizioneColonnaRisultati As Integer
        For c As Integer = 3 To 6
            ' Choose is 1-based, so c - 2 maps columns 3, 4, 5 and 6 to result indexes 0, 4, 2 and
            ' 6. For example, condition B shows risultati(4), not risultati(1).
            condizioneColonnaRisultati = Choose(c - 2, 0, 4, 2, 6)
            gridrow = 1
            ' R gets two decimals, TL and PL one, and roL three. The N format applies the current
            ' culture's separators.
            Me.gridMateriali(gridrow, c).Text = Me.risultati(condizioneColonnaRisultati).R.ToString("N2") : gridrow += 1
            Me.gridMateriali(gridrow, c).Text = Me.risultati(condizioneColonnaRisultati).TL.ToString("N1") : gridrow += 1
            Me.gridMateriali(gridrow, c).Text = Me.risultati(condizioneColonnaRisultati).PL.ToString("N1") : gridrow += 1
            Me.gridMateriali(gridrow, c).Text = Me.risultati(condizioneColonnaRisultati).roL.ToString("N3") : gridrow += 1
        Next

        ' The loop includes header row 0, so that row also gets the column-1 left border and the
        ' Static cell type that makes it display-only.
        For r = 0 To Me.gridMateriali.RowCount
            Me.gridMateriali(r, 1).Borders.Left = bordoGrigio220
            Me.gridMateriali.RowStyles(r).CellType = "Static"
        Next

        ' With 4 rows of height 26 this is 5 × 26 + 10 + 20 = 160 plus the title height. The last
        ' 20 matches the bottom padding set in initForm.
        Me.Height = ((Me.gridMateriali.RowCount + 1) * Me.gridMateriali.DefaultRowHeight) + 10 + Me.CtrTitolo1.Height + 20

        Me.gridMateriali.ColWidths(2) = 100
        Me.gridMateriali.ColWidths(3) = 100
        Me.gridMateriali.ColWidths(4) = 100
        Me.gridMateriali.ColWidths(5) = 100
        Me.gridMateriali.ColWidths(6) = 100
        Me.gridMateriali.ColWidths(7) = 100

        Me.gridMateriali.ColWidths(1) = 600

    End Sub

    Sub Registra()

    End Sub

    Public Sub New()
        Me.InitializeComponent()
        Me.initForm()
    End Sub


End Class
End Namespace
