Imports System.Data.SqlServerCe

Namespace Elementi
    ''' <summary>
    ''' Collection of the generators of the Caldaie table.
    ''' </summary>
    Public Class clCollezioneGeneratori
        Inherits List(Of Generatore)

        Public Enum E_SORT
            NessunOrdinamento = 0
            MODELLO = 1
            Marca = 2
            DATA_MODIFICA = 3
        End Enum

        Private Sub Carica(nomeDB As String, sql As String, Optional marca As String = "")
            On Error Resume Next
            Me.Clear()
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = conn.CreateCommand
                cmd.CommandText = sql
                If marca <> "" Then cmd.Parameters.AddWithValue("@marca", marca)
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                While reader.Read
                    Dim g As New Generatore
                    g.RetrieveFromReader(reader)
                    Me.Add(g)
                End While
                reader.Close()
            End Using
            conn.Close()
        End Sub

        ''' <summary>
        ''' Generators of one marca (all when empty), optionally only favourites or only visible
        ''' ones, in the given order.
        ''' </summary>
        Public Sub retrieveFromDBFast(nomeDB As String, marca As String, ordina As E_SORT, soloPreferiti As Boolean, Optional soloVisibili As Boolean = False)
            Dim filtri As New List(Of String)
            If marca <> "" Then filtri.Add("Marca=@marca")
            If soloPreferiti Then filtri.Add("preferito=1")
            If soloVisibili Then filtri.Add("visibile=1")
            Dim sql As String = "SELECT * FROM Caldaie"
            If filtri.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", filtri)
            Select Case ordina
                Case E_SORT.MODELLO : sql &= " ORDER BY modello"
                Case E_SORT.Marca : sql &= " ORDER BY Marca,modello"
                Case E_SORT.DATA_MODIFICA : sql &= " ORDER BY DataUltimaModifica DESC"
            End Select
            Carica(nomeDB, sql, marca)
        End Sub

        ''' <summary>
        ''' The generators offered by the wizards, by brand and model.
        ''' </summary>
        Public Sub retrieveFromDBFastWizard(nomeDB As String, soloVisibili As Boolean, soloPreferiti As Boolean)
            retrieveFromDBFast(nomeDB, "", E_SORT.Marca, soloPreferiti, soloVisibili)
        End Sub

        ''' <summary>
        ''' Copies the current row of rsA into Caldaie through cmdR, column by column. With skipID
        ''' the id column is left out, so the table gives the row a new id.
        ''' </summary>
        Public Shared Sub copiaSingoloRecord(ByVal rsA As SqlCeDataReader, ByRef cmdR As SqlCeCommand, Optional skipID As Boolean = False)
            Dim colonne As New List(Of String)
            cmdR.Parameters.Clear()
            For i As Integer = 0 To rsA.FieldCount - 1
                Dim colonna As String = rsA.GetName(i)
                If skipID AndAlso colonna.ToLower = "id" Then Continue For
                colonne.Add(colonna)
                cmdR.Parameters.AddWithValue("@_" & colonna, rsA(colonna))
            Next
            cmdR.CommandText = String.Format("INSERT INTO Caldaie ([{0}]) VALUES (@_{1})", String.Join("],[", colonne), String.Join(",@_", colonne))
            cmdR.ExecuteNonQuery()
            cmdR.Parameters.Clear()
        End Sub
    End Class
End Namespace
