' Keeps an ordered list of TerminaleEmissione items. The list is read from and written to a
' TerminaliEmissione XML element, can be searched by GUID, and can be deep-copied item by item.
' Calcola chains a hydraulic calculation across the items, so list order matters.
Imports System.Windows.Forms
Imports System.Xml
Imports LOGICAL.Controlli
Imports LOGICAL.Controlli.Elementi
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Elementi.Marche
Imports TERMOLOG.Archivi.Corpi_Scaldanti

Namespace Contabilizzazione
<Serializable()>
<XmlRoot("TerminaliEmissione")>
Public Class TerminaliEmissione
	Inherits List(Of TerminaleEmissione)
	Implements ICloneable


	Public Sub New()

	End Sub

	Public Sub ReadXml(reader As XmlReader)
		On Error Resume Next
		Dim p As TerminaleEmissione

		If reader.Name = "TerminaliEmissione" Then
			reader.ReadStartElement("TerminaliEmissione")
			' Each child's ReadXml must move the reader past its own element; otherwise the name
			' stays TerminaleEmissione and this loop never ends.
			Do While reader.Name = "TerminaleEmissione"
				p = New TerminaleEmissione
				p.ReadXml(reader)
				Me.Add(p)
			Loop
			If reader.Name = "TerminaliEmissione" Then reader.ReadEndElement()
		End If

	End Sub
	Public Sub WriteXml(writer As XmlWriter)
		On Error Resume Next

		writer.WriteStartElement("TerminaliEmissione")
		For i As Integer = 0 To Me.Count - 1
			Me.Item(i).WriteXml(writer)
		Next
		writer.WriteEndElement()

	End Sub

	''' <summary>
	''' Linear scan by exact GUID string match; returns the first match, or Nothing when no item
	''' matches.
	''' </summary>
	Public Function Find(guid As String) As TerminaleEmissione
		For i As Integer = 0 To Me.Count - 1
			If Me.Item(i).GUID = guid Then Return Me.Item(i)
		Next
		Return Nothing
	End Function

	Public Sub Calcola(TMandata As Double, deltaT As Double, deltaPDisp As Double)
		On Error Resume Next
		Dim diam As Double
		Dim HDisp As Double = deltaPDisp
		Dim G As Double
		' Runs from the last item to the first. Each item receives the head accumulated so far,
		' then adds its own flow to G, and the loss over its HPiano at that G to the head. With
		' two items, item 1 gets deltaPDisp and G equals its GSx+GDx; item 0 gets deltaPDisp plus
		' item 1's HPiano times PerditaLineare at that G. Each item's G ends as its own flow plus
		' that of every later item.
		For i As Integer = Me.Count - 1 To 0 Step -1

			Dim p As TerminaleEmissione = Me.Item(i)

			p.DeltaHDisp = HDisp
			p.Calcola(deltaT)

			diam = TerminaleEmissione.ConvertiDiametro(p.Diametro)

			G = G + (p.GSx + p.GDx)

			HDisp = HDisp + p.HPiano * TerminaleEmissione.PerditaLineare(G, diam, TMandata)
			p.G = G
		Next
	End Sub

	Public Function Clone() As Object Implements ICloneable.Clone
		Dim a As New TerminaliEmissione
		For Each t As TerminaleEmissione In Me
			a.Add(CType(t.Clone, TerminaleEmissione))
		Next
		Return a
	End Function
End Class
End Namespace
