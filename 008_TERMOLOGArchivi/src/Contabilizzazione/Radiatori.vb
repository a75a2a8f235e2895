' Keeps an ordered list of Radiatore items, stored as a Radiatori XML element with one Radiatore
' child per item. It also offers lookup, position and removal by GUID, and a Clone that copies
' item by item.
Namespace Contabilizzazione
<System.Serializable()> <System.Xml.Serialization.XmlRoot("Radiatori")> _
Public Class Radiatori
    Inherits List(Of TERMOLOG.Archivi.Contabilizzazione.Radiatore)
    Implements ICloneable

    ''' <summary>
    ''' New items are appended to those already present without clearing them; the loop depends on
    ''' each Radiatore.ReadXml moving the reader past its own element.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error GoTo 0
        If reader.Name = "Radiatori" Then
            reader.ReadStartElement("Radiatori")
            While reader.Name = "Radiatore"
                Dim Elemento As New TERMOLOG.Archivi.Contabilizzazione.Radiatore
                Elemento.ReadXml(reader)
                Me.Add(Elemento)
            End While
            ' The end tag is consumed only when the reader is on it, since an empty Radiatori
            ' element has no end tag after ReadStartElement.
            If reader.Name = "Radiatori" Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error GoTo 0

        writer.WriteStartElement("Radiatori")
        For Index As Integer = 0 To Me.Count - 1
            Me.Item(Index).WriteXml(writer)
        Next

        writer.WriteEndElement()
    End Sub

    Public Overloads Sub Add(ByVal item As TERMOLOG.Archivi.Contabilizzazione.Radiatore)
        MyBase.Add(item)
    End Sub
    Default Public Overloads Property Item(ByVal index As Integer) As TERMOLOG.Archivi.Contabilizzazione.Radiatore
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As TERMOLOG.Archivi.Contabilizzazione.Radiatore)
            MyBase.Item(index) = value
        End Set
    End Property
    Public Overloads Function Remove(ByVal item As TERMOLOG.Archivi.Contabilizzazione.Radiatore) As Boolean
        Return MyBase.Remove(item)
    End Function


    ''' <summary>
    ''' Returns the first item whose GUID matches, or Nothing when none does.
    ''' </summary>
    Public Function Find(ByVal GUID As String) As TERMOLOG.Archivi.Contabilizzazione.Radiatore
        For Index As Integer = 0 To Me.Count - 1
            If Me.Item(Index).GUID = GUID Then Return Me.Item(Index)
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' An out-of-range index raises an error that On Error Resume Next swallows, so nothing is
    ''' removed.
    ''' </summary>
    Public Overloads Sub Remove(ByVal indice As Integer)
        On Error Resume Next
        Remove(Me.Item(indice))
    End Sub
    ''' <summary>
    ''' For an unknown GUID, Find returns Nothing, and removing Nothing takes out no item.
    ''' </summary>
    Public Overloads Sub Remove(ByVal GUID As String)
        On Error Resume Next
        Remove(Find(GUID))
    End Sub
    ''' <summary>
    ''' Matches by GUID rather than by reference, so a cloned item is found at its original's
    ''' position.
    ''' </summary>
    Public Overloads Function IndexOf(ByVal _Radiatore As TERMOLOG.Archivi.Contabilizzazione.Radiatore) As Integer
        On Error Resume Next
        If _Radiatore Is Nothing Then Return -1
        For Crt As Integer = 0 To Me.Count - 1
            If Me.Item(Crt).GUID = _Radiatore.GUID Then Return Crt
        Next
        Return -1
    End Function
    ''' <summary>
    ''' The new list holds each item's Clone result in the same order, not the original instances.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim ElementiReturn As New Radiatori
        For Each Elemento As Radiatore In Me
            ElementiReturn.Add(Elemento.Clone)
        Next
        Return ElementiReturn
    End Function


End Class
End Namespace
