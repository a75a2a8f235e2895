' Holds two kinds of archive entry and a list type for each, and stores each list as a JSON file
' named after a category. clStruttura entries carry a name and thickness, while clStrutturaS
' entries carry a name and three sizes L, H and S. Each entry copies itself by a JSON round trip.
' Each list offers a next free id, a unique name and lookup by id for adding entries. A list's
' CreaArchivio writes default files only for missing categories; Carica then loads a category into
' a list, and Salva writes it back.
Imports System.IO
Imports Newtonsoft.Json
Imports TERMOLOG.Strumenti

Public Class clStruttura
    Implements ICloneable
    Public Property Nome As String
    Public Property Spessore As Single
    Public Property id As Integer
    Public Property GUID As String
    ''' <summary>
    ''' Each construction makes a new GUID. The default id of 1 is not checked against any list, so
    ''' callers adding to a list should take getNewId instead.
    ''' </summary>
    Sub New()
        Nome = "Nuova struttura 30 cm"
        Spessore = 30
        GUID = Global.System.Guid.NewGuid.ToString
        id = 1
    End Sub
    Sub New(_nome As String, _s As Single, _id As Integer)
        Nome = _nome
        Spessore = _s
        GUID = Global.System.Guid.NewGuid.ToString
        id = _id
    End Sub

#Region "serialize/deserialize json e predispone il clone"
    Function Serialize() As String
        Dim json As String = JsonConvert.SerializeObject(Me)
        Return json
    End Function
    Overloads Shared Function Deserialize(text As String) As clStruttura
        Return JsonConvert.DeserializeObject(Of clStruttura)(text)
    End Function
    ''' <summary>
    ''' Json.NET builds the copy with the parameterless constructor and then sets every public
    ''' property from the JSON. The GUID and id written over the fresh ones, so the clone keeps the
    ''' source's identity but shares no object with it.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim e As clStruttura = Deserialize(Serialize)
        Return e
    End Function
#End Region
End Class
Public Class clStrutturaS
    Implements ICloneable
    Public Property Nome As String
    Public Property L As Single
    Public Property H As Single
    Public Property S As Single

    Public Property id As Integer
    Public Property GUID As String
    Sub New()
        Nome = "Nuovo elemento 150x100"
        L = 150
        H = 100
        S = 15
        GUID = Global.System.Guid.NewGuid.ToString
        id = 1
    End Sub
    ''' <summary>
    ''' The parameter order (name, L, H, S, id) differs from the assignment order, and CreaArchivio
    ''' relies on it, passing width first, then height, then the S value.
    ''' </summary>
    Sub New(_nome As String, _l As Single, _h As Single, _s As Single, _id As Integer)
        Nome = _nome
        S = _s
        L = _l
        H = _h
        id = _id
        GUID = Global.System.Guid.NewGuid.ToString
    End Sub
#Region "serialize/deserialize json e predispone il clone"
    Function Serialize() As String
        Dim json As String = JsonConvert.SerializeObject(Me)
        Return json
    End Function
    Overloads Shared Function Deserialize(text As String) As clStrutturaS
        Return JsonConvert.DeserializeObject(Of clStrutturaS)(text)
    End Function
    ''' <summary>
    ''' Same JSON round trip as clStruttura.Clone, so the copy keeps the original GUID and id.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim e As clStrutturaS = Deserialize(Serialize)
        Return e
    End Function
