' Stores one storage tank of a heating plant: links to its central plant and to the heating, hot
' water and cooling subsystems, plus its dimensions, losses, location, integration mode and twelve
' monthly coefficients. Both constructors go through Init, so every instance starts with a new
' GUID, the Compensatore type, default name and temperatures, and all coefficients set to 1. Two
' XML layouts exist: the XmlSerializer attributes map properties to short names, while ReadXml and
' WriteXml use full element names in a fixed order that the two methods must share. Calculation
' results live in four output objects that are never persisted.
Option Explicit On
Imports TERMOLOG.Archivi.cl_CompensatoreDiProducibilita
Imports TERMOLOG.Archivi.cl_LineaImpianto
Imports TERMOLOG.Archivi.cl_IntegrazioneImpianto
Imports TERMOLOG.Archivi.C_ISO_13790_2008_Livello_2
Imports System.Xml
Imports System.Xml.Serialization

<Serializable(),
  XmlRoot("Accumulo")>
Public Class cl_Accumulo
	Implements ICloneable

	''' <summary>
	''' On Error Resume Next lets any failing step be skipped while the rest still runs. Servizio is
	''' not touched here, so the value set by the second constructor survives.
	''' </summary>
	Private Sub Init()
		On Error Resume Next

		Me.Tipo = E_TIPO.Compensatore

		Me.GUID = System.Guid.NewGuid.ToString

		' Indices 0 to 11 cover the whole array, so no coefficient is left at 0.
		For c As Integer = 0 To 11
			Me.CoeffX_2013(c) = 1
		Next

		Me.Nome = "Accumulo1"
		Me.Kboll = 1
		Me.Teta_s = 60
		Me.Teta_s_HW_2013 = 60
	End Sub

	Sub New()
		Me.Init()
	End Sub

	Sub New(_Servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica)
		Me.Servizio = _Servizio
		Me.Init()
	End Sub

	''' <summary>
	''' Persisted as its numeric value, so members must not be reordered.
	''' </summary>
	Public Enum E_TIPO_INTEGRAZIONE
		Permanente
		Solo_durante_la_notte
		Solo_in_caso_di_emergenza
		NonUsato
	End Enum

	''' <summary>
	''' Persisted as a number in x22 and in the Ubicazione_2013 element, so member order is part of
	''' the stored format.
	''' </summary>
	Public Enum E_UBICAZIONE
		Ambiente_Climatizzato
		Ambiente_Non_Climatizzato
		Esterno
		Centrale_Termica
	End Enum

	''' <summary>
	''' NonUsato, and any value outside the enum, falls to Case Else and gives an empty string.
	''' </summary>
	Public Shared Function DaEnumAString_TipoIntegrazione_2013(TipoIntegrazione As E_TIPO_INTEGRAZIONE) As String
		Select Case TipoIntegrazione
			Case E_TIPO_INTEGRAZIONE.Permanente
				Return "Permanente"
			Case E_TIPO_INTEGRAZIONE.Solo_durante_la_notte
				Return "Solo durante la notte"
			Case E_TIPO_INTEGRAZIONE.Solo_in_caso_di_emergenza
				Return "Solo in caso di emergenza"
			Case Else
				Return String.Empty
		End Select
	End Function

	Public Shared Function DaEnumAString_Ubicazione_2013(Ubicazione As E_UBICAZIONE) As String
		Select Case Ubicazione
			Case E_UBICAZIONE.Ambiente_Climatizzato
				Return "Ambiente climatizzato"
			Case E_UBICAZIONE.Ambiente_Non_Climatizzato
				Return "Ambiente non climatizzato"
			Case E_UBICAZIONE.Centrale_Termica
				Return "Centrale termica"
			Case E_UBICAZIONE.Esterno
				Return "Esterno"
			Case Else
				Return String.Empty
		End Select
	End Function

	''' <summary>
	''' Accepts exactly the texts produced by DaEnumAString_Ubicazione_2013. Any other string
	''' reaches End Function with no Return, so the result is the enum default 0,
	''' Ambiente_Climatizzato.
	''' </summary>
	Public Shared Function DaStringAEnum_Ubicazione_2013(Ubicazione As String) As E_UBICAZIONE
		Select Case Ubicazione
			Case "Ambiente climatizzato"
				Return E_UBICAZIONE.Ambiente_Climatizzato
			Case "Ambiente non climatizzato"
				Return E_UBICAZIONE.Ambiente_Non_Climatizzato
			Case "Centrale termica"
				Return E_UBICAZIONE.Centrale_Termica
			Case "Esterno"
				Return E_UBICAZIONE.Esterno
		End Select
	End Function

	''' <summary>
	''' The short attribute names are the stored keys for XmlSerializer, so renaming one breaks
	''' files already saved.
	''' </summary>
	<XmlAttribute("x1")>
	Public Property GUIDCentrale As String = ""

	<XmlAttribute("x2")>
	Public Property GUID As String = ""

	<XmlAttribute("x3")>
	Public Property GUID_SI_H As String = ""

	<XmlAttribute("x4")>
	Public Property GUID_SI_W As String = ""

	<XmlAttribute("x5")>
	Public Property GUID_SI_C As String = ""

	<XmlAttribute("x6")>
	Public Property Servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica

	''' <summary>
	''' Starts as "STATODIFATTO" unless a loaded file supplies another value.
	''' </summary>
	<XmlAttribute("x7")>
	Public Property Stato As String = "STATODIFATTO"
	<XmlIgnore>
	Public Property Tag As String = ""

	<XmlAttribute("x8")>
	Public Property Nome As String = ""
	ReadOnly Property NameProperty As Object
		Get
			Return Nome
		End Get
	End Property
	<XmlAttribute("x9")>
	Public Property Kboll As Double
	<XmlAttribute("x10")>
	Public Property Teta_s As Double
	<XmlAttribute("x11")>
	Public Property Teta_s_HW_2013 As Double

	<XmlAttribute("x13")>
	Public Property boolRicavaKboll As Boolean = False
	<XmlAttribute("x14")>
	Public Property Ss As Double
	<XmlAttribute("x15")>
	Public Property ds As Double
	<XmlAttribute("x16")>
	Public Property Lambda_s As Double
	<XmlAttribute("x17")>
	Public Property VolumeAccumulo As Double

	<XmlAttribute("x18")>
	Public Property ConoscoDim As Boolean = False
	<XmlAttribute("x19")>
	Public Property Fi As Double
	<XmlAttribute("x20")>
	Public Property H As Double

	<XmlAttribute("x22")>
	Public Property Ubicazione_2013 As E_UBICAZIONE = E_UBICAZIONE.Esterno
	<XmlAttribute("x23")>
	Public Property m_g_av_punto As Double
	<XmlAttribute("x24")>
	Public Property ID_ZR As Integer
	<XmlAttribute("x25")>
	Public Property ID_ZonaConfinante_2013 As Integer
	<XmlAttribute("x26")>
	Public Property boolPresenteBackup_2013 As Boolean = False
	<XmlAttribute("x27")>
	Public Property boolGeneratoreEsternoAssente_2013 As Boolean = True
	<XmlAttribute("x28")>
	Public Property TStoccaggio As Double = 70
	<XmlAttribute("x29")>
	Public Property boolUtilizzatoDaSistemaSolareTermico_2013 As Boolean = False
	<XmlAttribute("x30")>
	Public Property Vbu_2013 As Double

	<XmlAttribute("x31")>
	Public Property TipoIntegrazione_2013 As E_TIPO_INTEGRAZIONE

	''' <summary>
	''' A public field, not a property: twelve slots, indices 0 to 11, written by XmlSerializer as
	''' repeated x32 elements.
	''' </summary>
	<XmlElement("x32")>
	Public CoeffX_2013(11) As Double

	<XmlAttribute("x33")>
	Public Property IDCened As Integer

	<XmlIgnore>
	Public Property Marca As String
	<XmlAttribute("x34")>
	Public Property Tipo As E_TIPO
	<XmlAttribute("x35")>
	Public Property IDdb As Integer

	''' <summary>
	''' These results are excluded from both XML layouts and start as new objects. outH and outC
	''' share one type.
	''' </summary>
	<XmlIgnore>
	Public outTETA As New clAccumulo_OUTPUT_Teta
	<XmlIgnore>
	Public outH As New clAccumulo_OUTPUT_H_C
	<XmlIgnore>
	Public outW As New clAccumulo_OUTPUT_W
	<XmlIgnore>
	Public outC As New clAccumulo_OUTPUT_H_C

	''' <summary>
	''' True for H, HW, HC and HCW. Serve_W and Serve_C below follow the same pattern for W and C.
	''' </summary>
	ReadOnly Property Serve_H As Boolean
		Get
			Return Me.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Or Me.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Or _
				   Me.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC Or Me.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
		End Get
	End Property

	ReadOnly Property Serve_W As Boolean
		Get
			Return Me.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Or Me.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Or _
				   Me.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
		End Get
	End Property

	ReadOnly Property Serve_C As Boolean
		Get
			Return Me.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Or Me.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC Or _
				   Me.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
		End Get
	End Property

	ReadOnly Property Text As String
		Get
			Return Me.ToString
		End Get
	End Property

	''' <summary>
	''' Does nothing unless the reader is on an Accumulo element. Each child is read only when it is
	''' the current node, so elements must arrive in this order. One that is absent or out of order
	''' leaves its property at the Init or declared default, and On Error Resume Next skips any
	''' conversion that fails.
	''' </summary>
	Public Sub ReadXml(reader As System.Xml.XmlReader)

		On Error Resume Next

		If reader.Name = "Accumulo" Then
			reader.ReadStartElement("Accumulo")

			If reader.Name = "GUID" Then Me.GUID = reader.ReadElementString("GUID")

			If reader.Name = "GUIDCentrale" Then Me.GUIDCentrale = reader.ReadElementString("GUIDCentrale")

			If reader.Name = "GUID_SI_H" Then Me.GUID_SI_H = reader.ReadElementString("GUID_SI_H")
			If reader.Name = "GUID_SI_W" Then Me.GUID_SI_W = reader.ReadElementString("GUID_SI_W")
			If reader.Name = "GUID_SI_C" Then Me.GUID_SI_C = reader.ReadElementString("GUID_SI_C")

			' Val always reads '.' as the decimal point, matching Str in WriteXml, so numbers
			' round-trip whatever the culture. For example, " 60" is read back as 60.
			If reader.Name = "Servizio" Then Me.Servizio = CInt(Val(reader.ReadElementString("Servizio")))
			If reader.Name = "Nome" Then Me.Nome = reader.ReadElementString("Nome")

			If reader.Name = "Kboll" Then Me.Kboll = Val(reader.ReadElementString("Kboll"))
			If reader.Name = "Teta_s" Then Me.Teta_s = Val(reader.ReadElementString("Teta_s"))
			If reader.Name = "Teta_s_HW_2013" Then Me.Teta_s_HW_2013 = Val(reader.ReadElementString("Teta_s_HW_2013"))

			' The value is read into a local and dropped only to move the reader past the element,
			' so the checks that follow still line up. The same holds for
			' boolInAmbienteRiscaldato_2012 below.
			If reader.Name = "Teta_a_2012" Then Dim str As String = reader.ReadElementString("Teta_a_2012")

			If reader.Name = "boolRicavaKboll" Then Me.boolRicavaKboll = reader.ReadElementString("boolRicavaKboll")
			If reader.Name = "Ss" Then Me.Ss = Val(reader.ReadElementString("Ss"))
			If reader.Name = "ds" Then Me.ds = Val(reader.ReadElementString("ds"))
			If reader.Name = "Lambda_s" Then Me.Lambda_s = Val(reader.ReadElementString("Lambda_s"))

			If reader.Name = "VolumeAccumulo" Then Me.VolumeAccumulo = Val(reader.ReadElementString("VolumeAccumulo"))
			If reader.Name = "ConoscoDim" Then Me.ConoscoDim = reader.ReadElementString("ConoscoDim")
			If reader.Name = "Fi" Then Me.Fi = Val(reader.ReadElementString("Fi"))
			If reader.Name = "H" Then Me.H = Val(reader.ReadElementString("H"))

			If reader.Name = "boolInAmbienteRiscaldato_2012" Then Dim boolInAmbienteRiscaldato_2012 As String = reader.ReadElementString("boolInAmbienteRiscaldato_2012")

			If reader.Name = "ID_ZR" Then Me.ID_ZR = CInt(Val(reader.ReadElementString("ID_ZR")))
			If reader.Name = "ID_ZonaConfinante_2013" Then Me.ID_ZonaConfinante_2013 = CInt(Val(reader.ReadElementString("ID_ZonaConfinante_2013")))
			If reader.Name = "Ubicazione_2013" Then Me.Ubicazione_2013 = CInt(Val(reader.ReadElementString("Ubicazione_2013")))

			If reader.Name = "Stato" Then Me.Stato = reader.ReadElementString("Stato")
			' The element name differs from the property it fills. WriteXml uses the same element
			' name, so the two must change together.
			If reader.Name = "boolEsisteResistenzaElettricaBackup_2013" Then Me.boolPresenteBackup_2013 = reader.ReadElementString("boolEsisteResistenzaElettricaBackup_2013")
			If reader.Name = "boolGeneratoreEsternoAssente_2013" Then Me.boolGeneratoreEsternoAssente_2013 = reader.ReadElementString("boolGeneratoreEsternoAssente_2013")
			If reader.Name = "boolUtilizzatoDaSistemaSolareTermico_2013" Then Me.boolUtilizzatoDaSistemaSolareTermico_2013 = reader.ReadElementString("boolUtilizzatoDaSistemaSolareTermico_2013")
			If reader.Name = "TStoccaggio" Then Me.TStoccaggio = Val(reader.ReadElementString("TStoccaggio"))
			If reader.Name = "Vbu_2013" Then Vbu_2013 = Val(reader.ReadElementString("Vbu_2013"))

			If reader.Name = "TipoIntegrazione_2013" Then TipoIntegrazione_2013 = CInt(Val(reader.ReadElementString("TipoIntegrazione_2013")))

			' Reads up to twelve consecutive CoeffX_2013 elements into indices 0 to 11. If fewer
			' are present, the remaining slots keep the value 1 from Init.
			For c As Integer = 0 To 11
				If reader.Name = "CoeffX_2013" Then CoeffX_2013(c) = Val(reader.ReadElementString("CoeffX_2013"))
			Next

			If reader.Name = "m_g_av_punto" Then Me.m_g_av_punto = Val(reader.ReadElementString("m_g_av_punto"))
			' WriteXml stores the enum's number as plain text, for example "4" for Compensatore,
			' which CInt reads back directly without Val.
			If reader.Name = "tipo" Then Me.Tipo = CInt(reader.ReadElementString("tipo"))
			If reader.Name = "IDCened" Then Me.IDCened = CInt(Val(reader.ReadElementString("IDCened")))
			If reader.Name = "iddb" Then Me.IDdb = CInt(Val(reader.ReadElementString("iddb")))

			reader.ReadEndElement()
		End If
	End Sub

	''' <summary>
	''' Element order here must match the checks in ReadXml. The legacy elements that ReadXml skips
	''' are not written.
	''' </summary>
	Public Sub WriteXml(writer As System.Xml.XmlWriter)
		On Error Resume Next

		writer.WriteStartElement("Accumulo")

		writer.WriteElementString("GUID", GUID)

		writer.WriteElementString("GUIDCentrale", GUIDCentrale)

		writer.WriteElementString("GUID_SI_H", GUID_SI_H)
		writer.WriteElementString("GUID_SI_W", GUID_SI_W)
		writer.WriteElementString("GUID_SI_C", GUID_SI_C)

		' Str writes enums as numbers with a leading space for non-negative values and '.' as the
		' decimal point. For example, Str(0.5) gives " .5", which Val reads back as 0.5.
		writer.WriteElementString("Servizio", Str(Me.Servizio))
		writer.WriteElementString("Nome", Me.Nome)

		writer.WriteElementString("Kboll", Str(Me.Kboll))
		writer.WriteElementString("Teta_s", Str(Me.Teta_s))
		writer.WriteElementString("Teta_s_HW_2013", Str(Me.Teta_s_HW_2013))

		writer.WriteElementString("boolRicavaKboll", Str(Me.boolRicavaKboll))
		writer.WriteElementString("Ss", Str(Me.Ss))
		writer.WriteElementString("ds", Str(Me.ds))
		writer.WriteElementString("Lambda_s", Str(Me.Lambda_s))

		writer.WriteElementString("VolumeAccumulo", Str(Me.VolumeAccumulo))
		writer.WriteElementString("ConoscoDim", Str(Me.ConoscoDim))
		writer.WriteElementString("Fi", Str(Me.Fi))
		writer.WriteElementString("H", Str(Me.H))

		writer.WriteElementString("ID_ZR", Str(Me.ID_ZR))
		writer.WriteElementString("ID_ZonaConfinante_2013", Str(Me.ID_ZonaConfinante_2013))
		writer.WriteElementString("Ubicazione_2013", Str(Me.Ubicazione_2013))

		writer.WriteElementString("Stato", Me.Stato)

		writer.WriteElementString("boolEsisteResistenzaElettricaBackup_2013", Str(Me.boolPresenteBackup_2013))
		writer.WriteElementString("boolGeneratoreEsternoAssente_2013", Str(Me.boolGeneratoreEsternoAssente_2013))
		writer.WriteElementString("boolUtilizzatoDaSistemaSolareTermico_2013", Str(Me.boolUtilizzatoDaSistemaSolareTermico_2013))
		writer.WriteElementString("TStoccaggio", Str(Me.TStoccaggio))
		writer.WriteElementString("Vbu_2013", Str(Vbu_2013))

		writer.WriteElementString("TipoIntegrazione_2013", Str(TipoIntegrazione_2013))

		' Writes twelve same-named elements in index order. ReadXml relies on that order to fill
		' its slots.
		For c As Integer = 0 To 11
			writer.WriteElementString("CoeffX_2013", Str(CoeffX_2013(c)))
		Next

		writer.WriteElementString("m_g_av_punto", Str(Me.m_g_av_punto))

		' The enum is converted to its number as text, with no leading space since Str is not
		' used.
		writer.WriteElementString("tipo", Me.Tipo)

		writer.WriteElementString("IDCened", Str(Me.IDCened))
		' Trim removes the leading space that Str adds. ReadXml's Val ignores that space in the
		' other elements anyway.
		writer.WriteElementString("iddb", Str(Me.IDdb).Trim)

		writer.WriteEndElement()
	End Sub

	''' <summary>
	''' Delegates the copy to the shared serializer helper. If that call raises an error, On Error
	''' Resume Next lets the function end without a Return, so it gives Nothing.
	''' </summary>
	Public Function Clone() As Object Implements ICloneable.Clone

		On Error Resume Next

		Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(cl_Accumulo))

	End Function

	''' <summary>
	''' Also used by Text. For example, Nome "Accumulo1" and VolumeAccumulo 1500.4 give "Accumulo1 -
	''' 1.500 l" under an Italian culture, because N0 rounds to whole litres and uses the current
	''' culture's group separator.
	''' </summary>
	Overrides Function ToString() As String

		On Error Resume Next

		Dim str As String = "{0} - {1} l"

		str = String.Format(str, Me.Nome, Me.VolumeAccumulo.ToString("N0"))

		Return str
	End Function

	''' <summary>
	''' These numbers are stored in the tipo element and the x34 attribute, so existing values must
	''' keep their numbers. Although 0 is the enum default, Init sets Compensatore.
	''' </summary>
	Public Enum E_TIPO
		NonDefinito = 0
		Puffer = 1
		SolareTermico = 2
		Centrale = 3
		Compensatore = 4
		' named by part 024 (PDC)
		REALE = 6
		' named by 021's UNI/TS 11300 calculation
		STANDARD = 7
		' used by 021 VerificheDiLegge/ctrAnalisiVerifiche_Dlgs199.vb
		IstantaneoAbbinatoCentrale = 8
	End Enum

End Class
