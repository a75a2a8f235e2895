' Describes a site inspection (its kind, who attended, a date and notes) and provides a list type
' that holds several of them. The short s1–s8 attribute names apply when XmlSerializer handles the
' class. ReadXml and WriteXml use a separate element-per-field format in a fixed order. The
' collection clones item by item, and each item delegates its own copy to the shared serializer.
Imports TERMOLOG.Archivi.ElementiGrafici.Struttura
Imports TERMOLOG.Strumenti.Programma
Imports System.Xml.Serialization
<Serializable()> _
<XmlRoot("Sopralluogo")> _
Public Class clSopralluogo
	Implements ICloneable


	Enum E_TIPO_SOPRALLUOGO
		<ComponentModel.Description("Documentazione")> DOCUMENTAZIONE
		<ComponentModel.Description("Rilevazione dati edificio")> RILEVAZIONE_DATI_EDIFICIO
	End Enum
	Enum E_PRESENZA
		<ComponentModel.Description("Proprietario dell'edificio")> Proprietario
		<ComponentModel.Description("Delegato del proprietario dell'edificio")> Delegato
		<ComponentModel.Description("Altro soggetto")> Altro
	End Enum


	''' <summary>
	''' The parameterless constructor assigns a new GUID string, and the other constructor calls it
	''' first, so every instance starts with a distinct value.
	''' </summary>
	<XmlAttribute("s1")> _
   Public Property GUID As String

	''' <summary>
	''' indice di collegamento con il database del sistema informativo di coibentazione
	''' </summary>
	<XmlAttribute("s2")> _
	Public Property ID_DB As Integer
	<XmlAttribute("s3")> _
	Public Property Nome As String
	<XmlAttribute("s4")> _
	Public Property Data As Date
	<XmlAttribute("s5")> _
	Public Property Note As String
	<XmlAttribute("s6")> _
	Public Property cmbDatiIngresso As E_TIPO_SOPRALLUOGO = E_TIPO_SOPRALLUOGO.DOCUMENTAZIONE
	<XmlAttribute("s7")> _
	Public Property Presenza As E_PRESENZA = E_PRESENZA.Proprietario
	<XmlAttribute("s8")> _
	Public Property ID_Presenza As Integer

	''' <summary>
	''' Declared Overloads rather than Overrides, so this sentence is returned only when called
	''' through a clSopralluogo reference; calls through Object get the base text.
	''' </summary>
	Public Overloads Function ToString() As Object
		Return String.Format("Il sopralluogo è stato effettuato in data {0}", Data.ToShortDateString)
	End Function

	Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
		On Error Resume Next
		' An empty Name means the reader is not yet on an element, e.g. at the start of a
		' document, so one Read moves it forward.
		If reader.Name = "" Then
			reader.Read()
		End If
		If reader.Name = "Sopralluogo" Then
			reader.ReadStartElement("Sopralluogo")
			' Each field is read only if the current element carries its name, so these checks
			' must follow the order WriteXml uses; a field that is out of order or absent keeps
			' its current value. ID_DB is not part of this format.
			If reader.Name = "Nome" Then
				Nome = reader.ReadElementString("Nome")
			End If
			If reader.Name = "Data" Then
				' Data was written as the Long from Date.ToBinary, so it is parsed back and
				' rebuilt with FromBinary, which restores the Kind as well as the ticks.
				Data = DateTime.FromBinary(Long.Parse(reader.ReadElementString))
			End If
			If reader.Name = "Note" Then
				Note = reader.ReadElementString("Note")
			End If
			If reader.Name = "cmbDatiIngresso" Then
				' Str puts a leading space before non-negative numbers and Val skips it:
				' RILEVAZIONE_DATI_EDIFICIO is written as " 1" and read back as 1.
				cmbDatiIngresso = Val(reader.ReadElementString)
			End If
			If reader.Name = "GUID" Then
				GUID = reader.ReadElementString
			End If

			If reader.Name = "Presenza" Then
				Presenza = Val(reader.ReadElementString)
			End If
			If reader.Name = "ID_Presenza" Then
				ID_Presenza = reader.ReadElementString("ID_Presenza")
			End If

			reader.ReadEndElement()
		End If
	End Sub
	Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
		On Error Resume Next
		writer.WriteStartElement("Sopralluogo")
		writer.WriteElementString("Nome", Nome)
		' The Long from ToBinary is converted to its decimal text, which ReadXml parses with
		' Long.Parse.
		writer.WriteElementString("Data", Data.ToBinary)
		writer.WriteElementString("Note", Note)
		writer.WriteElementString("cmbDatiIngresso", Str(cmbDatiIngresso))
		writer.WriteElementString("GUID", GUID)
		writer.WriteElementString("Presenza", Str(Presenza))
		writer.WriteElementString("ID_Presenza", ID_Presenza)

		writer.WriteEndElement()
	End Sub

	Public Function Clone() As Object Implements System.ICloneable.Clone
		Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(clSopralluogo))
	End Function

	''' <summary>
	''' Uses the description as both Nome and Note and stamps the current date and time; Me.New()
	''' runs first to assign the GUID.
	''' </summary>
	Public Sub New(ByVal Descrizione As String, ByVal tipo As E_TIPO_SOPRALLUOGO)
		Me.New()
		Nome = Descrizione
		Data = Now
		Note = Descrizione
		cmbDatiIngresso = tipo
	End Sub
     Public Sub New()
        GUID = System.Guid.NewGuid.ToString
     End Sub
  End Class
<Serializable()> _
 <XmlRoot("Sopralluoghi")> _
Public Class clCollezioneSopralluoghi
	Inherits List(Of clSopralluogo)
	Implements ICloneable

	Public Overloads Sub Add(ByVal item As clSopralluogo)
		MyBase.Add(item)
	End Sub
	Public Overloads Function Remove(ByVal item As clSopralluogo) As Boolean
		Return MyBase.Remove(item)
	End Function

	Public Overloads Sub Remove(ByVal indice As Integer)
		' An index out of range makes Item throw; the error is skipped and the list is left
		' unchanged.
		On Error Resume Next
		Me.Remove(Item(indice))
	End Sub
	''' <summary>
	''' Builds a new list holding a clone of each inspection, so the copy shares no items with the
	''' original.
	''' </summary>
	Public Function Clone() As Object Implements System.ICloneable.Clone
		Dim ris As New clCollezioneSopralluoghi
		For Each di As clSopralluogo In Me
			Call ris.Add(di.Clone)
		Next
		Return ris
	End Function
End Class