#End Region
End Class
''' <summary>
''' A plain List, so Json.NET reads and writes the whole collection as a JSON array of entries.
''' </summary>
Public Class clStrutture
    Inherits List(Of clStruttura)
    Sub New()
    End Sub
    ''' <summary>
    ''' Returns one more than the largest id, with 1 as the floor. For ids 3 and 7 it returns 8. An
    ''' empty list gives 1, but any non-empty list gives at least 2, even if every id is 0 or
    ''' negative.
    ''' </summary>
    Function getNewId() As Integer
        On Error Resume Next
        Dim ris As Integer = 1
        If Me.Count = 0 Then Return ris
        For i As Integer = 0 To Me.Count - 1
            ris = Math.Max(ris, Me(i).id)
        Next
        ris += 1
        Return ris
    End Function
    ''' <summary>
    ''' Compares names case-insensitively. With "Parete" and "Parete (1)" in the list, pass 1 hits
    ''' "Parete" and tries "Parete (1)". Pass 2 hits that and tries "Parete (2)". Pass 3 finds no
    ''' match and returns "Parete (2)". If all 1000 passes find a match, the last candidate is
    ''' returned unchecked.
    ''' </summary>
    Function getNewName(nome As String) As String
        On Error Resume Next

        If Me.Count = 0 Then Return nome
        Dim trovato As Boolean
        Dim testo As String = nome

        For k As Integer = 1 To 1000
            trovato = False
            For i As Integer = 0 To Me.Count - 1
                If Me(i).Nome.ToLower = testo.ToLower Then
                    trovato = True
                    testo = nome & String.Format(" ({0})", k.ToString)
                    Exit For
                End If
            Next
            If Not trovato Then Exit For
        Next
        Return testo
    End Function
    ''' <summary>
    ''' Linear scan that returns the first entry with the id, or Nothing when none matches.
    ''' Duplicate ids are not detected.
    ''' </summary>
    Function Find(id As Integer) As clStruttura
        On Error Resume Next
        For i As Integer = 0 To Me.Count - 1
            If Me(i).id = id Then Return Me(i)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A missing file leaves the list as it is. The file is read and parsed before Clear, and each
    ''' loaded entry is added as its own copy.
    ''' </summary>
    Sub Carica(tipo As String)
        If Not File.Exists(nomeFile(tipo)) Then Exit Sub
        Dim prefs As clStrutture
        prefs = Deserialize(IO.File.ReadAllText(nomeFile(tipo)))
        Me.Clear()
        For Each p In prefs
            Me.Add(p.Clone)
        Next
    End Sub
    Shared Function EsisteArchivio(tipo As String) As Boolean
        Return IO.File.Exists(nomeFile(tipo))
    End Function
    Sub Salva(tipo As String)
        IO.File.WriteAllText(nomeFile(tipo), Serialize)
    End Sub
    ''' <summary>
    ''' Category "pareti" maps to pareti.json in Programma.Folder_Archivi. The category is used as
    ''' given, with no check.
    ''' </summary>
    Shared Function nomeFile(tipo As String) As String
        Dim tmp As String = IO.Path.Combine(Programma.Folder_Archivi, tipo)
        tmp = tmp & ".json"
        Return tmp
    End Function
#Region "serialize/deserialize json"
    Public Function Serialize() As String
        Dim json As String = JsonConvert.SerializeObject(Me)
        Return json
    End Function
    Overloads Shared Function Deserialize(text As String) As clStrutture
        Return JsonConvert.DeserializeObject(Of clStrutture)(text)
    End Function
#End Region

