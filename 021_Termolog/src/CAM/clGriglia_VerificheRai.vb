' Extends the base verification grid with a local row layout made of a header, data rows and a
' closing border. Each piece is written at row nRiga after aggiungiRiga is called. When a row is
' requested with valorePrima set, the override sends it to the local layout instead of the base
' one. The shared riga_grigia flag alternates a light-grey fill between rows, and the header
' resets it. The expected order is header, then rows, then the closing call, which draws the black
' bottom border on the last row before adding one more row.
Imports Termolog.CLASSI_GRID
Imports Termolog.Verifiche
Namespace CAM
Public Class clGriglia_VerificheRai
    Inherits clGriglia_Verifiche
    Public Sub New(ByRef _Grid As Syncfusion.Windows.Forms.Grid.GridControl)

        MyBase.New(_Grid)

    End Sub
    '********************************************************************************************************************
    '********************************************************************************************************************
    '********************************************************************************************************************

    Public Overrides Sub Tabella_Riga_Verifica(rigaVerifica As E_RIGA_VERIFICA, Optional valorePrima As Boolean = False, Optional soloVerifica As Boolean = False, Optional asterisco As Boolean = False)
        ' With valorePrima set, the base implementation is skipped entirely, so soloVerifica and
        ' asterisco have no effect here.
        If valorePrima Then
            Tabella_Riga_Locale(rigaVerifica)
            Return
        End If
        MyBase.Tabella_Riga_Verifica(rigaVerifica, valorePrima, soloVerifica, asterisco)
    End Sub
    Sub Tabella_Intestazione_Locale(Optional commento As String = "")

        ' Any failing grid call is skipped and execution moves on to the next statement, so one
        ' bad cell does not stop the rest of the header from being drawn.
        On Error Resume Next
        aggiungiRiga()
        _Grid.RowHeights(nRiga) = 30
        _Grid.RowStyles(nRiga).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        CoveredRanges(nRiga, E_COLONNA.ValorePrima, nRiga, E_COLONNA.Spazio_2)
        Grid(nRiga, E_COLONNA.Descrizione).Text = commento
        Grid(nRiga, E_COLONNA.Descrizione).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Grid(nRiga, E_COLONNA.ValorePrima).Text = "N. ricambi" & vbCrLf & "aria [vol/h]"

        Grid(nRiga, E_COLONNA.Valore).Text = "Portata" & vbCrLf & "immissione"

        Grid(nRiga, E_COLONNA.Limite).Text = "Portata" & vbCrLf & "estrazione"

        Grid(nRiga, E_COLONNA.Um).Text = My.Resources.Um

        ' The Spazio_inizio and Spazio_1 columns get no borders or fill. Descrizione and
        ' ValorePrima also get a left border, which separates the two column groups.
        For nColonna As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Um

            'aggiunge il riempimento  grigio e i bordi delle righe di intestazione
            If nColonna = E_COLONNA.Descrizione OrElse nColonna = E_COLONNA.ValorePrima Then
                Grid_Cella_RigaSinistraNera(nRiga, nColonna)
            End If
            If Not (nColonna = E_COLONNA.Spazio_1 OrElse nColonna = E_COLONNA.Spazio_inizio) Then
                Grid_Cella_RigaSopraNera(nRiga, nColonna)
                Grid_Cella_RigaSottoNera(nRiga, nColonna)
                Grid_Cella_RigaDestraNera(nRiga, nColonna)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, nColonna)
            End If
        Next
        ' The reset makes the first data row after the header unfilled, because
        ' Tabella_Riga_Locale fills only while the flag is True and then flips it.
        riga_grigia = False


    End Sub

    Sub Tabella_Riga_Locale(rigaVerifica As E_RIGA_VERIFICA)
        On Error Resume Next
        aggiungiRiga()

        'Riga stile
        CoveredRanges(nRiga, E_COLONNA.ValorePrima, nRiga, E_COLONNA.Spazio_2)
        Grid(nRiga, E_COLONNA.Descrizione).Text = rigaVerifica.Descrizione
        Grid(nRiga, E_COLONNA.Descrizione).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        ' ValorePrima is read through .Value, so it must hold a value. If it is empty, On Error
        ' Resume Next skips this line and the cell keeps its old text. N2 shows two decimals (0.5
        ' becomes 0.50), while the two flow values use one decimal with N1.
        Grid(nRiga, E_COLONNA.ValorePrima).Text = rigaVerifica.ValorePrima.Value.ToString("N2")
        Grid(nRiga, E_COLONNA.Valore).Text = rigaVerifica.Valore.ToString("N1")
        Grid(nRiga, E_COLONNA.Limite).Text = rigaVerifica.Limite.ToString("N1")

        Grid(nRiga, E_COLONNA.Um).Text = rigaVerifica.Um

        Grid(nRiga, E_COLONNA.Um).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        For nColonna As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Um

            'bordi delle righe 
            If nColonna = E_COLONNA.Descrizione OrElse nColonna = E_COLONNA.ValorePrima Then
                Grid_Cella_RigaSinistraNera(nRiga, nColonna)
            End If
            If nColonna <> E_COLONNA.Spazio_inizio AndAlso nColonna <> E_COLONNA.Spazio_1 Then
                ' Data rows get a grey bottom border. The black line under the last row comes from
                ' Tabella_Chiusura_Locale.
                Grid_Cella_RigaSottoGrigia(nRiga, nColonna)
                Grid_Cella_RigaDestraNera(nRiga, nColonna)
                'aggiunge il riempimento superiore della matrice schema delle verifiche
                If riga_grigia Then
                    Grid_Cella_RiempimentoGrigioChiaro(nRiga, nColonna)
                End If
            End If
        Next
        ' The toggle alternates the fill: after a header, the first, third, fifth rows are white
        ' and the second, fourth rows are grey.
        riga_grigia = Not riga_grigia
    End Sub
    Sub Tabella_Chiusura_Locale()

        'aggiunge la chiusura della tabella
        On Error Resume Next
        Dim nColonna As E_COLONNA

        For nColonna = E_COLONNA.Spazio_inizio To E_COLONNA.Um

            'bordi delle righe 
            If nColonna <> E_COLONNA.Spazio_inizio AndAlso nColonna <> E_COLONNA.Spazio_1 Then
                ' This draws over the bottom edge of the row last written at nRiga, before
                ' aggiungiRiga moves on to a new row.
                Grid_Cella_RigaSottoNera(nRiga, nColonna)
            End If
        Next

        aggiungiRiga()

    End Sub


End Class
End Namespace
