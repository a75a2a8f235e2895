''' <summary>
''' Models one pipe run of a distribution network: its geometry, insulation layers, placement and
''' routing links, with a results object held in OUT. CalcolaU turns the layer diameters and
''' conductivities, the burial depth and spacing, or a precalculated line into a linear heat-loss
''' coefficient. Calcola_LunghezzaFinaleTubo adds allowances for fittings to the entered length.
''' Shared functions translate the placement enum into a temperature source, the extra data it needs
''' and its display strings. State is saved through the XmlSerializer attributes and also through
''' the WriteXml/ReadXml pair, which must keep the same element order; ToXML_Cened20 writes a
''' separate service request file.
''' </summary>
<Serializable(), System.Xml.Serialization.XmlRoot("Tuboz")>
Public Class clTubazione
	Implements ICloneable


#Region "PROPRIETA' pubbliche"

	''' <summary>
	''' Only values 0 to 6 have cases in Isolata, CalcolaU and E_Tipo_DaEnum_aString; later values
	''' fall to their defaults there. The numbers are persisted as integers (XML attribute and Str
	''' in WriteXml), so renumbering members breaks saved projects.
	''' </summary>
	Public Enum E_TIPO_TUBAZ
		Tubazione_non_isolata_corrente_in_aria_all_interno_dell_edificio = 0
		Tubazione_non_isolata_corrente_in_aria_all_esterno_dell_edificio = 1
		Tubazione_isolata_corrente_in_aria_all_interno_dell_edificio = 2
		Tubazione_isolata_corrente_in_aria_all_esterno_dell_edificio = 3
		Tubazione_singola_incassata_nella_muratura_o_interrata = 4
		Tubazione_in_coppia_incassata_nella_muratura_o_interrata = 5
		Isolata_precalcolata = 6
		' named by 021's UNI/TS 11300 calculation
		Rame = 7
		Inox = 8
		StratoIsolanteIsolato = 9
		StratoIsolanteNudo = 10
		InterratoIsolato = 11
		InterratoNudo = 12
		InterratoNudoPonderaMagnetiche = 13
		InterratoIsolatoPondereMagnetiche = 14
		PrecalcolateIsolate = 15
		' the pipe kinds 021's SaCe certificate export names (corrugated multilayer and smooth pipes)
		MULTISTRATO_CORRUGATO = 16
		LISCIO = 17
		' named by 021's hydronic distribution panel (ctrIMPIANTO_Distribuzione_C_Acqua): a pipe whose U varies, shown as "variabile"
		VARIABILE = 18
		' named by 021's hot-water distribution panel (ctrIMPIANTO_DistribuzioneACS): a pipe whose U the program calculates, shown as "calcolata"
		CALCOLATA = 19
	End Enum

	' used by 021 Relazione.FabbEnElTubazioni: the position of OUT.U the report's pipe table prints for the supply pipe, the first
	' month's value, as Modello's pipe list prints OUT.U(0) in the same column
	Public Enum E_Tipo
		Mandata = 0
	End Enum

	''' <summary>
	''' Values 0 to 11 are the ones every shared conversion function below handles. Values 12 and up
	''' have no case in any of them, so they get the function defaults (0 or Nothing). The integer
	''' is what gets saved, so keep existing numbers.
	''' </summary>
	Public Enum E_Disposizione_2013
		Corrente_in_ambienti_climatizzati = 0
		Incassata_isolata_interno = 1
		Incassata_isolata_esterno = 2
		Incassata_non_isolata = 3
		Incassata_interna = 4
		Corrente_esterno = 5
		Corrente_ambiente_non_climatizzato_adiacente_ambienti_climatizzati = 6
		Corrente_altri_ambienti_non_climatizzati = 7
		Interrata = 8
		In_centrale_termica = 9
		Incassata_isolata_esterno_ambienti_non_climatizzati = 10
		Incassata_non_isolata_esterno_ambienti_non_climatizzati = 11
		' named by 021's UNI/TS 11300 calculation
		Interno = 12
		Sotterraneo = 13
		Parete_Fredda = 14
		Intercapedine = 15
		Esterno_Non_Isolato = 16
		Sospeso = 17
		Tipo1 = 18
		Tipo2 = 19
		Tipo3 = 20
		Esterno_Isolato = 21
		ControTerra = 22
		Esterno_Isolato_limitazione_Krh = 23
		Esterno_Non_Isolato_limitazione_Krh = 24
	End Enum

	''' <summary>
	''' Result of E_Disposizione_2013_ComeCalcoloTa: which surroundings supply the temperature
	''' around the pipe.
	''' </summary>
	Public Enum E_CALCOLO_TETA_ATTRAVERSO
		Zone_Riscaldate_Edifici_Confinanti_Riscaldati = 0
		Zone_non_Riscaldate_Serre = 1
		Esterno = 2
		Esterno_piu_5 = 3
	End Enum

	''' <summary>
	''' Stored in Appartenenza_2013 (written to the XML as Tipologia_2013); new objects default to
	''' Di_SI.
	''' </summary>
	Public Enum E_APPARTENENZA_2013
		Di_Utenza_Secondario = 0
		Di_Terziario = 1
		Di_SI = 2
		Di_Circuito_GS = 3
		Di_Circuito_GU = 4
	End Enum

	''' <summary>
	''' The short attribute names x5..x37, x38/x39 and "out" are the serialized names; renaming them
	''' makes older files load with default values.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute("x5")> Public Property GUID As String = ""
	<System.Xml.Serialization.XmlAttribute("x6")> Public Property ID_ZonaConfinante_2013 As Integer
	<System.Xml.Serialization.XmlAttribute("x7")> Public Property ID_Opaca_2013 As Integer
	<System.Xml.Serialization.XmlAttribute("x8")> Public Property Servizio_2013 As ClGlobal.E_SERVIZIO
	<System.Xml.Serialization.XmlAttribute("x9")> Public Property Disposizione_2013 As clTubazione.E_Disposizione_2013
	<System.Xml.Serialization.XmlAttribute("x10")> Public Property IDCened As Integer
	''' <summary>
	''' Default applies to the parameterless constructor and to XML loads that lack the x11
	''' attribute.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute("x11")> Public Property Appartenenza_2013 As clTubazione.E_APPARTENENZA_2013 = clTubazione.E_APPARTENENZA_2013.Di_SI
	<System.Xml.Serialization.XmlAttribute("x12")> Public Property GUID_Ramificazione_2013 As String = ""
	<System.Xml.Serialization.XmlAttribute("x13")> Public Property GUID_TerminaleEmissione_tr_2013 As String = ""
	<System.Xml.Serialization.XmlAttribute("x14")> Public Property GUID_appartenenza As String = ""
	''' <summary>
	''' Defaults to True, unlike the other flags, so a pipe not yet loaded counts as upstream of the
	''' valve.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute("x15")> Public Property boolAMonteValvola_sc_2013 As Boolean = True
	<System.Xml.Serialization.XmlAttribute("x16")> Public Property boolEscludiRecupero_2013 As Boolean = False
	<System.Xml.Serialization.XmlAttribute("x17")> Public Property boolUiUeImposte_2013 As Boolean = False
	<System.Xml.Serialization.XmlAttribute("x18")> Public Property Ue_Imposta_2013 As Double
	<System.Xml.Serialization.XmlAttribute("x19")> Public Property Ui_Imposta_2013 As Double
	''' <summary>
	''' Each zone ID serializes as a repeated x20 element; WriteXml writes them as repeated ID_ZR
	''' elements and ReadXml rebuilds the list from scratch.
	''' </summary>
	<System.Xml.Serialization.XmlElement("x20")> Public Property listaID_ZoneClimatizzate_2013 As New List(Of Integer)
	<System.Xml.Serialization.XmlAttribute("x21")> Public Property Descrizione As String = "Nuovo tratto tubo"
	<System.Xml.Serialization.XmlAttribute("x22")> Public Property Tipo As E_TIPO_TUBAZ
	''' <summary>
	''' Entered length; Calcola_LunghezzaFinaleTubo derives the length with fitting allowances from
	''' it.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute("x23")> Public Property Lunghezza As Double
	<System.Xml.Serialization.XmlAttribute("x24")> Public Property chkStaffaggiLinea As Boolean
	<System.Xml.Serialization.XmlAttribute("x25")> Public Property chkPompaCircolazione As Boolean
	<System.Xml.Serialization.XmlAttribute("x26")> Public Property chkValvolaMiscelatrice As Boolean
	<System.Xml.Serialization.XmlAttribute("x27")> Public Property chkFlangiaBocchettone As Boolean
	<System.Xml.Serialization.XmlAttribute("x28")> Public Property NStratiIsolanti As Integer
	<System.Xml.Serialization.XmlAttribute("x29")> Public Property Lambda_G As Double
	''' <summary>
	''' Pipe outside diameter in millimetres; CalcolaU divides it by 1000 in the physical formulas
	''' but uses it as is in the precalculated lines.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute("x30")> Public Property Diametro_est As Double
	''' <summary>
	''' Conductivity of insulation layer i at index i, 1 to 6; index 0 is never read by CalcolaU,
	''' the XML methods or Clone.
	''' </summary>
	<System.Xml.Serialization.XmlElement("x38")>
	Public Lambda() As Double = New Double(0 To 6) {}
	''' <summary>
	''' Outer diameter in millimetres of insulation layer i at index 1 to 6; layer 1 sits on
	''' Diametro_est and each layer wraps the previous one.
	''' </summary>
	<System.Xml.Serialization.XmlElement("x39")>
	Public Diametro() As Double = New Double(0 To 6) {}
	<System.Xml.Serialization.XmlAttribute("x31")> Public Property Alfa As Double
	<System.Xml.Serialization.XmlAttribute("x32")> Public Property Z As Double
	<System.Xml.Serialization.XmlAttribute("x33")> Public Property E As Double
	''' <summary>
	''' Chooses between the calculated U and Uutente; nothing in this class reads it apart from
	''' serialization and Clone.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute("x34")> Public Property calcoloUAutomatico As Boolean = True
	<System.Xml.Serialization.XmlAttribute("x35")> Public Property Uutente As Double
	''' <summary>
	''' Selects the line used for Isolata_precalcolata in CalcolaU (0, 1 or 2); ToXML_Cened20 also
	''' tests it against 0 and 6 when raff is True.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute("x36")> Public Property cmbPrecalcolateIndex As Integer
	<System.Xml.Serialization.XmlAttribute("x37")> Public Property IDZR As Integer

	''' <summary>
	''' Calculated results; it writes and reads its own XML between the zone list and IDCened, and
	''' Clone copies it through its own Clone.
	''' </summary>
	<System.Xml.Serialization.XmlElement("out")> Public Property OUT As New clTubazione_OUTPUT

#End Region

#Region "COSTRUTTORI"
	''' <summary>
	''' Gives the new pipe a fresh GUID and ties it to its owner, service, membership kind and
	''' branch; the other fields keep their declared defaults.
	''' </summary>
	Public Sub New(ByVal _GUID_appartenenza As String, ByVal _Servizio_2013 As ClGlobal.E_SERVIZIO, ByVal _Appartenenza_2013 As clTubazione.E_APPARTENENZA_2013, ByVal _GUID_Ramificazione_2013 As String)
		On Error Resume Next
		Me.GUID = System.Guid.NewGuid.ToString
		Me.GUID_appartenenza = _GUID_appartenenza
		Me.Servizio_2013 = _Servizio_2013
		Me.Appartenenza_2013 = _Appartenenza_2013
		Me.GUID_Ramificazione_2013 = _GUID_Ramificazione_2013
	End Sub

	''' <summary>
	''' Used by XmlSerializer and by Clone; the GUID it assigns is overwritten when a saved GUID is
	''' read back.
	''' </summary>
	Public Sub New()
		On Error Resume Next
		Me.GUID = System.Guid.NewGuid.ToString
	End Sub
#End Region

#Region "PROPRIETA' pubbliche READONLy"
	''' <summary>
	''' True only for Tipo 2 to 6; the two bare in-air types and every value from 7 up return False.
	''' </summary>
	Public ReadOnly Property Isolata() As Boolean
		Get
			' Select Case
			Select Case Me.Tipo
				Case E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_esterno_dell_edificio
					Return False
				Case E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_interno_dell_edificio
					Return False
				Case E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_esterno_dell_edificio
					Return True
				Case E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_interno_dell_edificio
					Return True
				Case E_TIPO_TUBAZ.Tubazione_singola_incassata_nella_muratura_o_interrata
					Return True
				Case E_TIPO_TUBAZ.Tubazione_in_coppia_incassata_nella_muratura_o_interrata
					Return True
				Case E_TIPO_TUBAZ.Isolata_precalcolata
					Return True
				' Covers values 7 to 19 as well, so those kinds never count as insulated here or
				' in ToXML_Cened20.
				Case Else
					Return False
			End Select
		End Get
	End Property

	''' <summary>
	''' 1,2,3,4
	''' </summary>
	Public ReadOnly Property AmbienteTransitoCENED As Integer
		Get
			' Select Case
			Select Case Me.Disposizione_2013
				' Groups placements into 1 (inside or plant room), 2 (outdoors), 3 (embedded in a
				' structure) and 4 (buried); values 12 and up match no case and the property
				' returns 0, so ToXML_Cened20 writes ambienteTransito 0 and adds no ground data.
				Case E_Disposizione_2013.Corrente_altri_ambienti_non_climatizzati
					Return 1
				Case E_Disposizione_2013.Corrente_ambiente_non_climatizzato_adiacente_ambienti_climatizzati
					Return 1
				Case E_Disposizione_2013.Corrente_esterno
					Return 2
				Case E_Disposizione_2013.Corrente_in_ambienti_climatizzati
					Return 1
				Case E_Disposizione_2013.In_centrale_termica
					Return 1
				Case E_Disposizione_2013.Incassata_interna
					Return 1
				Case E_Disposizione_2013.Incassata_isolata_esterno
					Return 3
				Case E_Disposizione_2013.Incassata_isolata_esterno_ambienti_non_climatizzati
					Return 3
				Case E_Disposizione_2013.Incassata_isolata_interno
					Return 3
				Case E_Disposizione_2013.Incassata_non_isolata
					Return 3
				Case E_Disposizione_2013.Incassata_non_isolata_esterno_ambienti_non_climatizzati
					Return 3
				Case E_Disposizione_2013.Interrata
					Return 4
			End Select
		End Get
	End Property

	''' <summary>
	''' 1=non isolata, 2=isolata
	''' </summary>
	Public ReadOnly Property TubazioneInMuraturaCENED As Integer
		Get
			' Select Case
			Select Case Me.Disposizione_2013
				' Reports 2 for the buried placement and the three embedded-in-insulated-structure
				' placements, 1 for every other value, including those 12 and up.
				Case E_Disposizione_2013.Interrata, E_Disposizione_2013.Incassata_isolata_interno, E_Disposizione_2013.Incassata_isolata_esterno, E_Disposizione_2013.Incassata_isolata_esterno_ambienti_non_climatizzati
					Return 2
				Case Else
					Return 1
			End Select
		End Get
	End Property


