' Draws the solar shading verification table on a Syncfusion grid: a header with one column per
' hour from 10 to 16, then two grid rows for each checked item. The first of the two rows is for
' 21 December and the second for 21 June, each holding a two-decimal value per hour. Calls must
' come in the order header, rows, closing, since each works on the inherited current row nRiga and
' the closing draws under the last pair. Shading alternates per item rather than per grid row
' through the inherited riga_grigia flag.
Namespace CAM
Public Class clGriglia_VerificheSolare : Inherits clGriglia_Verifiche

    Public Sub New(ByRef _Grid As Syncfusion.Windows.Forms.Grid.GridControl)
        MyBase.new(_Grid)
        nColonne = E_COLONNA_SOLARE.Verificato
    End Sub

    ''' <summary>
    ''' Columns: 1 margin, 2 description, 3 day label, 4 to 10 the hours 10 to 16 (Ora_16 is Ora_10
    ''' + 6), 11 result.
    ''' </summary>
    Private Enum E_COLONNA_SOLARE

        Spazio_inizio = 1
        Descrizione = Spazio_inizio + 1
        Giorno = Descrizione + 1
        Ora_10 = Giorno + 1
        Ora_16 = Ora_10 + 6
        Verificato = Ora_16 + 1

    End Enum

    ''' <summary>
    ''' Arrays are indexed by hour offset, 0 for 10 up to 6 for 16; an entry missing because the
    ''' array is short, or a NaN value, is shown as N_C.
    ''' </summary>
    Public Structure E_RIGA_VERIFICA_SOLARE
        Public Descrizione As String
        Public ggl_sh_Giugno() As Double
        Public ggl_sh_Dicembre() As Double
        Public Verificato_Giugno() As Boolean
        Public Verificato_Dicembre() As Boolean
        Public VerificaOK As Boolean
    End Structure

    Public Overrides Sub LarghezzaColonne()

        On Error Resume Next

        ' Literal indexes match the enum: 3 is Giorno, 11 is Verificato and 4 to 10 are the hour
        ' columns.
        _Grid.ColWidths(1) = 8
        _Grid.ColWidths(3) = 140
        _Grid.ColWidths(11) = 60
        For nColonna As Integer = 4 To 10
            _Grid.ColWidths(nColonna) = 60
        Next
        _Grid.ColWidths(E_COLONNA_SOLARE.Descrizione) = 222

    End Sub

    Public Overrides Sub Tabella_Intestazione_Verifica(Optional Descrizione As String = "", Optional valorePrima As Boolean = False, Optional col1 As String = "", Optional col2 As String = "")

        On Error Resume Next

        Tabella_Intestazione()

        CoveredRanges(nRiga, E_COLONNA_SOLARE.Descrizione, nRiga, E_COLONNA_SOLARE.Giorno)

        Grid(nRiga, E_COLONNA_SOLARE.Descrizione).Text = Descrizione
        Grid(nRiga, E_COLONNA_SOLARE.Descrizione).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Grid(nRiga, E_COLONNA_SOLARE.Verificato).Text = My.Resources.Verificato

        For nColonna As Integer = E_COLONNA_SOLARE.Ora_10 To E_COLONNA_SOLARE.Ora_16
            ' Header labels come from the column index, e.g. column 4 gives 10 and column 10 gives
            ' 16.
            Grid(nRiga, nColonna).Text = (nColonna - E_COLONNA_SOLARE.Ora_10 + 10).ToString("N0")
        Next

    End Sub

    Public Overloads Sub Tabella_Riga_Verifica(rigaVerifica As E_RIGA_VERIFICA_SOLARE)

        On Error Resume Next

        ' Two rows are added, nRiga - 1 for December and nRiga for June; description and result
        ' cells are merged across both.
        aggiungiRiga()
        aggiungiRiga()

        CoveredRanges(nRiga - 1, E_COLONNA_SOLARE.Descrizione, nRiga, E_COLONNA_SOLARE.Descrizione)
        CoveredRanges(nRiga - 1, E_COLONNA_SOLARE.Verificato, nRiga, E_COLONNA_SOLARE.Verificato)

        Grid(nRiga - 1, E_COLONNA_SOLARE.Descrizione).Text = rigaVerifica.Descrizione
        Grid(nRiga - 1, E_COLONNA_SOLARE.Descrizione).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Grid(nRiga - 1, E_COLONNA_SOLARE.Giorno).Text = "ggl,sh 21 Dicembre"
        Grid(nRiga - 1, E_COLONNA_SOLARE.Giorno).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Grid(nRiga, E_COLONNA_SOLARE.Giorno).Text = "ggl,sh 21 Giugno"
        Grid(nRiga, E_COLONNA_SOLARE.Giorno).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left


        For ora As Short = 0 To 6
            ' Column 4 + ora maps offsets 0 to 6 onto the hour columns; the length test comes
            ' first, so OrElse never indexes past the end, e.g. a five-element array shows N_C
            ' under 15 and 16.
            If rigaVerifica.ggl_sh_Dicembre.Length <= ora OrElse
            Double.IsNaN(rigaVerifica.ggl_sh_Dicembre(ora)) Then
                Grid(nRiga - 1, 4 + ora).CellValue = My.Resources.N_C
                Grid(nRiga - 1, 4 + ora).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Else
                Grid(nRiga - 1, 4 + ora).CellValue = rigaVerifica.ggl_sh_Dicembre(ora).ToString("N2")
            End If

            If rigaVerifica.ggl_sh_Giugno.Length <= ora OrElse
            Double.IsNaN(rigaVerifica.ggl_sh_Giugno(ora)) Then
                Grid(nRiga, 4 + ora).CellValue = My.Resources.N_C
                Grid(nRiga, 4 + ora).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Else
                Grid(nRiga, 4 + ora).CellValue = rigaVerifica.ggl_sh_Giugno(ora).ToString("N2")
            End If

            ' A missing or False flag colours the cell with colore_NO, including cells that show
            ' N_C.
            If rigaVerifica.Verificato_Dicembre.Length <= ora OrElse
                Not rigaVerifica.Verificato_Dicembre(ora) Then Grid(nRiga - 1, 4 + ora).TextColor = colore_NO

            If rigaVerifica.Verificato_Giugno.Length <= ora OrElse
                Not rigaVerifica.Verificato_Giugno(ora) Then Grid(nRiga, 4 + ora).TextColor = colore_NO

        Next

        Grid(nRiga - 1, E_COLONNA_SOLARE.Verificato).Text = IIf(rigaVerifica.VerificaOK, My.Resources.SI, My.Resources.NO)
        Grid(nRiga - 1, E_COLONNA_SOLARE.Verificato).TextColor = IIf(rigaVerifica.VerificaOK, colore_SI, colore_NO)
        Grid(nRiga - 1, E_COLONNA_SOLARE.Verificato).Font.Bold = True
        Grid(nRiga - 1, E_COLONNA_SOLARE.Verificato).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        ' Both rows of a pair get the same borders and fill, and the flag toggles once per pair.
        For nColonna As E_COLONNA_SOLARE = E_COLONNA_SOLARE.Spazio_inizio To nColonne
            If nColonna = E_COLONNA_SOLARE.Descrizione Then
                Grid_Cella_RigaSinistraNera(nRiga - 1, nColonna)
                Grid_Cella_RigaSinistraNera(nRiga, nColonna)
            End If
            If Not nColonna = E_COLONNA_SOLARE.Spazio_inizio Then

                Grid_Cella_RigaSottoGrigia(nRiga - 1, nColonna)

                Grid_Cella_RigaSottoGrigia(nRiga, nColonna)
                Grid_Cella_RigaDestraNera(nRiga - 1, nColonna)
                Grid_Cella_RigaDestraNera(nRiga, nColonna)

                If riga_grigia Then
                    Grid_Cella_RiempimentoGrigioChiaro(nRiga - 1, nColonna)
                    Grid_Cella_RiempimentoGrigioChiaro(nRiga, nColonna)
                End If
            End If

        Next

        riga_grigia = Not riga_grigia

    End Sub

    Public Overrides Sub Tabella_Chiusura_Verifica()

        For nColonna As E_COLONNA_SOLARE = E_COLONNA_SOLARE.Descrizione To nColonne
            Grid_Cella_RigaSottoNera(nRiga, nColonna)
        Next
        ' The merged description and result cells start on the row above, so their bottom line is
        ' set there as well as on the last row.
        Grid_Cella_RigaSottoNera(nRiga - 1, E_COLONNA_SOLARE.Descrizione)
        Grid_Cella_RigaSottoNera(nRiga - 1, E_COLONNA_SOLARE.Verificato)

    End Sub

    Public Overrides Sub Tabella_Verifiche_Negative(nrRiga As Integer, elementi As List(Of String), aggiungiAnalisi As Boolean)

        On Error Resume Next

        ' Passes the last hour column, Ora_16, to the base overload.
        Tabella_Verifiche_Negative(nrRiga, E_COLONNA_SOLARE.Ora_16, elementi, aggiungiAnalisi)

    End Sub


End Class
End Namespace
