' Shows six pressure quantities, each in Pa, for four calculation conditions A to D, taking them
' from a list of cl_calcola_risultati. The constructor calls initForm, which builds the fixed
' layout: header row 0, a description in column 1, a symbol in column 2 and the unit in column 7.
' The caller then assigns risultati and calls New_Load. New_Load copies PE, PG, PRR, PH, PF and
' PZO of four chosen list entries into columns 3 to 6, then sets borders, cell type, height and
' widths. Both methods run under On Error Resume Next, so a failing statement is skipped instead
' of raising.
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.CanneFumarie
Public Class ctrRisultati_Pressioni_Camino

    ''' <summary>
    ''' New_Load reads entries 0, 2, 4 and 6 only. The list must therefore be assigned before
    ''' New_Load and hold at least seven entries.
    ''' </summary>
    Public risultati As List(Of cl_calcola_risultati)

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Writes only the fixed labels and alignment. The value cells in rows 1 to 6 of columns 3 to 6
    ''' are left for New_Load.
    ''' </summary>
    Private Sub initForm()
#Enable Warning IDE1006 ' Naming Styles
        ' inizializzazione della griglia e delle etichette
        ' inizializzazioni per l'uscita del programma in caso di errori nel foglio di lavoro
        On Error Resume Next

        ' One row per pressure quantity; together with header row 0 the grid shows seven rows.
        Me.gridMateriali.RowCount = 6

        Strumenti.Griglia.initGriglia(Me.gridMateriali, MyBase.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        ' Formattazione delle righe della griglia
        Me.gridMateriali.Font = Strumenti.Programma.fontNuovo12
        Me.gridMateriali.DefaultRowHeight = 26
        ' Vertical scrolling is off because New_Load sizes the control to show every row.
        Me.gridMateriali.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        ' This 20-pixel bottom padding pairs with the final + 20 in the height computed by
        ' New_Load.
        Me.Padding = New Padding(0, 0, 0, 20)


        ' The grid indexer takes (row, column), so each description goes in column 1 of rows 1 to
        ' 6.
        Me.gridMateriali(1, 1).Text = "Resistenza alla pressione dovuta ad attrito e forma del camino"

        Me.gridMateriali(2, 1).Text = "Differenza di pressione causata da variazione di velocità dei gas di scarico"
        Me.gridMateriali(3, 1).Text = "Resistenza alla pressione del camino"
        Me.gridMateriali(4, 1).Text = "Tiraggio teorico disponibile per effetto camino nel camino"
        Me.gridMateriali(5, 1).Text = "Resistenza effettiva alla pressione del canale da fumo"
        Me.gridMateriali(6, 1).Text = "Pressione positiva all’entrata dei gas di scarico nel camino"

        Dim ri As Integer
        ' ri walks rows 1 to 6, so each symbol sits beside its description and beside the property
        ' New_Load writes in that row: PE, PG, PRR, PH, PF, PZO.
        ri = 1
        Me.gridMateriali(ri, 2).Text = "PEC"
        ri = ri + 1
        Me.gridMateriali(ri, 2).Text = "pGC"
        ri = ri + 1
        Me.gridMateriali(ri, 2).Text = "pRC"
        ri = ri + 1
        Me.gridMateriali(ri, 2).Text = "pHC"
        ri = ri + 1
        Me.gridMateriali(ri, 2).Text = "pFV"
        ri = ri + 1
        Me.gridMateriali(ri, 2).Text = "pZO"
        ri = ri + 1
        ' Restarts at row 1 to put the unit of every row in column 7.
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

        ' Columns 3 to 6 are the four conditions whose values New_Load fills in.
        Me.gridMateriali(0, 1).Text = "DESCRIZIONE"
        Me.gridMateriali(0, 2).Text = "SIMBOLO"
        Me.gridMateriali(0, 3).Text = "CONDIZIONE A"
        Me.gridMateriali(0, 4).Text = "CONDIZIONE B"
        Me.gridMateriali(0, 5).Text = "CONDIZIONE C"
        Me.gridMateriali(0, 6).Text = "CONDIZIONE D"
        Me.gridMateriali(0, 7).Text = "UM"

        ' Symbols and units are centred, and the numeric columns 3 to 6 are right-aligned so the
        ' one-decimal values line up.
        Me.gridMateriali.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.gridMateriali.ColStyles(7).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.gridMateriali.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridMateriali.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridMateriali.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.gridMateriali.ColStyles(6).HorizontalAlignment = GridHorizontalAlignment.Right
    End Sub

    Public Sub New_Load()

        ' inizializzazioni per l'uscita del programma in caso di errori nel foglio di lavoro
        On Error Resume Next

        ' colonna is used as the grid row (1 to 6, one per quantity) and riga as the grid column
        ' (3 to 6, one per condition), because the indexer takes (row, column).
        Dim colonna As Integer = 1
        Dim riga As Integer = 3
        Dim indicerisultato As Integer

        ' la prima colonna contiene le condizioni, il resto gli ambienti
        While riga <= 6
            ' Maps each condition column to a list entry: column 3 takes entry 0, 4 takes 4, 5
            ' takes 2 and 6 takes 6. For example, riga = 5 gives riga - 2 = 3, so CONDIZIONE C
            ' shows risultati(2).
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
            ' N1 keeps one decimal in the current culture, so 12.345 becomes 12.3. If risultati is
            ' Nothing or too short, this statement is skipped and the cell is not filled.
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
            Me.gridMateriali(colonna, riga).Text = risultati(indicerisultato).PZO.ToString("N1")

            colonna = colonna + 1

            riga = riga + 1
        End While

        ' le celle vuote della griglia acquistano bordi e stile identici alle precedenti
        For colonna = 0 To Me.gridMateriali.RowCount
            ' The loop covers rows 0 to RowCount, that is 0 to 6, including the header row. It
            ' gives column 1 of each row a grey left border and makes each whole row use the
            ' Static cell type.
            Me.gridMateriali(colonna, 1).Borders.Left = Strumenti.Griglia.bordoGrigio220
            Me.gridMateriali.RowStyles(colonna).CellType = "Static"
        Next

        ' regolazione dell'altezza totale
        Me.Height = (Me.gridMateriali.RowCount + 1) * Me.gridMateriali.DefaultRowHeight + 10 + Me.CtrTitolo1.Height + 20
        ' The height set just above works out to (6 + 1) × 26 + 10 + 20 = 212 pixels plus the
        ' title control's height. Column 1 gets 600 pixels for the long descriptions.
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
    ''' InitializeComponent must run first because it creates gridMateriali, which initForm formats.
    ''' The value cells stay empty until the caller runs New_Load.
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
