' Tracks which spotlights from the fixed SPOT set the user has already seen, stored as an XML
' list. Loading and marking work as in the notification archive: CaricaArchivio reads the file or
' starts empty, and SettaVisto sets the flag in memory and saves the whole list back. No code here
' creates entries, so a key must already be in the file for SettaVisto to record it.
Imports RensaTra.Serializzatore
Imports System.Xml.Serialization
Imports System.IO

Namespace Archivi

    <Serializable>
    <XmlRoot("spot")>
    Public Class ArchivioSpotLight

        Public Enum SPOT
            Avvio
            Relazione_Help
            Relazione_Superbonus
            Confronta_Sostituzione_Struttura
        End Enum

        ''' <summary>
        ''' XmlSerializer writes the enum as its member name in the k attribute, so renaming a
        ''' member stops it matching files already saved.
        ''' </summary>
        <XmlAttribute("k")>
        Public Property Key As SPOT

        <XmlAttribute("v")>
        Public Property Visto As Boolean = False

        Public Sub New()
        End Sub

        Public Sub New(k As SPOT)
            MyClass.New
            Me.Key = k
        End Sub

    End Class
    <Serializable>
    <XmlRoot("SpotLights")>
    Public Class ArchivioSpotLights : Inherits List(Of ArchivioSpotLight)

        Public Sub New()

        End Sub

        Public Overloads Function ContainsKey(Key As ArchivioSpotLight.SPOT) As Boolean
            Return Me.Count > 0 AndAlso Me.Where(Function(n) n.Key = Key).Count > 0
        End Function
        Public Overloads Function Find(Key As ArchivioSpotLight.SPOT) As ArchivioSpotLight
            Return If(Me.Count > 0, Me.Where(Function(n) n.Key = Key).FirstOrDefault, Nothing)
        End Function
        ''' <summary>
        ''' Find returns Nothing for a missing key, so the key must be in the list before this is
        ''' called.
        ''' </summary>
        Public Function Visto(Key As ArchivioSpotLight.SPOT) As Boolean
            Return Find(Key).Visto
        End Function
        Public Shared Sub SalvaArchivio(filename As String, istanza As ArchivioSpotLights)
            On Error Resume Next
            Serializzatore.Serialize(istanza, filename)
        End Sub
        Public Shared Function CaricaArchivio(filename As String) As ArchivioSpotLights
            On Error Resume Next
            ' ritorna NEW in caso di file non trovato
            If Not File.Exists(filename) Then Return New ArchivioSpotLights
            ' For an existing file, the deserializer's result is returned, or NEW if it cannot be read.
            Dim risultato As ArchivioSpotLights = TryCast(Serializzatore.DeSerialize(GetType(ArchivioSpotLights), filename), ArchivioSpotLights)
            If risultato Is Nothing Then Return New ArchivioSpotLights
            Return risultato
        End Function
        Public Shared Sub SettaVisto(filename As String, Key As ArchivioSpotLight.SPOT)
            On Error Resume Next
            Dim Archivio As ArchivioSpotLights = CaricaArchivio(filename)
            ' Only the first entry with the key is marked, and the file is written only when the
            ' key exists.
            If Archivio.ContainsKey(Key) Then
                For Each n In Archivio
                    If n.Key = Key Then
                        n.Visto = True
                        Exit For
                    End If
                Next
                SalvaArchivio(filename, Archivio)
            End If
        End Sub

    End Class

End Namespace
