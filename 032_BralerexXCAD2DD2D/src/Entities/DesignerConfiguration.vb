' Holds the designer's page and view settings and stores them as attributes of one CONFIGURATION
' XML element. Serialize writes nine of the eleven properties; ZoomRatio and ScrollMode are not
' written, so after Deserialize they keep their defaults. Deserialize reads the attributes of the
' element the reader is on. Both methods rewrap any failure as a plain Exception with a prefixed
' message.
Imports System.Xml

Namespace Entities
	<Serializable()> Public Class DesignerConfiguration
		Implements ID2DSerializable

#Region "Properties"

		Public Property PaperWidth As Integer
		Public Property PaperHeight As Integer
		Public Property ScaleFactor As Single
		Public Property ScrollFactor As Single
		Public Property ScaleUnit As Common.nmScaleUnit
		Public Property RuleStep As Integer
		Public Property MarginX As Integer
		Public Property MarginY As Integer
		Public Property ShowRuleLine As Boolean
		Public Property ZoomRatio As Single
		Public Property ScrollMode As Common.nmScrollMode

#End Region

		Public Sub New()
		End Sub

		Public Sub Serialize(ByRef piXmlWriter As XmlTextWriter) Implements ID2DSerializable.Serialize


			Try

				piXmlWriter.WriteStartElement("CONFIGURATION")
				piXmlWriter.WriteAttributeString("PAPERWIDTH", PaperWidth.ToString)
				piXmlWriter.WriteAttributeString("PAPERHEIGHT", PaperHeight.ToString)
				' Singles are formatted with the current culture. Deserialize accepts either decimal
				' separator, so a file reads back under any culture.
				piXmlWriter.WriteAttributeString("SCALEFACTOR", ScaleFactor.ToString)
				piXmlWriter.WriteAttributeString("SCROLLFACTOR", ScrollFactor.ToString)
				piXmlWriter.WriteAttributeString("SCALEUNIT", CInt(ScaleUnit).ToString)
				piXmlWriter.WriteAttributeString("RULESTEP", RuleStep.ToString)
				piXmlWriter.WriteAttributeString("MARGINX", MarginX.ToString)
				piXmlWriter.WriteAttributeString("MARGINY", MarginY.ToString)
				' CInt(True) is -1 in Visual Basic, so the attribute is "-1" or "0"; Deserialize
				' treats any nonzero value as True.
				piXmlWriter.WriteAttributeString("SHOWRULELINE", CInt(ShowRuleLine).ToString)
				piXmlWriter.WriteEndElement()


			Catch ex As Exception
				Throw New Exception("Layer.Serialize: " & ex.Message)
			End Try

		End Sub

		Public Shared Function Deserialize(ByRef piXmlValidatingReader As XmlReader) As DesignerConfiguration


			Try


				Dim lConfiguration As New DesignerConfiguration

				' A missing attribute gives Nothing, which Convert.ToInt32 turns into 0, so absent
				' integers read back as 0 rather than failing.
				lConfiguration.PaperWidth = Convert.ToInt32(piXmlValidatingReader.GetAttribute("PAPERWIDTH"))
				lConfiguration.PaperHeight = Convert.ToInt32(piXmlValidatingReader.GetAttribute("PAPERHEIGHT"))
				lConfiguration.ScaleFactor = ParseSingle(piXmlValidatingReader.GetAttribute("SCALEFACTOR"))
				lConfiguration.ScrollFactor = ParseSingle(piXmlValidatingReader.GetAttribute("SCROLLFACTOR"))
				lConfiguration.ScaleUnit = CType(Convert.ToInt32(piXmlValidatingReader.GetAttribute("SCALEUNIT")), Common.nmScaleUnit)
				lConfiguration.RuleStep = Convert.ToInt32(piXmlValidatingReader.GetAttribute("RULESTEP"))
				lConfiguration.MarginX = Convert.ToInt32(piXmlValidatingReader.GetAttribute("MARGINX"))
				lConfiguration.MarginY = Convert.ToInt32(piXmlValidatingReader.GetAttribute("MARGINY"))
				lConfiguration.ShowRuleLine = Convert.ToInt32(piXmlValidatingReader.GetAttribute("SHOWRULELINE")) <> 0


				Return lConfiguration

			Catch ex As Exception
				' The original exception's type is lost; only its message survives in the new one.
				Throw New Exception("DesignerConfiguration.Deserialize: " & ex.Message)
			End Try

		End Function

		Private Shared Function ParseSingle(ByVal value As String) As Single
			' Commas become dots before an invariant parse, so "1,5" and "1.5" both give 1.5, and
			' Nothing yields 0. A value with group separators, such as "1,234.5", becomes
			' "1.234.5" and fails to parse.
			If value IsNot Nothing Then value = value.Replace(",", ".")
			Return Convert.ToSingle(value, System.Globalization.CultureInfo.InvariantCulture)
		End Function

	End Class

End Namespace