#End Region

#Region "FUNZIONI pubbliche (Shared)"
	''' <summary>
	''' Ritorna i valori di Bit Box delle varie zone climatizzate o confinanti
	''' </summary>
	Public Shared Function E_Disposizione_2013_ComeCalcoloTa(ByVal _Disposizione_ As E_Disposizione_2013) As E_CALCOLO_TETA_ATTRAVERSO
		' Placements 12 and up match no case and return the enum default 0,
		' Zone_Riscaldate_Edifici_Confinanti_Riscaldati. The Richiede_Zone_* functions below
		' return True for exactly the placements mapped here to that source or to
		' Zone_non_Riscaldate_Serre, so change both together.
		On Error Resume Next
		' Select Case
		Select Case _Disposizione_
			Case clTubazione.E_Disposizione_2013.Incassata_isolata_esterno_ambienti_non_climatizzati
				'ELIMINATO 10/07/2014  Corrente_in_ambienti_climatizzati, Incassata_isolata_interno, Incassata_interna

				Return E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre

			Case clTubazione.E_Disposizione_2013.Incassata_non_isolata_esterno_ambienti_non_climatizzati
				'ELIMINATO 10/07/2014  Corrente_in_ambienti_climatizzati, Incassata_isolata_interno, Incassata_interna

				Return E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre

			Case clTubazione.E_Disposizione_2013.Corrente_in_ambienti_climatizzati
				Return E_CALCOLO_TETA_ATTRAVERSO.Zone_Riscaldate_Edifici_Confinanti_Riscaldati

			Case clTubazione.E_Disposizione_2013.Incassata_isolata_interno
				Return E_CALCOLO_TETA_ATTRAVERSO.Zone_Riscaldate_Edifici_Confinanti_Riscaldati

			Case clTubazione.E_Disposizione_2013.Incassata_isolata_esterno
				Return E_CALCOLO_TETA_ATTRAVERSO.Esterno

			Case clTubazione.E_Disposizione_2013.Incassata_non_isolata
				Return E_CALCOLO_TETA_ATTRAVERSO.Esterno

			Case clTubazione.E_Disposizione_2013.Incassata_interna
				Return E_CALCOLO_TETA_ATTRAVERSO.Zone_Riscaldate_Edifici_Confinanti_Riscaldati

			Case clTubazione.E_Disposizione_2013.Corrente_esterno
				Return E_CALCOLO_TETA_ATTRAVERSO.Esterno

			Case clTubazione.E_Disposizione_2013.Corrente_ambiente_non_climatizzato_adiacente_ambienti_climatizzati
				Return E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre

			Case clTubazione.E_Disposizione_2013.Corrente_altri_ambienti_non_climatizzati
				Return E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre

			Case clTubazione.E_Disposizione_2013.Interrata
				Return E_CALCOLO_TETA_ATTRAVERSO.Esterno

			Case clTubazione.E_Disposizione_2013.In_centrale_termica
				Return E_CALCOLO_TETA_ATTRAVERSO.Esterno_piu_5

		End Select
	End Function

	''' <summary>
	''' True for placements 0, 1 and 4, the same set ComeCalcoloTa maps to heated zones; a True
	''' result tells the caller the pipe needs the heated zones it crosses.
	''' </summary>
	Public Shared Function E_Disposizione_2013_Richiede_Zone_Riscaldate_Edifici_Confinanti_Riscaldati(ByVal _Disposizione_ As E_Disposizione_2013) As Boolean
		On Error Resume Next
		' Select Case
		Select Case _Disposizione_
			Case clTubazione.E_Disposizione_2013.Corrente_in_ambienti_climatizzati
				Return True

			Case clTubazione.E_Disposizione_2013.Incassata_isolata_interno
				Return True

			Case clTubazione.E_Disposizione_2013.Incassata_interna
				Return True

			Case Else
				Return False
		End Select
	End Function

	''' <summary>
	''' True for placements 6, 7, 10 and 11, the same set ComeCalcoloTa maps to
	''' Zone_non_Riscaldate_Serre.
	''' </summary>
	Public Shared Function E_Disposizione_2013_Richiede_Zone_non_Riscaldate_Serre(ByVal _Disposizione_ As E_Disposizione_2013) As Boolean
		On Error Resume Next
		' Select Case
		Select Case _Disposizione_
			Case clTubazione.E_Disposizione_2013.Corrente_ambiente_non_climatizzato_adiacente_ambienti_climatizzati
				Return True

			Case clTubazione.E_Disposizione_2013.Corrente_altri_ambienti_non_climatizzati
				Return True

			Case clTubazione.E_Disposizione_2013.Incassata_isolata_esterno_ambienti_non_climatizzati
				Return True

			Case clTubazione.E_Disposizione_2013.Incassata_non_isolata_esterno_ambienti_non_climatizzati
				Return True

			Case Else
				Return False
		End Select
	End Function

	''' <summary>
	''' True only for the two uninsulated embedded placements, 3 and 11.
	''' </summary>
	Public Shared Function E_Disposizione_2013_Richiede_Struttura_di_alloggiamento(ByVal _Disposizione_ As E_Disposizione_2013) As Boolean
		On Error Resume Next
		' Select Case
		Select Case _Disposizione_
			Case clTubazione.E_Disposizione_2013.Incassata_non_isolata
				Return True

			Case clTubazione.E_Disposizione_2013.Incassata_non_isolata_esterno_ambienti_non_climatizzati
				Return True

			Case Else
				Return False
		End Select
	End Function


	''' <summary>
	''' ritorna Bit box in base a testo come da xml di BAT
	''' </summary>
	Public Shared Function E_Disposizione_2013_DaString_aEnum(ByVal _Disposizione_ As String) As E_Disposizione_2013
		' Inverse of E_Disposizione_2013_DaEnum_aString for values 0 to 11. The match is exact,
		' including the typographic apostrophe ’ and the spacing, so any text not listed returns
		' 0, Corrente_in_ambienti_climatizzati, rather than an error; keep both lists identical.
		On Error Resume Next
		' Select Case
		Select Case _Disposizione_
			Case "Corrente in ambienti climatizzati"
				Return clTubazione.E_Disposizione_2013.Corrente_in_ambienti_climatizzati

			Case "In struttura isolata di involucro, all’interno dello strato isolante"
				Return clTubazione.E_Disposizione_2013.Incassata_isolata_interno

			Case "In struttura isolata di involucro, all’esterno dello strato isolante"
				Return clTubazione.E_Disposizione_2013.Incassata_isolata_esterno

			Case "In struttura non isolata di involucro"
				Return clTubazione.E_Disposizione_2013.Incassata_non_isolata

			Case "In struttura interna all’involucro"
				Return clTubazione.E_Disposizione_2013.Incassata_interna

			Case "Corrente all’esterno"
				Return clTubazione.E_Disposizione_2013.Corrente_esterno

			Case "Corrente in ambiente non climatizzato adiacente ad ambienti climatizzati"
				Return clTubazione.E_Disposizione_2013.Corrente_ambiente_non_climatizzato_adiacente_ambienti_climatizzati

			Case "Corrente in altri ambienti non climatizzati"
				Return clTubazione.E_Disposizione_2013.Corrente_altri_ambienti_non_climatizzati

			Case "Interrata (a profondità minore di 1m)"
				Return clTubazione.E_Disposizione_2013.Interrata

			Case "In centrale termica (nel caso in cui non sia adiacente ad ambienti non climatizzati)"
				Return clTubazione.E_Disposizione_2013.In_centrale_termica

			Case "In struttura isolata di involucro, verso ambienti non climatizzati all’esterno dello strato isolante"
				Return clTubazione.E_Disposizione_2013.Incassata_isolata_esterno_ambienti_non_climatizzati

			Case "In struttura non isolata di involucro verso ambienti non climatizzati"
				Return clTubazione.E_Disposizione_2013.Incassata_non_isolata_esterno_ambienti_non_climatizzati

		End Select
	End Function

	''' <summary>
	''' Labels for Tipo 0 to 6 only; any later value returns Nothing.
	''' </summary>
	Public Shared Function E_Tipo_DaEnum_aString(ByVal _Tipo_ As E_TIPO_TUBAZ) As String
		On Error Resume Next
		' Select Case
		Select Case _Tipo_
			Case clTubazione.E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_interno_dell_edificio
				Return "Tubazione non isolata corrente in aria all'interno dell'edificio"

			Case clTubazione.E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_esterno_dell_edificio
				Return "Tubazione non isolata corrente in aria all'esterno dell'edificio"


			Case clTubazione.E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_interno_dell_edificio
				Return "Tubazione isolata corrente in aria all'interno dell'edificio"

			Case clTubazione.E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_esterno_dell_edificio
				Return "Tubazione isolata corrente in aria all'esterno dell'edificio"

			Case clTubazione.E_TIPO_TUBAZ.Tubazione_singola_incassata_nella_muratura_o_interrata
				Return "Tubazione singola incassata nella muratura o interrata"

			Case clTubazione.E_TIPO_TUBAZ.Tubazione_in_coppia_incassata_nella_muratura_o_interrata
				Return "Tubazione in coppia incassata nella muratura o interrata"

			Case clTubazione.E_TIPO_TUBAZ.Isolata_precalcolata
				Return "Isolata precalcolata"

		End Select
	End Function

	''' <summary>
	''' Returns the same texts that E_Disposizione_2013_DaString_aEnum accepts; values 12 and up
	''' return Nothing.
	''' </summary>
	Public Shared Function E_Disposizione_2013_DaEnum_aString(ByVal _Disposizione_ As E_Disposizione_2013) As String
		On Error Resume Next
		' Select Case
		Select Case _Disposizione_
			Case clTubazione.E_Disposizione_2013.Corrente_in_ambienti_climatizzati
				Return "Corrente in ambienti climatizzati"
			Case clTubazione.E_Disposizione_2013.Incassata_isolata_interno
				Return "In struttura isolata di involucro, all’interno dello strato isolante"
			Case clTubazione.E_Disposizione_2013.Incassata_isolata_esterno
				Return "In struttura isolata di involucro, all’esterno dello strato isolante"
			Case clTubazione.E_Disposizione_2013.Incassata_non_isolata
				Return "In struttura non isolata di involucro"
			Case clTubazione.E_Disposizione_2013.Incassata_interna
				Return "In struttura interna all’involucro"
			Case clTubazione.E_Disposizione_2013.Corrente_esterno
				Return "Corrente all’esterno"
			Case clTubazione.E_Disposizione_2013.Corrente_ambiente_non_climatizzato_adiacente_ambienti_climatizzati
				Return "Corrente in ambiente non climatizzato adiacente ad ambienti climatizzati"
			Case clTubazione.E_Disposizione_2013.Corrente_altri_ambienti_non_climatizzati
				Return "Corrente in altri ambienti non climatizzati"
			Case clTubazione.E_Disposizione_2013.Interrata
				Return "Interrata (a profondità minore di 1m)"
			Case clTubazione.E_Disposizione_2013.In_centrale_termica
				Return "In centrale termica (nel caso in cui non sia adiacente ad ambienti non climatizzati)"
			Case clTubazione.E_Disposizione_2013.Incassata_isolata_esterno_ambienti_non_climatizzati
				Return "In struttura isolata di involucro, verso ambienti non climatizzati all’esterno dello strato isolante"
			Case clTubazione.E_Disposizione_2013.Incassata_non_isolata_esterno_ambienti_non_climatizzati
				Return "In struttura non isolata di involucro verso ambienti non climatizzati"
		End Select
	End Function

