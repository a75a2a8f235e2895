Imports System.Data.SqlServerCe

Namespace Elementi
    Partial Public Class clCollezioneMateriali
        ''' <summary>
        ''' True when the archive holds materials (by GUID) that the database nomeDB lacks.
        ''' </summary>
        Public Shared Function SyncMaterialiDaFare(nomeDB As String) As Boolean
            On Error Resume Next
            Return MaterialiMancanti(nomeDB).Count > 0
        End Function

        ''' <summary>
        ''' Copies into nomeDB the archive materials it lacks (by GUID), with new ids, showing the progress on stato.
        ''' </summary>
        Public Shared Sub SyncMateriali(nomeDB As String, stato As Strumenti.frmStatus)
            On Error Resume Next
            Dim mancanti = MaterialiMancanti(nomeDB)
            If mancanti.Count = 0 Then Exit Sub
            If stato IsNot Nothing Then stato.Maximum = mancanti.Count
            Dim cnnArchivio As SqlCeConnection = clHelperDBSqlCE.getConnection(Strumenti.Programma.Nome_db)
            Dim cnnRel As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using cmdA As SqlCeCommand = cnnArchivio.CreateCommand, cmdR As SqlCeCommand = cnnRel.CreateCommand
                cmdA.CommandText = "SELECT * FROM Materiali WHERE GUID=@guid"
                cmdA.Parameters.Add("@guid", SqlDbType.NVarChar)
                Dim n = 0
                For Each g In mancanti
                    cmdA.Parameters("@guid").Value = g
                    Dim rs As SqlCeDataReader = cmdA.ExecuteReader
                    If rs.Read Then copiaSingoloRecord(rs, cmdR, True)
                    rs.Close()
                    n += 1
                    If stato IsNot Nothing Then stato.Value = n : Application.DoEvents()
                Next
            End Using
            cnnArchivio.Close()
            cnnRel.Close()
        End Sub

        Private Shared Function MaterialiMancanti(nomeDB As String) As List(Of String)
            Dim presenti As New HashSet(Of String)(Lista(nomeDB, "SELECT GUID FROM Materiali"))
            Return Lista(Strumenti.Programma.Nome_db, "SELECT GUID FROM Materiali").Where(Function(g) g <> "" AndAlso Not presenti.Contains(g)).ToList()
        End Function
    End Class
End Namespace
