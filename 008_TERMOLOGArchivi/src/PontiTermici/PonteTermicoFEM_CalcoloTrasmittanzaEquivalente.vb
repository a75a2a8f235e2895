' Holds four results of an equivalent transmittance calculation, Flusso, TMax, Tmin and Ueqv, and
' stores them as one XML element named Ueqv. The four values become attributes a to d, in that
' order. Clone copies the object by a binary serialization round trip.
Imports System.Xml
Imports System.Xml.Serialization
Namespace PontiTermici
	<Serializable()> Public Class PonteTermicoFEM_CalcoloTrasmittanzaEquivalente

		Implements IXmlSerializable, System.ICloneable

		Public Property Flusso As Double
		Public Property TMax As Double
		Public Property Tmin As Double
		Public Property Ueqv As Double


		''' <summary>
		''' Effettua un clone in memoria di questa struttura
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Clone() As Object Implements ICloneable.Clone
			' The object is serialized into memory, rewound and read back, so the copy shares no
			' serialized field with the original.
			Dim ms As New System.IO.MemoryStream

			Dim ser As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
			ser.Serialize(ms, Me)
			ms.Seek(0, IO.SeekOrigin.Begin)
			Dim fasc As PonteTermicoFEM_CalcoloTrasmittanzaEquivalente = ser.Deserialize(ms)
			ms.Close()
			Return fasc
		End Function

		Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
			On Error Resume Next
			' The reader only acts when it is positioned on a Ueqv element. The attributes must be
			' read before ReadStartElement moves past them. The end tag is consumed only when one
			' follows.
			If reader.Name = "Ueqv" Then

				Flusso = Val(reader.GetAttribute("a"))
				TMax = Val(reader.GetAttribute("b"))
				Tmin = Val(reader.GetAttribute("c"))
				Ueqv = Val(reader.GetAttribute("d"))

				reader.ReadStartElement("Ueqv")
				If reader.Name = "Ueqv" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
			End If
		End Sub
		Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
			On Error Resume Next
			writer.WriteStartElement("Ueqv")

			' Str always writes a period as the decimal separator, which matches Val when the
			' value is read back.
			writer.WriteAttributeString("a", Str(Flusso))
			writer.WriteAttributeString("b", Str(TMax))
			writer.WriteAttributeString("c", Str(Tmin))
			writer.WriteAttributeString("d", Str(Ueqv))

			writer.WriteEndElement()
		End Sub

		Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
			Return Nothing
		End Function

	End Class
End Namespace
