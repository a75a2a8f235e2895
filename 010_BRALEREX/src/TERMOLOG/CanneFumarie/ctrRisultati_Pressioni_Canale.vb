' Shows six pressure quantities, each in Pa, for four calculation conditions A to D, taking them
' from a list of cl_calcola_risultati. The constructor builds the static grid through initForm:
' headers in row 0, descriptions in column 1, symbols in column 2 and units in column 7. After the
' caller assigns risultati, New_Load fills columns 3 to 6 with PE, PG, PRR, PH, PF and PZOE from
' four chosen entries, then fixes borders, cell type, height and column widths. Both methods use
' On Error Resume Next, so any statement that throws is skipped and the next one runs.
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.CanneFumarie
Public Class ctrRisultati_Pressioni_Canale

    ''' <summary>
    ''' Only entries 0, 2, 4 and 6 are read. The list must be set before New_Load and contain at
    ''' least seven items.
    ''' </summary>
    Public risultati As List(Of cl_calcola_risultati)

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Lays out everything that does not depend on results; the value cells are filled afterwards
    ''' by New_Load.
    ''' </summary>
    Private Sub initForm()
#Enable Warning IDE1006 ' Naming Styles
        ' inizializzazione della griglia e delle etichette
        ' inizializzazioni per l'uscita del programma in caso di errori nel foglio di lavoro
        On Error Resume Next

        ' Six data rows plus header row 0 gives the seven rows that New_Load sizes the control
        ' for.
        Me.gridMateriali.RowCount = 6

        Strumenti.Griglia.initGriglia(Me.gridMateriali, MyBase.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        ' Formattazione delle righe della griglia
        Me.gridMateriali.Font = Strumenti.Programma.fontNuovo12
        Me.gridMateriali.DefaultRowHeight = 26
        ' Scrolling is disabled since the computed height already fits every row.
        Me.gridMateriali.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        ' The bottom padding of 20 matches the closing + 20 in New_Load's height formula.
        Me.Padding = New Padding(0, 0, 0, 20)


        ' The indexer is (row, column); rows 1 to 6 get their description in column 1.
        Me.gridMateriali(1, 1).Text = "Resistenza alla pressione dovuta ad attrito e forma del canale da fumo"

        Me.gridMateriali(2, 1).Text = "Differenza di pressione causata da variazione di velocità dei gas di scarico"
        Me.gridMateriali(3, 1).Text = "Resistenza alla pressione del canale da fumo"
        Me.gridMateriali(4, 1).Text = "Tiraggio teorico disponibile per effetto camino del canale da fumo"
        Me.gridMateriali(5, 1).Text = "Resistenza effettiva alla pressione del canale da fumo"
        Me.gridMateriali(6, 1).Text = "Pressione differenziale massima all’entrata dei gas di scarico nel camino"

        Dim ri As Integer
        ' Rows 1 to 6 of column 2 get the symbols in the same order as the properties written by
        ' New_Load: PE, PG, PRR, PH, PF, PZOE.
        ri = 1
        Me.gridMateriali(ri, 2).Text = "PEV"
        ri = ri + 1
        Me.gridMateriali(ri, 2).Text = "pGV"
        ri = ri + 1
        Me.gridMateriali(ri, 2).Text = "pRV"
        ri = ri + 1
        Me.gridMateriali(ri, 2).Text = "pHV"
        ri = ri + 1
        Me.gridMateriali(ri, 2).Text = "pFV"
        ri = ri + 1
        Me.gridMateriali(ri, 2).Text = "pZOe"
        ri = ri + 1
        ' Back to row 1 to set the unit of each row in column 7.
        ri = 1
        Me.gridMateriali(ri, 7).Text = "Pa"
        ri = ri + 1
        Me.gridMateriali(ri, 7).Text = "Pa"
        ri = ri + 1
        Me.gridMateriali(ri, 7).Text = "Pa"
        ri = ri + 1
        Me.gridMateriali(ri, 7).Text = "Pa"
        ri = ri + 1
        Me.gridMateriali(ri, 7).Text = "Pa"
        ri = ri + 1
        Me.gridMateriali(ri, 7).Text = "Pa"
        ri = ri + 1

        ' Header row; columns 3 to 6 are the conditions whose values come from New_Load.
        Me.gridMateriali(0, 1).Text = "DESCRIZIONE"
        Me.gridMateriali(0, 2).Text = "SIMBOLO"
        Me.gridMateriali(0, 3).Text = "CONDIZIONE A"
        Me.gridMateriali(0, 4).Text = "CONDIZIONE B"
        Me.gridMateriali(0, 5).Text = "CONDIZIONE C"
        Me.gridMateriali(0, 6).Text = "CONDIZIONE D"
        Me.gridMateriali(0, 7).Text = "UM"

        ' Centred symbol and unit columns; right-aligned value columns so the decimals line up.
        Me.gridMateriali.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.gridMateriali.ColStyles(7).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.gridMateriali.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridMateriali.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridMateriali.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridMateriali.ColStyles(6).HorizontalAlignment = GridHorizontalAlignment.Right
    End Sub

    ''' <summary>
    ''' Must be called after risultati is assigned. It writes the 24 value cells, then sets the
    ''' border, cell type, height and widths.
    ''' </summary>
    Public Sub New_Load()

        ' inizializzazioni per l'uscita del programma in caso di errori nel foglio di lavoro
        On Error Resume Next

        ' colonna serves as the row index (1 to 6) and riga as the column index (3 to 6), matching
        ' the (row, column) order of the indexer.
        Dim colonna As Integer = 1
        Dim riga As Integer = 3
        Dim indicerisultato As Integer

        ' la prima colonna contiene le condizioni, il resto gli ambienti
        While riga <= 6
            ' Picks the list entry for each condition column: 3 takes 0, 4 takes 4, 5 takes 2, 6
            ' takes 6. For example, riga = 6 gives riga - 2 = 4, so CONDIZIONE D shows
            ' risultati(6).
            Select Case riga - 2
                Case 1
                    indicerisultato = 0
                Case 2
                    indicerisultato = 4
                Case 3
                    indicerisultato = 2
                Case 4
                    indicerisultato = 6
            End Select

            colonna = 1
            ' One decimal in the current culture, so 7.96 is shown as 8.0. A Nothing or too short
            ' list makes this statement be skipped, leaving the cell unfilled.
            Me.gridMateriali(colonna, riga).Text = risultati(indicerisultato).PE.ToString("N1")

            colonna = colonna + 1
            Me.gridMateriali(colonna, riga).Text = risultati(indicerisultato).PG.ToString("N1")

            colonna = colonna + 1
            Me.gridMateriali(colonna, riga).Text = risultati(indicerisultato).PRR.ToString("N1")

            colonna = colonna + 1
            Me.gridMateriali(colonna, riga).Text = risultati(indicerisultato).PH.ToString("N1")

            colonna = colonna + 1
            Me.gridMateriali(colonna, riga).Text = risultati(indicerisultato).PF.ToString("N1")

            colonna = colonna + 1
            ' This last row shows PZOE, labelled pZOe in initForm.
            Me.gridMateriali(colonna, riga).Text = risultati(indicerisultato).PZOE.ToString("N1")

            colonna = colonna + 1

            riga = riga + 1
        End While

        ' le celle vuote della griglia acquistano bordi e stile identici alle precedenti
        For colonna = 0 To Me.gridMateriali.RowCount
            ' Runs for rows 0 to 6, header included. It adds a grey left border to column 1 and
            ' sets each row to the Static cell type.
            Me.gridMateriali(colonna, 1).Borders.Left = Strumenti.Griglia.bordoGrigio220
            Me.gridMateriali.RowStyles(colonna).CellType = "Static"
        Next

        ' regolazione dell'altezza totale
        Me.Height = (Me.gridMateriali.RowCount + 1) * Me.gridMateriali.DefaultRowHeight + 10 + Me.CtrTitolo1.Height + 20
        ' Height above is (6 + 1) × 26 + 10 + 20 = 212 pixels plus the title control's height.
        ' Columns 2 to 7 are each 100 wide.
        Me.gridMateriali.ColWidths(2) = 100
        Me.gridMateriali.ColWidths(3) = 100
        Me.gridMateriali.ColWidths(4) = 100
        Me.gridMateriali.ColWidths(5) = 100
        Me.gridMateriali.ColWidths(6) = 100
        Me.gridMateriali.ColWidths(7) = 100
        Me.gridMateriali.ColWidths(1) = 600
    End Sub

    Public Sub Registra()

    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' gridMateriali exists only after InitializeComponent, so initForm has to follow it. New_Load
    ''' is left to the caller.
    ''' </summary>
    Public Sub New()
#Enable Warning IDE1006 ' Naming Styles

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' inizializzazione della griglia
        initForm()


    End Sub

End Class
End Namespace
