Namespace Elementi
Partial Public Class Comune
    ' Named by the solar program (028).

    ''' <summary>True when the municipality is in the general archive (the solar data are read from it).</summary>
    Public Shared Function Comune_Esiste_Solari_SqlCE(ByVal nomeComune As String) As Boolean
        Return FromComuneToId(nomeComune, Strumenti.Programma.Nome_db) > 0
    End Function

    ''' <summary>True when the municipality has the monthly climate data (UNI 10349:1994 table) in the archive.</summary>
    Public Shared Function Comune_HaDatiCimatici_1994_SqlCE(ByVal nomeComune As String, ByVal nomeDB As String) As Boolean
        Dim id As Integer = FromComuneToId(nomeComune, nomeDB)
        If id <= 0 Then Return False
        Return ArchivioGenerale.DAT_Irrad.HasDatiClimatici(nomeDB, id)
    End Function

    ''' <summary>Latitude and longitude of the municipality in decimal degrees.</summary>
    Public Shared Sub RecuperaLatitudineLongitudineComune_SqlCE(ByVal nomeComune As String, ByRef latitudine As Double, ByRef longitudine As Double)
        Dim c As New Comune
        If Not c.RetrieveFromDbSqlCE(nomeComune, Strumenti.Programma.Nome_db) Then Return
        latitudine = c.Latitudine_sessagesimale
        longitudine = c.Longitudine_sessagesimale
    End Sub

    ''' <summary>The municipalities whose name holds nome (only the one of that name with soloQuello), with their province codes in the parallel list.</summary>
    Public Shared Sub ComuniDaRicerca_Solari_SqlCE(ByVal nome As String, ByVal comuni As List(Of String), ByVal province As List(Of String), ByVal soloQuello As Boolean)
        Dim dt As DataTable = ArchivioGenerale.DAComune.GetListaComuni(Strumenti.Programma.Nome_db, nome)
        If dt Is Nothing Then Return
        For Each r As DataRow In dt.Rows
            Dim c As String = r("Comune").ToString
            If soloQuello AndAlso Not String.Equals(c, nome, StringComparison.OrdinalIgnoreCase) Then Continue For
            comuni.Add(c)
            province.Add(r("Sigla").ToString)
        Next
    End Sub
End Class
End Namespace
