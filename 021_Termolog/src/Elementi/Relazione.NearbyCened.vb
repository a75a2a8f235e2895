' Returns, for one nearby-delivery table of the primary energy grid, the delivered energy of the
' matching fuel category taken from a certification result for the TOTALE service.
Imports System.Data.SqlServerCe
Imports Termolog.Archivi
Imports Termolog.Strumenti
Namespace Elementi
Partial Public Class Relazione

    ''' <summary>
    ''' The result is set by assigning to the function name, so any table value not handled in the
    ''' Select Case returns the Double default of 0.
    ''' </summary>
    Private Function CalcolaNearbyCened(ByVal risultati As clCertificazione_OUTPUT, ByVal qualeTabella As clGriglia_EnergiaPrimaria.E_TABELLA) As Double
        ' An error, such as a Nothing risultati or a failing lookup, is skipped instead of raised,
        ' and the function then returns 0.
        On Error Resume Next
        ' Each case pairs one table with one fuel category and always asks for TOTALE, so
        ' Delivered_Nearby_GPL returns Qdel_i_PerVettore(GPL, TOTALE).
        Select Case qualeTabella
            Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
                CalcolaNearbyCened = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, clDati.E_SINGOLO_SERVIZIO.TOTALE)
            Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA
                CalcolaNearbyCened = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA, clDati.E_SINGOLO_SERVIZIO.TOTALE)
            Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_CARBONE
                CalcolaNearbyCened = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.CARBONE, clDati.E_SINGOLO_SERVIZIO.TOTALE)
            Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GASOLIO
                CalcolaNearbyCened = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.GASOLIO, clDati.E_SINGOLO_SERVIZIO.TOTALE)
            Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GAS_NATURALE
                CalcolaNearbyCened = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.GAS_NATURALE, clDati.E_SINGOLO_SERVIZIO.TOTALE)
            Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GPL
                CalcolaNearbyCened = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.GPL, clDati.E_SINGOLO_SERVIZIO.TOTALE)
            Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE
                CalcolaNearbyCened = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE, clDati.E_SINGOLO_SERVIZIO.TOTALE)
            Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI
                CalcolaNearbyCened = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI, clDati.E_SINGOLO_SERVIZIO.TOTALE)
            ' District heating is looked up through the same per-category call as the fuels above.
            Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO
                CalcolaNearbyCened = risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, clDati.E_SINGOLO_SERVIZIO.TOTALE)
        End Select
    End Function
End Class
End Namespace
