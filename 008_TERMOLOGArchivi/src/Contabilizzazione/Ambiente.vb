' Holds a named Ambiente with notes and a Radiatori list, plus Ambienti, a list of them keyed by
' GUID string. Both classes can go to XML two ways: through XmlSerializer attributes with short
' names, or through the hand-written ReadXml/WriteXml pairs, which use full element names.
' Ambienti.ReadXml/WriteXml loop over the items and hand each one to Ambiente, which in turn hands
' its radiators to Radiatori. Inside the list, identity is the GUID and not the object reference.
Imports System.Xml.Serialization
Imports System.Xml
Imports RensaTra.Serializzatore

Namespace Contabilizzazione
    <Serializable(), XmlRoot("Ambiente")> _
    Public Class Ambiente
        Implements ICloneable

#Region " Membri : variabili "
        ''' <summary>
        ''' Set anew by the constructor and by CambiaGUID. Find, IndexOf and Remove(GUID) in
        ''' Ambienti match items by this string.
        ''' </summary>
        <XmlAttribute("x1")> _
        Public Property GUID() As String
            Get
                Return Me._GUID
            End Get
            Set(ByVal value As String)
                Me._GUID = value
            End Set
        End Property
        Private _GUID As String

        Private _Nome, _Note As String
        Private _Radiatori As Radiatori
#End Region

#Region " Membri : proprieta' pubbliche "

        <XmlAttribute("x2")> _
        Public Property Nome() As String
            Get
                Return Me._Nome
            End Get
            Set(ByVal value As String)
                Me._Nome = value
            End Set
        End Property
        <XmlAttribute("x3")> _
        Public Property Note() As String
            Get
                Return Me._Note
            End Get
            Set(ByVal value As String)
                Me._Note = value
            End Set
        End Property

        Public ReadOnly Property Text() As String
            Get
                Return Nome
            End Get
        End Property

        <XmlArray("x4"), XmlArrayItem("x")> _
        Public Property Radiatori() As Radiatori
            Get
                Return Me._Radiatori
            End Get
            Set(ByVal value As Radiatori)
                Me._Radiatori = value
            End Set
        End Property

        ''' <summary>
        ''' Has no Xml attribute of its own. WriteXml writes it only when it is True.
        ''' </summary>
        Public Property Espanso() As Boolean
            Get
                Return Me._Espanso
            End Get
            Set(ByVal value As Boolean)
                Me._Espanso = value
            End Set
        End Property
        Private _Espanso As Boolean

        ''' <summary>
        ''' Sums each radiator's PotenzaTotale, so an empty list gives 0 and two radiators of 500
        ''' and 750 give 1250. Radiatori must not be Nothing, because the loop reads its Count.
        ''' </summary>
        Public ReadOnly Property PotenzaTotale() As Double
            Get
                Dim i As Integer
                Dim Potenza As Double
                For i = 0 To Me.Radiatori.Count - 1
                    Potenza += Me.Radiatori.Item(i).PotenzaTotale
                Next
                Return Potenza
            End Get
        End Property
#End Region

#Region " Membri : metodi pubblici "

        ''' <summary>
        ''' Delegates to Serializzatore.Clone with the Ambiente type. Ambienti.Clone calls this once
        ''' per element.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Serializzatore.Clone(Me, GetType(Ambiente))
        End Function

        ''' <summary>
        ''' Gives this Ambiente and each of its radiators fresh GUIDs, so it stops matching by GUID
        ''' any item that held the old ones. Because of On Error Resume Next, a failing step does
        ''' not stop the steps after it.
        ''' </summary>
        Public Sub CambiaGUID()
            On Error Resume Next
            Me.GUID = System.Guid.NewGuid.ToString
            For i As Integer = 0 To Me.Radiatori.Count - 1
                Me.Radiatori(i).CambiaGUID()
            Next
        End Sub

#End Region

#Region " Costruttore e Distruttore "

        ''' <summary>
        ''' Radiatori starts as an empty list so PotenzaTotale, CambiaGUID and ReadXml can use it at
        ''' once.
        ''' </summary>
        Public Sub New()
            Me.GUID = System.Guid.NewGuid.ToString
            Me.Nome = "Nuovo locale"
            Me.Note = ""
            Me.Radiatori = New Radiatori
        End Sub

#End Region

#Region " IXmlSerializable.ReadXml "

        ''' <summary>
        ''' Reads one Ambiente element in the shape WriteXml produces. The reader must stand on its
        ''' start tag, or nothing is read. Children are read in a fixed order: GUID, Nome, Note,
        ''' optional Espanso, then the Radiatori block. This method and WriteXml must therefore
        ''' change together.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            On Error Resume Next
            If reader.Name = "Ambiente" Then
                reader.ReadStartElement("Ambiente")
                Me.GUID = reader.ReadElementString("GUID")
                Me.Nome = reader.ReadElementString("Nome")
                Me.Note = reader.ReadElementString("Note")
                ' Espanso is optional because WriteXml leaves it out when it is False. A stored
                ' "True" comes back through CBool as True, and a missing element gives False.
                If reader.Name = "Espanso" Then
                    Me.Espanso = CBool(reader.ReadElementString("Espanso"))
                Else
                    Me.Espanso = False
                End If
                ' This call must consume the Radiatori block so that ReadEndElement lands on the
                ' closing Ambiente tag.
                Me.Radiatori.ReadXml(reader)
                reader.ReadEndElement()
            End If
        End Sub

