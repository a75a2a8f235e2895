''' <summary>
''' Holds the rooms of a project as a list of clLocaleImpianti and adds lookups on top of the base
''' list: by GUID, and removal of every room tied to a given GUIDLivello. Two read-only totals are
''' recomputed over the current items on every read, one for dispersion watts and one for
''' ventilation watts. It can produce a deep copy of itself through binary serialization. It also
''' proposes the first free "Unità immobiliare N" or "Zona N" name that no room already uses.
''' </summary>
<Serializable()>
Public Class clCollezioneLocaliImpianti
    Inherits List(Of clLocaleImpianti)
    Implements ICloneable

    Public Sub New()

    End Sub

    Public Overloads Sub Add(ByVal item As clLocaleImpianti)
        MyBase.Add(item)
    End Sub
    Default Public Shadows Property Item(ByVal index As Integer) As clLocaleImpianti
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal Value As clLocaleImpianti)
            MyBase.Item(index) = Value
        End Set
    End Property
    Public Overloads Function Remove(ByVal item As clLocaleImpianti) As Boolean
        Return MyBase.Remove(item)
    End Function
    Public Overloads Sub Remove(ByVal GUIDlivello As String)
        ' Runs from the last index down so removing an item never shifts an index still to be
        ' visited, and every matching room is removed, not only the first.
        On Error Resume Next
        For i As Integer = Count - 1 To 0 Step -1
            If Item(i).GUIDLivello = GUIDlivello Then Remove(Item(i))
        Next
    End Sub

    Public Function Find(ByVal GUID As String) As clLocaleImpianti
        ' An empty GUID never matches and returns Nothing straight away; otherwise both sides are
        ' lowercased, so the match ignores case and returns the first hit.
        If GUID = "" Then Return Nothing
        For i As Integer = 0 To Count - 1
            If Item(i).GUID.ToLower = GUID.ToLower Then Return Item(i)
        Next
        Return Nothing
    End Function

    Public ReadOnly Property WattTotaliDispersione() As Double
        Get
            On Error Resume Next
            Dim TotalePotenzaDisperata As Double
            ' Plain sum of every room's Watt; an empty list gives 0.
            For Each obj As clLocaleImpianti In Me
                TotalePotenzaDisperata += obj.Watt
            Next
            Return TotalePotenzaDisperata

        End Get
    End Property
    Public ReadOnly Property WattTotaliVentilazione() As Double
        Get
            On Error Resume Next

            Dim TotalePotenzaVentilazione As Double
            For Each obj As clLocaleImpianti In Me
                ' Imported rooms add nothing here; for the others, e.g. Volume 50, NRicambiAria
                ' 0.5, 20 inside and -5 outside gives 0.34 × 50 × 0.5 × 25 = 212.5.
                If obj.Importato Then Continue For
                TotalePotenzaVentilazione += 0.34 * obj.Volume * obj.NRicambiAria * (obj.TempInterna - obj.TempEsterna)
            Next
            Return TotalePotenzaVentilazione

        End Get
    End Property

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' Copies the whole graph, rooms included, so every contained type must be serializable; if
        ' serialization or deserialization fails, execution continues and Nothing is returned.
        On Error Resume Next
        Dim mStream As New System.IO.MemoryStream
        Dim mBinaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        mBinaryFormatter.Serialize(mStream, Me)
        mStream.Seek(0, System.IO.SeekOrigin.Begin)

        Dim clDocClone As clCollezioneLocaliImpianti = CType(mBinaryFormatter.Deserialize(mStream), clCollezioneLocaliImpianti)
        mStream.Close()
        Return clDocClone
    End Function

    Function NomeUnita() As String
        Dim formato As String = "Unità immobiliare {0}"
        Dim s As String
        Dim lista As New List(Of String)
        ' Rooms with an empty Unita are ignored; the rest are matched exactly, case included, by
        ' List.Contains.
        For Each loc As clLocaleImpianti In Me
            If loc.Unita = "" Then Continue For
            lista.Add(loc.Unita)
        Next
        ' Tries 1 to 1000 and returns the first unused number, e.g. with units 1 and 2 taken it
        ' returns "Unità immobiliare 3"; if all 1000 are taken it falls back to number 0.
        For i As Integer = 1 To 1000
            s = String.Format(formato, i.ToString)
            If Not lista.Contains(s) Then Return s
        Next
        Return String.Format(formato, "0")
    End Function
    Function NomeZona() As String
        Dim formato As String = "Zona {0}"
        Dim s As String
        Dim lista As New List(Of String)
        ' Same search as NomeUnita over NomeZona, e.g. zones 1 and 3 taken gives "Zona 2", with
        ' "Zona 0" when 1 to 1000 are all used.
        For Each loc As clLocaleImpianti In Me
            If loc.NomeZona = "" Then Continue For
            lista.Add(loc.NomeZona)
        Next
        For i As Integer = 1 To 1000
            s = String.Format(formato, i.ToString)
            If Not lista.Contains(s) Then Return s
        Next
        Return String.Format(formato, "0")
    End Function
End Class
