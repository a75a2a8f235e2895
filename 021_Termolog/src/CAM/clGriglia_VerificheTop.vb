' Lays out verification tables on a Syncfusion GridControl with 27 columns: a narrow spacer, a
' wide label column, 24 hourly columns for hours 0 to 23, and a final Verificato column.
' Single-value and checklist rows merge these columns into wider blocks for description, previous
' value, value, limit and unit. Hourly rows instead put one value in each of the 24 hour columns.
' Row methods call aggiungiRiga and then write into nRiga, the current row index shared with the
' base class. The shared riga_grigia flag decides whether a row gets a light grey fill; the hourly
' method toggles it and the other row methods reset it to False. Nearly every method runs under On
' Error Resume Next, so a failing cell operation is skipped and the table is still built.
Option Explicit On

Imports Syncfusion.Windows.Forms.Grid

Namespace CAM
    Public Class clGriglia_VerificheTop
        Inherits clGriglia_Verifiche

        ''' <summary>
        ''' Column positions for the hourly layout: hour h sits in column h + 3, so Ora_00 is 3 and
        ''' Ora_23 is 26, and hour 13 lands in column 16. The border loops below step through this
        ''' enum from Spazio_inizio to nColonne, that is from 1 to 27.
        ''' </summary>
        Private Enum E_COLONNA_TOP
            Spazio_inizio = 1
            Legenda = 2
            Ora_00 = 3
            Ora_23 = 26
            Verificato = 27
        End Enum

        ''' <summary>
        ''' These are the start columns of the merged blocks used by single-value and checklist
        ''' rows. Each block runs up to the next start minus one: ValorePrima covers 16 to 18,
        ''' Valore 19 to 21, Limite 22 to 24 and Um 25 to 26, with Verificato alone in 27.
        ''' </summary>
        Private ReadOnly Property E_COLONNA_Descrizione As Integer
            Get
                Return 2
            End Get
        End Property
        Private ReadOnly Property E_COLONNA_ValorePrima As Integer
            Get
                Return 16
            End Get
        End Property
        Private ReadOnly Property E_COLONNA_Valore As Integer
            Get
                Return 19
            End Get
        End Property
        Private ReadOnly Property E_COLONNA_Limite As Integer
            Get
                Return 22
            End Get
        End Property
        Private ReadOnly Property E_COLONNA_Um As Integer
            Get
                Return 25
            End Get
        End Property
        Private ReadOnly Property E_COLONNA_Verificato As Integer
            Get
                Return 27
            End Get
        End Property

        ''' <summary>
        ''' Sets the column count to 27 after the base constructor has run. LarghezzaColonne and the
        ''' row border loops use nColonne as their last column.
        ''' </summary>
        Public Sub New(ByRef _Grid As GridControl)
            MyBase.New(_Grid)
            nColonne = 27
        End Sub

        ''' <summary>
        ''' The total width comes to 8 + 142 + 24 × 30 + 60 = 930. Column 2 lies outside the 3 to 26
        ''' loop, so the order of these assignments does not change the result.
        ''' </summary>
        Public Overrides Sub LarghezzaColonne()
            On Error Resume Next
            ' primo colonnino
            Grid.ColWidths(1) = 8
            'ultima colonna
            Grid.ColWidths(nColonne) = 60
            ' colonne centrali
            For i As Int16 = 3 To 26
                Grid.ColWidths(i) = 30
            Next
            ' seconda colonna (nomi spazi)
            Grid.ColWidths(2) = 142
        End Sub

        ''' <summary>
        ''' With riassunto set, the header uses the merged value/limit layout of the override below.
        ''' Otherwise it labels the 24 hour columns 0 to 23 (column i gets i - 3) and puts
        ''' Verificato in the last column, matching the rows written by the E_RIGA_VERIFICA_TOP
        ''' overload.
        ''' </summary>
        Public Overloads Sub Tabella_Intestazione_Verifica(riassunto As Boolean)
            On Error Resume Next
            If riassunto Then
                Tabella_Intestazione_Verifica()
            Else
                Tabella_Intestazione()
                Grid(nRiga, nColonne).Text = My.Resources.Verificato
                For i As Int16 = 3 To 26
                    Grid(nRiga, i).Text = ((i - 3)).ToString("N0")
                Next
            End If
        End Sub
        ''' <summary>
        ''' Header for single-value rows, using the same merges as Tabella_Riga_Verifica so each
        ''' title sits above its values. The description spans 2 to 15 when valorePrima is set,
        ''' leaving 16 to 18 for the previous value, and spans 2 to 18 otherwise. A blank col1 or
        ''' col2 falls back to the Valore or Limite resource text.
        ''' </summary>
        Public Overrides Sub Tabella_Intestazione_Verifica(Optional Descrizione As String = "",
                                                           Optional valorePrima As Boolean = False,
                                                           Optional col1 As String = "",
                                                           Optional col2 As String = "")
            On Error Resume Next
            Tabella_Intestazione()
            Grid(nRiga, E_COLONNA_Verificato).Text = My.Resources.Verificato
            ' Merges run from the right: Um 25 to 26, Limite 22 to 24, then Valore 19 to 21. Each
            ' block ends one column before the next block's start.
            CoveredRanges(nRiga, E_COLONNA_Um, nRiga, 26)
            CoveredRanges(nRiga, E_COLONNA_Limite, nRiga, E_COLONNA_Um - 1)
            CoveredRanges(nRiga, E_COLONNA_Valore, nRiga, E_COLONNA_Limite - 1)
            If valorePrima Then
                CoveredRanges(nRiga, E_COLONNA_ValorePrima, nRiga, E_COLONNA_Valore - 1)
                Grid(nRiga, E_COLONNA_ValorePrima).Text = My.Resources.Valore_prima
            Else
                CoveredRanges(nRiga, E_COLONNA_Descrizione, nRiga, E_COLONNA_Valore - 1)
            End If
            ' An empty Descrizione leaves column 2 as Tabella_Intestazione left it.
            If Descrizione <> "" Then
                Grid(nRiga, E_COLONNA_Descrizione).Text = Descrizione
                Grid(nRiga, E_COLONNA_Descrizione).HorizontalAlignment = GridHorizontalAlignment.Left
            End If
            If String.IsNullOrEmpty(col1) Then
                col1 = My.Resources.Valore
            End If
            If String.IsNullOrEmpty(col2) Then
                col2 = My.Resources.Limite
            End If
            Grid(nRiga, E_COLONNA_Valore).Text = col1
            Grid(nRiga, E_COLONNA_Limite).Text = col2
            Grid(nRiga, E_COLONNA_Um).Text = My.Resources.Um
            Grid(nRiga, E_COLONNA_Verificato).Text = My.Resources.Verificato
        End Sub
        ''' <summary>
        ''' Writes one hourly result as a pair of rows. Row nRiga - 1 holds θint;op values from Top
        ''' and row nRiga holds Δθ values from Delta, both for hours 0 to 23 in columns 3 to 26.
        ''' Column 27 is merged across the pair and shows the overall SI/NO from VerificaOK.
        ''' </summary>
        Public Overloads Sub Tabella_Riga_Verifica(rigaVerifica As E_RIGA_VERIFICA_TOP)
            On Error Resume Next
            aggiungiRiga()
            aggiungiRiga()
            ' After the two aggiungiRiga calls the pair is nRiga - 1 and nRiga, and merging column
            ' 27 over both makes a single verdict cell.
            CoveredRanges(nRiga - 1, 27, nRiga, 27)
            Grid(nRiga - 1, 2).Text = "θint;op [°C]"
            Grid(nRiga - 1, 2).HorizontalAlignment = GridHorizontalAlignment.Left
            Grid(nRiga, 2).Text = "Δθ [°C]"
            Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
            For i As Int16 = 0 To 23
                ' When an array is shorter than 24 entries, or an entry is NaN, that hour shows
                ' N_C centred instead of a number. Values are written with one decimal, so 26.437
                ' becomes 26.4, using the current culture's separators.
                If i >= rigaVerifica.Top.Length OrElse Double.IsNaN(rigaVerifica.Top(i)) Then
                    Grid(nRiga - 1, 3 + i).CellValue = My.Resources.N_C
                    Grid(nRiga - 1, 3 + i).HorizontalAlignment = GridHorizontalAlignment.Center
                Else
                    Grid(nRiga - 1, 3 + i).CellValue = rigaVerifica.Top(i).ToString("N1")
                End If
                If i >= rigaVerifica.Delta.Length OrElse Double.IsNaN(rigaVerifica.Delta(i)) Then
                    Grid(nRiga, 3 + i).CellValue = My.Resources.N_C
                    Grid(nRiga, 3 + i).HorizontalAlignment = GridHorizontalAlignment.Center
                Else
                    Grid(nRiga, 3 + i).CellValue = rigaVerifica.Delta(i).ToString("N1")
                End If
                ' Hours past the end of the Verificato array are coloured colore_NO; otherwise the
                ' hour's flag picks colore_SI or colore_NO. Only the Δθ row receives these
                ' colours.
                If i >= rigaVerifica.Verificato.Length OrElse Double.IsNaN(CInt(rigaVerifica.Verificato(i))) Then
                    Grid(nRiga, 3 + i).TextColor = colore_NO
                Else
                    Grid(nRiga, 3 + i).TextColor = CType(IIf(rigaVerifica.Verificato(i), colore_SI, colore_NO), Drawing.Color)
                End If
            Next
            Grid(nRiga - 1, 27).Text = CStr(IIf(rigaVerifica.VerificaOK, My.Resources.SI, My.Resources.NO))
            Grid(nRiga - 1, 27).TextColor = CType(IIf(rigaVerifica.VerificaOK, colore_SI, colore_NO), Drawing.Color)
            Grid(nRiga - 1, 27).Font.Bold = True
            Grid(nRiga - 1, 27).HorizontalAlignment = GridHorizontalAlignment.Center

            ' Every column from 2 to 27 in both rows gets a grey bottom and a black right border,
            ' plus a light grey fill when riga_grigia is set. The label column also gets a black
            ' left edge, and column 1 stays unbordered as the margin.
            For i As E_COLONNA_TOP = E_COLONNA_TOP.Spazio_inizio To nColonne
                If i = E_COLONNA_TOP.Legenda Then
                    Grid_Cella_RigaSinistraNera(nRiga - 1, i)
                    Grid_Cella_RigaSinistraNera(nRiga, i)
                End If
                If i <> E_COLONNA_TOP.Spazio_inizio Then
                    Grid_Cella_RigaSottoGrigia(nRiga - 1, i)
                    Grid_Cella_RigaSottoGrigia(nRiga, i)
                    Grid_Cella_RigaDestraNera(nRiga - 1, i)
                    Grid_Cella_RigaDestraNera(nRiga, i)
                    If riga_grigia Then
                        Grid_Cella_RiempimentoGrigioChiaro(nRiga - 1, i)
                        Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
                    End If
                End If
            Next
            ' Toggling after each pair alternates the shading between consecutive hourly pairs. If
            ' the flag starts False, the first pair is plain and the second is grey.
            riga_grigia = Not riga_grigia
        End Sub

        ''' <summary>
        ''' Writes one single-value verification row in the merged layout of the header override.
        ''' With valorePrima, a previous-value block takes columns 16 to 18 and the description
        ''' shrinks to columns 2 to 15.
        ''' </summary>
        Public Overrides Sub Tabella_Riga_Verifica(rigaVerifica As E_RIGA_VERIFICA,
                                                   Optional valorePrima As Boolean = False,
                                                   Optional soloVerifica As Boolean = False,
                                                   Optional asterisco As Boolean = False)
            On Error Resume Next
            aggiungiRiga()
            CoveredRanges(nRiga, E_COLONNA_Um, nRiga, 26)
            CoveredRanges(nRiga, E_COLONNA_Limite, nRiga, E_COLONNA_Um - 1)
            CoveredRanges(nRiga, E_COLONNA_Valore, nRiga, E_COLONNA_Limite - 1)
            If valorePrima Then
                CoveredRanges(nRiga, E_COLONNA_ValorePrima, nRiga, E_COLONNA_Valore - 1)
                ' A missing previous value prints "-". A present one gets three decimals and
                ' thousands grouping, so 1234.5 shows as 1,234.500 where the culture groups with
                ' commas.
                If rigaVerifica.ValorePrima Is Nothing OrElse Not rigaVerifica.ValorePrima.HasValue Then
                    Grid(nRiga, E_COLONNA_ValorePrima).Text = "-"
                    Grid(nRiga, E_COLONNA_ValorePrima).HorizontalAlignment = GridHorizontalAlignment.Center
                Else
                    Grid(nRiga, E_COLONNA_ValorePrima).CellValue = Format(rigaVerifica.ValorePrima.Value, "#,##0.000")
                End If
                CoveredRanges(nRiga, E_COLONNA_Descrizione, nRiga, E_COLONNA_ValorePrima - 1)
            Else
                CoveredRanges(nRiga, E_COLONNA_Descrizione, nRiga, E_COLONNA_Valore - 1)
            End If
            Grid(nRiga, E_COLONNA_Descrizione).Text = rigaVerifica.Descrizione
            Grid(nRiga, E_COLONNA_Descrizione).HorizontalAlignment = GridHorizontalAlignment.Left
            Grid(nRiga, E_COLONNA_Um).Text = rigaVerifica.Um
            Grid(nRiga, E_COLONNA_Um).HorizontalAlignment = GridHorizontalAlignment.Center
            ' Valore is stored as formatted text, while Limite below stores the number and lets
            ' the cell's Format render it. NaN in either one shows N_C.
            If Double.IsNaN(rigaVerifica.Valore) Then
                Grid(nRiga, E_COLONNA_Valore).CellValue = My.Resources.N_C
                Grid(nRiga, E_COLONNA_Valore).HorizontalAlignment = GridHorizontalAlignment.Center
            Else
                Grid(nRiga, E_COLONNA_Valore).CellValue = Format(rigaVerifica.Valore, "#,##0.000")
            End If
            If Double.IsNaN(rigaVerifica.Limite) Then
                Grid(nRiga, E_COLONNA_Limite).CellValue = My.Resources.N_C
                Grid(nRiga, E_COLONNA_Limite).HorizontalAlignment = GridHorizontalAlignment.Center
            Else
                Grid(nRiga, E_COLONNA_Limite).CellValue = rigaVerifica.Limite
                Grid(nRiga, E_COLONNA_Limite).Format = "#,##0.000"
            End If
            ' soloVerifica overwrites both numbers with "-" after they have been written, leaving
            ' only the verdict visible.
            If soloVerifica Then
                Grid(nRiga, E_COLONNA_Valore).CellValue = "-"
                Grid(nRiga, E_COLONNA_Limite).CellValue = "-"
            End If
            ' The verdict stays "-" unless VerificaOK is set. In that case Verificato picks SI or
            ' NO and its colour, and asterisco appends "*" to the chosen text.
            Grid(nRiga, E_COLONNA_Verificato).Text = "-"
            If rigaVerifica.VerificaOK Then
                Grid(nRiga, E_COLONNA_Verificato).Text = CStr(IIf(rigaVerifica.Verificato, My.Resources.SI, My.Resources.NO))
                If asterisco Then
                    Grid(nRiga, E_COLONNA_Verificato).Text &= "*"
                End If
                Grid(nRiga, E_COLONNA_Verificato).TextColor = CType(IIf(rigaVerifica.Verificato, colore_SI, colore_NO), Drawing.Color)
                Grid(nRiga, E_COLONNA_Verificato).Font.Bold = True
            End If
            Grid(nRiga, E_COLONNA_Verificato).HorizontalAlignment = GridHorizontalAlignment.Center
            ' Black left edges mark the start of the description, the first numeric block (16 with
            ' valorePrima, 19 without) and the verdict column. Every column from 2 to 27 gets grey
            ' bottom and black right borders.
            For i As E_COLONNA_TOP = E_COLONNA_TOP.Spazio_inizio To nColonne
                If valorePrima Then
                    If i = E_COLONNA_Descrizione OrElse i = E_COLONNA_ValorePrima OrElse i = E_COLONNA_Verificato Then
                        Grid_Cella_RigaSinistraNera(nRiga, i)
                    End If
                Else
                    If i = E_COLONNA_Descrizione OrElse i = E_COLONNA_Valore OrElse i = E_COLONNA_Verificato Then
                        Grid_Cella_RigaSinistraNera(nRiga, i)
                    End If
                End If
                If i <> E_COLONNA_TOP.Spazio_inizio Then
                    Grid_Cella_RigaSottoGrigia(nRiga, i)
                    Grid_Cella_RigaDestraNera(nRiga, i)
                    If riga_grigia Then
                        Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
                    End If
                End If
            Next
            ' Resets the shading after every row, so a row is filled grey only if riga_grigia was
            ' set True elsewhere just before this call.
            riga_grigia = False
        End Sub

        ''' <summary>
        ''' Verification tables close with the base Tabella_Chiusura and no extra layout.
        ''' </summary>
        Public Overrides Sub Tabella_Chiusura_Verifica()
            Tabella_Chiusura()
        End Sub

        ''' <summary>
        ''' Adds a two-row reference block in columns 2 and 3 under a title that carries data. The
        ''' rows show the mean external air temperature Test and the reference temperature Trif,
        ''' each with one decimal. The black bottom on the title row forms the block's top edge, a
        ''' grey line separates the two rows and a black line closes the second. The final
        ''' aggiungiRiga leaves a blank row before whatever follows.
        ''' </summary>
        Public Sub Tabella_Trif(data As String, Test As Double, Trif As Double)
            On Error Resume Next
            Tabella_Titolo("Valori di riferimento - " & data, "Il calcolo è stato eseguito utilizzando il profilo d’uso per la ventilazione e gli apporti interni indicati per ogni zona riscaldata")
            Grid_Cella_RigaSottoNera(nRiga, 2)
            Grid_Cella_RigaSottoNera(nRiga, 3)
            aggiungiRiga()
            Grid(nRiga, 2).Text = "θ,ext,air media [°C]"
            Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
            Grid(nRiga, 3).Text = Test.ToString("N1")
            Grid_Cella_RigaSinistraNera(nRiga, 2)
            Grid_Cella_RigaSinistraNera(nRiga, 3)
            Grid_Cella_RigaDestraNera(nRiga, 3)
            Grid_Cella_RigaSottoGrigia(nRiga, 2)
            Grid_Cella_RigaSottoGrigia(nRiga, 3)
            aggiungiRiga()
            Grid(nRiga, 2).Text = "θ,rif [°C]"
            Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
            Grid(nRiga, 3).Text = Trif.ToString("N1")
            Grid_Cella_RigaSinistraNera(nRiga, 2)
            Grid_Cella_RigaSinistraNera(nRiga, 3)
            Grid_Cella_RigaDestraNera(nRiga, 3)
            Grid_Cella_RigaSottoNera(nRiga, 2)
            Grid_Cella_RigaSottoNera(nRiga, 3)
            aggiungiRiga()
        End Sub

        ''' <summary>
        ''' Checklist header over columns 2 to 21: the description takes 2 to 15, col1 (default
        ''' Esito) takes 16 to 18 and col2 (default Verificato) takes 19 to 21. Checklists leave the
        ''' Limite, Um and Verificato columns unused.
        ''' </summary>
        Public Overrides Sub Tabella_Intestazione_CheckList(Optional col1 As String = "", Optional col2 As String = "")
            On Error Resume Next
            If String.IsNullOrEmpty(col1) Then
                col1 = My.Resources.Esito
            End If
            If String.IsNullOrEmpty(col2) Then
                col2 = My.Resources.Verificato
            End If
            aggiungiRiga()
            _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center
            CoveredRanges(nRiga, E_COLONNA_Valore, nRiga, E_COLONNA_Limite - 1)
            CoveredRanges(nRiga, E_COLONNA_ValorePrima, nRiga, E_COLONNA_Valore - 1)
            CoveredRanges(nRiga, E_COLONNA_Descrizione, nRiga, E_COLONNA_ValorePrima - 1)
            Grid(nRiga, E_COLONNA_ValorePrima).Text = col1
            Grid(nRiga, E_COLONNA_Valore).Text = col2
            ' The loop stops at 19 because the Valore merge covers 20 and 21. Column 15, the end
            ' of the description block, gets no top, bottom, right or fill, so the edge between
            ' description and col1 comes from the left border drawn on column 16.
            For i As E_COLONNA_TOP = E_COLONNA_TOP.Spazio_inizio To E_COLONNA_Valore
                If i = E_COLONNA_Descrizione OrElse i = E_COLONNA_ValorePrima Then
                    Grid_Cella_RigaSinistraNera(nRiga, i)
                End If
                If i <> E_COLONNA_ValorePrima - 1 Then
                    If i <> E_COLONNA_TOP.Spazio_inizio Then
                        Grid_Cella_RigaSopraNera(nRiga, i)
                        Grid_Cella_RigaSottoNera(nRiga, i)
                        Grid_Cella_RigaDestraNera(nRiga, i)
                        Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
                    End If
                End If
            Next
            riga_grigia = False
        End Sub

        ''' <summary>
        ''' Checklist body row with the same merges as the header: verifica goes left-aligned into
        ''' the description block, and col1 and col2 go into columns 16 and 19. The borders follow
        ''' the header loop, but with a grey bottom and a fill only when riga_grigia is set.
        ''' </summary>
        Public Overrides Sub Tabella_Riga_CheckList(verifica As String, col1 As String, col2 As String)
            On Error Resume Next
            aggiungiRiga()
            CoveredRanges(nRiga, E_COLONNA_Valore, nRiga, E_COLONNA_Limite - 1)
            CoveredRanges(nRiga, E_COLONNA_ValorePrima, nRiga, E_COLONNA_Valore - 1)
            CoveredRanges(nRiga, E_COLONNA_Descrizione, nRiga, E_COLONNA_ValorePrima - 1)
            Grid(nRiga, E_COLONNA_Descrizione).Text = verifica
            Grid(nRiga, E_COLONNA_Descrizione).HorizontalAlignment = GridHorizontalAlignment.Left
            Grid(nRiga, E_COLONNA_ValorePrima).Text = col1
            Grid(nRiga, E_COLONNA_Valore).Text = col2
            For i As E_COLONNA_TOP = E_COLONNA_TOP.Spazio_inizio To E_COLONNA_Valore
                If i = E_COLONNA_Descrizione OrElse i = E_COLONNA_ValorePrima Then
                    Grid_Cella_RigaSinistraNera(nRiga, i)
                End If
                If i <> E_COLONNA_ValorePrima - 1 Then
                    If i <> E_COLONNA_TOP.Spazio_inizio Then
                        Grid_Cella_RigaSottoGrigia(nRiga, i)
                        Grid_Cella_RigaDestraNera(nRiga, i)
                        If riga_grigia Then
                            Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
                        End If
                    End If
                End If
            Next
            riga_grigia = False
        End Sub

        ''' <summary>
        ''' Placeholder row for an unevaluated item: N_C in col1 and "-" in col2, both centred.
        ''' Tabella_Valore_CheckList writes into the same two cells when given this row's number.
        ''' </summary>
        Public Overrides Sub Tabella_Riga_CheckList(verifica As String)
            On Error Resume Next
            Tabella_Riga_CheckList(verifica, My.Resources.N_C, "-")
            Grid(nRiga, E_COLONNA_ValorePrima).HorizontalAlignment = GridHorizontalAlignment.Center
            Grid(nRiga, E_COLONNA_Valore).HorizontalAlignment = GridHorizontalAlignment.Center
        End Sub
        ''' <summary>
        ''' Fills counts into an existing row nrRiga: col1 gets "verificati / totale" and col2 gets
        ''' SI only when every item passed. For example, 3 of 4 gives "3 / 4" and NO, while 4 of 4
        ''' gives "4 / 4" and SI. The base overload receives column 19 and the pass flag. When
        ''' totale is zero or less, nothing is written.
        ''' </summary>
        Public Overrides Sub Tabella_Valore_CheckList(nrRiga As Integer, totale As Integer, verificati As Integer)
            On Error Resume Next
            If totale > 0 Then
                Grid(nrRiga, E_COLONNA_ValorePrima).Text = verificati & " / " & totale
                Grid(nrRiga, E_COLONNA_Valore).Text = CStr(IIf(totale = verificati, My.Resources.SI, My.Resources.NO))
                Tabella_Valore_CheckList(nrRiga, E_COLONNA_Valore, totale = verificati)
            End If
        End Sub
        ''' <summary>
        ''' Passes column 15, the last column of the description block, to the base overload.
        ''' </summary>
        Public Overrides Sub Tabella_Valore_CheckList_Totale(nrRiga As Integer, verificato As Boolean, nzeb As Boolean)
            On Error Resume Next
            Tabella_Valore_CheckList_Totale(nrRiga, E_COLONNA_ValorePrima - 1, verificato, nzeb)
        End Sub

        ''' <summary>
        ''' Draws a black bottom under columns 2 to 19 of the last checklist row, then adds a row.
        ''' With aggiungiTotale, the new row gets columns 22 to 24 merged and one more row is added
        ''' after it.
        ''' </summary>
        Public Overrides Sub Tabella_Chiusura_CheckList(Optional aggiungiTotale As Boolean = True)
            On Error Resume Next
            For i As E_COLONNA_TOP = E_COLONNA_TOP.Spazio_inizio To E_COLONNA_Valore
                If i <> E_COLONNA_TOP.Spazio_inizio Then
                    Grid_Cella_RigaSottoNera(nRiga, i)
                End If
            Next
            aggiungiRiga()
            If aggiungiTotale Then
                CoveredRanges(nRiga, E_COLONNA_Limite, nRiga, E_COLONNA_Um - 1)
                aggiungiRiga()
            End If
        End Sub

        ''' <summary>
        ''' The base overload receives the Limite start column, 22.
        ''' </summary>
        Public Overrides Sub Tabella_CheckList_AggiungiDettagli()
            On Error Resume Next
            Tabella_CheckList_AggiungiDettagli(E_COLONNA_Limite)
        End Sub

        ''' <summary>
        ''' The base overload receives column 21, the last column of the Valore block.
        ''' </summary>
        Public Overrides Sub Tabella_Verifiche_Negative(nrRiga As Integer,
                                                        elementi As List(Of String),
                                                        aggiungiAnalisi As Boolean)
            On Error Resume Next
            Tabella_Verifiche_Negative(nrRiga, E_COLONNA_Limite - 1, elementi, aggiungiAnalisi)
        End Sub

        ''' <summary>
        ''' Holds one hourly verification. Top and Delta hold per-hour values indexed by hour 0 to
        ''' 23, Verificato holds the per-hour outcomes that colour the Delta row, and VerificaOK
        ''' holds the overall verdict. The arrays may be shorter than 24; missing hours show N_C.
        ''' </summary>
        Public Structure E_RIGA_VERIFICA_TOP
            Public Top() As Double
            Public Delta() As Double
            Public Verificato() As Boolean
            Public VerificaOK As Boolean
        End Structure


    End Class

End Namespace