#End Region

#Region "FUNZIONI pubbliche"
	''' <summary>
	''' CALCOLO TRASMITTANZA LINEICA
	''' https://www.quattroerre.it/applicazione-iso-13790-perdite-termiche-tubazioni/
	''' </summary>
	Public Function CalcolaU() As Double
		' Tipo values without a case below (0 and 7 onward) leave U at its initial 0, and so does
		' a cmbPrecalcolateIndex outside 0 to 2.
		On Error Resume Next
		Dim U As Double
		' Local layer arrays in metres, filled only for the four layered types; indices line up
		' with Lambda and Diametro, with 0 unused.
		Dim L() As Double = New Double(0 To 6) {}
		Dim D() As Double = New Double(0 To 6) {}
		Dim Rg As Double
		Dim StratoI As Short
		Dim Dx As Double

		' Select Case
		Select Case Me.Tipo
			' Copies layers 1 to 6 whatever NStratiIsolanti is; the loops below read only the
			' first NStratiIsolanti of them.
			Case clTubazione.E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_esterno_dell_edificio, clTubazione.E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_interno_dell_edificio, clTubazione.E_TIPO_TUBAZ.Tubazione_singola_incassata_nella_muratura_o_interrata, clTubazione.E_TIPO_TUBAZ.Tubazione_in_coppia_incassata_nella_muratura_o_interrata
				L(1) = Me.Lambda(1)
				L(2) = Me.Lambda(2)
				L(3) = Me.Lambda(3)
				L(4) = Me.Lambda(4)
				L(5) = Me.Lambda(5)
				L(6) = Me.Lambda(6)
				D(1) = Me.Diametro(1) / 1000 '[m]
				D(2) = Me.Diametro(2) / 1000
				D(3) = Me.Diametro(3) / 1000
				D(4) = Me.Diametro(4) / 1000
				D(5) = Me.Diametro(5) / 1000
				D(6) = Me.Diametro(6) / 1000
		End Select

		' Rg sums resistance terms of the form ln(outer/inner)/(2λ); U = π/Rg then equals 1/(sum
		' of ln(outer/inner)/(2πλ)).
		Rg = 0

		' Select Case
		Select Case Me.Tipo

			' A bare pipe outdoors scales only with the outside diameter: Diametro_est 20 gives
			' 51.836 × 0.020 ≈ 1.037.
			Case clTubazione.E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_esterno_dell_edificio
				U = 51.83627878423159# * Me.Diametro_est / 1000 '[m]

			Case clTubazione.E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_interno_dell_edificio, clTubazione.E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_esterno_dell_edificio
				' With NStratiIsolanti 0 the loop is skipped and D(0) = 0 is used below, so the
				' surface term becomes infinite and U comes out 0.
				For StratoI = 1 To Me.NStratiIsolanti
					If StratoI = 1 Then
						Dx = Me.Diametro_est / 1000 '[m]
					Else
						Dx = D(StratoI - 1)
					End If

					' Each layer adds ln(D_i/D_inner)/(2λ_i); for layer 1 the inner diameter is
					' the bare pipe's. Example: pipe 20 mm, layer 40 mm, λ 0.04: 12.5 × ln 2 ≈
					' 8.664.
					Rg += 1 / (2 * L(StratoI)) * Math.Log(D(StratoI) / Dx)
				Next
				' Outer surface term 1/(Alfa·D_last). Continuing the example with Alfa 10: 1/(10 ×
				' 0.04) = 2.5, Rg ≈ 11.164, U = π/11.164 ≈ 0.281.
				Rg += 1 / (Me.Alfa * D(Me.NStratiIsolanti))

				U = Math.PI / Rg

			' A single embedded or buried pipe replaces the surface term with the surrounding
			' medium's resistance ln(4Z/D_last)/(2λ_G), with Z the depth in the same units as D
			' (metres).
			Case clTubazione.E_TIPO_TUBAZ.Tubazione_singola_incassata_nella_muratura_o_interrata
				For StratoI = 1 To Me.NStratiIsolanti
					If StratoI = 1 Then
						Dx = Me.Diametro_est / 1000 '[m]
					Else
						Dx = D(StratoI - 1)
					End If

					Rg += 1 / (2 * L(StratoI)) * Math.Log(D(StratoI) / Dx)
				Next
				' Example: Z 0.5, D_last 0.04, λ_G 1: ln(50)/2 ≈ 1.956 added to the insulation
				' terms.
				Rg += 1 / (2 * Me.Lambda_G) * Math.Log(4 * Me.Z / D(Me.NStratiIsolanti))

				U = Math.PI / Rg

			' A pair of pipes adds a second medium term depending on depth Z and spacing E.
			Case clTubazione.E_TIPO_TUBAZ.Tubazione_in_coppia_incassata_nella_muratura_o_interrata
				For StratoI = 1 To Me.NStratiIsolanti
					If StratoI = 1 Then
						Dx = Me.Diametro_est / 1000 '[m]
					Else
						Dx = D(StratoI - 1)
					End If

					Rg += 1 / (2 * L(StratoI)) * Math.Log(D(StratoI) / Dx)
				Next
				' The extra term is ln(√(1 + 4Z²/E²))/(2λ_G); with Z 0.5 and E 0.2 that is
				' ln(√26)/2 ≈ 0.815. E = 0 makes it infinite and U comes out 0.
				Rg += 1 / (2 * Me.Lambda_G) * Math.Log(4 * Me.Z / D(Me.NStratiIsolanti)) + 1 / (2 * Me.Lambda_G) * Math.Log(Math.Sqrt(1 + 4 * Me.Z ^ 2 / Me.E ^ 2))

				U = Math.PI / Rg

			' Linear fits in the outside diameter in millimetres, not divided by 1000: index 0
			' with Diametro_est 20 gives 0.225 + 0.1064 = 0.3314.
			Case clTubazione.E_TIPO_TUBAZ.Isolata_precalcolata
				' Select Case
				Select Case Me.cmbPrecalcolateIndex
					Case 0
						U = 0.225 + 0.00532 * Me.Diametro_est
					Case 1
						U = 0.19 + 0.0034 * Me.Diametro_est
					Case 2
						U = 0.143 + 0.0018 * Me.Diametro_est
				End Select

		End Select

		' NaN arises from 0/0 or logs of negative ratios; since NaN = 0 is False and CInt(False)
		' is 0, this branch returns 0.
		If Double.IsNaN(U) Then
			Return CInt(U = 0)
		ElseIf Double.IsInfinity(U) Then
			' An infinite U (Rg exactly 0) is also reported as 0, so callers never get NaN or
			' infinity.
			U = 0
		End If

		Return U
	End Function


