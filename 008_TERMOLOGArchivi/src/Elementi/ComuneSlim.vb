Imports TERMOLOG.Archivi.ArchivioGenerale

Namespace Elementi

    ''' <summary>
    ''' The few data of a comune an anagrafica keeps (birth, home and office town): id, name,
    ''' province code, CAP and country, read from the Comune table of the general archive.
    ''' ID stays 0 when no comune matched.
    ''' </summary>
    <Serializable()>
    Public Class ComuneSlim
        Public Property ID As Integer
        Public Property Nome As String = ""
        Public Property Provincia As String = ""
        Public Property CAP As String = ""
        Public Property Nazione As String = ""

        Public Function RetrieveFromDbSqlCE(idComune As Integer, nomeDB As String) As Boolean
            Riempi(DAComune.GetComuneFromID(nomeDB, idComune), nomeDB)
            Return ID > 0
        End Function

        Public Function RetrieveFromDbSqlCE(nomeComune As String, nomeDB As String) As Boolean
            Riempi(DAComune.GetComuneFromNome(nomeDB, nomeComune), nomeDB)
            Return ID > 0
        End Function

        Private Sub Riempi(riga As DataRow, nomeDB As String)
            If riga Is Nothing Then Return
            ID = CInt(riga("IDComune"))
            Nome = riga("Comune").ToString
            If riga.Table.Columns.Contains("CAP") Then CAP = riga("CAP").ToString
            If riga.Table.Columns.Contains("Nazione") Then Nazione = riga("Nazione").ToString
            If riga.Table.Columns.Contains("IDProvincia") AndAlso Not IsDBNull(riga("IDProvincia")) Then
                Dim prov As DataRow = DAComune.GetProvincia(nomeDB, CInt(riga("IDProvincia")))
                If prov IsNot Nothing Then Provincia = prov("Sigla").ToString
            End If
        End Sub
    End Class

End Namespace
