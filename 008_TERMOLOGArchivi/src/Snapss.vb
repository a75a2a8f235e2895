' Holds the list of snap presets used while placing drawing objects, one Snaps entry per
' recommended object type, and keeps them in snaps2.ini under the INI folder. CaricaDefault builds
' twenty built-in presets. When the file exists, it first reads the saved presets and then appends
' only those built-ins whose ConsigliatoPer is still absent. SalvaDefault writes the file back in
' the same LayersDefault/Snaps/Snap layout that ReadXml and WriteXml share. Reset deletes the file
' before reloading, so only built-ins remain, and Trova looks up a preset by object type.
Imports TERMOLOG.Archivi.ElementiGrafici.Struttura
Imports TERMOLOG.Strumenti.Programma

Imports System.Xml.Serialization
<Serializable()> _
Public Class Snapss
	Inherits List(Of Snaps)
	Implements ICloneable
	Implements IXmlSerializable
	''' <summary>
	''' Deleting the file before clearing and reloading matters, because CaricaDefault would
	''' otherwise merge the saved presets back in.
	''' </summary>
	Public Sub Reset()
		On Error Resume Next
		Dim Persorso As String = IO.Path.Combine(Folder_INI, "snaps2.ini")
		If IO.File.Exists(Persorso) Then
			IO.File.Delete(Persorso)
		End If
		Clear()
		Call CaricaDefault()
	End Sub
	Public Sub CaricaDefault()
		' With On Error Resume Next, a failure while reading the file skips the failing statement
		' and carries on, so the merge below still runs on whatever was read.
		On Error Resume Next
		' Built-ins go into a separate list made with the False constructor, which loads nothing;
		' constructing it with True would call CaricaDefault again without end.
		Dim Temp As New Snapss(False)
		Dim itm As Snaps
		itm = New Snaps
		With itm
			.Nome = "Inserimento muri"
			.SnapDXF = True
			.SnapGriglia = True
			.SnapGUIDE = True
			.SnapMagnete = True
			.SnapOGGETTI = True
			.SnapORTHO = False
			.SnapVICINO = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_PARETE
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento finestre"
			.SnapDXF = True
			.SnapGriglia = 0
			.SnapMagnete = 0
			.SnapOGGETTI = True
			.SnapORTHO = False
			.SnapVICINO = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento porte"
			.SnapDXF = True
			.SnapGriglia = 0
			.SnapOGGETTI = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_PORTA
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento locali"
			.SnapDXF = True
			.SnapOGGETTI = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento pavimenti"
			.SnapDXF = True
			.SnapGUIDE = True
			.SnapOGGETTI = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento soffitti"
			.SnapDXF = True
			.SnapGUIDE = True
			.SnapOGGETTI = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO
		End With : Temp.Add(itm)
		' This preset shares E_SOFFITTO with "Inserimento soffitti", so the merge and Trova treat
		' the two as the same type.
		itm = New Snaps
		With itm
			.Nome = "Inserimento coperture"
			.SnapDXF = True
			.SnapGUIDE = True
			.SnapMagnete = True
			.SnapOGGETTI = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento aggetti orizzontali"
			.SnapDXF = True
			.SnapGriglia = 0
			.SnapMagnete = True
			.SnapOGGETTI = True
			.SnapVICINO = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento aggetti verticali"
			.SnapDXF = True
			.SnapGriglia = 0
			.SnapMagnete = True
			.SnapOGGETTI = True
			.SnapVICINO = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_VERTICALE
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento aggetti inclinati"
			.SnapDXF = True
			.SnapGriglia = 0
			.SnapMagnete = True
			.SnapOGGETTI = True
			.SnapVICINO = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_INCLINATO
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento ostacoli"
			.SnapDXF = True
			.SnapGriglia = 0
			.SnapMagnete = True
			.SnapOGGETTI = True
			.SnapVICINO = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento elementi vetrati"
			.SnapDXF = True
			.SnapGriglia = 0
			.SnapGUIDE = True
			.SnapMagnete = True
			.SnapOGGETTI = True
			.SnapVICINO = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento coperture vetrate"
			.SnapDXF = True
			.SnapGriglia = 0
			.SnapGUIDE = True
			.SnapMagnete = True
			.SnapOGGETTI = True
			.SnapVICINO = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_OPACA_SUPERFICIALE_COPERTURA_VETRATA
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento generatore"
			.SnapGriglia = 0
			.SnapGUIDE = True
			.SnapMagnete = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_GENERATORE
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento tubazioni e adduzioni"
			.SnapGriglia = 0
			.SnapGUIDE = True
			.SnapMagnete = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_TUBO
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento collettore"
			.SnapGriglia = 0
			.SnapGUIDE = True
			.SnapMagnete = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_COLLETTORE
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento terminali"
			.SnapDXF = True
			.SnapGriglia = 0
			.SnapGUIDE = True
			.SnapMagnete = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_TERMINALE
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			.Nome = "Inserimento valvole, rubinetti, T, montanti"
			.SnapDXF = True
			.SnapGriglia = 0
			.SnapGUIDE = True
			.SnapMagnete = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_RACCORDI
		End With : Temp.Add(itm)
		itm = New Snaps
		With itm
			' This preset shares E_LOCALE with "Inserimento locali", so it is only reached by type
			' when the earlier one is absent.
			.Nome = "Locale per punti"
			.SnapDXF = True
			.SnapGriglia = 0
			.SnapGUIDE = True
			.SnapMagnete = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE
		End With : Temp.Add(itm)


		itm = New Snaps
		With itm
			.Nome = "Spezza tubo"
			.SnapGUIDE = True
			.SnapMagnete = True
			.SnapGriglia = False
			.SnapVICINO = True
			.ConsigliatoPer = E_TIPO_OGGETTO_DISPERSIONI.E_SPEZZA_TUBO
		End With : Temp.Add(itm)
		Dim NomeFile As String = IO.Path.Combine(Folder_INI, "snaps2.ini")
		If IO.File.Exists(NomeFile) Then
			Dim buffer As IO.StreamReader

			buffer = New IO.StreamReader(NomeFile)
			Dim XMLR As New Xml.XmlTextReader(buffer)
			XMLR.WhitespaceHandling = Xml.WhitespaceHandling.None
			' Matches the LayersDefault wrapper written by SalvaDefault, which leaves the reader
			' on the Snaps element that ReadXml expects.
			XMLR.ReadStartElement("LayersDefault")
			Call ReadXml(XMLR)
			XMLR.ReadEndElement()
			XMLR.Close()
			buffer.Close()
			Dim prestato As Boolean
			' Each built-in is appended only if no preset already in the list has the same
			' ConsigliatoPer. Count is re-read for every built-in, so a built-in added here also
			' blocks later built-ins of the same type; for example, if the file has no E_LOCALE
			' entry, "Inserimento locali" is added and "Locale per punti" is skipped.
			For ct As Integer = 0 To Temp.Count - 1
				prestato = False
				For cti As Integer = 0 To Count - 1
					If Item(cti).ConsigliatoPer = Temp(ct).ConsigliatoPer Then
						prestato = True
						Exit For
					End If
				Next
				If Not prestato Then Me.Add(Temp(ct))
			Next

		Else
			' Without a saved file, all twenty built-ins are added in declaration order.
			Me.AddRange(Temp.ToArray)
		End If
	End Sub
	Public Sub SalvaDefault()
		On Error Resume Next
		Dim NomeFile As String = IO.Path.Combine(Folder_INI, "snaps2.ini")
		' This StreamWriter constructor overwrites any existing file rather than appending to it.
		Dim buffer As New IO.StreamWriter(NomeFile)
		Dim xmlW As New Xml.XmlTextWriter(buffer)

		Call xmlW.WriteStartElement("LayersDefault")
		Call WriteXml(xmlW)
		Call xmlW.WriteEndElement()
		xmlW.Close()
		buffer.Close()
	End Sub
	''' <summary>
	''' Returns the first preset whose ConsigliatoPer equals id, or Nothing; with duplicate types,
	''' list order decides, e.g. E_SOFFITTO gives "Inserimento soffitti" over "Inserimento
	''' coperture" when both come from the built-ins.
	''' </summary>
	Public Overloads Function Trova(ByVal id As Integer) As Snaps
		For cont As Integer = 0 To Count - 1
			If Item(cont).ConsigliatoPer = id Then Return Item(cont)
		Next
		Return Nothing
	End Function

	Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
		Return Nothing
	End Function

	Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
		On Error Resume Next
		' Acts only when the reader sits on a Snaps element; otherwise nothing is added, as with a
		' file saved from an empty list. Items are appended to the current contents, and the loop
		' relies on Snaps.ReadXml moving the reader past each Snap element.
		If reader.Name = "Snaps" Then
			reader.ReadStartElement("Snaps")
			While (reader.Name = "Snap")
				Dim itm As New Snaps
				itm.ReadXml(reader)
				Me.Add(itm)
			End While
			reader.ReadEndElement()
		End If
	End Sub

	Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
		On Error Resume Next
		Dim settings As New Xml.XmlWriterSettings
		settings.Indent = True
		settings.NewLineOnAttributes = True
		' Count is converted to Boolean, so an empty list writes no Snaps element at all.
		If Count Then
			writer.WriteStartElement("Snaps")
			For Each st As Snaps In Me
				' The Snap element is opened here, so Snaps.WriteXml writes only the item's
				' content inside it.
				writer.WriteStartElement("Snap")
				st.WriteXml(writer)
				writer.WriteEndElement()
			Next
			writer.WriteEndElement()
		End If
	End Sub

	''' <summary>
	''' Passing False gives an empty list, while True loads the built-ins merged with the saved
	''' file.
	''' </summary>
	Public Sub New(ByVal conDefault As Boolean)
		If conDefault Then
			CaricaDefault()
		End If
	End Sub


	Public Function Clone() As Object Implements System.ICloneable.Clone
		On Error Resume Next
		Dim mc As New IO.MemoryStream
		' Round-trips the whole list through BinaryFormatter in memory, giving a copy with its own
		' Snaps instances; under On Error Resume Next, a failed deserialization leaves copia as
		' Nothing and that is returned.
		Dim fc As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
		fc.Serialize(mc, Me)
		mc.Seek(0, IO.SeekOrigin.Begin)
		Dim copia As Snapss = fc.Deserialize(mc)
		mc.Close()
		Return copia
	End Function
End Class
