' A project kept by the cloud stand-in: its groupings (LOTTO, OPERA, MAPPALE) and their items, WBS elements, estimates.
Imports LOGICAL_STR_TeamSystem.CPM.JSON

Public Class Commessa
    Public Property Azienda As String
    Public Property Progetto As New Project
    Public Property Gruppi As New ProjectGroups
    Public Property Voci As New List(Of CustomProperty)
    Public Property WBS As New WBSProgetto
    Public Property Preventivi As New List(Of PreventivoCloud)

    Public Sub New(ByVal azienda As String, ByVal mnemonicId As String, ByVal descrizione As String)
        Me.Azienda = azienda
        Progetto = New Project With {.ProjectId = Guid.NewGuid.ToString, .MnemonicId = mnemonicId, .Description = descrizione, .Data = Now}
        For Each g As String In {"LOTTO", "OPERA", "MAPPALE"}
            Gruppi.Values.Add(New ProjectGroups.ProjectGroup With {.GroupId = Guid.NewGuid.ToString, .MnemonicId = g, .Description = g})
        Next
    End Sub

    ''' <summary>The item of the grouping (by its mnemonic) with that mnemonic, made when missing.</summary>
    Public Function Voce(ByVal gruppo As String, ByVal mnemonicId As String, ByVal descrizione As String) As CustomProperty
        Dim g As ProjectGroups.ProjectGroup = Gruppi.Values.Find(Function(x) x.MnemonicId = gruppo)
        Dim v As CustomProperty = Voci.Find(Function(x) x.GroupId = g.GroupId AndAlso x.MnemonicId = mnemonicId)
        If v Is Nothing Then
            v = New CustomProperty With {.id = Guid.NewGuid.ToString, .GroupId = g.GroupId, .MnemonicId = mnemonicId, .Description = descrizione}
            Voci.Add(v)
        End If
        Return v
    End Function

    ''' <summary>The WBS element with that mnemonic, made when missing.</summary>
    Public Function ElementoWBS(ByVal mnemonicId As String, ByVal descrizione As String) As WBSProgetto.Elemento
        Dim l As List(Of WBSProgetto.Elemento) = WBS.Values.WorkBreakdownElement.Values
        Dim e As WBSProgetto.Elemento = l.Find(Function(x) x.MnemonicId = mnemonicId)
        If e Is Nothing Then
            e = New WBSProgetto.Elemento With {.WorkBreakdownElementId = Guid.NewGuid.ToString, .MnemonicId = mnemonicId, .Description = descrizione}
            l.Add(e)
        End If
        Return e
    End Function
End Class
