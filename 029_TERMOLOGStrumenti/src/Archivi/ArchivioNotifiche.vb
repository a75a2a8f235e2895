' Keeps a per-user record of notifications in an XML file, with one ArchivioNotifica per key
' holding read, deleted and notified flags. Every Setta method runs the same cycle: CaricaArchivio
' loads the file or starts empty, the flags are changed in memory, and SalvaArchivio writes the
' whole list back through Serializzatore. No method keeps the list between calls, so each call
' works on whatever the file holds at that moment. Errors are swallowed throughout, so a failed
' load acts as an empty archive and a failed save passes silently.
Imports RensaTra.Serializzatore
Imports System.Xml.Serialization
Imports System.IO

Namespace Archivi

    ''' <summary>
    ''' Serialized as a not element with short XML attributes: k for the key, and l, e and n for the
    ''' three flags, which all default to false.
    ''' </summary>
    <Serializable>
    <XmlRoot("not")>
    Public Class ArchivioNotifica

        <XmlAttribute("k")>
        Public Property Key As String

        <XmlAttribute("l")>
        Public Property Letta As Boolean = False

        <XmlAttribute("e")>
        Public Property Eliminata As Boolean = False

        <XmlAttribute("n")>
        Public Property Notificata As Boolean = False

        Public Sub New()
        End Sub

        Public Sub New(k As String)
            MyClass.New
            Me.Key = k
        End Sub

    End Class
    <Serializable>
    <XmlRoot("Notifiche")>
    Public Class ArchivioNotifiche : Inherits List(Of ArchivioNotifica)

        Public Sub New()

        End Sub

        ''' <summary>
        ''' True when at least one entry has the key; the list allows duplicate keys and does not
        ''' detect them.
        ''' </summary>
        Public Overloads Function ContainsKey(Key As String) As Boolean
            Return Me.Count > 0 AndAlso Me.Where(Function(n) n.Key = Key).Count > 0
        End Function
        ''' <summary>
        ''' Returns the first entry with the key, or Nothing when none matches or the list is empty.
        ''' </summary>
        Public Overloads Function Find(Key As String) As ArchivioNotifica
            Return If(Me.Count > 0, Me.Where(Function(n) n.Key = Key).FirstOrDefault, Nothing)
        End Function
        Public Shared Sub SalvaArchivio(filename As String, istanza As ArchivioNotifiche)
            On Error Resume Next
            Serializzatore.Serialize(istanza, filename)
        End Sub
        Public Shared Function CaricaArchivio(filename As String) As ArchivioNotifiche
            ' If deserialization raises, Resume Next leaves ris as Nothing, so the check below
            ' turns an unreadable file into an empty archive.
            On Error Resume Next
            ' ritorna NEW in caso di file non trovato
            If Not File.Exists(filename) Then Return New ArchivioNotifiche
            Dim ris As ArchivioNotifiche = Serializzatore.DeSerialize(GetType(ArchivioNotifiche), filename)
            If ris Is Nothing Then
                ris = New ArchivioNotifiche
            End If
            Return ris
        End Function
        Public Shared Sub SettaLetta(filename As String, Key As String)
            On Error Resume Next
            Dim Archivio As ArchivioNotifiche = CaricaArchivio(filename)
            ' An unknown key leaves the file untouched: no entry is added and nothing is saved.
            ' Only the first match changes, so if two entries have key a, only the earlier one
            ' becomes read.
            If Archivio.ContainsKey(Key) Then
                For Each n In Archivio
                    If n.Key = Key Then
                        n.Letta = True
                        Exit For
                    End If
                Next
                SalvaArchivio(filename, Archivio)
            End If
        End Sub
        ''' <summary>
        ''' Deleting also marks the entry read, so a deleted notification never stays unread.
        ''' </summary>
        Public Shared Sub SettaEliminata(filename As String, Key As String)
            On Error Resume Next
            Dim Archivio As ArchivioNotifiche = CaricaArchivio(filename)
            If Archivio.ContainsKey(Key) Then
                For Each n In Archivio
                    If n.Key = Key Then
                        n.Letta = True
                        n.Eliminata = True
                        Exit For
                    End If
                Next
                SalvaArchivio(filename, Archivio)
            End If
        End Sub
        Public Shared Sub SettaNotificata(filename As String, Key As String)
            On Error Resume Next
            Dim Archivio As ArchivioNotifiche = CaricaArchivio(filename)
            If Archivio.ContainsKey(Key) Then
                For Each n In Archivio
                    If n.Key = Key Then
                        n.Notificata = True
                        Exit For
                    End If
                Next
                SalvaArchivio(filename, Archivio)
            End If
        End Sub
        ''' <summary>
        ''' When the archive is empty the file is saved only if it was missing, which creates it.
        ''' </summary>
        Public Shared Sub SettaLette(filename As String)
            On Error Resume Next
            Dim Archivio As ArchivioNotifiche = CaricaArchivio(filename)
            For Each n In Archivio
                n.Letta = True
            Next
            If Archivio.Count > 0 OrElse Not File.Exists(filename) Then
                SalvaArchivio(filename, Archivio)
            End If
        End Sub
        Public Shared Sub SettaEliminate(filename As String)
            On Error Resume Next
            Dim Archivio As ArchivioNotifiche = CaricaArchivio(filename)
            For Each n In Archivio
                n.Letta = True
                n.Eliminata = True
            Next
            If Archivio.Count > 0 OrElse Not File.Exists(filename) Then
                SalvaArchivio(filename, Archivio)
            End If
        End Sub


    End Class

End Namespace
