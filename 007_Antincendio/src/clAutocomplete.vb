Imports TERMOLOG.Archivi.Elementi

''' <summary>
''' The suggestions for the name, surname and company boxes of the forms, read once from the archive
''' of people (collezionePersone); ricarica reads them again after the archive has been edited.
''' The dictionaries give the ID of the person from the lowercased text the box shows.
''' </summary>
Public Class clAutocomplete

    Private Shared pInstance As clAutocomplete

    Public Shared ReadOnly Property getInstance As clAutocomplete
        Get
            If pInstance Is Nothing Then
                pInstance = New clAutocomplete
                pInstance.ricarica()
            End If
            Return pInstance
        End Get
    End Property

    Public Property collezionePersone As New clCollezione_Anagrafica
    Public Property dictNomi As New Dictionary(Of String, Integer)
    Public Property dictCognomi As New Dictionary(Of String, Integer)
    Public Property dictImprese As New Dictionary(Of String, Integer)
    Public Property listanomiCognomi As New AutoCompleteStringCollection
    Public Property listaCognomiNomi As New AutoCompleteStringCollection
    Public Property listaImprese As New AutoCompleteStringCollection

    Public Sub ricarica()
        collezionePersone = New clCollezione_Anagrafica
        dictNomi = New Dictionary(Of String, Integer)
        dictCognomi = New Dictionary(Of String, Integer)
        dictImprese = New Dictionary(Of String, Integer)
        listanomiCognomi = New AutoCompleteStringCollection
        listaCognomiNomi = New AutoCompleteStringCollection
        listaImprese = New AutoCompleteStringCollection

        Try
            collezionePersone.RetrieveFromDbSqlce(False)
        Catch ex As Exception
            Exit Sub
        End Try

        For Each persona As clAnagrafica In collezionePersone
            If persona.Impresa Then
                If Not String.IsNullOrWhiteSpace(persona.RagioneSociale) AndAlso Not dictImprese.ContainsKey(persona.RagioneSociale.ToLower) Then
                    dictImprese.Add(persona.RagioneSociale.ToLower, persona.ID)
                    listaImprese.Add(persona.RagioneSociale)
                End If
            Else
                Dim nomeCognome As String = (persona.Nome & " " & persona.Cognome).Trim
                Dim cognomeNome As String = (persona.Cognome & " " & persona.Nome).Trim
                If nomeCognome.Length > 0 AndAlso Not dictNomi.ContainsKey(nomeCognome.ToLower) Then
                    dictNomi.Add(nomeCognome.ToLower, persona.ID)
                    listanomiCognomi.Add(nomeCognome)
                End If
                If cognomeNome.Length > 0 AndAlso Not dictCognomi.ContainsKey(cognomeNome.ToLower) Then
                    dictCognomi.Add(cognomeNome.ToLower, persona.ID)
                    listaCognomiNomi.Add(cognomeNome)
                End If
            End If
        Next
    End Sub

End Class
