' Drawing style for a poly point: an index point plus four pens and four fillers (normal,
' selected, ghost, print on paper), held in the inherited DesignPattern fields. Clone deep-copies
' the pens and brushes through their own Clone methods. Serialize writes a POLYPATTERN element
' with an INDEXPOINT attribute and eight wrapper children, each filled by SerializePen or
' SerializeFiller. Deserialize walks the same eight wrappers and fails if any is absent. Every
' method rewraps failures as a plain Exception with the method name in front of the message.
Imports System.Xml

Namespace Entities
	Public Class PolyPattern
		Inherits DesignPattern

#Region "Constructors"

		Public Sub New()
		End Sub

		''' <summary>
		''' Stores the given pens themselves, not copies, so the caller and the pattern share them;
		''' the fillers stay unset.
		''' </summary>
		Public Sub New(ByVal piIndexPoint As Integer, ByVal piNormalPen As System.Drawing.Pen, ByVal piSelectedPen As System.Drawing.Pen, ByVal piGhostPen As System.Drawing.Pen, ByVal PrintOnPaperPen As System.Drawing.Pen)

			Try

				mIndexPoint = piIndexPoint
				mNormalPen = piNormalPen
				mSelectedPen = piSelectedPen
				mGhostPen = piGhostPen
				mPrintOnPaperPen = PrintOnPaperPen

			Catch ex As Exception
				Throw New Exception("PolyPattern.New: " & ex.Message)
			End Try

		End Sub

#End Region

#Region "Properties"

		Private mIndexPoint As Integer
		Public Property IndexPoint() As Integer
			Get
				Return mIndexPoint
			End Get
			Set(ByVal Value As Integer)
				mIndexPoint = Value
			End Set
		End Property

