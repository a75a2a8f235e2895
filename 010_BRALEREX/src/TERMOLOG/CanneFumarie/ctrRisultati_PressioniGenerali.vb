' Displays three pressures in Pa for conditions A to D: generator differential pressure,
' combustion-air resistance and wind pressure. The constructor's initForm fixes the rows,
' descriptions, symbols and units. Once risultati is set, New_Load fills columns 3 to 6, makes
' every row static and sizes the control to fit its rows. Failing statements in both methods are
' skipped under On Error Resume Next.
Imports TERMOLOG.Strumenti
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Namespace TERMOLOG.CanneFumarie
Public Class ctrRisultati_PressioniGenerali

    ''' <summary>
    ''' New_Load reads indexes 0, 4, 2 and 6, so seven entries are needed for all four condition
    ''' columns to fill.
    ''' </summary>
    Public risultati As List(Of cl_calcola_risultati)

    Private Sub initForm()
        On Error Resume Next
        Dim gridrow As Integer
        ' This sets three data rows below header row 0, fixed before the grid is handed to
        ' initGriglia.
        Me.gridMateriali.RowCount = 3
        Dim ggg = Me.gridMateriali
        ' The grid goes through the local ggg and is written back, so the control keeps what
        ' initGriglia leaves in that variable.
        initGriglia(ggg, Me.BackColor, New BrushInfo(System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        Me.gridMateriali = ggg
        Me.gridMateriali.Font = fontNuovo12
        Me.gridMateriali.DefaultRowHeight = 26
        Me.gridMateriali.VScrollBehavior = GridScrollbarMode.Disabled

        Me.Padding = New Padding(0, 0, 0, 20)

        'descrizioni
        Me.gridMateriali(1, 1).Text = "Pressione differenziale del generatore"
        Me.gridMateriali(2, 1).Text = "Resistenza alla pressione effettiva dell’aria comburente"
        Me.gridMateriali(3, 1).Text = "Pressione generata dalla velocità del vento"


        'simboli
        gridrow = 1
        Me.gridMateriali(gridrow, 2).Text = "Pwo" : gridrow += 1
        Me.gridMateriali(gridrow, 2).Text = "pB" : gridrow += 1
        Me.gridMateriali(gridrow, 2).Text = "pL" : gridrow += 1

        'um
        gridrow = 1
        Me.gridMateriali(gridrow, 7).Text = "Pa" : gridrow += 1
        Me.gridMateriali(gridrow, 7).Text = "Pa" : gridrow += 1
        Me.gridMateriali(gridrow, 7).Text = "Pa" : gridrow += 1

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
            ' Choose is 1-based, so c - 2 turns columns 3 to 6 into indexes 0, 4, 2 and 6. For
            ' example, condition C shows risultati(2).
            condizioneColonnaRisultati = Choose(c - 2, 0, 4, 2, 6)
            gridrow = 1
            Me.gridMateriali(gridrow, c).Text = Me.risultati(condizioneColonnaRisultati).PWO.ToString("N1") : gridrow += 1
            Me.gridMateriali(gridrow, c).Text = Me.risultati(condizioneColonnaRisultati).PB.ToString("N1") : gridrow += 1
            ' The third row, labelled pL, is filled from the PLL field. All three pressures are
            ' shown with one decimal.
            Me.gridMateriali(gridrow, c).Text = Me.risultati(condizioneColonnaRisultati).PLL.ToString("N1") : gridrow += 1
        Next

        ' The loop covers rows 0 to 3 inclusive, so the header row also gets the column-1 border
        ' and the Static, display-only cell type.
        For r = 0 To Me.gridMateriali.RowCount
            Me.gridMateriali(r, 1).Borders.Left = bordoGrigio220
            Me.gridMateriali.RowStyles(r).CellType = "Static"
        Next

        ' (3 + 1) × 26 + 10 + 20 = 134 plus the title height. The last 20 matches the bottom
        ' padding set in initForm.
        Me.Height = ((Me.gridMateriali.RowCount + 1) * Me.gridMateriali.DefaultRowHeight) + 10 + Me.CtrTitolo1.Height + 20

        Me.gridMateriali.ColWidths(2) = 100
        Me.gridMateriali.ColWidths(3) = 100
        Me.gridMateriali.ColWidths(4) = 100
        Me.gridMateriali.ColWidths(5) = 100
        Me.gridMateriali.ColWidths(6) = 100
        Me.gridMateriali.ColWidths(7) = 100

        ' Column 1 is 600 wide for the long descriptions. With the six 100-wide columns, columns 1
        ' to 7 span 1200.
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
