' Models a stack of MaterialeStrato layers held in list order, with a diameter, shape factor and
' temperature alongside, plus Rt and S values that are not part of its XML. ReadXml and WriteXml
' exchange a Strati element: the five text fields and three numbers in a fixed order, then one
' MaterialeStrato element per layer. Clone makes a deep copy by binary round trip, while toXML and
' fromXML convert to and from JSON text with Json.NET.
Imports System.Xml.Serialization
Imports System.Xml

Namespace CanneFumarie
<Serializable()> _
Public Class ResistenzaTermica
   Inherits System.Collections.Generic.List(Of MaterialeStrato)
   Implements System.Xml.Serialization.IXmlSerializable
   Implements System.ICloneable

   Private pNome As String
   Private pNote As String
   Private pDescrizione As String
   Private pImmagine As String
   Private pGUID As String
   Public Property Diametro As Double
   Public Property fattoreForma As Double
   Public Property Temperatura As Double
   Public Property Rt As Double
   Public Property S As Double
   ''' <summary>
   ''' New instances start with fattoreForma 1, Temperatura 10, Diametro 120 and no layers, while Rt
   ''' and S are 0.
   ''' </summary>
   Public Sub New()
      pGUID = System.Guid.NewGuid.ToString
      pNome = "Strati"
      pDescrizione = "Elenco di materiali"
      pImmagine = ""
      pNote = ""
      fattoreForma = 1
      Temperatura = 10
      Diametro = 120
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
   Public Overloads Sub Add(ByVal item As MaterialeStrato)
      MyBase.Add(item)
   End Sub


   Default Public Overloads Property Item(ByVal index As Integer) As MaterialeStrato
      Get
         Return MyBase.Item(index)
      End Get
      Set(ByVal value As MaterialeStrato)
         MyBase.Item(index) = value
      End Set
   End Property
   Public Overloads Function Remove(ByVal item As MaterialeStrato) As Boolean
      Return MyBase.Remove(item)
   End Function

   ''' <summary>
   ''' Scans the layers in order and returns the first one whose GUID string matches exactly, or
   ''' Nothing.
   ''' </summary>
   Public Function Find(ByVal GUID As String) As MaterialeStrato
      For i As Integer = 0 To Me.Count - 1
         If Me.Item(i).GUID = GUID Then
            Return Me.Item(i)
         End If
      Next
      Return Nothing
   End Function
   ''' <summary>
   ''' An out-of-range index makes the indexer raise, and On Error Resume Next leaves the list
   ''' unchanged.
   ''' </summary>
   Public Overloads Sub Remove(ByVal indice As Integer)
      On Error Resume Next
      Me.Remove(Me.Item(indice))
   End Sub
   ''' <summary>
   ''' Removes the layer that Find returns for this GUID.
   ''' </summary>
   Public Overloads Sub Remove(ByVal GUID As String)
      On Error Resume Next
      Me.Remove(Find(GUID))
   End Sub

   Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
      Return Nothing
   End Function

   ''' <summary>
   ''' Acts only on a Strati element, and the eight fields must come in WriteXml's order. A missing
   ''' element raises, so that field keeps its value; non-numeric text in the three numbers becomes
   ''' 0 through Val.
   ''' </summary>
   Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
      On Error Resume Next

      If reader.Name = "Strati" Then


         reader.ReadStartElement("Strati")

         pNome = reader.ReadElementString("Nome")
         pDescrizione = reader.ReadElementString("Descrizione")
         pImmagine = reader.ReadElementString("Immagine")
         pGUID = reader.ReadElementString("GUID")
         Note = reader.ReadElementString("Note")
         Diametro = Val(reader.ReadElementString("Diametro"))
         Temperatura = Val(reader.ReadElementString("Temperatura"))
         fattoreForma = Val(reader.ReadElementString("fattoreForma"))

         ' Layers are appended to any already present. Each MaterialeStrato.ReadXml must consume
         ' its element, or this loop cannot move on.
         While reader.Name = "MaterialeStrato"
            Dim item As New MaterialeStrato
            item.ReadXml(reader)
            Me.Add(item)
         End While

         ' The closing tag is consumed only when the reader is on it.
         If reader.Name = "Strati" Then reader.ReadEndElement()

      End If

   End Sub

   ''' <summary>
   ''' Numbers pass through Str, which always writes a period as the decimal separator and so
   ''' matches Val on reading. Rt and S are not written.
   ''' </summary>
   Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
      On Error Resume Next
      writer.WriteStartElement("Strati")

      writer.WriteElementString("Nome", pNome)
      writer.WriteElementString("Descrizione", pDescrizione)
      writer.WriteElementString("Immagine", pImmagine)
      writer.WriteElementString("GUID", pGUID)
      writer.WriteElementString("Note", pNote)
      writer.WriteElementString("Diametro", Str(Diametro))
      writer.WriteElementString("Temperatura", Str(Temperatura))
      writer.WriteElementString("fattoreForma", Str(fattoreForma))

      For i As Integer = 0 To Me.Count - 1
         Me.Item(i).WriteXml(writer)
      Next

      writer.WriteEndElement()

   End Sub


   ''' <summary>
   ''' Serializes to memory and reads back. Because MaterialeStrato is Serializable, the layers are
   ''' copied as well.
   ''' </summary>
   Public Function Clone() As Object Implements System.ICloneable.Clone
      Dim ms As New System.IO.MemoryStream
      Dim bfmt As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

      bfmt.Serialize(ms, Me)

      ms.Seek(0, System.IO.SeekOrigin.Begin)
      Dim _RCout As ResistenzaTermica = bfmt.Deserialize(ms)

      ms.Close()
      ms = Nothing

      Return _RCout
   End Function


   ''' <summary>
   ''' Returns compact, unindented JSON text from Json.NET. If serialization raises, On Error Resume
   ''' Next leaves the result Nothing.
   ''' </summary>
   Public Shared Function toXML(ByVal oggetto As ResistenzaTermica) As String
      On Error Resume Next
      Dim _json As String = Newtonsoft.Json.JsonConvert.SerializeObject(oggetto, Newtonsoft.Json.Formatting.None)
      Return _json
   End Function
   ''' <summary>
   ''' Parses JSON text into a ResistenzaTermica. On a parse error the result stays Nothing.
   ''' </summary>
   Public Shared Function fromXML(ByVal _xml As String) As ResistenzaTermica
      On Error Resume Next
      Dim _json As ResistenzaTermica = Newtonsoft.Json.JsonConvert.DeserializeObject(_xml, GetType(ResistenzaTermica))
      Return _json
   End Function
End Class
End Namespace
