' Holds the input data and heating-demand results of a building calculation, plus a list of
' windows, as plain property bags shown in a property grid under the "Calcolo" category. Each
' class writes itself as one named XML element with one child per property, each child carrying a
' "descr" attribute that reading ignores. ReadXml expects the children in exactly the order
' WriteXml emits them. Numbers go out through Str and come back through Val, so the text always
' uses a period as the decimal separator, whatever the current culture. The window list is read
' and written by delegating each item to clCASACLIMAFinestra, and its Clone copies each window.
Imports System.ComponentModel
Imports System.Xml.Schema
Imports System.Xml
Namespace CASACLIMA
	''' <summary>
	''' Input geometry and climate values of the building, serialized as the "datioggetto" element.
	''' </summary>
	<Serializable>
	Public Class clCASACLIMADatiOggetto
		Implements System.Xml.Serialization.IXmlSerializable
		Implements ICloneable

		''' <summary>
		''' A public parameterless constructor is required by XmlSerializer to create the object
		''' before calling ReadXml.
		''' </summary>
		Public Sub New()
		End Sub


		''' <summary>
		''' Browsable, Description, DisplayName and Category control how the property appears in a
		''' PropertyGrid; they do not affect the XML.
		''' </summary>
		<Browsable(True), Description("Superficie utile netta riscaldata"), DisplayName("su"), Category("Calcolo")> _
		Public Property su As Double

		<Browsable(True), Description("Volume lordo riscaldato dell'edificio"), DisplayName("v"), Category("Calcolo")> _
		Public Property v As Double

		<Browsable(True), Description("Volume netto riscaldato dell'edificio"), DisplayName("vn"), Category("Calcolo")> _
		Public Property vn As Double

		<Browsable(True), Description("Superficie lorda disperdente dell'edificio"), DisplayName("s"), Category("Calcolo")> _
		Public Property s As Double

		<Browsable(True), Description("Numero di persone nell'edificio"), DisplayName("pers"), Category("Calcolo")> _
		Public Property pers As Double

		<Browsable(True), Description("Temperatura media interna [°C] - inverno"), DisplayName("etai"), Category("Calcolo")> _
		Public Property etai As Double

		<Browsable(True), Description("Temperatura media interna [°C] - estate"), DisplayName("etae"), Category("Calcolo")> _
		Public Property etae As Double

		<Browsable(True), Description("Giorni di raffrescamento [-]"), DisplayName("graffr"), Category("Calcolo")> _
		Public Property graffr As Double

		''' <summary>
		''' A shallow MemberwiseClone is enough here because every property is a Double, so the copy
		''' shares no mutable state with the original.
		''' </summary>
		Public Function Clone() As Object Implements System.ICloneable.Clone
			Dim aux As clCASACLIMADatiOggetto = CType(Me.MemberwiseClone(), clCASACLIMADatiOggetto)
			Return aux

		End Function

		''' <summary>
		''' Returning Nothing is the usual IXmlSerializable answer when no schema is supplied; the
		''' layout is defined only by ReadXml and WriteXml.
		''' </summary>
		Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
			Return Nothing
		End Function

		''' <summary>
		''' Works only if the reader is already positioned on "datioggetto"; otherwise nothing is
		''' read, the reader is not advanced and the current values are kept.
		''' </summary>
		Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
			If reader.Name = "datioggetto" Then
				reader.ReadStartElement("datioggetto")
				' ReadElementString throws if the next element has a different name, so a missing
				' or reordered child aborts the read; Val returns the leading number of the text,
				' for example "12.5" gives 12.5 and an empty string gives 0.
				su = Val(reader.ReadElementString("su"))
				v = Val(reader.ReadElementString("v"))
				vn = Val(reader.ReadElementString("vn"))
				s = Val(reader.ReadElementString("s"))
				pers = Val(reader.ReadElementString("pers"))
				etai = Val(reader.ReadElementString("etai"))
				etae = Val(reader.ReadElementString("etae"))
				graffr = Val(reader.ReadElementString("graffr"))
				' Consumes the closing datioggetto tag so the reader is left on whatever follows,
				' ready for the caller's next read.
				reader.ReadEndElement()
			End If
		End Sub

		''' <summary>
		''' Child order here must match the ReadElementString sequence in ReadXml.
		''' </summary>
		Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
			writer.WriteStartElement("datioggetto")
			writer.WriteStartElement("su")
			writer.WriteAttributeString("descr", "Superficie utile netta riscaldata")
			' Str puts a leading space before non-negative numbers and always uses a period, so
			' 12.5 becomes " 12.5", and Trim leaves "12.5" for Val to read back.
			writer.WriteString(Str(su).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("v")
			writer.WriteAttributeString("descr", "Volume lordo riscaldato dell'edificio")
			writer.WriteString(Str(v).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("vn")
			writer.WriteAttributeString("descr", "Volume netto riscaldato dell'edificio")
			writer.WriteString(Str(vn).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("s")
			writer.WriteAttributeString("descr", "Superficie lorda disperdente edll'edificio")
			writer.WriteString(Str(s).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("pers")
			writer.WriteAttributeString("descr", "Numero di persone nell'edificio")
			writer.WriteString(Str(pers).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("etai")
			writer.WriteAttributeString("descr", "Temperatura media interna [°C] - inverno")
			writer.WriteString(Str(etai).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("etae")
			writer.WriteAttributeString("descr", "Temperatura media interna [°C] - estate")
			writer.WriteString(Str(etae).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("graffr")
			writer.WriteAttributeString("descr", "Giorni di raffrescamento [-]")
			writer.WriteString(Str(graffr).Trim)
			writer.WriteEndElement()
			' Closes the outer datioggetto element opened at the start.
			writer.WriteEndElement()
		End Sub
	End Class
	''' <summary>
	''' Results of the heating-demand calculation, serialized as the "fabbisognoriscaldamento"
	''' element with the same read and write pattern as the input data.
	''' </summary>
	<Serializable>
	Public Class clCASACLIMAFabbisognoRiscaldamento
		Implements System.Xml.Serialization.IXmlSerializable
		Implements ICloneable

		Public Sub New()
		End Sub


		<Browsable(True), Description("Perdita di calore per trasmissione durante il periodo di riscaldamento QH, tr [kWh/a]"), DisplayName("qhtr"), Category("Calcolo")> _
		Public Property qhtr As Double
		<Browsable(True), Description("Perdita di calore per ventilazione durante il periodo di riscaldamento QH, ve [kWh/a]"), DisplayName("qhve"), Category("Calcolo")> _
		Public Property qhve As Double
		<Browsable(True), Description("Guadagni per carichi interni durante il periodo di riscaldamento Qint [kWh/a]"), DisplayName("qint"), Category("Calcolo")> _
		Public Property qint As Double
		<Browsable(True), Description("Guadagni solari durante il periodo di riscaldamento Qsolw [kWh\a]"), DisplayName("qsolw"), Category("Calcolo")> _
		Public Property qsolw As Double
		<Browsable(True), Description("Fabbisogno ideale di energua ternuca oer riscaldamento QH, nd [kWh/a]"), DisplayName("qhnd"), Category("Calcolo")> _
		Public Property qhnd As Double
		<Browsable(True), Description("Coefficiente globale di scambio termico per trasmissione H't [W/m²K]"), DisplayName("Ht"), Category("Calcolo")> _
		Public Property Ht As Double


		''' <summary>
		''' All properties are Doubles, so a MemberwiseClone gives an independent copy.
		''' </summary>
		Public Function Clone() As Object Implements System.ICloneable.Clone
			Dim aux As clCASACLIMAFabbisognoRiscaldamento = CType(Me.MemberwiseClone(), clCASACLIMAFabbisognoRiscaldamento)
			Return aux

		End Function

		Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
			Return Nothing
		End Function

		''' <summary>
		''' Reads the six values in the fixed order qhtr, qhve, qint, qsolw, qhnd, Ht; any other
		''' order makes ReadElementString throw.
		''' </summary>
		Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
			If reader.Name = "fabbisognoriscaldamento" Then
				reader.ReadStartElement("fabbisognoriscaldamento")
				qhtr = Val(reader.ReadElementString("qhtr"))
				qhve = Val(reader.ReadElementString("qhve"))
				qint = Val(reader.ReadElementString("qint"))
				qsolw = Val(reader.ReadElementString("qsolw"))
				qhnd = Val(reader.ReadElementString("qhnd"))
				Ht = Val(reader.ReadElementString("Ht"))
				reader.ReadEndElement()
			End If
		End Sub

		''' <summary>
		''' Numbers are written with Str and trimmed, so they read back through Val regardless of
		''' culture.
		''' </summary>
		Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
			writer.WriteStartElement("fabbisognoriscaldamento")
			writer.WriteStartElement("qhtr")
			writer.WriteAttributeString("descr", "Perdita di calore per trasmissione durante il periodo di riscaldamento QH, tr [kWh/a]")
			writer.WriteString(Str(qhtr).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("qhve")
			writer.WriteAttributeString("descr", "Perdita di calore per ventilazione durante il periodo di riscaldamento QH, ve [kWh/a]")
			writer.WriteString(Str(qhve).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("qint")
			writer.WriteAttributeString("descr", "Guadagni per carichi interni durante il periodo di riscaldamento Qint [kWh/a]")
			writer.WriteString(Str(qint).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("qsolw")
			writer.WriteAttributeString("descr", "Guadagni solari durante il periodo di riscaldamento Qsolw [kWh\a]")
			writer.WriteString(Str(qsolw).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("qhnd")
			writer.WriteAttributeString("descr", "Fabbisogno ideale di energua ternuca oer riscaldamento QH, nd [kWh/a]")
			writer.WriteString(Str(qhnd).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("Ht")
			writer.WriteAttributeString("descr", "Coefficiente globale di scambio termico per trasmissione H't [W/m²K]")
			writer.WriteString(Str(Ht).Trim)
			writer.WriteEndElement()
			writer.WriteEndElement()
		End Sub
	End Class
	''' <summary>
	''' Container for a variable number of windows, serialized as "finestre" with one "finestra"
	''' child per array item.
	''' </summary>
	<Serializable>
	Public Class clCASACLIMAFinestre
		Implements System.Xml.Serialization.IXmlSerializable
		Implements ICloneable


		Public Sub New()
		End Sub


		<Browsable(True), Description("n elementi di tipo finestra"), DisplayName("finestra"), Category("Calcolo")> _
		Public Property finestra As clCASACLIMAFinestra()


		''' <summary>
		''' MemberwiseClone alone would leave both objects sharing one array, so a new array is
		''' built and each window is cloned into it.
		''' </summary>
		Public Function Clone() As Object Implements System.ICloneable.Clone
			Dim aux As clCASACLIMAFinestre = CType(Me.MemberwiseClone(), clCASACLIMAFinestre)
			If finestra IsNot Nothing Then
				aux.finestra = New clCASACLIMAFinestra(finestra.Length - 1) {}
				For i As Integer = 0 To finestra.Length - 1
					' A Nothing slot stays Nothing in the copy.
					If finestra(i) IsNot Nothing Then aux.finestra(i) = CType(finestra(i).Clone(), clCASACLIMAFinestra)
				Next
			End If
			Return aux

		End Function

		Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
			Return Nothing
		End Function

		Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
			If reader.Name = "finestre" Then
				' Must be captured before ReadStartElement: for a self-closing "finestre" element
				' there are no children and no end tag to consume.
				Dim vuoto As Boolean = reader.IsEmptyElement
				reader.ReadStartElement("finestre")
				' New windows are appended after any already present, so reading into a fresh
				' object gives exactly the windows in the XML.
				If finestra Is Nothing Then finestra = New clCASACLIMAFinestra() {}
				While Not vuoto AndAlso reader.Name = "finestra"
					' Grows the array by one each pass: with 2 windows the upper bound becomes 2,
					' the length becomes 3, and the new window goes in index 2.
					ReDim Preserve finestra(finestra.Count)
					finestra(finestra.Count - 1) = New clCASACLIMAFinestra
					' Each window's ReadXml consumes its whole element, leaving the reader on the
					' next sibling, which the loop condition then tests.
					finestra(finestra.Count - 1).ReadXml(reader)
				End While
				' Only a non-empty element has a closing tag to read.
				If Not vuoto Then reader.ReadEndElement()
			End If
		End Sub

		Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
			writer.WriteStartElement("finestre")
			' A Nothing array is written as an empty element, which XmlWriter emits in short form
			' and ReadXml handles through the empty-element check.
			For Each el As clCASACLIMAFinestra In If(finestra, New clCASACLIMAFinestra() {})
				el.WriteXml(writer)
			Next
			writer.WriteEndElement()
		End Sub

	End Class
	''' <summary>
	''' One window: its name, Ug, solar factor g and orientation, serialized as a "finestra"
	''' element.
	''' </summary>
	<Serializable>
	Public Class clCASACLIMAFinestra
		Implements System.Xml.Serialization.IXmlSerializable
		Implements ICloneable

		''' <summary>
		''' Starts the two strings as empty text so WriteXml can call Trim on them for a window that
		''' was never read.
		''' </summary>
		Public Sub New()
			denominazione = ""
			orientamento = ""
		End Sub

		<Browsable(True), Description("Nome finestra"), DisplayName("denominazione"), Category("Calcolo")> _
		Public Property denominazione As String

		<Browsable(True), Description("Ug W/m²K"), DisplayName("ug"), Category("Calcolo")> _
		Public Property ug As Double

		<Browsable(True), Description("Fattore solare g"), DisplayName("g"), Category("Calcolo")> _
		Public Property g As Double

		<Browsable(True), Description("Orientamento Sud, Est, Ovest, Nord, Sud-est, Sud-ovest, Nord-est, Nord-ovest o Orizzontale"), DisplayName("orientamento"), Category("Calcolo")> _
		Public Property orientamento As String


		''' <summary>
		''' The strings are immutable and the numbers are values, so the shallow copy is
		''' independent.
		''' </summary>
		Public Function Clone() As Object Implements System.ICloneable.Clone
			Dim aux As clCASACLIMAFinestra = CType(Me.MemberwiseClone(), clCASACLIMAFinestra)
			Return aux

		End Function

		Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
			Return Nothing
		End Function

		''' <summary>
		''' Expects the reader on "finestra" and the four children in the order written by WriteXml.
		''' </summary>
		Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
			If reader.Name = "finestra" Then
				reader.ReadStartElement("finestra")
				' The text fields are stored exactly as read, while the numeric fields go through
				' Val.
				denominazione = reader.ReadElementString("denominazione")
				ug = Val(reader.ReadElementString("ug"))
				g = Val(reader.ReadElementString("g"))
				orientamento = reader.ReadElementString("orientamento")
				reader.ReadEndElement()
			End If
		End Sub

		Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
			writer.WriteStartElement("finestra")
			writer.WriteStartElement("denominazione")
			writer.WriteAttributeString("descr", "Nome finestra")
			' Surrounding spaces of the name are dropped when writing, so they are not kept across
			' a save and reload.
			writer.WriteString(denominazione.Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("ug")
			writer.WriteAttributeString("descr", "Ug W/m²K")
			writer.WriteString(Str(ug).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("g")
			writer.WriteAttributeString("descr", "Fattore solare g")
			writer.WriteString(Str(g).Trim)
			writer.WriteEndElement()
			writer.WriteStartElement("orientamento")
			writer.WriteAttributeString("descr", "Orientamento Sud, Est, Ovest, Nord, Sud-est, Sud-ovest, Nord-est, Nord-ovest o Orizzontale")
			' Orientation is stored as free text; the descr attribute names the expected values,
			' but nothing here checks them.
			writer.WriteString(orientamento.Trim)
			writer.WriteEndElement()
			writer.WriteEndElement()
		End Sub
	End Class
End Namespace
