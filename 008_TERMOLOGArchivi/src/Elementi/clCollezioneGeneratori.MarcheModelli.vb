Imports System.Data.SqlServerCe

Namespace Elementi
    ''' <summary>What the generator archive screens ask of the Caldaie table: the brands, and a shared generator brought in by GUID.</summary>
    Partial Public Class clCollezioneGeneratori

        ''' <summary>The brands in the archive (of one category when given), for the search box's suggestions.</summary>
        Public Shared Function ElencoMarche(nomeDB As String, Optional categoria As String = "") As System.Windows.Forms.AutoCompleteStringCollection
            On Error Resume Next
            ElencoMarche = New System.Windows.Forms.AutoCompleteStringCollection
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = conn.CreateCommand
                cmd.CommandText = "SELECT DISTINCT Marca FROM Caldaie" & If(categoria <> "", " WHERE categoria=@categoria", "")
                If categoria <> "" Then cmd.Parameters.AddWithValue("@categoria", categoria)
                Dim r As SqlCeDataReader = cmd.ExecuteReader()
                While r.Read
                    If Not IsDBNull(r(0)) Then ElencoMarche.Add(CStr(r(0)))
                End While
                r.Close()
            End Using
            conn.Close()
        End Function

        ''' <summary>The models of one brand, each as "model|firing power|useful power|fuel|description" (INAIL's generator list).</summary>
        Public Shared Function ElencoModelli(nomeDB As String, marca As String) As List(Of String)
            ElencoModelli = New List(Of String)
            Dim c As New clCollezioneGeneratori
            c.retrieveFromDBFast(nomeDB, marca, E_SORT.NessunOrdinamento, False)
            For Each g As Generatore In c
                ElencoModelli.Add(g.Modello & "|" & g.PotenzaTarga & "|" & g.Dati100.Potenza1 & "|" & g.Combustibile.ToString & "|" & g.Descrizione)
            Next
        End Function

        ''' <summary>True when a generator with this GUID is in the archive; Nome and dataModifica then hold its model and last change.</summary>
        Public Shared Function EsisteGUID(nomeDB As String, guid As String, ByRef Nome As String, ByRef dataModifica As Date) As Boolean
            On Error Resume Next
            EsisteGUID = False
            Nome = ""
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = conn.CreateCommand
                cmd.CommandText = "SELECT modello,DataUltimaModifica FROM Caldaie WHERE GUID=@guid"
                cmd.Parameters.AddWithValue("@guid", If(guid, ""))
                Dim r As SqlCeDataReader = cmd.ExecuteReader()
                EsisteGUID = r.Read
                If EsisteGUID Then
                    Nome = CStr(r(0))
                    dataModifica = CDate(r(1))
                End If
                r.Close()
            End Using
            conn.Close()
            Return EsisteGUID
        End Function

        ''' <summary>
        ''' Writes a shared generator into the archive: over the one with its GUID (overWrite), else as a new
        ''' element with a new GUID and a name made unique with " (n)". NuovoID and NomeElemento report the result.
        ''' </summary>
        Public Shared Function IniettaElemento(elemento As Generatore, nomedb As String, overWrite As Boolean, ByRef NuovoID As Integer, ByRef NomeElemento As String) As Boolean
            On Error Resume Next
            If elemento Is Nothing Then NuovoID = 0 : Return False
            If Not overWrite Then
                Dim nomi As New clCollezioneGeneratori
                nomi.retrieveFromDBFast(nomedb, "", E_SORT.NessunOrdinamento, False)
                Dim numDup As Integer = 0
                Dim usati As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                For Each g As Generatore In nomi
                    usati.Add(g.Nome)
                Next
                Do While numDup <= 300 AndAlso usati.Contains(elemento.Nome & If(numDup > 0, " (" & numDup & ")", ""))
                    numDup += 1
                Loop
                If numDup <= 300 Then elemento.Nome = elemento.Nome & If(numDup > 0, " (" & numDup & ")", "")
                elemento.Id = 0
                elemento.GUID = Guid.NewGuid.ToString
            End If
            If Not elemento.Protetto Then
                elemento.Cloud = True
                elemento.WriteOnDB(nomedb, 0, True)
            End If
            NuovoID = elemento.Id
            NomeElemento = elemento.Nome
            Return NuovoID > 0
        End Function
    End Class
End Namespace
