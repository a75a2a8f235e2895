' Base for distribution-system records: each instance gets a fresh GUID and carries a name and two
' method flags. XmlSerializer stores these as attributes x1 to x4, while ReadXml and WriteXml use
' named elements instead.
Imports RensaTra
Imports System.Xml
Imports LOGICAL.STRUMENTI.BRIDGE
Imports System.Xml.Serialization

<Serializable()>
<XmlRoot("DisSI")>
Public MustInherit Class cl_Distribuzione_SI
	Implements ICloneable


#Region "Variabili private"

	''' <summary>
	''' Objects built during deserialization also get a new GUID here, and the stored value then
	''' overwrites it.
	''' </summary>
	Public Sub New()
		On Error Resume Next
		GUID = System.Guid.NewGuid.ToString()
	End Sub

	<XmlAttribute("x1")>
	Public Property GUID As String = ""

	<XmlAttribute("x2")>
	Public Property Nome As String = ""

	<XmlAttribute("x3")>
	Public Property boolTabellareIdronico As Boolean = True

	<XmlAttribute("x4")>
	Public Property boolSemplificatoAeraulico As Boolean = False

#End Region


#Region "Proprietà"

	''' <summary>
	''' Each element is read only when the reader is on it, so any may be missing, but those present
	''' must follow WriteXml's order; boolTabellare fills boolTabellareIdronico.
	''' </summary>
	Sub ReadXml(ByVal reader As System.Xml.XmlReader)
		On Error Resume Next
		If reader.Name = "GUID" Then GUID = reader.ReadElementString("GUID")
		If reader.Name = "Nome" Then Nome = reader.ReadElementString("Nome")
		If reader.Name = "boolTabellare" Then boolTabellareIdronico = reader.ReadElementString("boolTabellare")
		If reader.Name = "boolSemplificatoAeraulico" Then boolSemplificatoAeraulico = reader.ReadElementString("boolSemplificatoAeraulico")
	End Sub

	Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
		On Error Resume Next
		writer.WriteElementString("GUID", GUID)
		writer.WriteElementString("Nome", Nome)
		writer.WriteElementString("boolTabellare", Str(boolTabellareIdronico))
		writer.WriteElementString("boolSemplificatoAeraulico", Str(boolSemplificatoAeraulico))
	End Sub


	''' <summary>
	''' Copies through RensaTra's serializer using the base type; if that fails, On Error Resume
	''' Next lets the function return Nothing.
	''' </summary>
	Public Function Clone() As Object Implements System.ICloneable.Clone
		On Error Resume Next
		Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(cl_Distribuzione_SI))

	End Function

#End Region


	''' <summary>
	''' Hot-water distribution kinds of the tabular method, in the order of the distribution combo
	''' (cmbTipologiaSistema 0, 1, 2) that 021's UNI/TS 11300 calculation reads.
	''' </summary>
	Public Enum E_TipologiaDistribuzione
		Isolamento_di_contatto_tubazioni_nei_cavedi = 0
		Isolamento_di_tubazioni_inserite_in_cavedio_isolato_e_aerato = 1
		Sistemi_centralizzati_per_produzione_e_distribuzione_acs = 2
	End Enum

End Class 'cl_Distribuzione_SI
