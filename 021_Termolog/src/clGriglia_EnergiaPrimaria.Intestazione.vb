' Builds the header rows and column widths of a grid that reports primary energy figures, and
' decides whether a table has any data worth showing. There are two header layouts: a monthly one
' with twelve month columns plus a total, and a single-value one that groups the columns into
' renewable, non-renewable, total and Qr bands. Both headers call aggiungiRiga first and then
' write into row nRiga, so they rely on that call moving nRiga to the new row. MostraTabella
' probes one service after another through SettaValoreOutput_PerServizio and reads the
' ValoreStagionale that each call leaves behind. Tooltips for the service column are filled in on
' request from the text stored in each cell.
Option Explicit On
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi
Imports TERMOLOG.Localizza
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class clGriglia_EnergiaPrimaria
    Inherits clGriglia_Base

    ''' <summary>
    ''' Single-value header. Because of On Error Resume Next, a failing styling call skips only that
    ''' statement and the rest of the header is still drawn.
    ''' </summary>
    Private Sub Grid_IntestazioneTabella_SingolaUI()
        On Error Resume Next
        aggiungiRiga()
        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Right
        Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
        Grid(nRiga, 3).Text = My.Resources.Servizio
        Grid(nRiga, 3).HorizontalAlignment = GridHorizontalAlignment.Left
        Grid(nRiga, 5).Text = My.Resources.Um
        ' Columns 6 to 9 are covered as one range so the label written in column 6 spans all four
        ' cells. The same pattern is used for columns 10 to 13, 14 to 17 and 18 to 19.
        CoveredRanges(nRiga, 6, nRiga, 9)
        Grid(nRiga, 6).Text = My.Resources.Ep_rinnovabile
        CoveredRanges(nRiga, 10, nRiga, 13)
        Grid(nRiga, 10).Text = My.Resources.Ep_non_rinnovabile
        CoveredRanges(nRiga, 14, nRiga, 17)
        Grid(nRiga, 14).Text = My.Resources.Ep_totale
        CoveredRanges(nRiga, 18, nRiga, 19)
        Grid(nRiga, 18).Text = "Qr [%]"
        ' Spacer columns 1 and 4 get no border or fill. Column 18 (Spazio_2) is not a spacer here,
        ' because it belongs to the Qr band.
        For c As E_COLONNA = E_COLONNA.Spazio_inizio To CType(nColonne, E_COLONNA)
            If c = E_COLONNA.Cosa OrElse c = E_COLONNA.Um Then
                Grid_Cella_RigaSinistraNera(nRiga, c)
            End If
            If c <> E_COLONNA.Spazio_inizio AndAlso Not c = E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, c)
                Grid_Cella_RigaSottoNera(nRiga, c)
                Grid_Cella_RigaDestraNera(nRiga, c)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, c)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Monthly header with one column per month and a total in column 19. The labels in columns 2
    ''' and 3 depend on qualeTabella.
    ''' </summary>
    Private Sub Tabella_Intestazione()
        On Error Resume Next
        aggiungiRiga()
        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Right
        Select Case qualeTabella
            ' For example, Fabbisogno_Ingresso_Generatori gives "Generatore" in column 2 and
            ' "Combustibile" in column 3, while Fabbisogno_Uscita_Generatori gives "Generatore"
            ' and "Servizio". Every other table leaves column 2 blank.
            Case E_TABELLA.Fabbisogno_Uscita_Generatori, E_TABELLA.Fabbisogno_Ingresso_Generatori
                Grid(nRiga, 2).Text = My.Resources.Generatore
            Case Else
                Grid(nRiga, 2).Text = ""
        End Select
        Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
        Select Case qualeTabella
            Case E_TABELLA.Fabbisogno_Ingresso_Generatori
                Grid(nRiga, 3).Text = My.Resources.Combustibile
            Case Else
                Grid(nRiga, 3).Text = My.Resources.Servizio
        End Select
        Grid(nRiga, 3).HorizontalAlignment = GridHorizontalAlignment.Left
        Grid(nRiga, 5).Text = My.Resources.Um
        Grid(nRiga, 6).Text = My.Resources.GEN0
        Grid(nRiga, 7).Text = My.Resources.FEB0
        Grid(nRiga, 8).Text = My.Resources.MAR0
        Grid(nRiga, 9).Text = My.Resources.APR0
        Grid(nRiga, 10).Text = My.Resources.MAG0
        Grid(nRiga, 11).Text = My.Resources.GIU0
        Grid(nRiga, 12).Text = My.Resources.LUG0
        Grid(nRiga, 13).Text = My.Resources.AGO0
        Grid(nRiga, 14).Text = My.Resources._SET0
        Grid(nRiga, 15).Text = My.Resources.OTT0
        Grid(nRiga, 16).Text = My.Resources.NOV0
        Grid(nRiga, 17).Text = My.Resources.DIC0
        ' Column 18 stays empty as a gap between December and the totals.
        Grid(nRiga, 19).Text = My.Resources.TOTALI
        ' Unlike the single-value header, Spazio_2 is skipped here. Totale also gets a left border
        ' so it is visibly set apart from the blank gap.
        For e As E_COLONNA = E_COLONNA.Spazio_inizio To CType(nColonne, E_COLONNA)
            If e = E_COLONNA.Cosa OrElse e = E_COLONNA.Um OrElse e = E_COLONNA.Totale Then
                Grid_Cella_RigaSinistraNera(nRiga, e)
            End If
            If e <> E_COLONNA.Spazio_inizio AndAlso e <> E_COLONNA.Spazio_1 AndAlso Not e = E_COLONNA.Spazio_2 Then
                Grid_Cella_RigaSopraNera(nRiga, e)
                Grid_Cella_RigaSottoNera(nRiga, e)
                Grid_Cella_RigaDestraNera(nRiga, e)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, e)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Columns 4 and 18 are narrow spacers of 10 each.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()
        On Error Resume Next
        _Grid.ColWidths(1) = 8
        _Grid.ColWidths(2) = 200
        _Grid.ColWidths(3) = 80
        _Grid.ColWidths(5) = 40
        _Grid.ColWidths(4) = 10
        _Grid.ColWidths(18) = 10
        ' CInt rounds 54.333 to 54, so the twelve month columns take 648 in total.
        Dim larghezzaMese As Double = 54.333333333333336
        For i As Integer = 6 To 17
            _Grid.ColWidths(i) = CInt(larghezzaMese)
        Next
    End Sub

    ''' <summary>
    ''' Returns True as soon as one probed service has a seasonal value above zero. Heating (H) and
    ''' hot water (W) are always tried first. Cooling, lighting, ventilation and transport are tried
    ''' only when the project does not flag the building as lacking that system. For example, with H
    ''' = 0, W = 0, the cooling flag set and L = 3, the result is True and V and T are never probed.
    ''' The result is False only when every service probed gives zero or less.
    ''' </summary>
    Private Function MostraTabella() As Boolean
        Dim mostra As Boolean = False
        ' ValoreStagionale is not returned by the call. It is read from shared state after each
        ' call, so every check must come right after its own call.
        SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, clDati.E_SINGOLO_SERVIZIO.H, Nothing)
        If ValoreStagionale > 0 Then
            mostra = True
        Else
            SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, clDati.E_SINGOLO_SERVIZIO.W, Nothing)
            If ValoreStagionale > 0 Then
                mostra = True
            Else
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, clDati.E_SINGOLO_SERVIZIO.C, Nothing)
                    If ValoreStagionale > 0 Then
                        Return True
                    End If
                End If
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                    SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, clDati.E_SINGOLO_SERVIZIO.L, Nothing)
                    If ValoreStagionale > 0 Then
                        Return True
                    End If
                End If
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                    SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, clDati.E_SINGOLO_SERVIZIO.V, Nothing)
                    If ValoreStagionale > 0 Then
                        Return True
                    End If
                End If
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                    SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, clDati.E_SINGOLO_SERVIZIO.T, Nothing)
                    ' This last check sets mostra instead of returning, but the function ends
                    ' straight afterwards, so the result is the same.
                    If ValoreStagionale > 0 Then mostra = True
                End If
            End If
        End If
        Return mostra
    End Function

    ''' <summary>
    ''' Supplies the tooltip for column 3 cells below row 0, using the text stored in the grid data,
    ''' so long service names that do not fit the cell can still be read.
    ''' </summary>
    Private Sub Grid_QueryCellInfo(sender As Object, e As GridQueryCellInfoEventArgs) Handles _Grid.QueryCellInfo
        On Error Resume Next
        ' pNoRicorsione blocks re-entry while this handler reads the stored cell data.
        If pNoRicorsione Then
            Exit Sub
        End If
        If e.RowIndex > 0 Then
            If e.ColIndex = 3 Then
                pNoRicorsione = True
                Dim datiCella As GridStyleInfoStore = _Grid.Data(e.RowIndex, e.ColIndex)
                Dim stile As New GridStyleInfo(datiCella)
                If stile IsNot Nothing Then
                    e.Style.CellTipText = stile.Text
                End If
                ' Because of On Error Resume Next, this reset still runs if the reads above fail,
                ' so the flag is not left stuck at True.
                pNoRicorsione = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Grid column indices. The values match the literal column numbers used in the header and
    ''' width routines, so a column must be renumbered in both places.
    ''' </summary>
    Private Enum E_COLONNA As Integer
        Spazio_inizio = 1
        Cosa = 2
        Servizio = 3
        Spazio_1 = 4
        Um = 5
        Gen = 6
        Feb = 7
        Mar = 8
        Apr = 9
        Mag = 10
        Giu = 11
        Lug = 12
        Ago = 13
        Sett = 14
        Ott = 15
        Nov = 16
        Dic = 17
        Spazio_2 = 18
        Totale = 19
    End Enum

    Private Enum E_RIGA As Integer
        Servizio = 0
        H = 1
        W = 2
        C = 3
        V = 4
        L = 5
    End Enum

    ''' <summary>
    ''' Identifies which quantity a grid shows. It is passed to SettaValoreOutput_PerServizio and
    ''' tested in Tabella_Intestazione to choose the column labels.
    ''' </summary>
    Public Enum E_TABELLA As Integer
        Fabbisogno_Involucro = 0
        Ep_nd = 1
        Fabbisogno_Uscita_Generatori = 2
        Fabbisogno_Energia_elettrica_Ausiliari = 3
        Fabbisogno_Ingresso_Generatori = 4
        FabbisogniTotali_Energia_elettrica = 5
        Producibilita_InSitu_SommaServizi_Sol = 6
        Producibilita_InSitu_SommaServizi_Phv = 7
        Producibilita_InSitu_SommaServizi_CG = 8
        Producibilita_InSitu_SommaServizi_Pompe = 9
        Producibilita_InSitu_PerServizio_Sol = 10
        Producibilita_InSitu_PerServizio_Phv = 11
        Producibilita_InSitu_PerServizio_CG = 12
        Producibilita_InSitu_PerServizio_Pompe = 13
        ImmediatamenteUtilizzata_Energia_elettrica = 14
        Eccesso_Energia_elettrica = 15
        Integrare_Energia_elettrica = 16
        Delivered_OnSite_Energia_elettrica_Sol = 17
        Delivered_OnSite_Energia_elettrica_Phv = 18
        Delivered_OnSite_Energia_elettrica_CG = 19
        Delivered_OnSite_Energia_elettrica_Pompe = 20
        Delivered_Nearby_GAS_NATURALE = 21
        Consumo_GAS_NATURALE = 22
        Costo_GAS_NATURALE = 23
        Delivered_Nearby_GASOLIO = 24
        Consumo_GASOLIO = 25
        Costo_GASOLIO = 26
        Delivered_Nearby_GPL = 27
        Consumo_GPL = 28
        Costo_GPL = 29
        Delivered_Nearby_OLIO_COMBUSTIBILE = 30
        Consumo_OLIO_COMBUSTIBILE = 31
        Costo_OLIO_COMBUSTIBILE = 32
        Delivered_Nearby_BIOMASSA_SOLIDA = 33
        Consumo_BIOMASSA_SOLIDA = 34
        Costo_BIOMASSA_SOLIDA = 35
        Delivered_Nearby_TELERISCALDAMENTO = 36
        Consumo_TELERISCALDAMENTO = 37
        Costo_TELERISCALDAMENTO = 38
        Delivered_Nearby_CARBONE = 39
        Consumo_CARBONE = 40
        Costo_CARBONE = 41
        Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA = 42
        Consumo_BIOMASSA_LIQUIDA_GASSOSA = 43
        Costo_BIOMASSA_LIQUIDA_GASSOSA = 44
        Delivered_Nearby_RIFIUTI_SOLIDI_URBANI = 45
        Consumo_RIFIUTI_SOLIDI_URBANI = 46
        Costo_RIFIUTI_SOLIDI_URBANI = 47
        Delivered_Nearby_TELERAFFRESCAMENTO = 48
        Consumo_TELERAFFRESCAMENTO = 49
        Costo_TELERAFFRESCAMENTO = 50
        Delivered_Nearby_Energia_elettrica_rete = 51
        Consumo_Energia_elettrica_rete = 52
        Costo_Energia_elettrica_rete = 53
        Exported_Energia_elettrica_rete = 54
        Ep_rinnovabile = 55
        Ep_non_rinnovabile = 56
        Ep_totale = 57
        QR = 58
    End Enum
End Class
