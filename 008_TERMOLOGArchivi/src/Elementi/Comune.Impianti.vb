Namespace Elementi
''' <summary>
''' The municipality's data the plant program reads by name: the design outdoor temperature and the altitude.
''' </summary>
Partial Public Class Comune

    Public Shared Function dammi_TRif_Comune_SqlCE(ByVal nomeComune As String, ByVal nomeDB As String) As Double
        Dim c As New Comune
        If c.RetrieveFromDbSqlCE(nomeComune, nomeDB) Then Return c.TRif
        Return 0
    End Function

    Public Shared Function dammi_H_Comune_SqlCE(ByVal nomeComune As String, ByVal nomeDB As String) As Double
        Dim c As New Comune
        If c.RetrieveFromDbSqlCE(nomeComune, nomeDB) Then Return c.Altezza
        Return 0
    End Function

    ''' <summary>The design outdoor temperature as text.</summary>
    Public Shared Function GetTextSqlCE(ByVal nomeComune As String, ByVal nomeDB As String) As String
        Return dammi_TRif_Comune_SqlCE(nomeComune, nomeDB).ToString
    End Function

End Class
End Namespace
