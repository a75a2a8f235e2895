' Models a building plant system as an abstract base class. It holds an identity (GUID, code,
' name, CENED id), a type tag, air-system settings and a state string, plus two small holders for
' Double results. Shared helpers convert the first three types to and from Italian labels. Other
' shared helpers build default names and codes that do not clash with those already in the
' building's H, W or C system lists. Persistence runs two ways: XmlSerializer attributes with
' short names x1–x10, and hand-written ReadXml/WriteXml pairs that must meet elements in the order
' they are written.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Edificio

<Serializable>
<XmlRoot("SI")>
Public MustInherit Class cl_SistemaImpiantistico
	Implements ICloneable
	''' <summary>
	''' Each new instance gets a fresh GUID and empty strings rather than Nothing. Tipologia is left
	''' at its default 0, which is Idronico.
	''' </summary>
	Sub New()
		GUID = System.Guid.NewGuid.ToString
		Nome = ""
		Codice = ""
		ID_Cened = ""
	End Sub
	Sub New(_Tipologia As E_TIPOLOGIA_Sistema_Impiantistico)
		GUID = System.Guid.NewGuid.ToString
		Tipologia = _Tipologia
		Nome = ""
		Codice = ""
		ID_Cened = ""

	End Sub
	''' <summary>
	''' Matching is case-insensitive because both sides are lowered. A string outside the three
	''' labels matches no Case, so the function returns the enum default, Idronico (0).
	''' </summary>
	Public Shared Function Tipologia_DaString_aEnum(s As String) As E_TIPOLOGIA_Sistema_Impiantistico
		On Error Resume Next

		Select Case s.ToLower
			Case "Ad acqua".ToLower : Return E_TIPOLOGIA_Sistema_Impiantistico.Idronico
			Case "Ad aria".ToLower : Return E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
			Case "Diretto".ToLower : Return E_TIPOLOGIA_Sistema_Impiantistico.Diretto
		End Select
	End Function
	''' <summary>
	''' Only Idronico, Aeraulico and Diretto have labels. Every other enum value falls through and
	''' returns Nothing.
	''' </summary>
	Public Shared Function Tipologia_DaEnum_aString(e As E_TIPOLOGIA_Sistema_Impiantistico) As String
		On Error Resume Next

		Select Case e
			Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : Return "Ad acqua"
			Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : Return "Ad aria"
			Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : Return "Diretto"
		End Select
	End Function

	<XmlAttribute("x1")> Public Property GUID As String
	<XmlAttribute("x2")> Public Property ID_Cened As String
	<XmlAttribute("x3")> Public Property Nome As String
	<XmlAttribute("x4")> Public Property Codice As String
	''' <summary>
	''' Tag is excluded from XML, so it does not survive serialization or the serializer-based
	''' Clone.
	''' </summary>
	<XmlIgnore> Public Property Tag As String
	Public ReadOnly Property IsIdronico As Boolean
		Get
			Return Tipologia = E_TIPOLOGIA_Sistema_Impiantistico.Idronico
		End Get
	End Property
	Public ReadOnly Property IsAeraulico As Boolean
		Get
			Return Tipologia = E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
		End Get
	End Property
	Public ReadOnly Property IsDiretto As Boolean
		Get
			Return Tipologia = E_TIPOLOGIA_Sistema_Impiantistico.Diretto
		End Get
	End Property
	<XmlAttribute("x5")> Public Tipologia As E_TIPOLOGIA_Sistema_Impiantistico

	<XmlAttribute("x6")> Public Property RipartizioneAutomaticaCENED As Boolean = False

	<XmlAttribute("x7")> Public Property Aeraulico_bool_ImpiantoMistoAriaAcqua As Boolean
	''' <summary>
	''' The mixed air-water flag counts only for air systems, so for any other Tipologia both this
	''' property and IsAeraulicoSoloAria are False.
	''' </summary>
	Public ReadOnly Property IsAeraulicoMistoAriaAcqua As Boolean
		Get
			Return IsAeraulico AndAlso Aeraulico_bool_ImpiantoMistoAriaAcqua
		End Get
	End Property
	Public ReadOnly Property IsAeraulicoSoloAria As Boolean
		Get
			Return IsAeraulico AndAlso Not Aeraulico_bool_ImpiantoMistoAriaAcqua
		End Get
	End Property
	<XmlAttribute("x8")> Public Property Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione As Boolean
	<XmlAttribute("x9")> Public Property Aeraulico_TemperaturaImmissioneAria As Double

	<XmlAttribute("x10")> Public Property Stato As String = "STATODIFATTO"
	''' <summary>
	''' Lo stato <ul>
	''' <li>STATODIFATTO di default</li>
	''' <li>SENZAIMPIANTO per ambiente non riscaldato</li>
	'''</ul>
	''' </summary>
	Public ReadOnly Property IsSimulato As Boolean
		Get
			Return Stato = "SENZAIMPIANTO"
		End Get
	End Property

	''' <summary>
	''' Results are XmlIgnore, so attribute-based serialization does not carry them. Every instance
	''' starts with its own empty holders.
	''' </summary>
	<XmlIgnore> Public outETA As New cl_SistemaImpiantistico_OUTPUT_Rendimenti
	<XmlIgnore> Public outTemp As New cl_SistemaImpiantistico_OUTPUT_Temperature_Tabellare

	''' <summary>
	''' Only the first three values have labels in the two conversion functions and templates in
	''' CreaNome_Default.
	''' </summary>
	Public Enum E_TIPOLOGIA_Sistema_Impiantistico
		Idronico = 0
		Aeraulico = 1
		Diretto = 2
		Caldaia = 3
		TeleriscaldamentoRaggiante = 4
		TeleriscaldamentoConvettivo = 5
		' named by part 014 (SOSTENIBILITA)
		CentraleTermica = 6
		PompaDiCalore = 7
		' named by 021's UNI/TS 11300 calculation
		Riscaldamento = 8
		raff_immersioni = 9
		Misto = 10
		Dissipativo = 11
		' named by 021's heating emission control (a system that shows only the radiant structures)
		Solare = 12
	End Enum

	''' <summary>
	''' Builds "&lt;template&gt; N" in lower case with N starting at 1. Whenever an existing system
	''' in the matching service list has the same name, ignoring case, N is raised and the scan
	''' restarts from index 0. The result therefore clashes with no listed name. A service other
	''' than H, W or C leaves nuovoNome as Nothing.
	''' </summary>
	Public Shared Function CreaNome_Default(Edificio As Edificio.Edificio, singoloServizio As clDati.E_SINGOLO_SERVIZIO, Tipologia As E_TIPOLOGIA_Sistema_Impiantistico) As String
		On Error Resume Next

		Dim nuovoNome As String
		Dim model As String
		Dim i As Integer
		Dim conta As Integer = 1

		Select Case singoloServizio
			Case clDati.E_SINGOLO_SERVIZIO.H
				Select Case Tipologia
					Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : model = "Riscaldamento ad acqua {0}"
					Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : model = "Riscaldamento diretto {0}"
					Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : model = "Riscaldamento ad aria {0}"
				End Select
				' Example: the H list holds "Riscaldamento ad acqua 1" and "riscaldamento ad acqua
				' 2" and Tipologia is Idronico. Index 0 matches "…1", so conta becomes 2 and the
				' scan restarts. Index 1 matches "…2", so conta becomes 3 and the scan restarts.
				' With no match left, the result is "riscaldamento ad acqua 3".
				nuovoNome = String.Format(model, conta.ToString).ToLower
				While i <= Edificio.SistemiImpiantistici_H.Count - 1
					' Because VB compares Nothing as equal to "", the empty check also skips
					' Nothing names before ToLower runs.
					If Edificio.SistemiImpiantistici_H.Item(i).Nome <> "" AndAlso Edificio.SistemiImpiantistici_H.Item(i).Nome.ToLower = nuovoNome Then
						conta += 1
						nuovoNome = String.Format(model, conta.ToString).ToLower
						i = 0
					Else
						i += 1
					End If
				End While

			Case clDati.E_SINGOLO_SERVIZIO.W
				' Hot-water names do not depend on Tipologia, unlike the H and C branches.
				model = "Impianto ACS {0}"
				nuovoNome = String.Format(model, conta.ToString).ToLower
				While i <= Edificio.SistemiImpiantistici_W.Count - 1
					If Edificio.SistemiImpiantistici_W(i).Nome <> "" AndAlso Edificio.SistemiImpiantistici_W(i).Nome.ToLower = nuovoNome Then
						conta += 1
						nuovoNome = String.Format(model, conta.ToString).ToLower
						i = 0
					Else
						i += 1
					End If
				End While

			Case clDati.E_SINGOLO_SERVIZIO.C
				Select Case Tipologia
					Case E_TIPOLOGIA_Sistema_Impiantistico.Idronico : model = "Raffrescamento ad acqua {0}"
					Case E_TIPOLOGIA_Sistema_Impiantistico.Diretto : model = "Raffrescamento diretto {0}"
					Case E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : model = "Raffrescamento ad aria {0}"
				End Select
				nuovoNome = String.Format(model, conta.ToString).ToLower
				While i <= Edificio.SistemiImpiantistici_C.Count - 1
					If Edificio.SistemiImpiantistici_C(i).Nome <> "" AndAlso Edificio.SistemiImpiantistici_C(i).Nome.ToLower = nuovoNome Then
						conta += 1
						nuovoNome = String.Format(model, conta.ToString).ToLower
						i = 0
					Else
						i += 1
					End If
				End While

		End Select
		Return nuovoNome
	End Function
	''' <summary>
	''' Uses the same restart-on-collision scan as CreaNome_Default but with prefixes sih/siw/sic.
	''' Existing codes are compared in lower case and the result is returned in upper case. For
	''' example, codes "SIH1" and "SIH2" yield "SIH3".
	''' </summary>
	Public Shared Function CreaCodice_Default(Edificio As Edificio.Edificio, singoloServizio As clDati.E_SINGOLO_SERVIZIO) As String
		On Error Resume Next

		Dim nuovoCodice As String
		Dim conta As Integer = 1
		Dim i As Integer

		Select Case singoloServizio
			Case clDati.E_SINGOLO_SERVIZIO.H
				nuovoCodice = "sih" & conta.ToString
				While i <= Edificio.SistemiImpiantistici_H.Count - 1
					If Edificio.SistemiImpiantistici_H.Item(i).Codice <> "" AndAlso Edificio.SistemiImpiantistici_H.Item(i).Codice.ToLower = nuovoCodice Then
						conta += 1
						nuovoCodice = "sih" & conta.ToString
						i = 0
					Else
						i += 1
					End If
				End While
			Case clDati.E_SINGOLO_SERVIZIO.W
				nuovoCodice = "siw" & conta.ToString
				While i <= Edificio.SistemiImpiantistici_W.Count - 1
					If Edificio.SistemiImpiantistici_W(i).Codice <> "" AndAlso Edificio.SistemiImpiantistici_W(i).Codice.ToLower = nuovoCodice Then
						conta += 1
						nuovoCodice = "siw" & conta.ToString
						i = 0
					Else
						i += 1
					End If
				End While
			Case clDati.E_SINGOLO_SERVIZIO.C
				nuovoCodice = "sic" & conta.ToString
				While i <= Edificio.SistemiImpiantistici_C.Count - 1
					If Edificio.SistemiImpiantistici_C(i).Codice <> "" AndAlso Edificio.SistemiImpiantistici_C(i).Codice.ToLower = nuovoCodice Then
						conta += 1
						nuovoCodice = "sic" & conta.ToString
						i = 0
					Else
						i += 1
					End If
				End While
		End Select

		Return nuovoCodice.ToUpper

	End Function

	''' <summary>
	''' Each If reads an element only when the reader is on it. Elements must therefore arrive in
	''' the order WriteXml emits them. A missing element is simply skipped, but once one is out of
	''' order the later fields stay unread.
	''' </summary>
	Public Sub ReadXml(reader As System.Xml.XmlReader)
		On Error Resume Next

		' Reading GUID and the strings overwrites the values the constructor set.
		If reader.Name = "GUID" Then GUID = reader.ReadElementString("GUID")
		If reader.Name = "ID_Cened" Then ID_Cened = reader.ReadElementString("ID_Cened")

		If reader.Name = "Nome" Then Nome = reader.ReadElementString("Nome")
		If reader.Name = "Codice" Then Codice = reader.ReadElementString("Codice")
		' Val tolerates the leading space that Str adds to non-negative numbers in WriteXml. CInt
		' then turns the number back into the enum.
		If reader.Name = "Tipologia" Then Tipologia = CInt(Val(reader.ReadElementString("Tipologia")))

		If reader.Name = "RipartizioneCened" Then RipartizioneAutomaticaCENED = CBool(reader.ReadElementString("RipartizioneCened"))

		' The element name on disk differs from the property name. Keep it as is so WriteXml and
		' ReadXml still match.
		If reader.Name = "Aeraulico_bool_AdAriaPrimaria" Then Aeraulico_bool_ImpiantoMistoAriaAcqua = CBool(reader.ReadElementString("Aeraulico_bool_AdAriaPrimaria"))
		If reader.Name = "Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione" Then Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione = CBool(reader.ReadElementString("Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione"))
		If reader.Name = "Aeraulico_TemperaturaImmissioneAria" Then Aeraulico_TemperaturaImmissioneAria = Val(reader.ReadElementString("Aeraulico_TemperaturaImmissioneAria"))
		' These two elements are read and thrown away so the reader moves past them and can reach
		' Stato. No property stores them.
		If reader.Name = "Aeraulico_PortataNominaleVentilazione" Then reader.ReadElementString("Aeraulico_PortataNominaleVentilazione")
		If reader.Name = "Aeraulico_FattoreEfficienzaVentilazione" Then reader.ReadElementString("Aeraulico_FattoreEfficienzaVentilazione")

		If reader.Name = "Stato" Then Stato = reader.ReadElementString("Stato")

	End Sub
	''' <summary>
	''' Str and Val both use '.' as the decimal separator whatever the culture, so
	''' Aeraulico_TemperaturaImmissioneAria round-trips the same on any locale.
	''' </summary>
	Public Sub WriteXml(writer As System.Xml.XmlWriter)
		On Error Resume Next

		writer.WriteElementString("GUID", GUID)
		writer.WriteElementString("ID_Cened", ID_Cened)

		writer.WriteElementString("Nome", Nome)
		writer.WriteElementString("Codice", Codice)
		writer.WriteElementString("Tipologia", Str(Tipologia))

		writer.WriteElementString("RipartizioneCened", Str(RipartizioneAutomaticaCENED))

		writer.WriteElementString("Aeraulico_bool_AdAriaPrimaria", Str(Aeraulico_bool_ImpiantoMistoAriaAcqua))
		writer.WriteElementString("Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione", Str(Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione))
		writer.WriteElementString("Aeraulico_TemperaturaImmissioneAria", Str(Aeraulico_TemperaturaImmissioneAria))

		writer.WriteElementString("Stato", Stato)

	End Sub
	''' <summary>
	''' Copies by passing the object through the project serializer with the base type. Fields
	''' marked XmlIgnore, such as Tag, outETA and outTemp, are affected by what that serializer
	''' keeps.
	''' </summary>
	Public Function Clone() As Object Implements ICloneable.Clone
		On Error Resume Next
		Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(cl_SistemaImpiantistico))
	End Function

End Class
<Serializable>
Public Class cl_SistemaImpiantistico_OUTPUT_Rendimenti
	Implements System.Xml.Serialization.IXmlSerializable
	Implements ICloneable

	Public Eta_g_d As Double
	Public Eta_g_s As Double
	''' <summary>
	''' Resets both results to zero, which is also the value WriteXml leaves out.
	''' </summary>
	Public Sub Azzero()
		Eta_g_d = 0
		Eta_g_s = 0
	End Sub

	Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
		Return Nothing
	End Function
	Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
		On Error Resume Next

		' Reads only when positioned on its own wrapper element. Otherwise the reader is left
		' untouched and both fields keep their values.
		If reader.Name = "cl_SistemaImpiantistico_OUTPUT_Rendimenti" Then

			reader.ReadStartElement("cl_SistemaImpiantistico_OUTPUT_Rendimenti")

			If reader.Name = "Eta_g_d" Then Eta_g_d = Val(reader.ReadElementString("Eta_g_d"))
			If reader.Name = "Eta_g_s" Then Eta_g_s = Val(reader.ReadElementString("Eta_g_s"))

			If reader.Name = "cl_SistemaImpiantistico_OUTPUT_Rendimenti" Then reader.ReadEndElement()
		End If
	End Sub
	Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
		On Error Resume Next
		writer.WriteStartElement("cl_SistemaImpiantistico_OUTPUT_Rendimenti")

		' For a Double, comparing with Nothing means comparing with 0. A zero result is therefore
		' not written, and on reading the field keeps whatever value it already had.
		If Eta_g_d <> Nothing Then writer.WriteElementString("Eta_g_d", Str(Eta_g_d))
		If Eta_g_s <> Nothing Then writer.WriteElementString("Eta_g_s", Str(Eta_g_s))

		writer.WriteEndElement()
	End Sub

	Public Function Clone() As Object Implements ICloneable.Clone
		On Error Resume Next

		' Both members are Double values, so the memberwise copy is fully independent of the
		' original.
		Dim c = DirectCast(Me.MemberwiseClone(), cl_SistemaImpiantistico_OUTPUT_Rendimenti)

		Return c
	End Function