#End Region

#Region " IXmlSerializable.WriteXml "

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("Ambiente")
            writer.WriteElementString("GUID", Me.GUID)
            writer.WriteElementString("Nome", Me.Nome)
            writer.WriteElementString("Note", Me.Note)
            If Me.Espanso Then
                ' The Boolean is written in its string form "True", which ReadXml turns back with
                ' CBool.
                writer.WriteElementString("Espanso", Me.Espanso)
            End If
            Me.Radiatori.WriteXml(writer)
            writer.WriteEndElement()
        End Sub

#End Region

    End Class

    <Serializable(), XmlRoot("Ambienti")> _
    Public Class Ambienti
        Inherits List(Of Ambiente)
        Implements ICloneable

        Public Shadows Sub Add(ByVal item As Ambiente)
            MyBase.Add(item)
        End Sub

        Default Public Shadows Property Item(ByVal index As Integer) As Ambiente
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal value As Ambiente)
                MyBase.Item(index) = value
            End Set
        End Property

        Public Shadows Function Remove(ByVal item As Ambiente) As Boolean
            Return MyBase.Remove(item)
        End Function

        ''' <summary>
        ''' Linear search by GUID. Returns Nothing when no item matches, which includes the empty
        ''' list.
        ''' </summary>
        Public Shadows Function Find(ByVal GUID As String) As Ambiente
            For i As Integer = 0 To Me.Count - 1
                If MyBase.Item(i).GUID = GUID Then
                    Return MyBase.Item(i)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' An index out of range raises an error that On Error Resume Next swallows, so the call
        ''' then does nothing.
        ''' </summary>
        Public Shadows Sub Remove(ByVal indice As Integer)
            On Error Resume Next
            Me.Remove(MyBase.Item(indice))
        End Sub

        ''' <summary>
        ''' When the GUID is absent, Find returns Nothing and the base List.Remove has nothing to
        ''' remove.
        ''' </summary>
        Public Shadows Sub Remove(ByVal GUID As String)
            On Error Resume Next
            Me.Remove(Find(GUID))
        End Sub

        ''' <summary>
        ''' Matches by GUID, not by reference, so a different object carrying the same GUID is
        ''' found. Nothing gives -1.
        ''' </summary>
        Public Shadows Function IndexOf(ByVal _Ambiente As Ambiente) As Integer
            On Error Resume Next
            If _Ambiente Is Nothing Then Return -1
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).GUID = _Ambiente.GUID Then
                    Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Expects the reader on the Ambienti start tag. Each Ambiente.ReadXml consumes a whole
        ''' element, which leaves the reader on the next sibling, and the loop ends at the first
        ''' sibling with another name.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            On Error Resume Next
            If reader.Name = "Ambienti" Then
                reader.ReadStartElement("Ambienti")
                While reader.Name = "Ambiente"
                    Dim newAmbiente As New Ambiente
                    newAmbiente.ReadXml(reader)
                    Me.Add(newAmbiente)
                End While
                ' The closing tag is consumed only when the reader actually stands on it.
                If reader.Name = "Ambienti" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("Ambienti")
            For i As Integer = 0 To Me.Count - 1
                MyBase.Item(i).WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Builds a new list from each element's own Clone, so the new list holds new Ambiente
        ''' objects rather than the same references.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim Ambienti_ As New Ambienti
            For Each el As Ambiente In Me
                Ambienti_.Add(el.Clone)
            Next
            Return Ambienti_
        End Function

    End Class
End Namespace
