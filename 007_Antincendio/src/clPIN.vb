''' <summary>
''' Holds the data for one PIN record as a flat set of public properties, grouped by party: the
''' signer, the designer, the installer and their company, the building and its owner, another
''' contact, and a delegate. It is marked serializable and given an XML root namespace of "PIN", so
''' it can be written to and read from XML as a whole object. Apart from the constructor and one
''' computed name, no member has any logic, and nothing checks or links the values.
''' </summary>
<System.Serializable>
<System.Xml.Serialization.XmlRoot([Namespace]:="PIN")>
Public Class clPIN
	''' <summary>
	''' Starts as False, and nothing in this class changes it, so any code that edits a record must
	''' set and clear the flag itself.
	''' </summary>
	Property modificato As Boolean = False
	Property CodicePIN As String

	Property NProtocollo As String
	Property ProvinciaVVF As String


	Property Titolo As String
	Property Sottoscritto_Nome As String
	Property Sottoscritto_Cognome As String
	''' <summary>
	''' Has only a getter, so it is rebuilt from the two name fields on every read and is never
	''' stored separately.
	''' </summary>
	ReadOnly Property Sottoscritto_Nominativo As String
		Get
			' Joins the two parts with one space, and the & operator treats Nothing as an empty
			' string; "Anna" with no surname gives "Anna ", and two unset parts give " ".
			Return (Sottoscritto_Nome & " " & Sottoscritto_Cognome)
		End Get
	End Property
	Property Sottoscritto_indirizzo As String
	Property Sottoscritto_civico As String
	Property Sottoscritto_CAP As String
	Property Sottoscritto_comune As String
	Property Sottoscritto_provincia As String
	Property Sottoscritto_telefono As String
	Property Sottoscritto_CF As String

	Property OrdineCollegio As String ' Ordine-Collegio
	Property ProvinciaAlbo As String ' provincia albo
	Property NumeroIscrAlbo As String ' numero

	Property NumeroIscrMI As String ' n° iscrizione MI


	Property Sottoscritto_qualifica As String

	Property Progettista_Titolo As String
	Property Progettista_Cognome As String
	Property Progettista_Nome As String

	Property Progettista_Albo As String
	Property Progettista_Ordine As String
	Property Progettista_numero As String

	Property Progettista_codiceMI As String

	Property Progettista_indirizzoUfficio As String
	Property Progettista_civicoUfficio As String
	Property Progettista_CAPUfficio As String
	Property Progettista_comuneUfficio As String
	Property Progettista_provinciaUfficio As String
	Property Progettista_telefonoUfficio As String
	Property Progettista_mailUfficio As String

	Property Progettista_PECUfficio As String


	Property Installatore_Cognome As String
	Property Installatore_Nome As String
	Property Installatore_indirizzo As String
	Property Installatore_civico As String
	Property Installatore_CAP As String
	Property Installatore_comune As String
	Property Installatore_provincia As String
	Property Installatore_telefono As String
	Property Installatore_qualita As String
	Property Impresa_RagioneSociale As String
	Property Impresa_Settore As String
	Property Impresa_Indirizzo As String
	Property Impresa_Civico As String
	Property Impresa_CAP As String
	Property Impresa_Comune As String
	Property Impresa_Provincia As String
	Property Impresa_Telefono As String
	Property Impresa_mail As String
	Property Impresa_PEC As String
	Property Impresa_PIVA As String
	Property Impresa_CCIAA_Provincia As String
	Property Impresa_CCIAA As String
	Property Impresa_Altri_casi As String
	''' <summary>
	''' These three flags are separate Booleans and the class does not stop more than one from being
	''' True, so callers must keep them consistent.
	''' </summary>
	Property Nuovo_impianto As Boolean
	Property Ampliamento As Boolean
	Property Altro_cert_imp As Boolean
	Property Specifica_Altro_Cert_imp As String
	Property Commissionato_DICH_IMP As String
	Property InstallatoPresso As String
	Property InstallatoPresso2 As String
	Property Edificio_Identificazione As String
	Property Edificio_Piano As String
	Property Edificio_Indirizzo As String
	Property Edificio_Civico As String
	Property Edificio_CAP As String
	Property Edificio_Comune As String
	Property Edificio_Provincia As String
	Property Edificio_Telefono As String
	Property Edificio_Proprieta As String
	Property Edificio_ProprietaIndirizzo As String
	Property Edificio_ProprietaCivico As String
	Property Edificio_ProprietaCAP As String
	Property Edificio_ProprietaComune As String
	Property Edificio_ProprietaProvincia As String
	Property Edificio_ProprietaTelefono As String
	Property Edificio_PEC As String
	''' <summary>
	''' The submission dates are plain strings with no format checked here, unlike Data_valutazione
	''' and Data_delega, which are typed DateTime values.
	''' </summary>
	Property DataPresSCIA1 As String
	Property FirmaSCIA1 As String
	Property DataPresSCIA2 As String
	Property FirmaSCIA2 As String
	Property Diverso_Cognome As String
	Property Diverso_Nome As String
	Property Diverso_Indirizzo As String
	Property Diverso_civico As String
	Property Diverso_CAP As String
	Property Diverso_comune As String
	Property Diverso_provincia As String
	Property Diverso_telefono As String
	Property Diverso_mail As String
	Property Diverso_PEC As String
	''' <summary>
	''' An unassigned DateTime holds DateTime.MinValue, so callers need that value to tell an unset
	''' date from a real one.
	''' </summary>
	Property Data_valutazione As DateTime

	Property Delegato_Titolo As String
	Property Delegato_Cognome As String
	Property Delegato_nome As String
	Property Delegato_indirizzo As String
	Property Delegato_civico As String
	Property Delegato_CAP As String
	Property Delegato_comune As String
	Property Delegato_provincia As String
	Property Delegato_telefono As String
	Property Data_delega As DateTime

	''' <summary>
	''' This is the only constructor, and it stores the code exactly as given; every other string
	''' stays Nothing and every Boolean stays False until assigned.
	''' </summary>
	Sub New(codicePIN As String)
		Me.CodicePIN = codicePIN
	End Sub

End Class
