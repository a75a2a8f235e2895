' Lays out the recycled-material report on a Syncfusion grid as three kinds of table that share
' one twelve-column scheme. The first is a materials table with volume, weight and recycled or
' recyclable shares. The second is a verification table that compares a value with its limit, and
' the third is a checklist that uses only the first eight columns. Each table is drawn by a header
' call, then any number of row calls, then a closing call, in that order, all writing at the
' inherited current row nRiga, which aggiungiRiga advances. Each row call toggles the inherited
' riga_grigia flag to alternate plain and light grey rows, and the verification and checklist
' headers reset it. Most methods run under On Error Resume Next, so a failing statement is skipped
' and the rest of the row is still drawn.
Namespace CAM
Public Class clGriglia_VerificheRiciclato
    Inherits clGriglia_Verifiche

    ''' <summary>
    ''' nColonne is set to the last column, Verificato (12), which bounds the border loops of the
    ''' materials and verification tables and the default title width.
    ''' </summary>
    Public Sub New(ByRef _Grid As Syncfusion.Windows.Forms.Grid.GridControl)
        MyBase.new(_Grid)
        nColonne = E_COLONNA_MATERIA.Verificato
    End Sub

    Public Overrides Sub InitGrid()

        MyBase.InitGrid()

        ' Descrizione cells stay on one line and are cut with an ellipsis; the row methods put the
        ' full text in the cell tip.
        Grid.ColStyles(E_COLONNA_MATERIA.Descrizione).Trimming = Drawing.StringTrimming.EllipsisCharacter
        Grid.ColStyles(E_COLONNA_MATERIA.Descrizione).WrapText = False

    End Sub

    ''' <summary>
    ''' Column indexes, each one past the previous: 1 margin, 2 description, 3 volume, 4 spacer, 5
    ''' weight, 6 spacer, 7 to 10 value columns, 11 spacer, 12 result. The same columns mean
    ''' different things per table; in the materials table 7 to 10 hold recycled %, recycled kg,
    ''' recyclable % and recyclable kg, and 12 holds the structural flag.
    ''' </summary>
    Private Enum E_COLONNA_MATERIA

        Spazio_inizio = 1
        Descrizione = Spazio_inizio + 1
        Volume = Descrizione + 1
        Spazio_1 = Volume + 1
        Peso = Spazio_1 + 1
        Spazio_2 = Peso + 1
        ValorePrima = Spazio_2 + 1
        Valore = ValorePrima + 1
        Limite = Valore + 1
        Um = Limite + 1
        Spazio_3 = Um + 1
        Verificato = Spazio_3 + 1

    End Enum

    ''' <summary>
    ''' One materials-table row; on a total row only Descrizione and the three weights are shown.
    ''' </summary>
    Structure E_RIGA_VERIFICA_MATERIALE
        Public Descrizione As String
        Public Volume As Double
        Public Peso As Double

        Public PercRiciclato As Double
        Public PesoRiciclato As Double
        Public PercRiciclabile As Double
        Public PesoRiciclabile As Double
        Public Strutturale As Boolean

    End Structure

    Public Overrides Sub LarghezzaColonne()

        On Error Resume Next

        ' Column 1 is the narrow left margin; the spacers get width 0 so merging them into Volume,
        ' Peso and Um adds no visible width.
        _Grid.ColWidths(1) = 8
        _Grid.ColWidths(E_COLONNA_MATERIA.Spazio_1) = 0
        _Grid.ColWidths(E_COLONNA_MATERIA.Spazio_2) = 0
        _Grid.ColWidths(E_COLONNA_MATERIA.Spazio_3) = 0

        _Grid.ColWidths(E_COLONNA_MATERIA.Volume) = 80
        _Grid.ColWidths(E_COLONNA_MATERIA.Peso) = 80
        _Grid.ColWidths(E_COLONNA_MATERIA.ValorePrima) = 80
        _Grid.ColWidths(E_COLONNA_MATERIA.Valore) = 80
        _Grid.ColWidths(E_COLONNA_MATERIA.Limite) = 80
        _Grid.ColWidths(E_COLONNA_MATERIA.Um) = 80
        _Grid.ColWidths(E_COLONNA_MATERIA.Verificato) = 70

        _Grid.ColWidths(E_COLONNA_MATERIA.Descrizione) = 262


    End Sub

    Public Overrides Sub Tabella_Titolo(titolo As String, Optional commento As String = "", Optional checkList As Boolean = False)

        On Error Resume Next

        ' The title runs from column 2 (Descrizione) to Valore for a checklist, whose columns end
        ' there, or to the last column otherwise.
        Titolo_Commento(titolo, commento, 2, IIf(checkList, E_COLONNA_MATERIA.Valore, nColonne))

    End Sub

    Public Sub Tabella_Intestazione_Materiali()

        On Error Resume Next

        ' The row height and merges below act on nRiga as left by the base header call.
        Tabella_Intestazione()

        _Grid.RowHeights(nRiga) = 35

        ' Each value column is merged with the spacer to its right, the same pairs the data rows
        ' merge, so headers stay aligned with values.
        CoveredRanges(nRiga, E_COLONNA_MATERIA.Volume, nRiga, E_COLONNA_MATERIA.Spazio_1)
        CoveredRanges(nRiga, E_COLONNA_MATERIA.Peso, nRiga, E_COLONNA_MATERIA.Spazio_2)
        CoveredRanges(nRiga, E_COLONNA_MATERIA.Um, nRiga, E_COLONNA_MATERIA.Spazio_3)

        Grid(nRiga, E_COLONNA_MATERIA.Descrizione).Text = My.Resources.Materiale
        Grid(nRiga, E_COLONNA_MATERIA.Volume).Text = "Volume" & vbCrLf & "m³"
        Grid(nRiga, E_COLONNA_MATERIA.Peso).Text = "Peso" & vbCrLf & "kg"
        Grid(nRiga, E_COLONNA_MATERIA.ValorePrima).Text = "Materia" & vbCrLf & "riciclata %"
        Grid(nRiga, E_COLONNA_MATERIA.Valore).Text = "Peso materia" & vbCrLf & "riciclata kg"
        Grid(nRiga, E_COLONNA_MATERIA.Limite).Text = "Materia" & vbCrLf & "riciclabile %"
        Grid(nRiga, E_COLONNA_MATERIA.Um).Text = "Peso materia" & vbCrLf & "riciclabile kg"
        Grid(nRiga, E_COLONNA_MATERIA.Verificato).Text = "Strutturale"

    End Sub

    ''' <summary>
    ''' Appends one material row, or a bold total row when totale is True; on a total row volume,
    ''' both percentages and the structural flag are left blank.
    ''' </summary>
    Public Sub Tabella_Riga_Materiale(rigaMateriale As E_RIGA_VERIFICA_MATERIALE, Optional totale As Boolean = False)

        On Error Resume Next

        aggiungiRiga()

        If totale Then _Grid.RowStyles(nRiga).Font.Bold = True

        CoveredRanges(nRiga, E_COLONNA_MATERIA.Volume, nRiga, E_COLONNA_MATERIA.Spazio_1)
        CoveredRanges(nRiga, E_COLONNA_MATERIA.Peso, nRiga, E_COLONNA_MATERIA.Spazio_2)
        CoveredRanges(nRiga, E_COLONNA_MATERIA.Um, nRiga, E_COLONNA_MATERIA.Spazio_3)

        Grid(nRiga, E_COLONNA_MATERIA.Descrizione).Text = rigaMateriale.Descrizione
        ' The full description goes in the tooltip because InitGrid truncates the visible text.
        Grid(nRiga, E_COLONNA_MATERIA.Descrizione).CellTipText = Grid(nRiga, E_COLONNA_MATERIA.Descrizione).Text
        Grid(nRiga, E_COLONNA_MATERIA.Descrizione).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        ' Volume uses three decimals, weights none and percentages one, e.g. a volume of 1.23456
        ' shows as 1.235 and a weight of 1234.6 as 1,235, with separators following the current
        ' culture.
        Grid(nRiga, E_COLONNA_MATERIA.Volume).Text = IIf(totale, String.Empty, rigaMateriale.Volume.ToString("N3"))
        Grid(nRiga, E_COLONNA_MATERIA.Peso).Text = rigaMateriale.Peso.ToString("N0")

        Grid(nRiga, E_COLONNA_MATERIA.ValorePrima).Text = IIf(totale, String.Empty, rigaMateriale.PercRiciclato.ToString("N1"))
        Grid(nRiga, E_COLONNA_MATERIA.Valore).Text = rigaMateriale.PesoRiciclato.ToString("N0")
        Grid(nRiga, E_COLONNA_MATERIA.Limite).Text = IIf(totale, String.Empty, rigaMateriale.PercRiciclabile.ToString("N1"))
        Grid(nRiga, E_COLONNA_MATERIA.Um).Text = rigaMateriale.PesoRiciclabile.ToString("N0")
        Grid(nRiga, E_COLONNA_MATERIA.Verificato).Text = IIf(totale, String.Empty, IIf(rigaMateriale.Strutturale, My.Resources.SI, My.Resources.NO))
        Grid(nRiga, E_COLONNA_MATERIA.Verificato).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        ' Every column after the margin gets a black right edge and a grey bottom, and only
        ' Descrizione a black left edge, so cells are boxed; a total row also gets a black top
        ' line that sets it apart from the rows above.
        For nColonna As E_COLONNA_MATERIA = E_COLONNA_MATERIA.Spazio_inizio To nColonne

            If nColonna = E_COLONNA_MATERIA.Descrizione Then Grid_Cella_RigaSinistraNera(nRiga, nColonna)

            If Not nColonna = E_COLONNA_MATERIA.Spazio_inizio Then
                If totale Then Grid_Cella_RigaSopraNera(nRiga, nColonna)
                Grid_Cella_RigaSottoGrigia(nRiga, nColonna)
                Grid_Cella_RigaDestraNera(nRiga, nColonna)

                If riga_grigia Then Grid_Cella_RiempimentoGrigioChiaro(nRiga, nColonna)

            End If

        Next

        ' Toggling after each row means a row is shaded only when the one before it was not.
        riga_grigia = Not riga_grigia

    End Sub

    ''' <summary>
    ''' Closes the materials table with the base closing and adds nothing of its own.
    ''' </summary>
    Public Sub Tabella_Chiusura_Materiale()
        Tabella_Chiusura()
    End Sub

    ''' <summary>
    ''' riciclata picks the recycled or recyclable label for column 7, and categoria fills the
    ''' merged Descrizione–Volume cell.
    ''' </summary>
    Public Overloads Sub Tabella_Intestazione_Verifica(riciclata As Boolean, Optional categoria As String = "")

        On Error Resume Next

        aggiungiRiga()
        _Grid.RowHeights(nRiga) = 35
        _Grid.RowStyles(nRiga).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        ' Unlike the materials table, Volume is folded into the description here and Peso absorbs
        ' Spazio_2, while Spazio_1 and Spazio_3 stay separate and get no borders.
        CoveredRanges(nRiga, E_COLONNA_MATERIA.Descrizione, nRiga, E_COLONNA_MATERIA.Volume)
        CoveredRanges(nRiga, E_COLONNA_MATERIA.Peso, nRiga, E_COLONNA_MATERIA.Spazio_2)

        Grid(nRiga, E_COLONNA_MATERIA.Descrizione).Text = categoria
        Grid(nRiga, E_COLONNA_MATERIA.Descrizione).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Grid(nRiga, E_COLONNA_MATERIA.Peso).Text = "Peso" & vbCrLf & "totale kg"
        Grid(nRiga, E_COLONNA_MATERIA.ValorePrima).Text = "Peso materia" & vbCrLf & IIf(riciclata, "riciclata", "riciclabile") & " kg"
        Grid(nRiga, E_COLONNA_MATERIA.Valore).Text = My.Resources.Valore
        Grid(nRiga, E_COLONNA_MATERIA.Limite).Text = My.Resources.Limite
        Grid(nRiga, E_COLONNA_MATERIA.Um).Text = My.Resources.Um
        Grid(nRiga, E_COLONNA_MATERIA.Verificato).Text = My.Resources.Verificato

        For nColonna As E_COLONNA_MATERIA = E_COLONNA_MATERIA.Spazio_inizio To nColonne

            ' Black left edges on Descrizione, Peso and Verificato split the header into
            ' description, values and result groups.
            If nColonna = E_COLONNA_MATERIA.Descrizione OrElse nColonna = E_COLONNA_MATERIA.Peso OrElse nColonna = E_COLONNA_MATERIA.Verificato Then
                Grid_Cella_RigaSinistraNera(nRiga, nColonna)
            End If
            If nColonna <> E_COLONNA_MATERIA.Spazio_inizio AndAlso
               nColonna <> E_COLONNA_MATERIA.Spazio_1 AndAlso
               nColonna <> E_COLONNA_MATERIA.Spazio_3 Then
                Grid_Cella_RigaSopraNera(nRiga, nColonna)
                Grid_Cella_RigaSottoNera(nRiga, nColonna)
                Grid_Cella_RigaDestraNera(nRiga, nColonna)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, nColonna)
            End If
        Next

        ' Resetting the flag leaves the first verification row unshaded.
        riga_grigia = False

    End Sub

    ''' <summary>
    ''' totale is the total weight shown in the Peso column; the same figure can be passed for every
    ''' row of one table.
    ''' </summary>
    Public Overloads Sub Tabella_Riga_Verifica(rigaVerifica As clGriglia_Verifiche.E_RIGA_VERIFICA, totale As Double)

        On Error Resume Next

        aggiungiRiga()

        CoveredRanges(nRiga, E_COLONNA_MATERIA.Descrizione, nRiga, E_COLONNA_MATERIA.Volume)
        CoveredRanges(nRiga, E_COLONNA_MATERIA.Peso, nRiga, E_COLONNA_MATERIA.Spazio_2)

        Grid(nRiga, E_COLONNA_MATERIA.Descrizione).Text = rigaVerifica.Descrizione
        Grid(nRiga, E_COLONNA_MATERIA.Descrizione).CellTipText = Grid(nRiga, E_COLONNA_MATERIA.Descrizione).Text
        Grid(nRiga, E_COLONNA_MATERIA.Descrizione).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Grid(nRiga, E_COLONNA_MATERIA.Peso).Text = totale.ToString("N0")
        ' The weight in column 7 is shown as a whole number, value and limit with one decimal, and
        ' Um as plain text.
        Grid(nRiga, E_COLONNA_MATERIA.ValorePrima).Text = rigaVerifica.ValorePrima.Value.ToString("N0")
        Grid(nRiga, E_COLONNA_MATERIA.Valore).Text = rigaVerifica.Valore.ToString("N1")
        Grid(nRiga, E_COLONNA_MATERIA.Limite).Text = rigaVerifica.Limite.ToString("N1")
        Grid(nRiga, E_COLONNA_MATERIA.Um).Text = rigaVerifica.Um
        Grid(nRiga, E_COLONNA_MATERIA.Um).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        ' The result shows "-" unless VerificaOK is set; then it shows a bold SI or NO in
        ' colore_SI or colore_NO, e.g. VerificaOK True with Verificato False gives a bold NO in
        ' colore_NO.
        Grid(nRiga, E_COLONNA_MATERIA.Verificato).Text = "-"
        If rigaVerifica.VerificaOK Then

            Grid(nRiga, E_COLONNA_MATERIA.Verificato).Text = IIf(rigaVerifica.Verificato, My.Resources.SI, My.Resources.NO)
            Grid(nRiga, E_COLONNA_MATERIA.Verificato).TextColor = IIf(rigaVerifica.Verificato, clGriglia_Base.colore_SI, clGriglia_Base.colore_NO)
            Grid(nRiga, E_COLONNA_MATERIA.Verificato).Font.Bold = True

        End If
        Grid(nRiga, E_COLONNA_MATERIA.Verificato).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        For nColonna As E_COLONNA_MATERIA = E_COLONNA_MATERIA.Spazio_inizio To nColonne

            If nColonna = E_COLONNA_MATERIA.Descrizione OrElse nColonna = E_COLONNA_MATERIA.Peso OrElse nColonna = E_COLONNA_MATERIA.Verificato Then
                Grid_Cella_RigaSinistraNera(nRiga, nColonna)
            End If

            ' Uses the same border groups as the header, but with grey bottom lines and
            ' alternating fill in place of the header's fixed grey fill.
            If nColonna <> E_COLONNA_MATERIA.Spazio_inizio AndAlso
               nColonna <> E_COLONNA_MATERIA.Spazio_1 AndAlso
               nColonna <> E_COLONNA_MATERIA.Spazio_3 Then
                Grid_Cella_RigaSottoGrigia(nRiga, nColonna)
                Grid_Cella_RigaDestraNera(nRiga, nColonna)

                If riga_grigia Then Grid_Cella_RiempimentoGrigioChiaro(nRiga, nColonna)

            End If

        Next

        riga_grigia = Not riga_grigia

    End Sub

    Public Overrides Sub Tabella_Chiusura_Verifica()

        On Error Resume Next

        ' Draws a black bottom line under the last verification row, skipping the margin and the
        ' two unbordered spacers, then adds an empty row so the next table starts after a gap.
        For nColonna As E_COLONNA_MATERIA = E_COLONNA_MATERIA.Spazio_inizio To nColonne
            If nColonna <> E_COLONNA_MATERIA.Spazio_1 AndAlso
               nColonna <> E_COLONNA_MATERIA.Spazio_3 AndAlso
               nColonna <> E_COLONNA_MATERIA.Spazio_inizio Then
                Grid_Cella_RigaSottoNera(nRiga, nColonna)
            End If
        Next

        aggiungiRiga()

    End Sub

    Public Overrides Sub Tabella_Verifiche_Negative(nrRiga As Integer, elementi As List(Of String), aggiungiAnalisi As Boolean)

        On Error Resume Next

        ' Passes the Valore column to the base overload.
        Tabella_Verifiche_Negative(nrRiga, E_COLONNA_MATERIA.Valore, elementi, aggiungiAnalisi)

    End Sub

    ''' <summary>
    ''' The checklist uses columns 1 to 8 only: Descrizione to Peso merged for the item text, then
    ''' col1 in column 7 and col2 in column 8.
    ''' </summary>
    Public Overrides Sub Tabella_Intestazione_CheckList(Optional col1 As String = "", Optional col2 As String = "")

        On Error Resume Next

        ' Null or empty labels fall back to the resource texts Esito and Verificato.
        If String.IsNullOrEmpty(col1) Then col1 = My.Resources.Esito
        If String.IsNullOrEmpty(col2) Then col2 = My.Resources.Verificato

        aggiungiRiga()
        _Grid.RowStyles(nRiga).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        CoveredRanges(nRiga, E_COLONNA_MATERIA.Descrizione, nRiga, E_COLONNA_MATERIA.Peso)

        Grid(nRiga, E_COLONNA_MATERIA.ValorePrima).Text = col1
        Grid(nRiga, E_COLONNA_MATERIA.Valore).Text = col2

        For nColonna As E_COLONNA_MATERIA = E_COLONNA_MATERIA.Spazio_inizio To E_COLONNA_MATERIA.Valore

            If nColonna = E_COLONNA_MATERIA.Descrizione OrElse nColonna = E_COLONNA_MATERIA.ValorePrima Then Grid_Cella_RigaSinistraNera(nRiga, nColonna)

            ' Spazio_2 lies outside the 2 to 5 merge and has zero width, so it gets no borders,
            ' while Spazio_1 sits inside the merge.
            If Not nColonna = E_COLONNA_MATERIA.Spazio_inizio AndAlso
               Not nColonna = E_COLONNA_MATERIA.Spazio_1 AndAlso
               Not nColonna = E_COLONNA_MATERIA.Spazio_2 Then
                Grid_Cella_RigaSopraNera(nRiga, nColonna)
                Grid_Cella_RigaSottoNera(nRiga, nColonna)
                Grid_Cella_RigaDestraNera(nRiga, nColonna)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, nColonna)
            End If

        Next

        riga_grigia = False

    End Sub

    ''' <summary>
    ''' Appends one checklist row with the header's merge and border groups, grey bottoms and
    ''' alternating fill.
    ''' </summary>
    Public Overrides Sub Tabella_Riga_CheckList(verifica As String, col1 As String, col2 As String)

        On Error Resume Next

        aggiungiRiga()
        CoveredRanges(nRiga, E_COLONNA_MATERIA.Descrizione, nRiga, E_COLONNA_MATERIA.Peso)
        Grid(nRiga, E_COLONNA_MATERIA.Descrizione).Text = verifica
        Grid(nRiga, E_COLONNA_MATERIA.Descrizione).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Grid(nRiga, E_COLONNA_MATERIA.ValorePrima).Text = col1

        Grid(nRiga, E_COLONNA_MATERIA.Valore).Text = col2

        For nColonna As E_COLONNA_MATERIA = E_COLONNA_MATERIA.Spazio_inizio To E_COLONNA_MATERIA.Valore

            If nColonna = E_COLONNA_MATERIA.Descrizione OrElse nColonna = E_COLONNA_MATERIA.ValorePrima Then
                Grid_Cella_RigaSinistraNera(nRiga, nColonna)
            End If
            If Not nColonna = E_COLONNA_MATERIA.Spazio_inizio AndAlso
               Not nColonna = E_COLONNA_MATERIA.Spazio_1 AndAlso
               Not nColonna = E_COLONNA_MATERIA.Spazio_2 Then
                Grid_Cella_RigaSottoGrigia(nRiga, nColonna)
                Grid_Cella_RigaDestraNera(nRiga, nColonna)

                If riga_grigia Then
                    Grid_Cella_RiempimentoGrigioChiaro(nRiga, nColonna)
                End If
            End If
        Next

        riga_grigia = Not riga_grigia

    End Sub

    Public Overrides Sub Tabella_Riga_CheckList(verifica As String)

        On Error Resume Next

        ' The three-argument call has already advanced nRiga, so the centring below acts on the
        ' row it just wrote.
        Tabella_Riga_CheckList(verifica, My.Resources.N_C, "-")
        Grid(nRiga, E_COLONNA_MATERIA.ValorePrima).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Grid(nRiga, E_COLONNA_MATERIA.Valore).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

    End Sub


    ''' <summary>
    ''' Fills the result cells of an earlier checklist row addressed by nrRiga, e.g. totale 4 and
    ''' verificati 3 gives "3 / 4" and a bold NO in colore_NO, while 4 of 4 gives SI; with totale 0
    ''' or less nothing is written and the row keeps its text.
    ''' </summary>
    Public Overrides Sub Tabella_Valore_CheckList(nrRiga As Integer, totale As Integer, verificati As Integer)

        On Error Resume Next

        If totale > 0 Then
            Grid(nrRiga, E_COLONNA_MATERIA.ValorePrima).Text = verificati & " / " & totale
            Grid(nrRiga, E_COLONNA_MATERIA.Valore).Text = IIf(totale = verificati, My.Resources.SI, My.Resources.NO)
            Grid(nrRiga, E_COLONNA_MATERIA.Valore).TextColor = IIf(totale = verificati, clGriglia_Base.colore_SI, clGriglia_Base.colore_NO)
            Grid(nrRiga, E_COLONNA_MATERIA.Valore).Font.Bold = True
        End If

    End Sub

    Public Overrides Sub Tabella_Valore_CheckList_Totale(nrRiga As Integer, verificato As Boolean, nzeb As Boolean)

        On Error Resume Next

        ' Passes the Peso column to the base overload; nzeb is not forwarded, and False is sent
        ' every time.
        Tabella_Valore_CheckList_Totale(nrRiga, E_COLONNA_MATERIA.Peso, verificato, False)

    End Sub

    Public Overrides Sub Tabella_Chiusura_CheckList(Optional aggiungiTotale As Boolean = True)

        On Error Resume Next

        ' Draws a black bottom line under the last checklist row on columns 2 to 8 except the
        ' spacers; the new row then added gets columns 7 and 8 merged when aggiungiTotale is set,
        ' and one more row follows it.
        For nColonna As E_COLONNA_MATERIA = E_COLONNA_MATERIA.Spazio_inizio To E_COLONNA_MATERIA.Valore

            If Not nColonna = E_COLONNA_MATERIA.Spazio_1 AndAlso
                Not nColonna = E_COLONNA_MATERIA.Spazio_2 AndAlso
                Not nColonna = E_COLONNA_MATERIA.Spazio_inizio Then
                Grid_Cella_RigaSottoNera(nRiga, nColonna)
            End If

        Next

        aggiungiRiga()

        If aggiungiTotale Then
            CoveredRanges(nRiga, E_COLONNA_MATERIA.ValorePrima, nRiga, E_COLONNA_MATERIA.Valore)
            aggiungiRiga()
        End If

    End Sub


End Class

End Namespace
