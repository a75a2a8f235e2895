' Saves a list of clRisultatiSlim items to a JSON text file and loads it back, replacing the
' list's current contents.
Option Explicit On
Imports System.IO
Imports Newtonsoft.Json
Public Class clCollezioneRisultatiSlim
    Inherits List(Of clRisultatiSlim)


    Public Sub salva(ByVal nomefile As String)
        Dim temp As String
        temp = JsonConvert.SerializeObject(Me)

        If File.Exists(nomefile) Then File.Delete(nomefile)
        File.WriteAllText(nomefile, temp)

    End Sub

    Public Sub carica(ByVal nomeFile As String)
        If File.Exists(nomeFile) Then
            Dim lettura As String = File.ReadAllText(nomeFile)
            ' The list is cleared only when the file exists, so a missing file leaves the current
            ' items in place.
            Me.Clear()
            Me.AddRange(JsonConvert.DeserializeObject(Of List(Of clRisultatiSlim))(lettura))
        End If
    End Sub
End Class