End Class
<Serializable>
Public Class cl_SistemaImpiantistico_OUTPUT_Temperature_Tabellare
	Implements System.Xml.Serialization.IXmlSerializable
	Implements ICloneable
	Public Tf As Double
	Public Tr As Double
	Public Sub Azzero()
		Tf = 0
		Tr = 0
	End Sub

	Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
		Return Nothing
	End Function
	Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
		On Error Resume Next
		' The wrapper tag omits the underscore before Tabellare, unlike the class name. WriteXml
		' uses the same spelling, so the two must change together.
		If reader.Name = "cl_SistemaImpiantistico_OUTPUT_TemperatureTabellare" Then
			reader.ReadStartElement("cl_SistemaImpiantistico_OUTPUT_TemperatureTabellare")
			If reader.Name = "Tf" Then Tf = Val(reader.ReadElementString("Tf"))
			If reader.Name = "Tr" Then Tr = Val(reader.ReadElementString("Tr"))
			' Unlike the other output class, this closes the wrapper without checking the reader's
			' current name.
			reader.ReadEndElement()
		End If

	End Sub
	Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
		On Error Resume Next

		writer.WriteStartElement("cl_SistemaImpiantistico_OUTPUT_TemperatureTabellare")

		' A zero temperature is not written, following the same Nothing-as-0 rule as in the other
		' output class.
		If Tf <> Nothing Then writer.WriteElementString("Tf", Str(Tf))
		If Tr <> Nothing Then writer.WriteElementString("Tr", Str(Tr))

		writer.WriteEndElement()
	End Sub

	Public Function Clone() As Object Implements ICloneable.Clone
		On Error Resume Next

		' Tf and Tr are value fields, so the shallow copy shares no state with the source.
		Dim c = DirectCast(Me.MemberwiseClone(), cl_SistemaImpiantistico_OUTPUT_Temperature_Tabellare)
		Return c

	End Function
End Class
