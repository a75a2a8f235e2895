Imports System.IO
Imports TERMOLOG.Archivi

Namespace CENED20
''' <summary>
''' The single-element services of the CENED+2.0 engine that the precalculated-structure and floor
''' windows call (the element's service file written, its results read back), written from those callers.
''' The engine is started and asked through ClCENED_Plus_2_0.Motore; the windows show the results only
''' when the service file holds them.
''' </summary>
Partial Public Class ClCENED_Plus_2_0

    ''' <summary>
    ''' Writes the service file of the precalculated structure precal
    ''' (outputprecalcolata_[id]_input.xml in the engine folder), the file the engine reads and
    ''' MostraRisultati_Servizio reads back.
    ''' </summary>
    Public Shared Sub Precalcolata(progettoCorrente As clProgetto, servizio As CENED_2_0.precalcolataServiceType, precal As Archivi.Elementi.Precalcolata, Warnings As List(Of String))
        On Error Resume Next
        Dim nomeFile As String = Path.Combine(Strumenti.Programma.Folder_CENED_2_0(), "outputprecalcolata_" & precal.Id.ToString & "_input.xml")
        precal.ToXML_Cened20(nomeFile)
        If Not File.Exists(nomeFile) Then Warnings.Add("File di input non creato: " & nomeFile)
    End Sub

    ''' <summary>
    ''' Writes the terrain service file of the floor pav (terreno_[id]_input.xml in the engine
    ''' folder). listaOpache gives the project's opaque structures by name, as the floor's export
    ''' reads them (an empty list when none is given).
    ''' </summary>
    Public Shared Sub Pavimento(progettoCorrente As clProgetto, servizio As CENED_2_0.terrenoServiceType, listaOpache As Dictionary(Of String, String), indice As Integer, folderTemp As String, pav As Archivi.Elementi.Pavimento, Warnings As List(Of String), input As Boolean)
        On Error Resume Next
        Dim nomeFile As String = Path.Combine(Strumenti.Programma.Folder_CENED_2_0(), "terreno_" & pav.Id.ToString & "_input.xml")
        If listaOpache Is Nothing Then listaOpache = New Dictionary(Of String, String)
        pav.ToXML_Cened20(nomeFile, listaOpache)
        If Not File.Exists(nomeFile) Then Warnings.Add("File di input non creato: " & nomeFile)
    End Sub

    ''' <summary>
    ''' The results of the terrain service in nomeFile, read as MostraRisultati_Servizio reads a
    ''' service file.
    ''' </summary>
    Public Shared Function MostraRisultati_Pavimento(nomeFile As String, Warnings As List(Of String)) As ListaRisultatiServizio
        Return MostraRisultati_Servizio(nomeFile, Warnings)
    End Function

End Class
End Namespace