#End Region

		''' <summary>
		''' Shadows, not Overrides: a call made through a DesignPattern reference runs the base
		''' Clone, not this one.
		''' </summary>
		Public Shadows Function Clone() As Object

			Try

				' The normal, selected and ghost pens must be set or the call fails; only the
				' print pen may be Nothing. Fillers are copied only when present, so unset ones
				' stay Nothing in the clone.
				Dim lClone As New PolyPattern(mIndexPoint, CType(mNormalPen.Clone, System.Drawing.Pen), CType(mSelectedPen.Clone, System.Drawing.Pen), CType(mGhostPen.Clone, System.Drawing.Pen), If(mPrintOnPaperPen Is Nothing, Nothing, CType(mPrintOnPaperPen.Clone, System.Drawing.Pen)))
				If mNormalFiller IsNot Nothing Then lClone.NormalFiller = CType(mNormalFiller.Clone, System.Drawing.Brush)
				If mSelectedFiller IsNot Nothing Then lClone.SelectedFiller = CType(mSelectedFiller.Clone, System.Drawing.Brush)
				If mGhostFiller IsNot Nothing Then lClone.GhostFiller = CType(mGhostFiller.Clone, System.Drawing.Brush)
				If mPrintOnPaperFiller IsNot Nothing Then lClone.PrintOnPaperFiller = CType(mPrintOnPaperFiller.Clone, System.Drawing.Brush)

				Return lClone

			Catch ex As Exception
				Throw New Exception("PolyPattern.Clone: " & ex.Message)
			End Try

		End Function

		Public Overrides Sub Serialize(ByRef piXmlWriter As XmlTextWriter)

			Try

				piXmlWriter.WriteStartElement("POLYPATTERN")
				piXmlWriter.WriteAttributeString("INDEXPOINT", mIndexPoint.ToString)

				piXmlWriter.WriteStartElement("NORMALPEN")
				SerializePen(piXmlWriter, mNormalPen)
				piXmlWriter.WriteEndElement()
				piXmlWriter.WriteStartElement("SELECTEDPEN")
				SerializePen(piXmlWriter, mSelectedPen)
				piXmlWriter.WriteEndElement()
				piXmlWriter.WriteStartElement("GHOSTPEN")
				SerializePen(piXmlWriter, mGhostPen)
				piXmlWriter.WriteEndElement()
				piXmlWriter.WriteStartElement("PRINTONPAPERPEN")
				SerializePen(piXmlWriter, mPrintOnPaperPen)
				piXmlWriter.WriteEndElement()


				piXmlWriter.WriteStartElement("NORMALFILLER")
				SerializeFiller(piXmlWriter, mNormalFiller)
				piXmlWriter.WriteEndElement()
				piXmlWriter.WriteStartElement("SELECTEDFILLER")
				SerializeFiller(piXmlWriter, mSelectedFiller)
				piXmlWriter.WriteEndElement()
				piXmlWriter.WriteStartElement("GHOSTFILLER")
				SerializeFiller(piXmlWriter, mGhostFiller)
				piXmlWriter.WriteEndElement()
				piXmlWriter.WriteStartElement("PRINTONPAPERFILLER")
				SerializeFiller(piXmlWriter, mPrintOnPaperFiller)
				piXmlWriter.WriteEndElement()


				piXmlWriter.WriteEndElement()

			Catch ex As Exception
				Throw New Exception("PolyPattern.Serialize: " & ex.Message)
			End Try

		End Sub

		Public Shared Shadows Function Deserialize(ByVal piXmlNode As System.Xml.XmlNode) As PolyPattern

			Try

				Dim lPoly As New PolyPattern

				' A property passed ByRef in Visual Basic is copied back after the call, so
				' IndexPoint receives the value read.
				ReadAttributes(piXmlNode, "INDEXPOINT", lPoly.IndexPoint, True)

				Dim lXmlNode As XmlNode

				' The path is relative: a NORMALPEN child holding a PEN element. The missing-node
				' exception is caught below and rewrapped, so callers see only a plain Exception.
				lXmlNode = piXmlNode.SelectSingleNode("NORMALPEN/PEN")
				If lXmlNode Is Nothing Then Throw New InvalidDesignPatternXmlFormatException
				lPoly.NormalPen = DeserializePen(lXmlNode)

				lXmlNode = piXmlNode.SelectSingleNode("SELECTEDPEN/PEN")
				If lXmlNode Is Nothing Then Throw New InvalidDesignPatternXmlFormatException
				lPoly.SelectedPen = DeserializePen(lXmlNode)

				lXmlNode = piXmlNode.SelectSingleNode("GHOSTPEN/PEN")
				If lXmlNode Is Nothing Then Throw New InvalidDesignPatternXmlFormatException
				lPoly.GhostPen = DeserializePen(lXmlNode)

				' Required here even though Clone accepts a print pen of Nothing.
				lXmlNode = piXmlNode.SelectSingleNode("PRINTONPAPERPEN/PEN")
				If lXmlNode Is Nothing Then Throw New InvalidDesignPatternXmlFormatException
				lPoly.PrintOnPaperPen = DeserializePen(lXmlNode)


				' Each filler wrapper must hold a BRUSH child, so the round trip depends on
				' SerializeFiller writing that element.
				lXmlNode = piXmlNode.SelectSingleNode("NORMALFILLER/BRUSH")
				If lXmlNode Is Nothing Then Throw New InvalidDesignPatternXmlFormatException
				lPoly.NormalFiller = DeserializeFiller(lXmlNode)

				lXmlNode = piXmlNode.SelectSingleNode("SELECTEDFILLER/BRUSH")
				If lXmlNode Is Nothing Then Throw New InvalidDesignPatternXmlFormatException
				lPoly.SelectedFiller = DeserializeFiller(lXmlNode)

				lXmlNode = piXmlNode.SelectSingleNode("GHOSTFILLER/BRUSH")
				If lXmlNode Is Nothing Then Throw New InvalidDesignPatternXmlFormatException
				lPoly.GhostFiller = DeserializeFiller(lXmlNode)

				lXmlNode = piXmlNode.SelectSingleNode("PRINTONPAPERFILLER/BRUSH")
				If lXmlNode Is Nothing Then Throw New InvalidDesignPatternXmlFormatException
				lPoly.PrintOnPaperFiller = DeserializeFiller(lXmlNode)

				Return lPoly

			Catch ex As Exception
				Throw New Exception("PolyPattern.Deserialize: " & ex.Message)
			End Try

		End Function

	End Class
End Namespace
