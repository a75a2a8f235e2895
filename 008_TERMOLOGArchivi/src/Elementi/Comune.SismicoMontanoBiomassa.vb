' Comune's flags of the municipality table (columns EventoSismico, Montano, Infrazione, Biomassa) read from the general
' archive and written into the report's own copy of the row (Montano/SoggettoAdInfrazione: Comune.MontanoInfrazione.vb): the main window's check on opening a report
' (021 frmTermolog.ApriRelazione) calls these to bring the report in line with the archive.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti

Namespace Elementi
    Partial Public Class Comune

        Private Shared Function ValoreColonna(ByVal nomeComune As String, ByVal colonna As String, ByVal nomeDB As String) As Integer
            Dim riga As DataRow = DAComune.GetComuneFromNome(nomeDB, nomeComune)
            If riga Is Nothing OrElse Not riga.Table.Columns.Contains(colonna) OrElse IsDBNull(riga(colonna)) Then Return 0
            Return CInt(riga(colonna))
        End Function

        Private Shared Sub ScriviColonna(ByVal nomeComune As String, ByVal colonne As String(), ByVal valori As Object(), ByVal nomeDB As String)
            Using cnn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
                cnn.Open()
                Using cmd As New SqlCeCommand(String.Format("UPDATE Comune SET {0} WHERE Comune = @comune", String.Join(",", colonne.Select(Function(c) c & " = @" & c))), cnn)
                    For i As Integer = 0 To colonne.Length - 1
                        cmd.Parameters.AddWithValue("@" & colonne(i), valori(i))
                    Next
                    cmd.Parameters.AddWithValue("@comune", nomeComune)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        Public Shared Function GetEventoSismico_SqlCE(ByVal nomeComune As String, ByVal nomeDB As String) As Boolean
            Return ValoreColonna(nomeComune, "EventoSismico", nomeDB) <> 0
        End Function

        Public Shared Sub SetEventoSismico_Relazione(ByVal nomeComune As String, ByVal valore As Boolean, ByVal nomeDB As String)
            ScriviColonna(nomeComune, {"EventoSismico"}, {valore}, nomeDB)
        End Sub

        Public Shared Sub GetMontanoInfrazione_SqlCE(ByVal nomeComune As String, ByRef montano As Boolean, ByRef infrazione As Boolean, ByVal nomeDB As String)
            montano = ValoreColonna(nomeComune, "Montano", nomeDB) <> 0
            infrazione = ValoreColonna(nomeComune, "Infrazione", nomeDB) <> 0
        End Sub

        Public Shared Sub SetMontanoInfrazione_Relazione(ByVal nomeComune As String, ByVal montano As Boolean, ByVal infrazione As Boolean, ByVal nomeDB As String)
            ScriviColonna(nomeComune, {"Montano", "Infrazione"}, {montano, infrazione}, nomeDB)
        End Sub

        Public Shared Sub GetZonaBiomassa_SqlCE(ByVal nomeComune As String, ByRef zona As Byte, ByVal nomeDB As String)
            zona = CByte(Math.Abs(ValoreColonna(nomeComune, "Biomassa", nomeDB)))
        End Sub

        Public Shared Sub SetZonaBiomassa_Relazione(ByVal nomeComune As String, ByVal zona As Byte, ByVal nomeDB As String)
            ScriviColonna(nomeComune, {"Biomassa"}, {zona <> 0}, nomeDB)
        End Sub

        ''' <summary>As Comune_HaDatiCimatici_2013_SqlCE, on the report's database.</summary>
        Public Shared Function Comune_HaDatiCimatici_2013_Relazione(ByVal nomeComune As String, ByVal nomeDBRelazione As String) As Boolean
            Return Comune_HaDatiCimatici_2013_SqlCE(nomeComune, nomeDBRelazione)
        End Function

    End Class
End Namespace
