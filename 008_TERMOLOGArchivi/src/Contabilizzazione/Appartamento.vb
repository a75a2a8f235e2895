' Models one unit of a building for consumption accounting: identity and cadastral data, occupant
' and owner records, its rooms (Ambienti), meter readings, thousandth shares, costs and computed
' quantities for the four services suffixed cli, acs, cle and ve. Enums classify the unit, its
' participation and the metering type per service. Shared helpers turn enum values into resource
' text or fill combo boxes in enum order. The unit is persisted two ways: through the short-named
' XML attributes, and through a hand-written ReadXml/WriteXml pair that must read elements in
' exactly the order they are written. The constructor creates every child object up front, because
' ReadXml, Calcola and the other methods call into those objects without checking for Nothing.
Option Explicit On
Option Infer Off
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports DevComponents.DotNetBar.Controls
Imports RensaTra

Namespace Contabilizzazione
	<Serializable()>
	<XmlRoot("Appartamento")>
	Public Class Appartamento
		Implements ICloneable

		''' <summary>
		''' Stored as its integer in the Part element. UnitaPartecipante is True only for Partecipa,
		''' so every other value, 1 to 4, counts there as not participating.
		''' </summary>
		Public Enum E_PARTECIPANTE
			Partecipa
			NonPartecipa_Autorizza
			NonPartecipa_NonAutorizza
			' named by 028's project data (participates but does not authorise / does not participate); appended
			Si_ma_non_Autorizza = 3
			Non = 4
		End Enum

		''' <summary>
		''' Values run without gaps from 0 to 14, so a combo filled by RiempiCombo_TIPO_UNITA can
		''' use its selected index as the enum value. New members need the next free number to keep
		''' that true. Only the first six members carry a Description.
		''' </summary>
		Public Enum E_TIPO
			<Description("Unità abitata")>
			ABITATO
			<Description("Unità in affitto")>
			AFFITTATO
			<Description("Unità sfitta")>
			SFITTO
			<Description("Locale ad uso collettivo")>
			PUBBLICO
			<Description("Unità con solo quota involontaria")>
			INVOLONTARIA
			<Description("Unità non climatizzata")>
			NON_CLIMATIZZATA
		    ' named by part 012 (heat accounting)
		    LOCALI_CONS = 6
		    LOCALI_ADU = 7
		    Lettura_In_comune = 8
		    Nessuna = 9
		    Immobile = 10
		    POSTO_AUTO = 11
		    CANTINA = 12
		    ascensore = 13
			' named by part 017 (the plant window)
			E_TIPO_NON_SPECIFICATO = 14
		End Enum
		''' <summary>
		''' Reads the instance's own Tipo, unlike the shared converters below, which take a value.
		''' Only the six values from ABITATO to NON_CLIMATIZZATA have a case. Any other Tipo leaves
		''' the function result unassigned, so the caller gets Nothing.
		''' </summary>
		Function E_TIPO_DaEnumAString() As String
			On Error Resume Next
			Select Case Tipo
				Case E_TIPO.ABITATO
					E_TIPO_DaEnumAString = My.Resources.Unità_abitata
				Case E_TIPO.AFFITTATO
					E_TIPO_DaEnumAString = My.Resources.Unità_in_affitto
				Case E_TIPO.SFITTO
					E_TIPO_DaEnumAString = My.Resources.Unità_sfitta
				Case E_TIPO.PUBBLICO
					E_TIPO_DaEnumAString = My.Resources.Locale_ad_uso_collettivo
				Case E_TIPO.INVOLONTARIA
					E_TIPO_DaEnumAString = My.Resources.Unità_con_solo_quota_involonta
				Case E_TIPO.NON_CLIMATIZZATA
					E_TIPO_DaEnumAString = My.Resources.Unità_non_climatizzata
			End Select
		End Function

		''' <summary>
		''' Values 0 to 6 are contiguous, so the position in the combo filled by
		''' RiempiCombo_TIPO_CONTABILIZZAZIONE_H equals the enum value.
		''' </summary>
		Public Enum E_TIPO_CONTABILIZZAZIONE_H
			<Description("Nessuna contabilizzazione")>
			NESSUNO
			<Description("Contatore di calore")>
			CONTATORE_CALORE
			<Description("Ripartitori")>
			RIPARTITORI
		    ' named by part 012 (heat accounting)
		    Contabile = 3
		    Emissione_rilasciata_a_fattor_primo = 4
		    Ripartizione_in_base_ai_fabbisogni_energetici = 5
		    Solo_fabbisogni_energetici = 6
		End Enum
		''' <summary>
		''' Only NESSUNO, CONTATORE_CALORE and RIPARTITORI have resource text. Values 3 to 6 match
		''' no case and return Nothing.
		''' </summary>
		Public Shared Function TIPO_CONTABILIZZAZIONE_H_DaEnumAString(ByVal value As Appartamento.E_TIPO_CONTABILIZZAZIONE_H) As String
			On Error Resume Next
			Select Case value
				Case Appartamento.E_TIPO_CONTABILIZZAZIONE_H.NESSUNO
					TIPO_CONTABILIZZAZIONE_H_DaEnumAString = My.Resources.Nessuna_contabilizzazione
				Case Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE
					TIPO_CONTABILIZZAZIONE_H_DaEnumAString = My.Resources.Contatore_di_calore
				Case Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI
					TIPO_CONTABILIZZAZIONE_H_DaEnumAString = My.Resources.Ripartitori
			End Select
		End Function

		''' <summary>
		''' Values 0 to 5 are contiguous, so combo position equals enum value.
		''' </summary>
		Public Enum E_TIPO_CONTABILIZZAZIONE_W
			<Description("Nessuna contabilizzazione")>
			NESSUNO
			<Description("Contatore di calore")>
			CONTATORE_CALORE
			<Description("Contatore volumetrico")>
			CONTATORE_VOLUMETRICO
		    ' named by part 012 (heat accounting)
		    Forfait_a_contatore = 3
		    PERCENTUALE = 4
		    Ripartizione = 5
		End Enum
		''' <summary>
		''' Only the first three values have a case. Forfait_a_contatore, PERCENTUALE and
		''' Ripartizione return Nothing.
		''' </summary>
		Public Shared Function TIPO_CONTABILIZZAZIONE_W_DaEnumAString(ByVal value As Appartamento.E_TIPO_CONTABILIZZAZIONE_W) As String
			On Error Resume Next
			Select Case value
				Case Appartamento.E_TIPO_CONTABILIZZAZIONE_W.NESSUNO
					TIPO_CONTABILIZZAZIONE_W_DaEnumAString = My.Resources.Nessuna_contabilizzazione
				Case Appartamento.E_TIPO_CONTABILIZZAZIONE_W.CONTATORE_CALORE
					TIPO_CONTABILIZZAZIONE_W_DaEnumAString = My.Resources.Contatore_di_calore
				Case Appartamento.E_TIPO_CONTABILIZZAZIONE_W.CONTATORE_VOLUMETRICO
					TIPO_CONTABILIZZAZIONE_W_DaEnumAString = My.Resources.Contatore_volumetrico
			End Select
		End Function

		''' <summary>
		''' Values 0 to 2 are contiguous, so combo position equals enum value.
		''' </summary>
		Public Enum E_TIPO_CONTABILIZZAZIONE_C
			<Description("Nessuna contabilizzazione")>
			NESSUNO
			<Description("Contatore di calore")>
			CONTATORE_CALORE
		    ' named by part 012 (heat accounting)
		    Contabile = 2
		End Enum
		''' <summary>
		''' Contabile (2) matches no case and returns Nothing.
		''' </summary>
		Public Shared Function TIPO_CONTABILIZZAZIONE_C_DaEnumAString(ByVal value As Appartamento.E_TIPO_CONTABILIZZAZIONE_C) As String
			On Error Resume Next
			Select Case value
				Case Appartamento.E_TIPO_CONTABILIZZAZIONE_C.NESSUNO
					TIPO_CONTABILIZZAZIONE_C_DaEnumAString = My.Resources.Nessuna_contabilizzazione
				Case Appartamento.E_TIPO_CONTABILIZZAZIONE_C.CONTATORE_CALORE
					TIPO_CONTABILIZZAZIONE_C_DaEnumAString = My.Resources.Contatore_di_calore
			End Select
		End Function

		Public Enum E_TIPO_CONTABILIZZAZIONE_V
			<Description("Nessuna contabilizzazione")>
			NESSUNO
		End Enum
		''' <summary>
		''' Only NESSUNO exists, so this always yields the "no accounting" resource text.
		''' </summary>
		Public Shared Function TIPO_CONTABILIZZAZIONE_V_DaEnumAString(ByVal value As Appartamento.E_TIPO_CONTABILIZZAZIONE_V) As String
			On Error Resume Next
			Select Case value
				Case Appartamento.E_TIPO_CONTABILIZZAZIONE_V.NESSUNO
					TIPO_CONTABILIZZAZIONE_V_DaEnumAString = My.Resources.Nessuna_contabilizzazione
			End Select
		End Function


		''' <summary>
		''' These short names apply only when the type goes through attribute-driven XML
		''' serialization. ReadXml and WriteXml use their own longer element names, so renaming one
		''' set does not affect the other.
		''' </summary>
		<XmlAttribute("x99")>
		Public Property Inizializzato() As Boolean
		<XmlAttribute("x1")>
		Public Property Nome() As String
		<XmlAttribute("x2")>
		Public Property Codice() As String
		<XmlAttribute("x3")>
		Public Property Note() As String
		<XmlAttribute("x4")>
		Public Property Immagine() As String
		''' <summary>
		''' The constructor assigns a fresh value. CambiaGUID replaces it later, together with the
		''' GUIDs of every room.
		''' </summary>
		<XmlAttribute("x5")>
		Public Property GUID() As String
		<XmlArray("x6")>
		<XmlArrayItem("x")>
		Public Property Ambienti As Ambienti
		<XmlAttribute("x7")>
		Public Property Tipo() As E_TIPO
		<XmlAttribute("x8")>
		Public Property Scala() As String
		<XmlAttribute("x9")>
		Public Property Piano() As String
		<XmlAttribute("x10")>
		Public Property Interno() As String
		<XmlAttribute("x11")>
		Public Property RiferimentoCatastale() As String
		<XmlAttribute("x12")>
		Public Property Foglio() As String
		<XmlAttribute("x13")>
		Public Property Particella() As String
		<XmlAttribute("x14")>
		Public Property Subalterno() As String
		<XmlAttribute("x15")>
		Public Property SezAmministrativa() As String
		<XmlAttribute("x16")>
		Public Property SezUrbana() As String
		<XmlAttribute("x17")>
		Public Property CategoriaCatastale() As Integer ' 0-> A1, 1->A2....
		<XmlAttribute("x18")>
		Public Property Geometria() As Boolean '. Vale true se è presente la geometria
		<XmlAttribute("x19")>
		Public Property Geometria_SuNetta() As Double
		<XmlAttribute("x20")>
		Public Property Geometria_SuLorda() As Double
		<XmlAttribute("x21")>
		Public Property Geometria_Vnetto() As Double
		<XmlAttribute("x22")>
		Public Property Geometria_VLorda_H() As Double
		<XmlAttribute("x23")>
		Public Property Geometria_VLorda_C() As Double
		<XmlAttribute("x24")>
		Public Property Geometria_Superficie() As Double

		<XmlAttribute("x25")>
		Public Property DataRilievo As DateTime
		<XmlAttribute("x26")>
		Public Property AutoreRilievo() As String
		<XmlElement("x27")>
		Public Property Occupante As Archivi.Elementi.clAnagrafica
		<XmlElement("x28")>
		Public Property Proprietario As Archivi.Elementi.clAnagrafica
		<XmlAttribute("x29")>
		Public Property OccupanteUgualeProprietario() As Boolean
		''' <summary>
		''' Derived from Tipo and read-only, so no serializer stores it. ReadXml only skips past a
		''' UsoCollettivo element if one is present.
		''' </summary>
		Public ReadOnly Property UsoCollettivo As Boolean
			Get
				Return Tipo = E_TIPO.PUBBLICO
			End Get
		End Property
		<XmlAttribute("x30")>
		Public Property CodicePOD() As String
		<XmlAttribute("x31")>
		Public Property Partecipante As E_PARTECIPANTE
		''' <summary>
		''' True only for Partecipa; the two other participating-sounding values
		''' (Si_ma_non_Autorizza and NonPartecipa_Autorizza) give False here.
		''' </summary>
		Public ReadOnly Property UnitaPartecipante As Boolean
			Get
				Return Partecipante = E_PARTECIPANTE.Partecipa
			End Get
		End Property

		<XmlAttribute("c1")>
		Public Property Millesimi() As Double 'La somma dei millesimi di tutti gli appartamenti deve avere somma pari a 1000
		<XmlAttribute("c2")>
		Public Property Mill_cli() As Double 'La somma dei millesimi di tutti gli appartamenti deve avere somma: Mill_cli = 1000
		<XmlAttribute("c3")>
		Public Property Mill_acs() As Double 'La somma dei millesimi di tutti gli appartamenti deve avere somma: Mill_acs = 1000
		<XmlAttribute("c4")>
		Public Property Mill_cle() As Double 'La somma dei millesimi di tutti gli appartamenti deve avere somma: Mill_cle = 1000
		<XmlAttribute("c5")>
		Public Property Mill_ve() As Double 'La somma dei millesimi di tutti gli appartamenti deve avere somma: Mill_ve = 1000

		<XmlAttribute("c6")>
		Public Property TipoContabilizzazioneH() As E_TIPO_CONTABILIZZAZIONE_H
		<XmlAttribute("c7")>
		Public Property TipoContabilizzazioneW() As E_TIPO_CONTABILIZZAZIONE_W
		<XmlAttribute("c8")>
		Public Property TipoContabilizzazioneC() As E_TIPO_CONTABILIZZAZIONE_C
		<XmlAttribute("c9")>
		Public Property TipoContabilizzazioneV() As E_TIPO_CONTABILIZZAZIONE_V


		<XmlAttribute("c10")>
		Public Property CodiceContatore_H() As String
		<XmlAttribute("c11")>
		Public Property CodiceContatore_W() As String

		<XmlAttribute("c12")>
		Public Property CodiceContatore_C() As String
		<XmlElement("c13")>
		Public Property LetturaContatoreH() As LetturaContatoreCalore
		<XmlElement("c14")>
		Public Property LetturaContatoreC() As LetturaContatoreCalore
		<XmlElement("c15")>
		Public Property LetturaContatoreW() As LetturaContatoreCalore
		<XmlArray("c16")>
		<XmlArrayItem("c")>
		Public Property LettureRipartitori() As LettureRipartitori

		<XmlAttribute("c17")>
		Public Property KAuto() As Boolean
		<XmlAttribute("c18")>
		Public Property CostoH() As Double
		<XmlAttribute("c19")>
		Public Property CostoW() As Double
		<XmlAttribute("c20")>
		Public Property CostoC() As Double
		<XmlAttribute("c21")>
		Public Property CostoV() As Double

		<XmlAttribute("c22")>
		Public Property CostoInvH() As Double
		<XmlAttribute("c23")>
		Public Property CostoInvW() As Double
		<XmlAttribute("c24")>
		Public Property CostoInvC() As Double
		<XmlAttribute("c25")>
		Public Property CostoInvV() As Double

		<XmlElement("c26")>
		Public Property Spese() As Spese
		''' <summary>
		''' Starts empty on every new instance and is written neither by WriteXml nor by the
		''' attribute serializer. After ReadXml it therefore holds only what the constructor set,
		''' until CostruisciDizionarioCorpiScaldanti fills it from the current rooms.
		''' </summary>
		<XmlIgnore()>
		Public Property DizionariCorpiScaldanti() As Dictionary(Of String, String) = New Dictionary(Of String, String) 'dizionario necessario a calcola_contabilizzazioni, indicizzato per GUID corpo scaldante; contiene il path __Ambiente|__CodiceRadiatore a cui quel corpo scaldante appartiene

		<XmlAttribute("q1")>
		Public Property CodicePotenzaInstallata() As String
		''' <summary>
		''' Overwritten by Calcola with the summed radiator power whenever PotenzaInstallataAuto is
		''' True, which is the constructor default.
		''' </summary>
		<XmlAttribute("q2")>
		Public Property PotenzaInstallataH() As Double
		<XmlAttribute("q3")>
		Public Property PotenzaInstallataC() As Double
		<XmlAttribute("q4")>
		Public Property PortataV() As Double
		<XmlAttribute("q5")>
		Public Property PotenzaInstallataAuto() As Boolean
		<XmlAttribute("q6")>
		Public Property QuotaRipartizioneInvolontaria() As Double
		<XmlAttribute("q7")>
		Public Property PTub() As Double
		<XmlAttribute("q8")>
		Public Property Q_ui_cli() As Double
		<XmlAttribute("q9")>
		Public Property Q_ui_acs() As Double
		<XmlAttribute("q10")>
		Public Property Q_ui_cle() As Double
		<XmlAttribute("q11")>
		Public Property Q_ui_ve() As Double
		<XmlAttribute("q12")>
		Public Property Q_ui_cli_teorico() As Double
		<XmlAttribute("q13")>
		Public Property Q_ui_cle_teorico() As Double
		<XmlAttribute("q14")>
		Public Property Q_ui_acs_teorico() As Double
		<XmlAttribute("q15")>
		Public Property Q_ui_ve_teorico() As Double
		<XmlAttribute("q16")>
		Public Property QclivolTeorico() As Double
		<XmlAttribute("q17")>
		Public Property QacsvolTeorico() As Double
		<XmlAttribute("q18")>
		Public Property QclevolTeorico() As Double
		<XmlAttribute("q19")>
		Public Property QcliObb() As Double
		<XmlAttribute("q20")>
		Public Property Q_inv_cli() As Double
		<XmlAttribute("q21")>
		Public Property Q_inv_acs() As Double
		<XmlAttribute("q22")>
		Public Property Q_inv_cle() As Double
		<XmlAttribute("q23")>
		Public Property Q_inv_ve() As Double

		<XmlAttribute("q24")>
		Public Property Q_uc_cli() As Double
		<XmlAttribute("q25")>
		Public Property Q_uc_acs() As Double
		<XmlAttribute("q26")>
		Public Property Q_uc_cle() As Double
		<XmlAttribute("q27")>
		Public Property Q_uc_ve() As Double
		<XmlAttribute("q28")>
		Public Property k_cli() As Double
		<XmlAttribute("q29")>
		Public Property k_acs() As Double
		<XmlAttribute("q30")>
		Public Property k_cle() As Double
		<XmlAttribute("q31")>
		Public Property k_ve() As Double

		<XmlAttribute("q32")>
		Public Property Qh_ui_cli() As Double
		<XmlAttribute("q33")>
		Public Property Qh_ui_acs() As Double
		<XmlAttribute("q34")>
		Public Property Qh_ui_cle() As Double
		<XmlAttribute("q35")>
		Public Property Qh_ui_ve() As Double

		<XmlAttribute("36")>
		Public Property FI_cli() As Double
		<XmlAttribute("q37")>
		Public Property FI_cle() As Double

		''' <summary>
		''' Total for a service is the unit's own share plus its involuntary share. For example,
		''' Q_ui_cli 120 plus Q_inv_cli 30 gives 150. Like the other three totals, it is read-only
		''' and never stored.
		''' </summary>
		Public ReadOnly Property Q_tot_cli As Double
			Get
				Return Q_ui_cli + Q_inv_cli
			End Get
		End Property
		Public ReadOnly Property Q_tot_acs As Double
			Get
				Return Q_ui_acs + Q_inv_acs
			End Get
		End Property

		Public ReadOnly Property Q_tot_cle As Double
			Get
				Return Q_ui_cle + Q_inv_cle
			End Get
		End Property

		Public ReadOnly Property Q_tot_ve As Double
			Get
				Return Q_ui_ve + Q_inv_ve
			End Get
		End Property


		Public ReadOnly Property Text As String
			Get
				Return Nome
			End Get
		End Property

		''' <summary>
		''' WriteXml emits this only when True. ReadXml sets it to False when the element is absent,
		''' so both states survive a round trip.
		''' </summary>
		Public Property Espanso As Boolean


		''' <summary>
		''' Finds the first name "prefix X" with X counting from A that no room in Ambienti already
		''' uses. An empty prefix falls back to "Locale". For example, with rooms "Locale A" and
		''' "Locale B", the scan hits A, moves to B, hits B, moves to C, then completes a full pass
		''' with no match and returns "Locale C".
		''' </summary>
		Function GetNomeNuovo(prefisso As String) As String
			Dim modello As String
			If prefisso = "" Then
				modello = "Locale {0}"
			Else
				modello = prefisso & " {0}"
			End If
			' Letter 1 becomes Chr(65), "A"; each increment moves one character further.
			Dim lettera As Integer = 1
			Dim i As Integer
			Dim nuovoNome As String = String.Format(modello, Chr(64 + lettera))
			' With no rooms, the loop body never runs and the "A" name is returned at once. The
			' loop ends only after a full pass without a match.
			While i <= Ambienti.Count - 1
				If Ambienti.Item(i).Nome = nuovoNome Then
					lettera += 1
					nuovoNome = String.Format(modello, Chr(64 + lettera))
					' Restart from the first room, because a room already passed might carry the
					' new candidate name.
					i = 0
				Else
					i += 1
				End If
			End While
			Return nuovoNome
		End Function

		''' <summary>
		''' Every reference-type child is created here rather than on demand. ReadXml depends on
		''' this, since it calls ReadXml on Ambienti, Occupante, Proprietario, the three meter
		''' readings, LettureRipartitori and Spese without creating them. Millesimi, the Mill_
		''' values and the costs are not set and start at 0.
		''' </summary>
		Public Sub New()
			Me.Nome = "Nuovo appartamento"
			Me.GUID = System.Guid.NewGuid.ToString()
			Me.Immagine = ""
			Me.Codice = ""
			Me.Note = ""
			Me.Ambienti = New Ambienti
			' 0 is ABITATO.
			Me.Tipo = 0
			Me.RiferimentoCatastale = ""
			Me.Foglio = ""
			Me.Subalterno = ""
			Me.Particella = ""
			Me.SezAmministrativa = ""
			Me.SezUrbana = ""
			Me.CategoriaCatastale = 2 ' A/3 ' 0-> A1, 1->A2....
			Me.Interno = ""
			Me.Scala = ""
			Me.Piano = ""
			Me.OccupanteUgualeProprietario = True
			Me.CodicePOD = ""
			Me.Partecipante = E_PARTECIPANTE.Partecipa
			' Includes the time of day. WriteXml stores only the short date, so the time does not
			' survive saving.
			Me.DataRilievo = Now
			Me.AutoreRilievo = ""
			Me.PotenzaInstallataH = 0
			Me.PotenzaInstallataC = 0
			Me.PortataV = 0
			' While this is True, Calcola replaces PotenzaInstallataH with the radiator total.
			Me.PotenzaInstallataAuto = True
			Me.Occupante = New Archivi.Elementi.clAnagrafica()
			Me.Proprietario = New Archivi.Elementi.clAnagrafica()
			Me.LettureRipartitori = New LettureRipartitori()
			Me.TipoContabilizzazioneH = E_TIPO_CONTABILIZZAZIONE_H.NESSUNO
			Me.TipoContabilizzazioneW = E_TIPO_CONTABILIZZAZIONE_W.NESSUNO
			Me.TipoContabilizzazioneC = E_TIPO_CONTABILIZZAZIONE_C.NESSUNO
			Me.TipoContabilizzazioneV = E_TIPO_CONTABILIZZAZIONE_V.NESSUNO
			Me.CodiceContatore_H = ""
			Me.CodiceContatore_W = ""
			Me.CodiceContatore_C = ""
			Me.PTub = 0
			Me.Q_ui_cli = 0
			Me.Q_ui_acs = 0
			Me.Q_ui_cle = 0
			Me.Q_ui_ve = 0
			Me.Q_inv_cli = 0
			Me.Q_inv_acs = 0
			Me.Q_inv_cle = 0
			Me.Q_inv_ve = 0
			Me.Q_uc_cli = 0
			Me.Q_uc_acs = 0
			Me.Q_uc_cle = 0
			Me.Q_uc_ve = 0
			Me.k_cli = 0
			Me.k_acs = 0
			Me.k_cle = 0
			Me.k_ve = 0
			Me.Qh_ui_cli = 0
			Me.Qh_ui_acs = 0
			Me.Qh_ui_cle = 0
			Me.Qh_ui_ve = 0
			Me.FI_cli = 0
			Me.FI_cle = 0
			Me.LetturaContatoreH = New LetturaContatoreCalore()
			Me.LetturaContatoreW = New LetturaContatoreCalore()
			Me.LetturaContatoreC = New LetturaContatoreCalore()
			Me.CodicePotenzaInstallata = ""
			Me.Spese = New Spese()
			Me.QuotaRipartizioneInvolontaria = 0
			Me.KAuto = True
		End Sub
		''' <summary>
		''' Reads the children in the order WriteXml writes them. ReadElementString with a name
		''' expects the reader to sit on that element, so reordering either method breaks loading.
		''' Elements a document may lack are read only after checking reader.Name. Anything not read
		''' keeps the constructor's value. Nothing happens unless the reader is positioned on an
		''' Appartamento element.
		''' </summary>
		Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
			' A failing read or conversion skips just that statement and leaves its property
			' unchanged. Reading continues from wherever the reader stopped.
			On Error Resume Next
			If reader.Name = "Appartamento" Then
				reader.ReadStartElement("Appartamento")
				Me.Nome = reader.ReadElementString("Nome")
				Me.Note = reader.ReadElementString("Note")
				' The Descrizione element feeds Codice, matching the pairing in WriteXml.
				Me.Codice = reader.ReadElementString("Descrizione")
				Me.Immagine = reader.ReadElementString("Immagine")
				Me.GUID = reader.ReadElementString("GUID")
				Me.Tipo = CType(CInt(reader.ReadElementString("Tipo")), E_TIPO)
				' Ambienti reads its own block of elements at this point, the same position where
				' WriteXml writes it.
				Me.Ambienti.ReadXml(reader)
				Me.Scala = reader.ReadElementString("Scala")
				Me.Piano = reader.ReadElementString("Piano")
				Me.Interno = reader.ReadElementString("Interno")
				Me.RiferimentoCatastale = reader.ReadElementString("RiferimentoCatastale")
				' Read only to move past it, since UsoCollettivo is derived from Tipo.
				If reader.Name = "UsoCollettivo" Then reader.ReadElementString("UsoCollettivo")
				Me.OccupanteUgualeProprietario = CBool(reader.ReadElementString("OccupanteUgualeProprietario"))
				If reader.Name = "POD" Then Me.CodicePOD = reader.ReadElementString("POD")
				' A boolean Upa maps True to Partecipa and False to NonPartecipa_Autorizza. A
				' following Part element carries the full integer and overrides it.
				If reader.Name = "Upa" Then Me.Partecipante = CInt(IIf(CBool(reader.ReadElementString("Upa")), E_PARTECIPANTE.Partecipa, E_PARTECIPANTE.NonPartecipa_Autorizza))
				' The integer text is converted straight to the enum. For example, "3" gives
				' Si_ma_non_Autorizza.
				If reader.Name = "Part" Then Me.Partecipante = CInt(reader.ReadElementString("Part"))
				' DataRilievo is stored as the local calendar date in the current culture's short
				' date format, so the time of day is lost. Anything after the first space is
				' dropped before CDate parses it with the current culture. So "03/04/2020" reads
				' as 3 April under a dd/MM culture and as 4 March under MM/dd.
				If reader.Name = "DataRilievo" Then
					' The parameterless overload reads the current element whatever its name; the
					' name was already checked above.
					Dim stringa As String = reader.ReadElementString()
					If stringa.Contains(" ") Then stringa = stringa.Substring(0, stringa.IndexOf(" "))
					Me.DataRilievo = CDate(stringa)
				End If
				Me.AutoreRilievo = reader.ReadElementString("AutoreRilievo")
				' Val always takes "." as the decimal separator, ignores leading spaces and stops
				' at the first character it cannot use. So " 12.5" written by Str gives 12.5, and
				' an empty string gives 0.
				Me.PotenzaInstallataH = Val(reader.ReadElementString("PotenzaInstallataH"))
				Me.PotenzaInstallataC = Val(reader.ReadElementString("PotenzaInstallataC"))
				If reader.Name = "PortataV" Then Me.PortataV = Val(reader.ReadElementString("PortataV"))
				Me.PotenzaInstallataAuto = CBool(reader.ReadElementString("PotenzaInstallataAuto"))
				Me.CodicePotenzaInstallata = reader.ReadElementString("CodicePotenzaInstallata")
				Me.Occupante.ReadXml(reader)
				Me.Proprietario.ReadXml(reader)
				Me.TipoContabilizzazioneH = CType(CInt(reader.ReadElementString("TipoContabilizzazioneH")), E_TIPO_CONTABILIZZAZIONE_H)
				Me.TipoContabilizzazioneW = CType(CInt(reader.ReadElementString("TipoContabilizzazioneW")), E_TIPO_CONTABILIZZAZIONE_W)
				Me.TipoContabilizzazioneC = CType(CInt(reader.ReadElementString("TipoContabilizzazioneC")), E_TIPO_CONTABILIZZAZIONE_C)
				If reader.Name = "TipoContabilizzazioneV" Then Me.TipoContabilizzazioneV = CType(CInt(reader.ReadElementString("TipoContabilizzazioneV")), E_TIPO_CONTABILIZZAZIONE_V)
				Me.PTub = Val(reader.ReadElementString("PTub"))
				Me.Q_ui_cli = Val(reader.ReadElementString("Q_ui_cli"))
				Me.Q_ui_acs = Val(reader.ReadElementString("Q_ui_acs"))
				Me.Q_ui_cle = Val(reader.ReadElementString("Q_ui_cle"))
				If reader.Name = "Q_ui_ve" Then Me.Q_ui_ve = Val(reader.ReadElementString("Q_ui_ve"))
				If reader.Name = "Q_inv_cli" Then Me.Q_inv_cli = Val(reader.ReadElementString("Q_inv_cli"))
				If reader.Name = "Q_inv_acs" Then Me.Q_inv_acs = Val(reader.ReadElementString("Q_inv_acs"))
				If reader.Name = "Q_inv_cle" Then Me.Q_inv_cle = Val(reader.ReadElementString("Q_inv_cle"))
				If reader.Name = "Q_inv_ve" Then Me.Q_inv_ve = Val(reader.ReadElementString("Q_inv_ve"))
				If reader.Name = "Q_uc_cli" Then Me.Q_uc_cli = Val(reader.ReadElementString("Q_uc_cli"))
				If reader.Name = "Q_uc_acs" Then Me.Q_uc_acs = Val(reader.ReadElementString("Q_uc_acs"))
				If reader.Name = "Q_uc_cle" Then Me.Q_uc_cle = Val(reader.ReadElementString("Q_uc_cle"))
				If reader.Name = "Q_uc_ve" Then Me.Q_uc_ve = Val(reader.ReadElementString("Q_uc_ve"))
				Me.k_cli = Val(reader.ReadElementString("k_cli"))
				Me.k_acs = Val(reader.ReadElementString("k_acs"))
				If reader.Name = "k_cle" Then Me.k_cle = Val(reader.ReadElementString("k_cle"))
				If reader.Name = "k_ve" Then Me.k_ve = Val(reader.ReadElementString("k_ve"))
				Me.Qh_ui_cli = Val(reader.ReadElementString("Qh_ui_cli"))
				Me.Qh_ui_acs = Val(reader.ReadElementString("Qh_ui_acs"))
				Me.Qh_ui_cle = Val(reader.ReadElementString("Qh_ui_cle"))
				Me.Qh_ui_ve = Val(reader.ReadElementString("Qh_ui_ve"))
				Me.FI_cli = Val(reader.ReadElementString("FI_cli"))
				Me.FI_cle = Val(reader.ReadElementString("FI_cle"))

				' Element names differ in case from the property names (Mill_Cli, Mill_ACS).
				' XmlReader compares names case-sensitively, so these must match WriteXml letter
				' for letter.
				Me.Mill_cli = Val(reader.ReadElementString("Mill_Cli"))
				Me.Mill_acs = Val(reader.ReadElementString("Mill_ACS"))
				Me.Mill_cle = Val(reader.ReadElementString("Mill_Cle"))
				If reader.Name = "Mill_Ve" Then Me.Mill_ve = Val(reader.ReadElementString("Mill_Ve"))
				Me.Millesimi = Val(reader.ReadElementString("Millesimi"))
				Me.KAuto = CBool(reader.ReadElementString("KAuto"))
				' The readings come in H, W, C order, as WriteXml writes them, not in the order
				' the properties are declared.
				Me.LetturaContatoreH.ReadXml(reader)
				Me.LetturaContatoreW.ReadXml(reader)
				Me.LetturaContatoreC.ReadXml(reader)
				Me.LettureRipartitori.ReadXml(reader)
				Me.CostoH = Val(reader.ReadElementString("CostoH"))
				Me.CostoW = Val(reader.ReadElementString("CostoW"))
				Me.CostoC = Val(reader.ReadElementString("CostoC"))
				Me.CostoV = Val(reader.ReadElementString("CostoV"))
				Me.CostoInvH = Val(reader.ReadElementString("CostoInvH"))
				Me.CostoInvW = Val(reader.ReadElementString("CostoInvW"))
				If reader.Name = "CostoInvC" Then Me.CostoInvC = Val(reader.ReadElementString("CostoInvC"))
				If reader.Name = "CostoInvV" Then Me.CostoInvV = Val(reader.ReadElementString("CostoInvV"))
				Me.CodiceContatore_H = reader.ReadElementString("CodiceContatore_H")
				Me.CodiceContatore_W = reader.ReadElementString("CodiceContatore_W")
				Me.CodiceContatore_C = reader.ReadElementString("CodiceContatore_C")
				If reader.Name = "QuotaRipartizioneInvolontaria" Then Me.QuotaRipartizioneInvolontaria = Val(reader.ReadElementString("QuotaRipartizioneInvolontaria"))
				' The geometry block is all or nothing: once Su is found, the five following
				' elements and geo are read in sequence without further checks.
				If reader.Name = "Su" Then
					Me.Geometria_SuNetta = Val(reader.ReadElementString("Su"))
					Me.Geometria_SuLorda = Val(reader.ReadElementString("SuL"))
					Me.Geometria_Vnetto = Val(reader.ReadElementString("Vn"))
					Me.Geometria_VLorda_H = Val(reader.ReadElementString("VlH"))
					Me.Geometria_VLorda_C = Val(reader.ReadElementString("VlC"))
					Me.Geometria_Superficie = Val(reader.ReadElementString("Sup"))
					Me.Geometria = CBool(reader.ReadElementString("geo"))
				End If
				Me.Spese.ReadXml(reader)


				' When the separate cadastral elements exist, they are used. Otherwise the parts
				' are split out of RiferimentoCatastale below.
				If reader.Name = "Foglio" Then
					Me.Foglio = reader.ReadElementString("Foglio")
					Me.Particella = reader.ReadElementString("Particella")
					Me.SezUrbana = reader.ReadElementString("SezUrbana")
					Me.SezAmministrativa = reader.ReadElementString("SezAmministrativa")
					Me.Subalterno = reader.ReadElementString("Subalterno")
					Me.CategoriaCatastale = CInt(reader.ReadElementString("CategoriaCatastale"))
				Else
					' For example, "12 / 345 / / / 7 / A / 3" splits into seven pieces: Foglio
					' "12", Particella "345", two empty sections and Subalterno "7". Pieces 5 and
					' 6 are rejoined as "A/3", which convertiCategoria maps to 2. With five or six
					' pieces, CategoriaCatastale keeps its value. With fewer than five, the
					' out-of-range indexes are skipped by On Error Resume Next.
					If Me.RiferimentoCatastale.Contains("/") Then
						Dim dati As String() = Me.RiferimentoCatastale.Split("/"c)
						Me.Foglio = dati(0).Trim
						Me.Particella = dati(1).Trim
						Me.SezUrbana = dati(2).Trim
						Me.SezAmministrativa = dati(3).Trim
						Me.Subalterno = dati(4).Trim
						If dati.Length = 7 Then Me.CategoriaCatastale = convertiCategoria(dati(5).Trim & "/" & dati(6).Trim)
					End If
				End If

				' The four theoretical values and the inizializzato flag travel as one group,
				' keyed on the first element.
				If reader.Name = "Q_ui_cli_teorico" Then
					Me.Q_ui_cli_teorico = Val(reader.ReadElementString("Q_ui_cli_teorico"))
					Me.Q_ui_acs_teorico = Val(reader.ReadElementString("Q_ui_acs_teorico"))
					Me.Q_ui_cle_teorico = Val(reader.ReadElementString("Q_ui_cle_teorico"))
					Me.Q_ui_ve_teorico = Val(reader.ReadElementString("Q_ui_ve_teorico"))
					Me.Inizializzato = CBool(reader.ReadElementString("inizializzato"))
				End If

				If reader.Name = "Espanso" Then
					' Reads the text content and moves past the end tag, as ReadElementString
					' does.
					Me.Espanso = CBool(reader.ReadElementContentAsString)
				Else
					Me.Espanso = False
				End If

				' Consumes the closing Appartamento tag, so the caller's reader moves on to what
				' follows.
				reader.ReadEndElement()
			End If
		End Sub
		''' <summary>
		''' Maps a cadastral category code to its position in a fixed list. A/1 to A/12 are 0 to 11,
		''' B/1 to B/8 are 12 to 19, C/1 to C/7 are 20 to 26, D/1 to D/11 are 27 to 37, E/1 to E/9
		''' are 38 to 46, and F/1 to F/6 are 47 to 52. The list is rebuilt on every call.
		''' </summary>
		Private Function convertiCategoria(cate As String) As Integer
			On Error Resume Next
			Dim categorie As New List(Of String)
			categorie.Add("A/1")
			categorie.Add("A/2")
			categorie.Add("A/3")
			categorie.Add("A/4")
			categorie.Add("A/5")
			categorie.Add("A/6")
			categorie.Add("A/7")
			categorie.Add("A/8")
			categorie.Add("A/9")
			categorie.Add("A/10")
			categorie.Add("A/11")
			categorie.Add("A/12")

			categorie.Add("B/1")
			categorie.Add("B/2")
			categorie.Add("B/3")
			categorie.Add("B/4")
			categorie.Add("B/5")
			categorie.Add("B/6")
			categorie.Add("B/7")
			categorie.Add("B/8")

			categorie.Add("C/1")
			categorie.Add("C/2")
			categorie.Add("C/3")
			categorie.Add("C/4")
			categorie.Add("C/5")
			categorie.Add("C/6")
			categorie.Add("C/7")

			categorie.Add("D/1")
			categorie.Add("D/2")
			categorie.Add("D/3")
			categorie.Add("D/4")
			categorie.Add("D/5")
			categorie.Add("D/6")
			categorie.Add("D/7")
			categorie.Add("D/8")
			categorie.Add("D/9")
			categorie.Add("D/10")
			categorie.Add("D/11")

			categorie.Add("E/1")
			categorie.Add("E/2")
			categorie.Add("E/3")
			categorie.Add("E/4")
			categorie.Add("E/5")
			categorie.Add("E/6")
			categorie.Add("E/7")
			categorie.Add("E/8")
			categorie.Add("E/9")

			categorie.Add("F/1")
			categorie.Add("F/2")
			categorie.Add("F/3")
			categorie.Add("F/4")
			categorie.Add("F/5")
			categorie.Add("F/6")


			' IndexOf compares exactly and case-sensitively, so "a/3" or "A/03" return -1.
			Return categorie.IndexOf(cate)

		End Function
		''' <summary>
		''' Writes one Appartamento element whose children, in this order, are exactly what ReadXml
		''' expects. A new element added here must be read at the same point there, behind a
		''' reader.Name check if documents without it must still load.
		''' </summary>
		Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
			On Error Resume Next
			writer.WriteStartElement("Appartamento")
			writer.WriteElementString("Nome", Me.Nome)
			writer.WriteElementString("Note", Me.Note)
			writer.WriteElementString("Descrizione", Me.Codice)
			writer.WriteElementString("Immagine", Me.Immagine)
			writer.WriteElementString("GUID", Me.GUID)
			' Enums and Booleans are passed as values and turned into text implicitly: integers
			' such as "3", and "True" or "False", which CInt and CBool read back.
			writer.WriteElementString("Tipo", CInt(Me.Tipo))
			Me.Ambienti.WriteXml(writer)
			writer.WriteElementString("Scala", Me.Scala)
			writer.WriteElementString("Piano", Me.Piano)
			writer.WriteElementString("Interno", Me.Interno)
			writer.WriteElementString("RiferimentoCatastale", Me.RiferimentoCatastale)
			writer.WriteElementString("OccupanteUgualeProprietario", Me.OccupanteUgualeProprietario)
			' Written only when set. ReadXml treats POD as optional, so an empty code reloads as
			' the constructor's empty string.
			If Me.CodicePOD <> "" Then writer.WriteElementString("POD", Me.CodicePOD)
			' Always written as the integer. ReadXml also still accepts the boolean Upa form.
			writer.WriteElementString("Part", CInt(Me.Partecipante))
			writer.WriteElementString("DataRilievo", Me.DataRilievo.ToShortDateString())
			writer.WriteElementString("AutoreRilievo", Me.AutoreRilievo)
			' Str always uses "." and puts a leading space before non-negative numbers; for
			' example, Str(12.5) is " 12.5". Val in ReadXml reads this back the same way under any
			' culture.
			writer.WriteElementString("PotenzaInstallataH", Str(Me.PotenzaInstallataH))
			writer.WriteElementString("PotenzaInstallataC", Str(Me.PotenzaInstallataC))
			writer.WriteElementString("PortataV", Str(Me.PortataV))
			writer.WriteElementString("PotenzaInstallataAuto", Me.PotenzaInstallataAuto)
			writer.WriteElementString("CodicePotenzaInstallata", Me.CodicePotenzaInstallata)
			Me.Occupante.WriteXml(writer)
			Me.Proprietario.WriteXml(writer)
			writer.WriteElementString("TipoContabilizzazioneH", CInt(Me.TipoContabilizzazioneH))
			writer.WriteElementString("TipoContabilizzazioneW", CInt(Me.TipoContabilizzazioneW))
			writer.WriteElementString("TipoContabilizzazioneC", CInt(Me.TipoContabilizzazioneC))
			writer.WriteElementString("TipoContabilizzazioneV", CInt(Me.TipoContabilizzazioneV))
			writer.WriteElementString("PTub", Str(Me.PTub))
			writer.WriteElementString("Q_ui_cli", Str(Me.Q_ui_cli))
			writer.WriteElementString("Q_ui_acs", Str(Me.Q_ui_acs))
			writer.WriteElementString("Q_ui_cle", Str(Me.Q_ui_cle))
			writer.WriteElementString("Q_ui_ve", Str(Me.Q_ui_ve))
			writer.WriteElementString("Q_inv_cli", Str(Me.Q_inv_cli))
			writer.WriteElementString("Q_inv_acs", Str(Me.Q_inv_acs))
			writer.WriteElementString("Q_inv_cle", Str(Me.Q_inv_cle))
			writer.WriteElementString("Q_inv_ve", Str(Me.Q_inv_ve))
			writer.WriteElementString("Q_uc_cli", Str(Me.Q_uc_cli))
			writer.WriteElementString("Q_uc_acs", Str(Me.Q_uc_acs))
			writer.WriteElementString("Q_uc_cle", Str(Me.Q_uc_cle))
			writer.WriteElementString("Q_uc_ve", Str(Me.Q_uc_ve))
			writer.WriteElementString("k_cli", Str(Me.k_cli))
			writer.WriteElementString("k_acs", Str(Me.k_acs))
			writer.WriteElementString("k_cle", Str(Me.k_cle))
			writer.WriteElementString("k_ve", Str(Me.k_ve))
			writer.WriteElementString("Qh_ui_cli", Str(Me.Qh_ui_cli))
			writer.WriteElementString("Qh_ui_acs", Str(Me.Qh_ui_acs))
			writer.WriteElementString("Qh_ui_cle", Str(Me.Qh_ui_cle))
			writer.WriteElementString("Qh_ui_ve", Str(Me.Qh_ui_ve))
			writer.WriteElementString("FI_cli", Str(Me.FI_cli))
			writer.WriteElementString("FI_cle", Str(Me.FI_cle))
			writer.WriteElementString("Mill_Cli", Str(Me.Mill_cli))
			writer.WriteElementString("Mill_ACS", Str(Me.Mill_acs))
			writer.WriteElementString("Mill_Cle", Str(Me.Mill_cle))
			writer.WriteElementString("Mill_Ve", Str(Me.Mill_ve))
			writer.WriteElementString("Millesimi", Str(Me.Millesimi))
			writer.WriteElementString("KAuto", Me.KAuto)
			' The order H, W, C here must match the order in ReadXml.
			Me.LetturaContatoreH.WriteXml(writer)
			Me.LetturaContatoreW.WriteXml(writer)
			Me.LetturaContatoreC.WriteXml(writer)
			Me.LettureRipartitori.WriteXml(writer)
			writer.WriteElementString("CostoH", Str(Me.CostoH))
			writer.WriteElementString("CostoW", Str(Me.CostoW))
			writer.WriteElementString("CostoC", Str(Me.CostoC))
			writer.WriteElementString("CostoV", Str(Me.CostoV))
			writer.WriteElementString("CostoInvH", Str(Me.CostoInvH))
			writer.WriteElementString("CostoInvW", Str(Me.CostoInvW))
			writer.WriteElementString("CostoInvC", Str(Me.CostoInvC))
			writer.WriteElementString("CostoInvV", Str(Me.CostoInvV))
			writer.WriteElementString("CodiceContatore_H", Me.CodiceContatore_H)
			writer.WriteElementString("CodiceContatore_W", Me.CodiceContatore_W)
			writer.WriteElementString("CodiceContatore_C", Me.CodiceContatore_C)
			writer.WriteElementString("QuotaRipartizioneInvolontaria", Str(Me.QuotaRipartizioneInvolontaria))
			writer.WriteElementString("Su", Str(Me.Geometria_SuNetta))
			writer.WriteElementString("SuL", Str(Me.Geometria_SuLorda))
			writer.WriteElementString("Vn", Str(Me.Geometria_Vnetto))
			writer.WriteElementString("VlH", Str(Me.Geometria_VLorda_H))
			writer.WriteElementString("VlC", Str(Me.Geometria_VLorda_C))
			writer.WriteElementString("Sup", Str(Me.Geometria_Superficie))
			writer.WriteElementString("geo", Me.Geometria)
			Me.Spese.WriteXml(writer)
			' The cadastral parts are always written separately, so on reload ReadXml takes the
			' Foglio branch and does not split RiferimentoCatastale.
			writer.WriteElementString("Foglio", Me.Foglio)
			writer.WriteElementString("Particella", Me.Particella)
			writer.WriteElementString("SezUrbana", Me.SezUrbana)
			writer.WriteElementString("SezAmministrativa", Me.SezAmministrativa)
			writer.WriteElementString("Subalterno", Me.Subalterno)
			writer.WriteElementString("CategoriaCatastale", CInt(Me.CategoriaCatastale))
			writer.WriteElementString("Q_ui_cli_teorico", Str(Me.Q_ui_cli_teorico))
			writer.WriteElementString("Q_ui_acs_teorico", Str(Me.Q_ui_acs_teorico))
			writer.WriteElementString("Q_ui_cle_teorico", Str(Me.Q_ui_cle_teorico))
			writer.WriteElementString("Q_ui_ve_teorico", Str(Me.Q_ui_ve_teorico))
			writer.WriteElementString("inizializzato", Me.Inizializzato)

			' Omitted when False. ReadXml then sets Espanso to False because the element is
			' missing.
			If Me.Espanso = True Then
				writer.WriteElementString("Espanso", Me.Espanso)
			End If

			writer.WriteEndElement()
		End Sub


		''' <summary>
		''' Returns True at the first field, in the order shown, that contains the text. Nome,
		''' Codice and CodiceContatore_C are lowercased first, so a lowercase search such as "app"
		''' matches "Appartamento 1". The occupant, owner and AutoreRilievo fields are compared as
		''' stored, so case must match there.
		''' </summary>
		Function ContieneTesto(stringa As String) As Boolean
			On Error Resume Next
			If Me.Nome.ToLower.Contains(stringa) Then Return True
			If Me.Codice.ToLower.Contains(stringa) Then Return True

			If Me.CodiceContatore_C.ToLower.Contains(stringa) Then Return True

			If Me.Occupante.Nome.Contains(stringa) Then Return True
			If Me.Occupante.Cognome.Contains(stringa) Then Return True
			If Me.Occupante.Indirizzo.Contains(stringa) Then Return True
			If Me.Proprietario.Nome.Contains(stringa) Then Return True
			If Me.Proprietario.Cognome.Contains(stringa) Then Return True
			If Me.Proprietario.Indirizzo.Contains(stringa) Then Return True
			If Me.AutoreRilievo.Contains(stringa) Then Return True

			Return False
		End Function

		''' <summary>
		''' Builds the copy through Serializzatore.Serializzatore.Clone with this type, instead of
		''' copying members by hand. Callers cast the returned Object back to Appartamento.
		''' </summary>
		Public Function Clone() As Object Implements System.ICloneable.Clone
			Return Serializzatore.Serializzatore.Clone(Me, GetType(Appartamento))
		End Function

		''' <summary>
		''' Gives this unit a new GUID and calls CambiaGUID on every room, so a copied unit stops
		''' sharing identifiers with its source. A room whose call fails is skipped and the loop
		''' continues.
		''' </summary>
		Sub CambiaGUID()
			On Error Resume Next
			Me.GUID = System.Guid.NewGuid.ToString()
			For i As Integer = 0 To Me.Ambienti.Count - 1
				Me.Ambienti.Item(i).CambiaGUID()
			Next
		End Sub
		''' <summary>
		''' Rebuilds the map from scratch on each call, so radiators removed since the last call
		''' disappear. Dictionary.Add throws on a repeated radiator GUID. On Error Resume Next skips
		''' that entry, so the first radiator with that GUID keeps its path.
		''' </summary>
		Sub CostruisciDizionarioCorpiScaldanti()
			On Error Resume Next
			Me.DizionariCorpiScaldanti = New Dictionary(Of String, String)
			For i As Integer = 0 To Me.Ambienti.Count - 1
				For j As Integer = 0 To Me.Ambienti.Item(i).Radiatori.Count - 1
					Me.DizionariCorpiScaldanti.Add(Me.Ambienti.Item(i).Radiatori.Item(j).GUID, Me.Ambienti.Item(i).Nome & "|" & Me.Ambienti.Item(i).Radiatori.Item(j).Codice)
				Next
			Next
		End Sub

		''' <summary>
		''' Sums PotenzaTotale over every radiator in every room into PotenzaInstallataH. For
		''' example, one room with radiators of 1200 and 800 and another with 1500 give 3500. With
		''' no rooms or radiators, the result is 0. When PotenzaInstallataAuto is False, the stored
		''' value is left as entered.
		''' </summary>
		Sub Calcola()
			On Error Resume Next
			If PotenzaInstallataAuto = False Then Exit Sub
			Dim ptot As Double
			For Each amb As Ambiente In Me.Ambienti
				For Each rad As Radiatore In amb.Radiatori
					ptot += rad.PotenzaTotale
				Next
			Next
			Me.PotenzaInstallataH = ptot
		End Sub

		''' <summary>
		''' Adds one entry per enum value, in the ascending numeric order Enum.GetValues returns.
		''' Because E_TIPO runs from 0 without gaps, an item's index equals its enum value.
		''' BeginUpdate and EndUpdate stop repainting while the list is refilled.
		''' </summary>
		Public Shared Sub RiempiCombo_TIPO_UNITA(ByRef combo As ComboBoxEx)
			On Error Resume Next
			combo.BeginUpdate()
			combo.Items.Clear()
			For Each value As E_TIPO In [Enum].GetValues(GetType(E_TIPO))
				combo.Items.Add(Globale.GetEnumDescription(value))
			Next
			combo.EndUpdate()
		End Sub

		''' <summary>
		''' Same pattern for the heat metering types. Position 4, for example, is
		''' Emissione_rilasciata_a_fattor_primo.
		''' </summary>
		Public Shared Sub RiempiCombo_TIPO_CONTABILIZZAZIONE_H(ByRef combo As ComboBoxEx)
			On Error Resume Next
			combo.BeginUpdate()
			combo.Items.Clear()
			For Each value As E_TIPO_CONTABILIZZAZIONE_H In [Enum].GetValues(GetType(E_TIPO_CONTABILIZZAZIONE_H))
				combo.Items.Add(Globale.GetEnumDescription(value))
			Next
			combo.EndUpdate()
		End Sub
		''' <summary>
		''' Same pattern. Positions 0 to 5 match the E_TIPO_CONTABILIZZAZIONE_W values.
		''' </summary>
		Public Shared Sub RiempiCombo_TIPO_CONTABILIZZAZIONE_W(ByRef combo As ComboBoxEx)
			On Error Resume Next
			combo.BeginUpdate()
			combo.Items.Clear()
			For Each value As E_TIPO_CONTABILIZZAZIONE_W In [Enum].GetValues(GetType(E_TIPO_CONTABILIZZAZIONE_W))
				combo.Items.Add(Globale.GetEnumDescription(value))
			Next
			combo.EndUpdate()
		End Sub
		''' <summary>
		''' Same pattern, with three entries, 0 to 2.
		''' </summary>
		Public Shared Sub RiempiCombo_TIPO_CONTABILIZZAZIONE_C(ByRef combo As ComboBoxEx)
			On Error Resume Next
			combo.BeginUpdate()
			combo.Items.Clear()
			For Each value As E_TIPO_CONTABILIZZAZIONE_C In [Enum].GetValues(GetType(E_TIPO_CONTABILIZZAZIONE_C))
				combo.Items.Add(Globale.GetEnumDescription(value))
			Next
			combo.EndUpdate()
		End Sub
		''' <summary>
		''' Same pattern. The combo ends up with the single NESSUNO entry.
		''' </summary>
		Public Shared Sub RiempiCombo_TIPO_CONTABILIZZAZIONE_V(ByRef combo As ComboBoxEx)
			On Error Resume Next
			combo.BeginUpdate()
			combo.Items.Clear()
			For Each value As E_TIPO_CONTABILIZZAZIONE_V In [Enum].GetValues(GetType(E_TIPO_CONTABILIZZAZIONE_V))
				combo.Items.Add(Globale.GetEnumDescription(value))
			Next
			combo.EndUpdate()
		End Sub

	End Class
End Namespace
