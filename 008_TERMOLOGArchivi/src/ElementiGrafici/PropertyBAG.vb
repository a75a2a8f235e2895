' Holds one element's display settings and a collection of Aggetti, and writes and reads them as
' XML. WriteXml emits a "j" element with short child tags and leaves out default values. ReadXml
' accepts either the short or the long tag names, expects the children in the same order WriteXml
' writes them, and fills in defaults for missing optional fields.
Imports System.Xml.Serialization
Imports Microsoft.Data
Imports Servizi
Imports System.Xml

Namespace ElementiGrafici

	<Serializable(), XmlRoot("PropertyBAG")> _
	Public Class PropertyBAG
		Implements ICloneable

#Region "Variabili"
		<XmlArray("x1")>
		<XmlArrayItem("x")>
		Public Property GliAggetti As Aggetti
		<XmlAttribute("x2")>
		Public Property GUID As String
		<XmlAttribute("x3")>
		Public Property Schermo As Integer
		<XmlAttribute("x4")>
		Public Property EscludiSole As Boolean
		<XmlAttribute("x5")>
		Public Property FattoreEsposizioneManuale As Boolean
		<XmlAttribute("x6")>
		Public Property FattoreEsposizione As Single
		<XmlAttribute("x7")>
		Public Property Dizionario As String
#End Region

#Region "Metodi"
		Public Sub New()
			' Creating the collection here keeps GliAggetti non-null, so WriteXml's Count check
			' and ReadXml's GliAggetti.ReadXml call can use it directly.
			Me.GliAggetti = New Aggetti
			Me.GUID = System.Guid.NewGuid.ToString
		End Sub

		Sub ReadXml(reader As System.Xml.XmlReader)
			On Error Resume Next
			If reader.Name = "j" Or reader.Name = "PropertyBAG" Then
				reader.ReadStartElement()
				' The first child is taken as the GUID whatever its tag name, replacing the GUID
				' made by the constructor.
				Me.GUID = reader.ReadElementString
				If reader.Name = "s" Or reader.Name = "pSchermo" Then
					Me.Schermo = reader.ReadElementString
				End If
				If reader.Name = "f1" Or reader.Name = "FattoreEsposizione" Then
					Me.FattoreEsposizione = reader.ReadElementString
				End If
				If reader.Name = "f2" Or reader.Name = "FattoreEsposizioneManuale" Then
					Me.FattoreEsposizioneManuale = reader.ReadElementString
				Else
					Me.FattoreEsposizioneManuale = False
				End If

				If reader.Name = "e" Or reader.Name = "pEscludiSole" Then
					Me.EscludiSole = reader.ReadElementString
				Else
					Me.EscludiSole = False
				End If
				If reader.Name = "a" Or reader.Name = "Aggetti" Then
					Me.GliAggetti.ReadXml(reader)
				End If
				If reader.Name = "k" Then
					Me.Dizionario = reader.ReadElementString
				Else
					Me.Dizionario = ""
				End If

				' The closing tag is consumed only if the reader has come back to the wrapper
				' element.
				If reader.Name = "j" Or reader.Name = "PropertyBAG" Then
					reader.ReadEndElement()
				End If
			End If
		End Sub

		Sub WriteXml(writer As System.Xml.XmlWriter)
			On Error Resume Next
			writer.WriteStartElement("j")
			writer.WriteElementString("g", Me.GUID)
			' Comparing with Nothing means comparing with zero, so a Schermo of 0 is not written.
			' Reading it back into a new instance leaves the default 0.
			If Me.Schermo <> Nothing Then
				writer.WriteElementString("s", Me.Schermo)
			End If
			If Me.FattoreEsposizione <> Nothing Then
				writer.WriteElementString("f1", Me.FattoreEsposizione)
			End If
			' Only True is written, which matches ReadXml setting False when "f2" is missing.
			If Me.FattoreEsposizioneManuale = True Then
				writer.WriteElementString("f2", Me.FattoreEsposizioneManuale)
			End If
			If Me.EscludiSole = True Then
				writer.WriteElementString("e", Me.EscludiSole)
			End If
			If Me.GliAggetti.Count > 0 Then
				Me.GliAggetti.WriteXml(writer)
			End If
			If Me.Dizionario <> "" Then
				writer.WriteElementString("k", Me.Dizionario)
			End If
			writer.WriteEndElement()
		End Sub


		Function Clone() As Object Implements System.ICloneable.Clone
			On Error Resume Next
			Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(PropertyBAG))
		End Function

#End Region
	End Class

End Namespace
