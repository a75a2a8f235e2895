' Loads every CostoVAN row from the program database into this list. RetrieveFromDb empties the
' list, runs one ordered query through DACostiVAN and builds each item with CostoVAN's Friend row
' reader.
Imports TERMOLOG.Archivi.ArchivioGenerale

Namespace Elementi
Public Class CostiVAN
    Inherits List(Of CostoVAN)
    Sub New()
        MyBase.New
    End Sub
    Public Sub RetrieveFromDb()
        On Error Resume Next
        Me.Clear
        Dim rows As DataTable = DACostiVAN.GetCostiOrdinati(Strumenti.Programma.Nome_db)
        If Not rows Is Nothing AndAlso rows.Rows.Count > 0 Then
            Dim cost As CostoVAN
            For Each row As DataRow In rows.Rows

                cost = New CostoVAN
                cost.RecuperaDatiFromRow(row)
                Me.Add(cost)
            Next
        End If
    End Sub

End Class
End Namespace
