' Keeps an ordered list of flue-component blocks, one GeneratoreCanne per generator, plus a name,
' description, image, note and GUID for the list itself. The Comignolo property works on the
' chimney top of the last block, so it needs at least one block in the list. ReadXml and WriteXml
' exchange a Generatori element whose children come in a fixed order: the five text fields, one
' Generatore element per block, then the last block's chimney top. Clone returns a deep copy made
' by a binary round trip.
Imports TERMOLOG.Archivi.Elementi
Imports System.Xml.Serialization
Imports System.Xml
Imports TERMOLOG.Archivi.Edificio


Namespace CanneFumarie
   <Serializable(), XmlRoot(Namespace:="CanneFumarie")> _
   Public Class Generatori
      Inherits System.Collections.Generic.List(Of GeneratoreCanne)
      Implements System.Xml.Serialization.IXmlSerializable
      Implements System.ICloneable

      Private pNome As String
      Private pNote As String
      Private pDescrizione As String
      Private pImmagine As String
      Private pGUID As String
      Public Sub New()
         pGUID = System.Guid.NewGuid.ToString
         pNome = "Generatori"
         pDescrizione = "Elenco dei generatori del progetto"
         pImmagine = ""
         pNote = ""
         Comignolo = New Camino ' crea un elemento neutro per iniziare il processo 
      End Sub
      Public Property GUID() As String
         Get
            Return pGUID
         End Get
         Set(ByVal value As String)
            pGUID = value
         End Set
      End Property
      Public Property Immagine() As String
         Get
            Return pImmagine
         End Get
         Set(ByVal Value As String)
            pImmagine = Value
         End Set
      End Property
      Public Property Descrizione() As String
         Get
            Return pDescrizione
         End Get
         Set(ByVal Value As String)
            pDescrizione = Value
         End Set
      End Property
      Public Property Nome() As String
         Get
            Return pNome
         End Get
         Set(ByVal Value As String)
            pNome = Value
         End Set
      End Property
      Public Property Note() As String
         Get
            Return pNote
         End Get
         Set(ByVal Value As String)
            pNote = Value
         End Set
      End Property
      ''' <summary>
      ''' Reads and writes the last block's chimney top, so with three blocks it uses index 2. On an
      ''' empty list the getter's index is -1, and List raises an out-of-range error.
      ''' </summary>
      Public Property Comignolo() As Camino
         Get
            Return Me(Me.Count - 1).Comignolo
         End Get
         Set(value As Camino)
            ' An empty list has no block to hold the value, so the assignment is dropped without
            ' raising.
            If Me.Count = 0 Then Return
            Me(Me.Count - 1).Comignolo = value
         End Set
      End Property

      Public Overloads Sub Add(ByVal item As GeneratoreCanne)
         MyBase.Add(item)
      End Sub

      Default Public Overloads Property Item(ByVal index As Integer) As GeneratoreCanne
         Get
            Return MyBase.Item(index)
         End Get
         Set(ByVal value As GeneratoreCanne)
            MyBase.Item(index) = value
         End Set
      End Property

      Public Overloads Function Remove(ByVal item As GeneratoreCanne) As Boolean
         Return MyBase.Remove(item)
      End Function
      ''' <summary>
      ''' Scans the list in order, compares GUID strings exactly and returns the first match, or
      ''' Nothing when none matches.
      ''' </summary>
      Public Function Find(ByVal GUID As String) As GeneratoreCanne
         For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).GUID = GUID Then
               Return Me.Item(i)
            End If
         Next
         Return Nothing
      End Function
      ''' <summary>
      ''' An index outside 0 to Count-1 makes the indexer raise, and On Error Resume Next then
      ''' leaves the list unchanged.
      ''' </summary>
      Public Overloads Sub Remove(ByVal indice As Integer)
         On Error Resume Next
         Me.Remove(Me.Item(indice))
      End Sub
      ''' <summary>
      ''' Removes the block that Find returns for this GUID.
      ''' </summary>
      Public Overloads Sub Remove(ByVal GUID As String)
         On Error Resume Next
         Me.Remove(Find(GUID))
      End Sub

      Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
         Return Nothing
      End Function

      ''' <summary>
      ''' Reads only when the reader is on a Generatori element. Each ReadElementString expects its
      ''' named element next, so the children must come in the order WriteXml writes them.
      ''' </summary>
      Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
         On Error Resume Next

         If reader.Name = "Generatori" Then


            reader.ReadStartElement("Generatori")

            pNome = reader.ReadElementString("Nome")
            pDescrizione = reader.ReadElementString("Descrizione")
            pImmagine = reader.ReadElementString("Immagine")
            pGUID = reader.ReadElementString("GUID")
            Note = reader.ReadElementString("Note")

            ' Blocks are appended to any the list already holds. Each GeneratoreCanne.ReadXml must
            ' move the reader past its own element, or this loop cannot reach the next element.
            While reader.Name = "Generatore"
               Dim item As New GeneratoreCanne
               item.ReadXml(reader)
               Me.Add(item)
            End While

            ' The chimney-top element follows the blocks and is read into the last block's
            ' Comignolo.
            Comignolo.ReadXml(reader)

            ' The closing tag is consumed only when the reader is on it.
            If reader.Name = "Generatori" Then reader.ReadEndElement()

         End If

      End Sub

      ''' <summary>
      ''' Writes in the order ReadXml expects. Changing only one side makes files from the other
      ''' fail to load.
      ''' </summary>
      Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
         On Error Resume Next
         writer.WriteStartElement("Generatori")

         writer.WriteElementString("Nome", pNome)
         writer.WriteElementString("Descrizione", pDescrizione)
         writer.WriteElementString("Immagine", pImmagine)
         writer.WriteElementString("GUID", pGUID)
         writer.WriteElementString("Note", pNote)

         For i As Integer = 0 To Me.Count - 1
            Me.Item(i).WriteXml(writer)
         Next
         Comignolo.WriteXml(writer)

         writer.WriteEndElement()

      End Sub

      ''' <summary>
      ''' Serializes the whole object graph to memory and reads it back, so every type it reaches
      ''' must be marked Serializable.
      ''' </summary>
      Public Function Clone() As Object Implements System.ICloneable.Clone
         Dim ms As New System.IO.MemoryStream
         Dim bfmt As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

         bfmt.Serialize(ms, Me)

         ms.Seek(0, System.IO.SeekOrigin.Begin)
         Dim _RCout As Generatori = bfmt.Deserialize(ms)

         ms.Close()
         ms = Nothing

         Return _RCout
      End Function

   End Class
End Namespace
