' Holds a heating plant's regulation data: the pump curve points, design flow, pressure drops, Kv
' values and three MarcaTipoModello components. The data is saved in two forms. XmlSerializer
' attributes give it short names t1 to t22, while the hand-written ReadXml and WriteXml use long
' element names in one fixed order. The constructor zeroes every value and creates the component
' objects, because ReadXml and WriteXml call into them directly. Clone hands the whole object to
' Serializzatore.Clone.
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Elementi

Namespace Contabilizzazione
<Serializable(), XmlRoot("Termoregolazione")>
Public Class Termoregolazione
	Implements ICloneable

	' 1. Tipologia impianto
	Public Enum E_TIPO_IMPIANTO
		''' <summary>
		''' These integer values are written by WriteXml and cast back in ReadXml, so renumbering
		''' them would change the meaning of saved data.
		''' </summary>
		CON_PREREGOLAZIONE = 0
		SENZA_PREREGOLAZIONE = 1
	End Enum

	' 2. Dati impianto.
	<XmlAttribute("t1")>
	Public Property TipoImpianto As E_TIPO_IMPIANTO
	''' <summary>
	''' The names t1 to t22 shape only XmlSerializer output, not the hand-written ReadXml and
	''' WriteXml, so a new property must be added to both forms.
	''' </summary>
	<XmlAttribute("t2")>
	Public Property PrevalenzaAPortataNulla As Double
	<XmlAttribute("t3")>
	Public Property PrevalenzaAllaPortata As Double
	<XmlAttribute("t4")>
	Public Property PortataDiProgetto As Double
	<XmlAttribute("t5")>
	Public Property PerditaCaricoAggiuntiva As Double
	<XmlAttribute("t6")>
	Public Property PerditaCaricoContatoreDiCalore As Double
	<XmlAttribute("t7")>
	Public Property PerditaCaricoGeneratore As Double
	<XmlAttribute("t8")>
	Public Property PerditaCaricoTubiNuovaInstallazione As Double
	<XmlAttribute("t9")>
	Public Property PotenzaRadiatori As Double
	<XmlAttribute("t10")>
	Public Property PortataMassimaDellaPompa As Double
	''' <summary>
	''' Serialized as an element because it is a nested object. It must not be Nothing, since
	''' ReadXml and WriteXml call it without a check.
	''' </summary>
	<XmlElement("t11")>
	Public Property PompaDiCircolazione As Elementi.MarcaTipoModello
	<XmlAttribute("t12")>
	Public Property PerditaAggiuntiva As Double
	<XmlAttribute("t13")>
	Public Property KvContatoreDiCalore As Double
	<XmlElement("t14")>
	Public Property ContatoreDiCalore As Elementi.MarcaTipoModello
	<XmlAttribute("t15")>
	Public Property KvGeneratore As Double
	<XmlElement("t16")>
	Public Property Generatore As Elementi.MarcaTipoModello
	<XmlAttribute("t17")>
	Public Property MaxValorePerdita As Double
	<XmlAttribute("t18")>
	Public Property PrevalenzaMinima As Double
	<XmlAttribute("t19")>
	Public Property PerditaCaricoImpiantoOriginale As Double
	<XmlAttribute("t20")>
	Public Property DeltaT_Nuova As Double
	<XmlAttribute("t21")>
	Public Property DeltaT_Precedente As Double
	<XmlAttribute("t22")>
	Public Property DeltaTAriaAcqua As Double


	''' <summary>
	''' Reads the children strictly in the order WriteXml writes them. ReadElementString with a name
	''' throws when the current element has a different name, and nothing here catches that, so a
	''' reordered or missing element stops the read. When the reader is not on a Termoregolazione
	''' element, nothing is read and every value stays as it was.
	''' </summary>
	Public Sub ReadXml(reader As XmlReader)
		If reader.Name = "Termoregolazione" Then
			reader.ReadStartElement("Termoregolazione")
			' The type is stored as its integer, and CInt throws if that text is not numeric.
			Me.TipoImpianto = CType(CInt(reader.ReadElementString("TipoImpianto")), E_TIPO_IMPIANTO)
			' Val reads digits with a dot as the decimal separator and skips leading spaces,
			' matching the output of Str. For example, Str(1.5) gives " 1.5", which Val turns back
			' into 1.5.
			Me.DeltaTAriaAcqua = Val(reader.ReadElementString("DeltaTAriaAcqua"))
			Me.DeltaT_Nuova = Val(reader.ReadElementString("DeltaT_Nuova"))
			Me.DeltaT_Precedente = Val(reader.ReadElementString("DeltaT_Precedente"))
			Me.PerditaCaricoImpiantoOriginale = Val(reader.ReadElementString("PerditaCaricoImpiantoOriginale"))
			Me.PrevalenzaMinima = Val(reader.ReadElementString("PrevalenzaMinima"))
			Me.MaxValorePerdita = Val(reader.ReadElementString("MaxValorePerdita"))
			' Each component reads its own element at this point, so its position must match the
			' one used in WriteXml.
			Me.Generatore.ReadXml(reader)
			Me.KvGeneratore = Val(reader.ReadElementString("KvGeneratore"))
			Me.ContatoreDiCalore.ReadXml(reader)
			Me.KvContatoreDiCalore = Val(reader.ReadElementString("KvContatoreDiCalore"))
			Me.PerditaAggiuntiva = Val(reader.ReadElementString("PerditaAggiuntiva"))
			Me.PompaDiCircolazione.ReadXml(reader)
			' The element name PortataMassimaPompa differs from the property name and must stay
			' identical in WriteXml.
			Me.PortataMassimaDellaPompa = Val(reader.ReadElementString("PortataMassimaPompa"))
			Me.PotenzaRadiatori = Val(reader.ReadElementString("PotenzaRadiatori"))
			Me.PerditaCaricoTubiNuovaInstallazione = Val(reader.ReadElementString("PerditaCaricoTubiNuovaInstallazione"))
			Me.PerditaCaricoGeneratore = Val(reader.ReadElementString("PerditaCaricoGeneratore"))
			Me.PerditaCaricoContatoreDiCalore = Val(reader.ReadElementString("PerditaCaricoContatoreDiCalore"))
			Me.PerditaCaricoAggiuntiva = Val(reader.ReadElementString("PerditaCaricoAggiuntiva"))
			Me.PortataDiProgetto = Val(reader.ReadElementString("PortataDiProgetto"))
			Me.PrevalenzaAllaPortata = Val(reader.ReadElementString("PrevalenzaAllaPortata"))
			Me.PrevalenzaAPortataNulla = Val(reader.ReadElementString("PrevalenzaAPortataNulla"))
			reader.ReadEndElement()
		End If
	End Sub

	''' <summary>
	''' Under On Error Resume Next, a statement that fails is skipped and writing goes on with the
	''' next element.
	''' </summary>
	Public Sub WriteXml(writer As XmlWriter)
		On Error Resume Next
		writer.WriteStartElement("Termoregolazione")
		writer.WriteElementString("TipoImpianto", CStr(CInt(TipoImpianto)))
		' Str always uses a dot and adds a leading space to non-negative numbers, whatever the
		' regional settings, so the text reads back correctly through Val.
		writer.WriteElementString("DeltaTAriaAcqua", Str(Me.DeltaTAriaAcqua))
		writer.WriteElementString("DeltaT_Nuova", Str(Me.DeltaT_Nuova))
		writer.WriteElementString("DeltaT_Precedente", Str(Me.DeltaT_Precedente))
		writer.WriteElementString("PerditaCaricoImpiantoOriginale", Str(Me.PerditaCaricoImpiantoOriginale))
		writer.WriteElementString("PrevalenzaMinima", Str(Me.PrevalenzaMinima))
		writer.WriteElementString("MaxValorePerdita", Str(Me.MaxValorePerdita))
		Me.Generatore.WriteXml(writer)
		writer.WriteElementString("KvGeneratore", Str(Me.KvGeneratore))
		Me.ContatoreDiCalore.WriteXml(writer)
		writer.WriteElementString("KvContatoreDiCalore", Str(Me.KvContatoreDiCalore))
		writer.WriteElementString("PerditaAggiuntiva", Str(Me.PerditaAggiuntiva))
		Me.PompaDiCircolazione.WriteXml(writer)
		writer.WriteElementString("PortataMassimaPompa", Str(Me.PortataMassimaDellaPompa))
		writer.WriteElementString("PotenzaRadiatori", Str(Me.PotenzaRadiatori))
		writer.WriteElementString("PerditaCaricoTubiNuovaInstallazione", Str(Me.PerditaCaricoTubiNuovaInstallazione))
		writer.WriteElementString("PerditaCaricoGeneratore", Str(Me.PerditaCaricoGeneratore))
		writer.WriteElementString("PerditaCaricoContatoreDiCalore", Str(Me.PerditaCaricoContatoreDiCalore))
		writer.WriteElementString("PerditaCaricoAggiuntiva", Str(Me.PerditaCaricoAggiuntiva))
		writer.WriteElementString("PortataDiProgetto", Str(Me.PortataDiProgetto))
		writer.WriteElementString("PrevalenzaAllaPortata", Str(Me.PrevalenzaAllaPortata))
		writer.WriteElementString("PrevalenzaAPortataNulla", Str(Me.PrevalenzaAPortataNulla))

		writer.WriteEndElement()
	End Sub

	''' <summary>
	''' Copies the object by passing it and its type to Serializzatore.Clone, not field by field.
	''' </summary>
	Public Function Clone() As Object Implements ICloneable.Clone
		Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(Termoregolazione))
	End Function

	''' <summary>
	''' Every number starts at zero and TipoImpianto starts at CON_PREREGOLAZIONE, the value 0 in
	''' saved data.
	''' </summary>
	Public Sub New()
		Me.DeltaTAriaAcqua = 0
		Me.DeltaT_Nuova = 0
		Me.DeltaT_Precedente = 0
		Me.PerditaCaricoImpiantoOriginale = 0
		Me.PrevalenzaMinima = 0
		Me.MaxValorePerdita = 0
		Me.Generatore = New Elementi.MarcaTipoModello
		Me.KvGeneratore = 0
		Me.ContatoreDiCalore = New Elementi.MarcaTipoModello
		Me.KvContatoreDiCalore = 0
		Me.PerditaAggiuntiva = 0
		Me.PompaDiCircolazione = New Elementi.MarcaTipoModello
		Me.PortataMassimaDellaPompa = 0
		Me.PotenzaRadiatori = 0
		Me.PerditaCaricoTubiNuovaInstallazione = 0
		Me.PerditaCaricoGeneratore = 0
		Me.PerditaCaricoContatoreDiCalore = 0
		Me.PerditaCaricoAggiuntiva = 0
		Me.PortataDiProgetto = 0
		Me.PrevalenzaAllaPortata = 0
		Me.PrevalenzaAPortataNulla = 0
		Me.TipoImpianto = E_TIPO_IMPIANTO.CON_PREREGOLAZIONE
	End Sub
End Class
End Namespace