#End Region

#Region "PROPRIETà pubbliche calcolate"

	''' <summary>
	''' The 10% mounting allowance multiplies the entered length before the fixed additions, so the
	''' order matters: 10 m with every option gives 11 + 0.3 + 0.6 + 0.1 = 12.0.
	''' </summary>
	Public ReadOnly Property Calcola_LunghezzaFinaleTubo() As Double
		Get
			Dim L As Double = Me.Lunghezza
			If Me.chkStaffaggiLinea Then L = Me.Lunghezza * 1.1
			If Me.chkPompaCircolazione Then L += 0.3
			If Me.chkValvolaMiscelatrice Then L += 0.6
			If Me.chkFlangiaBocchettone Then L += 0.1
			Return L
		End Get
	End Property


#End Region

#Region "FUNZIONI XML pubbliche"
	''' <summary>
	''' Writes sibling elements at the writer's current position without a wrapper; ReadXml expects
	''' them in exactly this order, so add new elements in matching places in both.
	''' </summary>
	Public Sub WriteXml(writer As System.Xml.XmlWriter)
		On Error Resume Next

		writer.WriteElementString("GUID", Me.GUID)
		writer.WriteElementString("GUID_appartenenza", Me.GUID_appartenenza)
		writer.WriteElementString("Descrizione", Me.Descrizione)
		' Str uses a dot as decimal separator whatever the culture and prefixes non-negative
		' numbers with a space; Val on the read side accepts both.
		writer.WriteElementString("Tipo", Str(Me.Tipo))
		writer.WriteElementString("Lunghezza", Str(Me.Lunghezza))
		writer.WriteElementString("chkStaffaggiLinea", Str(Me.chkStaffaggiLinea))
		writer.WriteElementString("chkPompaCircolazione", Str(Me.chkPompaCircolazione))
		writer.WriteElementString("chkValvolaMiscelatrice", Str(Me.chkValvolaMiscelatrice))
		writer.WriteElementString("chkFlangiaBocchettone", Str(Me.chkFlangiaBocchettone))
		writer.WriteElementString("NStratiIsolanti", Str(Me.NStratiIsolanti))
		writer.WriteElementString("Lambda_G", Str(Me.Lambda_G))
		writer.WriteElementString("Diametro_est", Str(Me.Diametro_est))
		' Lambda and Diametro alternate six times under the same names; ReadXml relies on that
		' interleaving to put each value at the right index.
		For i As Short = 1 To 6
			writer.WriteElementString("Lambda", Str(Me.Lambda(i)))
			writer.WriteElementString("Diametro", Str(Me.Diametro(i)))
		Next
		writer.WriteElementString("Alfa", Str(Me.Alfa))
		writer.WriteElementString("Z", Str(Me.Z))
		writer.WriteElementString("E", Str(Me.E))
		writer.WriteElementString("calcoloUAutomatico", Str(Me.calcoloUAutomatico))
		writer.WriteElementString("Uutente", Str(Me.Uutente))
		writer.WriteElementString("cmbPrecalcolateIndex", Str(Me.cmbPrecalcolateIndex))
		' IDZR is written as IDZonaCompetenza and Appartenenza_2013 below as Tipologia_2013;
		' ReadXml uses the same names.
		writer.WriteElementString("IDZonaCompetenza", Str(Me.IDZR))

		writer.WriteElementString("ID_ZonaConfinante_2013", Str(Me.ID_ZonaConfinante_2013))
		writer.WriteElementString("ID_Opaca_2013", Str(Me.ID_Opaca_2013))
		writer.WriteElementString("Servizio_2013", Str(Me.Servizio_2013))
		writer.WriteElementString("Disposizione_2013", Str(Me.Disposizione_2013))
		writer.WriteElementString("Tipologia_2013", Str(Me.Appartenenza_2013))


		writer.WriteElementString("GUID_Ramificazione_2013", Me.GUID_Ramificazione_2013)
		writer.WriteElementString("GUID_TerminaleEmissione_tr_2013", Me.GUID_TerminaleEmissione_tr_2013)
		writer.WriteElementString("boolAMonteValvola_sc_2013", Str(Me.boolAMonteValvola_sc_2013))
		writer.WriteElementString("boolEscludiRecupero_2013", Str(Me.boolEscludiRecupero_2013))
		writer.WriteElementString("boolUiUeImposte_2013", Str(Me.boolUiUeImposte_2013))
		writer.WriteElementString("Ue_Imposta_2013", Str(Me.Ue_Imposta_2013))
		writer.WriteElementString("Ui_Imposta_2013", Str(Me.Ui_Imposta_2013))

		' One ID_ZR element per zone, possibly none; ReadXml loops while it sees that name.
		For Each IDZR As Integer In Me.listaID_ZoneClimatizzate_2013
			writer.WriteElementString("ID_ZR", Str(IDZR))
		Next

		' OUT writes its own elements here, so IDCened must stay after it.
		Me.OUT.WriteXml(writer)
		writer.WriteElementString("IDCened", Str(Me.IDCened))
	End Sub

	''' <summary>
	''' Reads elements in WriteXml's order; each field is set only when the current element has the
	''' expected name, so an absent element leaves the existing value and the reader stays put for
	''' the next test.
	''' </summary>
	Public Sub ReadXml(reader As System.Xml.XmlReader)
		On Error Resume Next

		If reader.Name = "GUID" Then Me.GUID = reader.ReadElementString("GUID")
		' ID, IDZona, ACS and Disposizione are read and discarded, so files containing them still
		' line up with the fields that follow.
		If reader.Name = "ID" Then reader.ReadElementString("ID")
		If reader.Name = "IDZona" Then reader.ReadElementString("IDZona")
		If reader.Name = "ACS" Then reader.ReadElementString("ACS")
		If reader.Name = "GUID_appartenenza" Then Me.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")
		If reader.Name = "Descrizione" Then Me.Descrizione = reader.ReadElementString("Descrizione")
		' Val returns a Double that is converted implicitly into the enum or Integer field.
		If reader.Name = "Tipo" Then Me.Tipo = Val(reader.ReadElementString("Tipo"))
		If reader.Name = "Lunghezza" Then Me.Lunghezza = Val(reader.ReadElementString("Lunghezza"))
		If reader.Name = "Disposizione" Then reader.ReadElementString("Disposizione")
		If reader.Name = "chkStaffaggiLinea" Then Me.chkStaffaggiLinea = CBool(reader.ReadElementString("chkStaffaggiLinea"))
		If reader.Name = "chkPompaCircolazione" Then Me.chkPompaCircolazione = CBool(reader.ReadElementString("chkPompaCircolazione"))
		If reader.Name = "chkValvolaMiscelatrice" Then Me.chkValvolaMiscelatrice = CBool(reader.ReadElementString("chkValvolaMiscelatrice"))
		If reader.Name = "chkFlangiaBocchettone" Then Me.chkFlangiaBocchettone = CBool(reader.ReadElementString("chkFlangiaBocchettone"))
		If reader.Name = "NStratiIsolanti" Then Me.NStratiIsolanti = Val(reader.ReadElementString("NStratiIsolanti"))
		If reader.Name = "Lambda_G" Then Me.Lambda_G = Val(reader.ReadElementString("Lambda_G"))
		If reader.Name = "Diametro_est" Then Me.Diametro_est = Val(reader.ReadElementString("Diametro_est"))
		' Each pass tries one Lambda then one Diametro, filling indices 1 to 6 only while the
		' element names keep alternating.
		For i As Short = 1 To 6
			If reader.Name = "Lambda" Then Me.Lambda(i) = Val(reader.ReadElementString("Lambda"))
			If reader.Name = "Diametro" Then Me.Diametro(i) = Val(reader.ReadElementString("Diametro"))
		Next
		If reader.Name = "Alfa" Then Me.Alfa = Val(reader.ReadElementString("Alfa"))
		If reader.Name = "Z" Then Me.Z = Val(reader.ReadElementString("Z"))
		If reader.Name = "E" Then Me.E = Val(reader.ReadElementString("E"))
		If reader.Name = "calcoloUAutomatico" Then Me.calcoloUAutomatico = CBool(reader.ReadElementString("calcoloUAutomatico"))
		If reader.Name = "Uutente" Then Me.Uutente = Val(reader.ReadElementString("Uutente"))
		If reader.Name = "cmbPrecalcolateIndex" Then Me.cmbPrecalcolateIndex = Val(reader.ReadElementString("cmbPrecalcolateIndex"))
		If reader.Name = "IDZonaCompetenza" Then Me.IDZR = Val(reader.ReadElementString("IDZonaCompetenza"))

		If reader.Name = "ID_ZonaConfinante_2013" Then Me.ID_ZonaConfinante_2013 = Val(reader.ReadElementString("ID_ZonaConfinante_2013"))
		If reader.Name = "ID_Opaca_2013" Then Me.ID_Opaca_2013 = Val(reader.ReadElementString("ID_Opaca_2013"))
		If reader.Name = "Servizio_2013" Then Me.Servizio_2013 = Val(reader.ReadElementString("Servizio_2013"))
		If reader.Name = "Disposizione_2013" Then Me.Disposizione_2013 = Val(reader.ReadElementString("Disposizione_2013"))
		If reader.Name = "Tipologia_2013" Then Me.Appartenenza_2013 = Val(reader.ReadElementString("Tipologia_2013"))
		If reader.Name = "GUID_Ramificazione_2013" Then Me.GUID_Ramificazione_2013 = reader.ReadElementString("GUID_Ramificazione_2013")
		If reader.Name = "GUID_TerminaleEmissione_tr_2013" Then Me.GUID_TerminaleEmissione_tr_2013 = reader.ReadElementString("GUID_TerminaleEmissione_tr_2013")
		If reader.Name = "boolAMonteValvola_sc_2013" Then Me.boolAMonteValvola_sc_2013 = CBool(reader.ReadElementString("boolAMonteValvola_sc_2013"))
		If reader.Name = "boolEscludiRecupero_2013" Then Me.boolEscludiRecupero_2013 = CBool(reader.ReadElementString("boolEscludiRecupero_2013"))
		If reader.Name = "boolUiUeImposte_2013" Then Me.boolUiUeImposte_2013 = CBool(reader.ReadElementString("boolUiUeImposte_2013"))
		If reader.Name = "Ue_Imposta_2013" Then Me.Ue_Imposta_2013 = Val(reader.ReadElementString("Ue_Imposta_2013"))
		If reader.Name = "Ui_Imposta_2013" Then Me.Ui_Imposta_2013 = Val(reader.ReadElementString("Ui_Imposta_2013"))

		' The list is replaced rather than appended to, so reading into an existing object does
		' not duplicate zones.
		Me.listaID_ZoneClimatizzate_2013 = New List(Of Integer)
		Do While reader.Name = "ID_ZR"
			Me.listaID_ZoneClimatizzate_2013.Add(Val(reader.ReadElementString("ID_ZR")))
		Loop


		' Hands the reader to OUT at the same point WriteXml did; IDCened is only picked up if OUT
		' leaves the reader on it.
		Me.OUT.ReadXml(reader)
		If reader.Name = "IDCened" Then Me.IDCened = Val(reader.ReadElementString("IDCened"))
	End Sub


	''' <summary>
	''' Builds a new pipe through the parameterless constructor, so the copy gets a fresh GUID while
	''' keeping owner, branch and zone links.
	''' </summary>
	Public Function Clone() As Object Implements System.ICloneable.Clone
		On Error Resume Next

		Dim cc As New clTubazione
		cc.GUID_appartenenza = Me.GUID_appartenenza
		cc.ID_ZonaConfinante_2013 = Me.ID_ZonaConfinante_2013 '26-10-2013
		cc.ID_Opaca_2013 = Me.ID_Opaca_2013 '26-10-2013
		cc.Servizio_2013 = Me.Servizio_2013 '10-11-2013
		cc.Disposizione_2013 = Me.Disposizione_2013 '10-11-2013
		cc.Appartenenza_2013 = Me.Appartenenza_2013 '13-11-2013
		cc.GUID_Ramificazione_2013 = Me.GUID_Ramificazione_2013 '13-11-2013
		cc.GUID_TerminaleEmissione_tr_2013 = Me.GUID_TerminaleEmissione_tr_2013
		cc.boolAMonteValvola_sc_2013 = Me.boolAMonteValvola_sc_2013 ' 14-11-2013
		cc.boolEscludiRecupero_2013 = Me.boolEscludiRecupero_2013 ' 28-11-2013
		cc.boolUiUeImposte_2013 = Me.boolUiUeImposte_2013
		cc.Ue_Imposta_2013 = Me.Ue_Imposta_2013
		cc.Ui_Imposta_2013 = Me.Ui_Imposta_2013
		' A new list, so editing the copy's zones does not change the original's.
		cc.listaID_ZoneClimatizzate_2013 = New List(Of Integer)(Me.listaID_ZoneClimatizzate_2013)

		' Prefixes the description with "Copia di " so the copy can be told apart in lists.
		cc.Descrizione = "Copia di " & Me.Descrizione
		cc.Tipo = Me.Tipo
		cc.Lunghezza = Me.Lunghezza
		cc.chkStaffaggiLinea = Me.chkStaffaggiLinea
		cc.chkPompaCircolazione = Me.chkPompaCircolazione
		cc.chkValvolaMiscelatrice = Me.chkValvolaMiscelatrice
		cc.chkFlangiaBocchettone = Me.chkFlangiaBocchettone
		cc.NStratiIsolanti = Me.NStratiIsolanti ' 20-11-2013
		cc.Lambda_G = Me.Lambda_G ' 20-11-2013
		cc.Diametro_est = Me.Diametro_est ' 20-11-2013
		' Copies layers 1 to 6 element by element into the copy's own arrays; index 0 is not
		' copied.
		For i As Short = 1 To 6 ' 20-11-2013
			cc.Lambda(i) = Me.Lambda(i)
			cc.Diametro(i) = Me.Diametro(i)
		Next

		cc.Alfa = Me.Alfa ' 13-12-2013
		cc.Z = Me.Z ' 20-11-2013
		cc.E = Me.E ' 20-11-2013
		cc.calcoloUAutomatico = Me.calcoloUAutomatico
		cc.Uutente = Me.Uutente
		cc.cmbPrecalcolateIndex = Me.cmbPrecalcolateIndex
		cc.IDZR = Me.IDZR

		' OUT is duplicated through its own Clone rather than shared.
		cc.OUT = Me.OUT.Clone  ' 20-11-2013
		cc.IDCened = Me.IDCened

		Return cc
	End Function


	''' <summary>
	''' Builds a service request document in memory and writes it to nomefilexmlIN, replacing any
	''' existing file. raff selects a second set of rules for several arguments.
	''' </summary>
	Public Sub ToXML_Cened20(nomefilexmlIN As String, raff As Boolean)
		On Error Resume Next
		Dim sb As New System.Text.StringBuilder
		' The declaration names UTF-8, which matches File.WriteAllText's default encoding.
		sb.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
		sb.AppendLine("<s:servizio xmlns:s=""http://www.cened.it/cenedplus2/servizi"" nome=""Tubi"">")
		sb.AppendLine("<s:input>")

		' With raff True the precalculated flag (2) depends on cmbPrecalcolateIndex being 6;
		' otherwise it depends on Tipo being Isolata_precalcolata. Any other case sends 1.
		If raff = True Then
			Call ToXML_Cened20_Argomento(sb, "trasmittanzaLineica", Str(IIf(cmbPrecalcolateIndex = 6, 2, 1)).Trim)
		Else
			Call ToXML_Cened20_Argomento(sb, "trasmittanzaLineica", Str(IIf(Me.Tipo = E_TIPO_TUBAZ.Isolata_precalcolata, 2, 1)).Trim)
		End If
		' Codes are inverted compared to the Boolean: 1 for insulated, 2 for not insulated. Trim
		' removes the leading space Str adds to non-negative numbers.
		Call ToXML_Cened20_Argomento(sb, "presenzaIsolamento", Str(IIf(Me.Isolata = False, 2, 1)).Trim)
		Call ToXML_Cened20_Argomento(sb, "ambienteTransito", Str(Me.AmbienteTransitoCENED).Trim)
		' The four fitting flags go out as Str of the Booleans, not as the lowercase true/false
		' used for tubazioniAccoppiate.
		Call ToXML_Cened20_Argomento(sb, "interruzionePerFlangeBocchettoni", Str(Me.chkFlangiaBocchettone).Trim)
		Call ToXML_Cened20_Argomento(sb, "interruzionePerPompe", Str(Me.chkPompaCircolazione).Trim)
		Call ToXML_Cened20_Argomento(sb, "interruzionePerStaffaggi", Str(Me.chkStaffaggiLinea).Trim)
		Call ToXML_Cened20_Argomento(sb, "interruzionePerValvole", Str(Me.chkValvolaMiscelatrice).Trim)

		' Sent in millimetres as entered, without CalcolaU's division by 1000.
		Call ToXML_Cened20_Argomento(sb, "d", Str(Me.Diametro_est).Trim)

		' With raff True layers go out only when cmbPrecalcolateIndex > 0 and carry a posStrato;
		' otherwise only for insulated, non-precalculated pipes. Layer i reads Diametro(i) and
		' Lambda(i) from index 1.
		If raff = True Then
			If Me.NStratiIsolanti > 0 AndAlso Me.cmbPrecalcolateIndex > 0 Then ' lo lascio cmbPrecalcolaToIndex
				For i As Integer = 0 To (Me.NStratiIsolanti - 1)
					sb.AppendLine("<s:argomento nome=""strato[" & (i + 1).ToString & "]"">")
					Call ToXML_Cened20_Argomento(sb, "d_i", Str(Me.Diametro(i + 1)).Trim)
					Call ToXML_Cened20_Argomento(sb, "lambda_i", Str(Me.Lambda(i + 1)).Trim)
					Call ToXML_Cened20_Argomento(sb, "posStrato", Str(i + 1).Trim)
					sb.AppendLine("</s:argomento>")
				Next
			End If
		Else
			If Me.NStratiIsolanti > 0 AndAlso Me.Isolata = True AndAlso Me.Tipo <> E_TIPO_TUBAZ.Isolata_precalcolata Then
				For i As Integer = 0 To (Me.NStratiIsolanti - 1)
					sb.AppendLine("<s:argomento nome=""strato[" & (i + 1).ToString & "]"">")
					Call ToXML_Cened20_Argomento(sb, "d_i", Str(Me.Diametro(i + 1)).Trim)
					Call ToXML_Cened20_Argomento(sb, "lambda_i", Str(Me.Lambda(i + 1)).Trim)
					sb.AppendLine("</s:argomento>")
				Next
			End If
		End If

		' Select Case 
		Select Case Me.AmbienteTransitoCENED
			' Embedded pipes send Lambda_G as lambda_g and buried ones (4) send the same value as
			' lambda_t; categories 1, 2 and 0 add no ground data.
			Case 3
				Call ToXML_Cened20_Argomento(sb, "lambda_g", Str(Me.Lambda_G).Trim)
				Call ToXML_Cened20_Argomento(sb, "tubazioniAccoppiate", IIf(Me.Tipo = E_TIPO_TUBAZ.Tubazione_in_coppia_incassata_nella_muratura_o_interrata, "true", "false"))
				Call ToXML_Cened20_Argomento(sb, "z", Str(Me.Z).Trim)
				' Spacing e is sent only with raff True, though the coupled flag is sent in both
				' modes.
				If raff = True Then Call ToXML_Cened20_Argomento(sb, "e", Str(Me.E).Trim)
				' Only precalculated pipes state whether the structure is insulated, via
				' TubazioneInMuraturaCENED.
				If Me.Tipo = E_TIPO_TUBAZ.Isolata_precalcolata Then Call ToXML_Cened20_Argomento(sb, "tubazioniInMuratura", Str(Me.TubazioneInMuraturaCENED).Trim)

			Case 4
				Call ToXML_Cened20_Argomento(sb, "lambda_t", Str(Me.Lambda_G).Trim)
				Call ToXML_Cened20_Argomento(sb, "tubazioniAccoppiate", IIf(Me.Tipo = E_TIPO_TUBAZ.Tubazione_in_coppia_incassata_nella_muratura_o_interrata, "true", "false"))
				Call ToXML_Cened20_Argomento(sb, "z", Str(Me.Z).Trim)
				If raff = True Then Call ToXML_Cened20_Argomento(sb, "e", Str(Me.E).Trim)

		End Select

		sb.AppendLine("</s:input>")
		sb.AppendLine("</s:servizio>")

		' On Error Resume Next means a write failure leaves no file and raises nothing to the
		' caller.
		IO.File.WriteAllText(nomefilexmlIN, sb.ToString)
	End Sub

	''' <summary>
	''' Appends one self-closing argomento element; nome and valore are placed inside double-quoted
	''' attributes exactly as given.
	''' </summary>
	Private Sub ToXML_Cened20_Argomento(ByRef sb As System.Text.StringBuilder, nome As String, valore As String)
		On Error Resume Next
		sb.AppendLine("<s:argomento nome=""" & nome & """ valore=""" & valore & """/>")
	End Sub


#End Region

End Class
