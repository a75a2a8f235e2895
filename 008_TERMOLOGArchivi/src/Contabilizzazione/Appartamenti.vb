' Keeps a list of Appartamento items identified by their GUID string, read and written as an
' Appartamenti XML element. Lookup and removal compare GUIDs. ReadXml and WriteXml hand each item
' to Appartamento's own methods, and Clone fills a new list with each item's Clone.
Imports System.Xml.Serialization
Imports System.Xml

Namespace Contabilizzazione
    <Serializable(), XmlRoot("Appartamenti")> _
    Public Class Appartamenti
        Inherits List(Of Appartamento)
        Implements ICloneable

        Public Shadows Sub Add(ByVal item As Appartamento)
            MyBase.Add(item)
        End Sub

        Default Public Shadows Property Item(ByVal index As Integer) As Appartamento
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal value As Appartamento)
                MyBase.Item(index) = value
            End Set
        End Property

        Public Shadows Function Remove(ByVal item As Appartamento) As Boolean
            Return MyBase.Remove(item)
        End Function

        ''' <summary>
        ''' Linear search by GUID. Returns Nothing when nothing matches.
        ''' </summary>
        Public Shadows Function Find(ByVal GUID As String) As Appartamento
            For i As Integer = 0 To Me.Count - 1
                If MyBase.Item(i).GUID = GUID Then
                    Return MyBase.Item(i)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' An out-of-range index raises an error that On Error Resume Next swallows, so nothing is
        ''' removed.
        ''' </summary>
        Public Shadows Sub Remove(ByVal indice As Integer)
            On Error Resume Next
            Me.Remove(MyBase.Item(indice))
        End Sub

        Public Shadows Sub Remove(ByVal GUID As String)
            On Error Resume Next
            Me.Remove(Find(GUID))
        End Sub

        ''' <summary>
        ''' Compares GUIDs, not references. Nothing or no match gives -1.
        ''' </summary>
        Public Shadows Function IndexOf(ByVal _appartamento As Appartamento) As Integer
            On Error Resume Next
            If _appartamento Is Nothing Then Return -1
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).GUID = _appartamento.GUID Then
                    Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Orders by Nome with String.CompareTo, so "B" followed by "A" becomes "A", "B". An item
        ''' whose Nome is Nothing on the left side of a comparison raises an error.
        ''' </summary>
        Public Overloads Sub Sort()
            MyBase.Sort(Function(x As Appartamento, y As Appartamento) (x.Nome.CompareTo(y.Nome)))
        End Sub

        ''' <summary>
        ''' Expects the reader on the Appartamenti start tag. It reads Appartamento siblings until
        ''' another name appears, then consumes the closing tag only if the reader is on it.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            On Error Resume Next
            If reader.Name = "Appartamenti" Then
                reader.ReadStartElement("Appartamenti")
                While reader.Name = "Appartamento"
                    Dim newAppartamento As New Appartamento
                    newAppartamento.ReadXml(reader)
                    Me.Add(newAppartamento)
                End While
                If reader.Name = "Appartamenti" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("Appartamenti")
            For i As Integer = 0 To Me.Count - 1
                MyBase.Item(i).WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Each element is cloned, so the result holds new objects rather than shared references.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim Appartamenti_ As New Appartamenti
            For Each el As Appartamento In Me
                Appartamenti_.Add(el.Clone)
            Next
            Return Appartamenti_
        End Function
    End Class
End Namespace