#Region "Creazione archivo"
    ''' <summary>
    ''' Each category is seeded only if its file is absent, so existing user archives are never
    ''' overwritten. The error handler lets a failed write skip ahead, so later categories are still
    ''' tried.
    ''' </summary>
    Shared Sub CreaArchivio()
        On Error Resume Next

        Dim archivio As New clStrutture
        If Not EsisteArchivio("pareti") Then
            ' Count + 1 is taken before each Add, so ids run 1, 2, 3 in insertion order.
            archivio.Add(New clStruttura("Parete 30 cm", 30.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Parete 20 cm", 20.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Parete 40 cm", 40.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Parete 50 cm", 50.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Parete 60 cm", 60.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Parete 70 cm", 70.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Parete divisoria 10 cm", 10.0, archivio.Count + 1))
            archivio.Salva("pareti")
        End If
        If Not EsisteArchivio("solai") Then
            ' A new list is needed here. Without it, the floor entries would be appended after any
            ' wall entries still held from the block above.
            archivio = New clStrutture
            archivio.Add(New clStruttura("Pavimento 30 cm", 30.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Pavimento 40 cm", 40.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Pavimento 50 cm", 50.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Soffitto 30 cm", 30.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Soffitto 40 cm", 40.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Soffitto 50 cm", 50.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Copertura 30 cm", 30.0, archivio.Count + 1))
            archivio.Salva("solai")
        End If
        If Not EsisteArchivio("generatori") Then
            archivio = New clStrutture
            archivio.Add(New clStruttura("Caldaia standard", 24.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Caldaia condensazione", 24.0, archivio.Count + 1))
            archivio.Add(New clStruttura("Pompa di calore aria-aria", 8.0, archivio.Count + 1))
            archivio.Salva("generatori")
        End If
    End Sub
#End Region


End Class
Public Class clStruttureS
    Inherits List(Of clStrutturaS)
    Sub New()
    End Sub
    ''' <summary>
    ''' Same rule as clStrutture.getNewId: an empty list gives 1, and otherwise the largest id plus
    ''' one, never below 2.
    ''' </summary>
    Public Function getNewId() As Integer
        On Error Resume Next
        Dim ris As Integer = 1
        If Me.Count = 0 Then Return ris
        For i As Integer = 0 To Me.Count - 1
            ris = Math.Max(ris, Me(i).id)
        Next
        ris += 1
        Return ris
    End Function
    ''' <summary>
    ''' Same search as clStrutture.getNewName, with a case-insensitive match and a " (k)" suffix
    ''' retried against the whole list on each pass.
    ''' </summary>
    Function getNewName(nome As String) As String
        On Error Resume Next

        If Me.Count = 0 Then Return nome
        Dim trovato As Boolean
        Dim testo As String = nome

        For k As Integer = 1 To 1000
            trovato = False
            For i As Integer = 0 To Me.Count - 1
                If Me(i).Nome.ToLower = testo.ToLower Then
                    trovato = True
                    testo = nome & String.Format(" ({0})", k.ToString)
                    Exit For
                End If
            Next
            If Not trovato Then Exit For
        Next
        Return testo
    End Function
    Function Find(id As Integer) As clStrutturaS
        On Error Resume Next
        For i As Integer = 0 To Me.Count - 1
            If Me(i).id = id Then Return Me(i)
        Next
        Return Nothing
    End Function
    Shared Function EsisteArchivio(tipo As String) As Boolean
        Return File.Exists(nomeFile(tipo))
    End Function
    Sub Carica(tipo As String)
        If Not File.Exists(nomeFile(tipo)) Then Exit Sub
        Dim prefs As clStruttureS
        prefs = Deserialize(File.ReadAllText(nomeFile(tipo)))
        ' Loaded entries replace the current contents. Clearing only after the file has been read
        ' and parsed means a read or parse exception leaves the current contents untouched.
        Me.Clear()
        For Each p In prefs
            Me.Add(p.Clone)
        Next
    End Sub
    ''' <summary>
    ''' WriteAllText replaces any existing file for the category.
    ''' </summary>
    Sub Salva(tipo As String)
        IO.File.WriteAllText(nomeFile(tipo), Serialize)
    End Sub
    Shared Function nomeFile(tipo As String) As String
        Dim tmp As String = IO.Path.Combine(Programma.Folder_Archivi, tipo)
        tmp = tmp & ".json"
        Return tmp
    End Function
#Region "serialize/deserialize json"
    Public Function Serialize() As String
        Dim json As String = JsonConvert.SerializeObject(Me)
        Return json
    End Function
    Overloads Shared Function Deserialize(text As String) As clStruttureS
        Return JsonConvert.DeserializeObject(Of clStruttureS)(text)
    End Function
#End Region

#Region "Creazione archivio"
    ''' <summary>
    ''' Only the "finestre" category is seeded, and only when its file is missing. Every default
    ''' entry gets S = 10 and ids 1 to 5 from Count + 1.
    ''' </summary>
    Shared Sub CreaArchivio()
        On Error Resume Next

        If Not EsisteArchivio("finestre") Then
            Dim archivio As New clStruttureS
            archivio.Add(New clStrutturaS("Finestra 170x100", 170, 100, 10, archivio.Count + 1))
            archivio.Add(New clStrutturaS("Finestra 150x100", 150, 100, 10, archivio.Count + 1))
            archivio.Add(New clStrutturaS("Finestra 140x100", 140, 100, 10, archivio.Count + 1))
            archivio.Add(New clStrutturaS("Finestra 130x100", 130, 100, 10, archivio.Count + 1))
            archivio.Add(New clStrutturaS("Finestra 80x210", 80, 210, 10, archivio.Count + 1))
            archivio.Salva("finestre")
        End If
    End Sub
#End Region


End Class
