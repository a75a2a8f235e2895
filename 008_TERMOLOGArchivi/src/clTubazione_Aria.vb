' Models one air duct section: what it belongs to (owning entity GUID, branch GUID, service), its
' geometry and insulation, its flow data and its links to climate zones, plus shared lookups that
' turn its enums into display strings and back. The object can be saved in two ways. XmlSerializer
' uses the short x-named attributes and elements, while WriteXml and ReadXml exchange a separate
' series of named elements that must be read back in the order they were written. Clone makes a
' copy with a fresh GUID. Every method except WriteXml, and the Alfa getter, runs under On Error
' Resume Next, so a failing statement is skipped instead of raising an error.
Imports System.Xml.Serialization

''' <summary>
''' XmlRoot names the root element when XmlSerializer handles this type. The class does not
''' implement IXmlSerializable, so XmlSerializer ignores WriteXml and ReadXml and uses the
''' attributes on the properties.
''' </summary>
<XmlRoot("TubozAria")> _
<Serializable()> _
Public Class clTubazione_Aria
	Implements ICloneable


#Region "Costruttori"
	''' <summary>
	''' XmlSerializer and Clone both build instances through this constructor. It only assigns a new
	''' GUID, and every other property keeps its initializer.
	''' </summary>
	Sub New()
		On Error Resume Next

		' Istanzio nuovo GUID
		Me.GUID = System.Guid.NewGuid().ToString()
	End Sub
	''' <summary>
	''' Gives the instance a new GUID and records the owning entity, service, ownership kind and
	''' branch. All other properties keep their defaults.
	''' </summary>
	Sub New(ByVal _GUID_appartenenza As String, ByVal _Servizio As ClGlobal.E_SERVIZIO, ByVal _Appartenenza As E_APPARTENENZA, ByVal _GUID_Ramificazione As String)
		On Error Resume Next

		' Istanzio nuovo GUID
		Me.GUID = System.Guid.NewGuid().ToString()

		Me.GUID_appartenenza = _GUID_appartenenza
		Me.Servizio = _Servizio
		Me.Appartenenza = _Appartenenza
		Me.GUID_Ramificazione = _GUID_Ramificazione
	End Sub
#End Region

#Region "Routine di servizio"
	''' <summary>
	''' Returns 0.04 for the four listed dispositions. Any other value is never assigned, so the
	''' function returns 0, the Double default. That covers both 3 m and 6 m interior cases and
	''' values 6 to 11.
	''' </summary>
	Public Shared Function Rse(ByVal _Disposizione_ As E_Disposizione) As Double
		' --------------------------------------------------------
		' Ritorna la resistenza dello strato superficiale esterno 
		' --------------------------------------------------------

		On Error Resume Next

		Select Case _Disposizione_

			Case E_Disposizione.Ambiente_esterno_H
				Rse = 0.04

			Case E_Disposizione.Ambiente_esterno_canali_esposti_al_sole_C
				Rse = 0.04

			Case E_Disposizione.Ambiente_esterno_rivestimento_canali_protetti_dal_sole_C
				Rse = 0.04

			Case E_Disposizione.Locale_interno_non_climatizzato_H
				Rse = 0.04

		End Select

	End Function

	''' <summary>
	''' Matches the exact label text. A string that matches no label reaches End Function without a
	''' Return, so the result is the enum's zero value, Teatri_e_auditorium. For example,
	''' "Industrie" gives Industrie (5).
	''' </summary>
	Public Shared Function E_Applicazioni_DaString_aEnum(ByVal _Applicazioni_ As String) As E_Applicazioni

		On Error Resume Next

		' Mappatura
		Select Case _Applicazioni_

			Case "Teatri e auditorium"
				Return E_Applicazioni.Teatri_e_auditorium

			Case "Appartamenti, alberghi e ospedali"
				Return E_Applicazioni.Appartamenti_alberghi_e_ospedali

			Case "Uffici privati, uffici direzionali e biblioteche"
				Return E_Applicazioni.Uffici_privati_uffici_direzionali_e_biblioteche

			Case "Uffici aperti, ristoranti e banche"
				Return E_Applicazioni.Uffici_aperti_ristoranti_e_banche

			Case "Bar e magazzini"
				Return E_Applicazioni.Bar_e_magazzini

			Case "Industrie"
				Return E_Applicazioni.Industrie

		End Select

	End Function

	''' <summary>
	''' Inverse of E_Applicazioni_DaString_aEnum. ALTRO and Manuale have no label, so for them the
	''' function returns Nothing.
	''' </summary>
	Public Shared Function E_Applicazioni_DaEnum_aString(ByVal _Applicazioni_ As E_Applicazioni) As String

		On Error Resume Next

		' Mappatura
		Select Case _Applicazioni_

			Case E_Applicazioni.Teatri_e_auditorium
				Return "Teatri e auditorium"

			Case E_Applicazioni.Appartamenti_alberghi_e_ospedali
				Return "Appartamenti, alberghi e ospedali"

			Case E_Applicazioni.Uffici_privati_uffici_direzionali_e_biblioteche
				Return "Uffici privati, uffici direzionali e biblioteche"

			Case E_Applicazioni.Uffici_aperti_ristoranti_e_banche
				Return "Uffici aperti, ristoranti e banche"

			Case E_Applicazioni.Bar_e_magazzini
				Return "Bar e magazzini"

			Case E_Applicazioni.Industrie
				Return "Industrie"


		End Select

	End Function

	''' <summary>
	''' Unknown text falls through to the zero value, Chiaro, which is also the colour Alfa uses as
	''' its fallback.
	''' </summary>
	Public Shared Function E_Colorazione_Canale_DaString_aEnum(ByVal _Colorazione_Canale_ As String) As E_Colorazione_Canale

		On Error Resume Next

		' Mappatura
		Select Case _Colorazione_Canale_

			Case "Chiaro"
				Return E_Colorazione_Canale.Chiaro

			Case "Medio"
				Return E_Colorazione_Canale.Medio

			Case "Scuro"
				Return E_Colorazione_Canale.Scuro

		End Select

	End Function

	''' <summary>
	''' SENZA_CLASSIFICAZIONE and Default have no label and return Nothing.
	''' </summary>
	Public Shared Function E_Colorazione_Canale_DaEnum_aString(ByVal _Colorazione_Canale_ As E_Colorazione_Canale) As String

		On Error Resume Next

		Select Case _Colorazione_Canale_

			Case E_Colorazione_Canale.Chiaro
				Return "Chiaro"

			Case E_Colorazione_Canale.Medio
				Return "Medio"

			Case E_Colorazione_Canale.Scuro
				Return "Scuro"

		End Select


	End Function

	''' <summary>
	''' Only the first two values have labels. Any other text returns Condotta_di_estrazione (0).
	''' </summary>
	Public Shared Function E_Tipologia_DaString_aEnum(ByVal _Tipologia_ As String) As E_Tipologia

		On Error Resume Next

		' Mappatura
		Select Case _Tipologia_

			Case "Condotta di estrazione"
				Return E_Tipologia.Condotta_di_estrazione

			Case "Condotta di immissione"
				Return E_Tipologia.Condotta_di_immissione

		End Select

	End Function

	''' <summary>
	''' PrimarioRamificato, PrimarioAnulare and the two register kinds (values 2 to 5) return
	''' Nothing.
	''' </summary>
	Public Shared Function E_Tipologia_DaEnum_aString(ByVal _Tipologia_ As E_Tipologia) As String

		On Error Resume Next

		Select Case _Tipologia_
			Case E_Tipologia.Condotta_di_estrazione
				Return "Condotta di estrazione"

			Case E_Tipologia.Condotta_di_immissione
				Return "Condotta di immissione"

		End Select
	End Function

	''' <summary>
	''' Six labels map to values 0 to 5. Unknown text returns value 0,
	''' Ambiente_esterno_rivestimento_canali_protetti_dal_sole_C, not Ambiente_esterno_H, even
	''' though "Ambiente esterno" is the first label listed.
	''' </summary>
	Public Shared Function E_Disposizione_DaString_aEnum(ByVal _Disposizione_ As String) As E_Disposizione

		On Error Resume Next

		Select Case _Disposizione_
			Case "Ambiente esterno"
				Return E_Disposizione.Ambiente_esterno_H


			Case "Ambiente esterno canali esposti al sole"
				Return E_Disposizione.Ambiente_esterno_canali_esposti_al_sole_C


			Case "Ambiente esterno rivestimento canali protetti dal sole"
				Return E_Disposizione.Ambiente_esterno_rivestimento_canali_protetti_dal_sole_C


			Case "Locale interno non climatizzato"
				Return E_Disposizione.Locale_interno_non_climatizzato_H


			Case "Locale interno non climatizzato - altezza 3 m"
				Return E_Disposizione.Locale_interno_non_climatizzato_3m_C


			Case "Locale interno non climatizzato - altezza 6 m"
				Return E_Disposizione.Locale_interno_non_climatizzato_6m_C


		End Select

	End Function

	''' <summary>
	''' Values 6 to 11 have no label and return Nothing.
	''' </summary>
	Public Shared Function E_Disposizione_DaEnum_aString(ByVal _Disposizione_ As E_Disposizione) As String

		On Error Resume Next

		' Mappatura
		Select Case _Disposizione_

			Case E_Disposizione.Ambiente_esterno_H
				Return "Ambiente esterno"


			Case E_Disposizione.Ambiente_esterno_canali_esposti_al_sole_C
				Return "Ambiente esterno canali esposti al sole"

			Case E_Disposizione.Ambiente_esterno_rivestimento_canali_protetti_dal_sole_C
				Return "Ambiente esterno rivestimento canali protetti dal sole"

			Case E_Disposizione.Locale_interno_non_climatizzato_H
				Return "Locale interno non climatizzato"

			Case E_Disposizione.Locale_interno_non_climatizzato_3m_C
				Return "Locale interno non climatizzato - altezza 3 m"

			Case E_Disposizione.Locale_interno_non_climatizzato_6m_C
				Return "Locale interno non climatizzato - altezza 6 m"


		End Select


	End Function

#End Region

#Region "Proprieta pubbliche"
	<XmlAttribute("x1")> _
	Public Property GUID As String = ""

	<XmlAttribute("x2")> _
	Public Property Descrizione As String = "Nuovo tratto tubo"
	<XmlAttribute("x3")> _
	Public Property Tipologia As E_Tipologia = E_Tipologia.Condotta_di_estrazione

	''' <summary>
	''' Has no initializer, so it holds the enum's zero value unless the four-argument constructor,
	''' ReadXml or Clone sets it.
	''' </summary>
	<XmlAttribute("x4")> _
	Public Property Servizio As ClGlobal.E_SERVIZIO


	<XmlAttribute("x5")> _
	Public Property GUID_appartenenza As String = ""		'GUID dell'entita che genera gli elementi di questo tubo (PDC, ud, cliente)
															'Nel caso di distribuzione questo parametro contiene la stazione di destinazione


	<XmlAttribute("x6")> _
	Public Property Appartenenza As E_APPARTENENZA = E_APPARTENENZA.Di_SI		'Le possibile appartenenze sono
															'0-Utenza_B
															'1-Tubo_Di_SI

	<XmlAttribute("x7")> _
	Public Property GUID_Ramificazione As String = ""		'GUID della ramificazione nella quale è presente il Tubo (0 se si tratta di Tubo di SI)
															' Nel caso di distribuzione questo parametro è irrilevante



	<XmlAttribute("x8")> _
	Public Property Disposizione As E_Disposizione


	<XmlAttribute("x9")> _
	Public Property cmbColorazioneCanale As E_Colorazione_Canale = E_Colorazione_Canale.Chiaro

	''' <summary>
	''' Maps the colour to 0.3, 0.6 or 0.9, returned boxed as Object. XmlSerializer skips it because
	''' it is read-only, and it is derived, so it is never stored.
	''' </summary>
	Public ReadOnly Property Alfa As Object
		Get
			Select Case cmbColorazioneCanale
				Case E_Colorazione_Canale.Chiaro
					Return 0.3

				Case E_Colorazione_Canale.Medio
					Return 0.6

				Case E_Colorazione_Canale.Scuro
					Return 0.9

			End Select

			' Reached for SENZA_CLASSIFICAZIONE and Default, which get the same value as Chiaro.
			Return 0.3

		End Get
	End Property


	'serra
	<XmlAttribute("x10")> _
	Public Property ID_ZNR_Serra As Integer

	<XmlAttribute("x11")> _
	Public Property Lunghezza As Double

	<XmlAttribute("x12")> _
	Public Property DiametroInterno As Double

	<XmlAttribute("x13")> _
	Public Property boolRicavaDiametroInterno As Boolean = False


	<XmlAttribute("x14")> _
	Public Property q As Double 'portata

	<XmlAttribute("x15")> _
	Public Property cmbApplicazioni As E_Applicazioni = E_Applicazioni.Teatri_e_auditorium
	<XmlAttribute("x16")> _
	Public Property ConnessioneLogica As Boolean

	''' <summary>
	''' 3.5 equals the figure noted beside Teatri_e_auditorium, which is the default of
	''' cmbApplicazioni.
	''' </summary>
	<XmlAttribute("x17")> _
	Public Property v As Double = 3.5
	<XmlAttribute("x18")> _
	Public Property boolCondottaRettangolare As Boolean = False

	<XmlAttribute("x19")> _
	Public Property base As Double

	<XmlAttribute("x20")> _
	Public Property altezza As Double
	<XmlAttribute("x21")> _
	Public Property DiametroEsternoEquivalente As Double
	<XmlAttribute("x22")> _
	Public Property boolCondutturaIsolata As Boolean = False

	<XmlAttribute("x23")> _
	Public Property Spessore As Double

	<XmlAttribute("x24")> _
	Public Property LambdaD As Double

	<XmlAttribute("x25")> _
	Public Property U As Double

	<XmlAttribute("x26")> _
	Public Property bool_Canale_Di_SI_Principale As Boolean = True 'Utilizzato in un canale interrato che da origine a più sottocanali. In questo canale il mio calcolatore li analizza tutti come un canale unico; quando arrivo al tratto che effettua il cambio del verso del flusso d'aria allora ho valorizzato questo parametro a false in modo tale da ricordarmi che sono arrivato al cambio del verso del flusso d'aria e quindi li considero tutti come sottocanali. Non si sa se ho utilizzato sempre questa tecnica non per troppo "ingegnosa" all'interno della libreria Calcolatore Termoidraulico.

	''' <summary>
	''' XmlElement on a list writes each item as its own repeated x27 element with no wrapper
	''' element around them.
	''' </summary>
	<XmlElement("x27")> _
	Public Property listaID_ZoneClimatizzate As New List(Of Integer)

	<XmlElement("x28")> _
	Public Property listaGUID_Canali_di_distribuzione_alla_zona As New List(Of String)

	''' <summary>
	''' XmlSerializer stores OUT under "out", but WriteXml does not write it and Clone does not copy
	''' it.
	''' </summary>
	<XmlElement("out")> _
	Public Property OUT As New clTubazione_Aria_OUTPUT


	''' <summary>
	''' Writes one element per property in a fixed order. ReadXml checks names in the same order and
	''' never steps back, so a new field must go at the same position in both methods. Numbers go
	''' through Str, which always uses a period as the decimal separator and puts a leading space
	''' before non-negative values. For example, Lunghezza 2.5 becomes " 2.5" and Tipologia
	''' Condotta_di_immissione becomes " 1".
	''' </summary>
	Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

		writer.WriteElementString("GUID", Me.GUID)

		writer.WriteElementString("Descrizione", Me.Descrizione)
		writer.WriteElementString("Tipologia", Str(Me.Tipologia))
		writer.WriteElementString("GUID_appartenenza", Me.GUID_appartenenza)
		writer.WriteElementString("Appartenenza", Str(Me.Appartenenza))
		writer.WriteElementString("GUID_Ramificazione", Me.GUID_Ramificazione)
		writer.WriteElementString("Disposizione", Str(Me.Disposizione))
		writer.WriteElementString("cmbColorazioneCanale", Str(Me.cmbColorazioneCanale))
		writer.WriteElementString("ID_ZNR_Serra", Str(Me.ID_ZNR_Serra))
		writer.WriteElementString("Lunghezza", Str(Me.Lunghezza))
		writer.WriteElementString("DiametroInterno", Str(Me.DiametroInterno))
		writer.WriteElementString("boolRicavaDiametroInterno", Str(Me.boolRicavaDiametroInterno))
		writer.WriteElementString("q", Str(Me.q))
		writer.WriteElementString("cmbApplicazioni", Str(Me.cmbApplicazioni))
		writer.WriteElementString("v", Str(Me.v))
		writer.WriteElementString("boolCondottaRettangolare", Str(Me.boolCondottaRettangolare))
		writer.WriteElementString("base", Str(Me.base))
		writer.WriteElementString("altezza", Str(Me.altezza))
		writer.WriteElementString("DiametroEsternoEquivalente", Str(Me.DiametroEsternoEquivalente))
		writer.WriteElementString("boolCondutturaIsolata", Str(Me.boolCondutturaIsolata))
		writer.WriteElementString("Spessore", Str(Me.Spessore))
		writer.WriteElementString("LambdaD", Str(Me.LambdaD))
		writer.WriteElementString("U", Str(Me.U))
		' The element is written only when the value is True. ReadXml treats a missing "c" as
		' False.
		If Me.ConnessioneLogica = True Then writer.WriteElementString("c", CStr(Me.ConnessioneLogica))

		writer.WriteElementString("bool_Canale_Di_SI_Principale", Str(Me.bool_Canale_Di_SI_Principale))
		' Each zone id becomes its own ID_ZR element, so an empty list writes none. GUID_Tubo
		' elements follow in the same way.
		For Each Item As Integer In Me.listaID_ZoneClimatizzate
			writer.WriteElementString("ID_ZR", Str(Item))
		Next
		For Each Item As String In Me.listaGUID_Canali_di_distribuzione_alla_zona
			writer.WriteElementString("GUID_Tubo", Item)
		Next


		' Written with CStr instead of Str, so it has no leading space, and it must stay last to
		' match ReadXml.
		writer.WriteElementString("Servizio", CStr(CInt(Me.Servizio)))

	End Sub


	''' <summary>
	''' The reader must be on the first element WriteXml produced. Each If tests the current element
	''' name, and on a match ReadElementString consumes that element and moves forward. A missing
	''' element is simply passed over, but one out of order stops the reader before it, and every
	''' later test then fails. Val tolerates Str's leading space and returns 0 for text that is not
	''' numeric.
	''' </summary>
	Sub ReadXml(ByVal reader As System.Xml.XmlReader)

		' A conversion that fails, such as CBool on unexpected text, skips only that statement and
		' leaves the property as it was.
		On Error Resume Next

		If reader.Name = "GUID" Then
			Me.GUID = reader.ReadElementString("GUID")
		End If
		If reader.Name = "Descrizione" Then
			Me.Descrizione = reader.ReadElementString("Descrizione")
		End If

		If reader.Name = "Tipologia" Then
			' The Double from Val is cut to an Integer and assigned to the enum without checking
			' that it is a defined member.
			Me.Tipologia = CInt(Val(reader.ReadElementString("Tipologia")))
		End If
		If reader.Name = "GUID_appartenenza" Then
			Me.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")
		End If
		If reader.Name = "Appartenenza" Then
			Me.Appartenenza = CInt(Val(reader.ReadElementString("Appartenenza")))
		End If

		If reader.Name = "GUID_Ramificazione" Then
			Me.GUID_Ramificazione = reader.ReadElementString("GUID_Ramificazione")
		End If
		If reader.Name = "Disposizione" Then
			Me.Disposizione = CInt(Val(reader.ReadElementString("Disposizione")))
		End If
		If reader.Name = "cmbColorazioneCanale" Then
			Me.cmbColorazioneCanale = CInt(Val(reader.ReadElementString("cmbColorazioneCanale")))
		End If
		If reader.Name = "ID_ZNR_Serra" Then
			Me.ID_ZNR_Serra = CInt(Val(reader.ReadElementString("ID_ZNR_Serra")))
		End If
		If reader.Name = "Lunghezza" Then
			Me.Lunghezza = Val(reader.ReadElementString("Lunghezza"))
		End If
		If reader.Name = "DiametroInterno" Then
			Me.DiametroInterno = Val(reader.ReadElementString("DiametroInterno"))
		End If
		If reader.Name = "boolRicavaDiametroInterno" Then
			Me.boolRicavaDiametroInterno = CBool(reader.ReadElementString("boolRicavaDiametroInterno"))
		End If


		If reader.Name = "q" Then
			Me.q = Val(reader.ReadElementString("q"))
		End If

		If reader.Name = "cmbApplicazioni" Then
			Me.cmbApplicazioni = CInt(Val(reader.ReadElementString("cmbApplicazioni")))
		End If

		If reader.Name = "v" Then
			Me.v = Val(reader.ReadElementString("v"))
		End If
		If reader.Name = "boolCondottaRettangolare" Then
			Me.boolCondottaRettangolare = CBool(reader.ReadElementString("boolCondottaRettangolare"))
		End If
		If reader.Name = "base" Then
			Me.base = Val(reader.ReadElementString("base"))
		End If
		If reader.Name = "altezza" Then
			Me.altezza = Val(reader.ReadElementString("altezza"))
		End If
		If reader.Name = "DiametroEsternoEquivalente" Then
			Me.DiametroEsternoEquivalente = Val(reader.ReadElementString("DiametroEsternoEquivalente"))
		End If

		If reader.Name = "boolCondutturaIsolata" Then
			Me.boolCondutturaIsolata = CBool(reader.ReadElementString("boolCondutturaIsolata"))
		End If

		If reader.Name = "Spessore" Then
			Me.Spessore = Val(reader.ReadElementString("Spessore"))
		End If
		If reader.Name = "LambdaD" Then
			Me.LambdaD = Val(reader.ReadElementString("LambdaD"))
		End If
		If reader.Name = "U" Then
			Me.U = Val(reader.ReadElementString("U"))
		End If

		If reader.Name = "c" Then
			Me.ConnessioneLogica = CBool(reader.ReadElementString("c"))
		Else
			' Resets the flag when "c" is absent, so a reused instance does not keep True from an
			' earlier read.
			Me.ConnessioneLogica = False
		End If

		If reader.Name = "bool_Canale_Di_SI_Principale" Then
			Me.bool_Canale_Di_SI_Principale = CBool(reader.ReadElementString("bool_Canale_Di_SI_Principale"))
		End If

		' Replaces the list before filling it, so reading twice does not append duplicates. The
		' loop takes consecutive ID_ZR elements, so three in a row give three items.
		Me.listaID_ZoneClimatizzate = New List(Of Integer)
		While reader.Name = "ID_ZR"
			Me.listaID_ZoneClimatizzate.Add(CInt(Val(reader.ReadElementString("ID_ZR"))))
		End While

		Me.listaGUID_Canali_di_distribuzione_alla_zona = New List(Of String)

		While reader.Name = "GUID_Tubo"
			Me.listaGUID_Canali_di_distribuzione_alla_zona.Add(reader.ReadElementString("GUID_Tubo"))

		End While

		If reader.Name = "Servizio" Then
			' Uses CInt without Val, so text that is not numeric raises an error and On Error
			' leaves Servizio unchanged.
			Me.Servizio = CInt(reader.ReadElementString("Servizio"))
		End If

	End Sub

	''' <summary>
	''' Builds the copy through the parameterless constructor and copies scalar properties one by
	''' one. The two lists and OUT are not copied, so the copy starts with new empty ones.
	''' </summary>
	Public Function Clone() As Object Implements ICloneable.Clone
		' ----------------------------------------------------------------
		' Ritorna una copia della Classe con un nuovo GUID
		' ----------------------------------------------------------------

		On Error Resume Next

		Dim i As New clTubazione_Aria

		' genero nuovo GUID
		i.GUID = System.Guid.NewGuid().ToString()

		' Prefixes the description, so a section named "Tratto A" produces a copy named "Copia di
		' Tratto A".
		i.Descrizione = "Copia di " & Me.Descrizione
		i.Tipologia = Me.Tipologia
		i.Servizio = Me.Servizio

		i.GUID_appartenenza = Me.GUID_appartenenza
		i.Appartenenza = Me.Appartenenza
		i.GUID_Ramificazione = Me.GUID_Ramificazione
		i.Disposizione = Me.Disposizione
		i.cmbColorazioneCanale = Me.cmbColorazioneCanale
		i.ID_ZNR_Serra = Me.ID_ZNR_Serra
		i.Lunghezza = Me.Lunghezza
		i.DiametroInterno = Me.DiametroInterno
		i.boolRicavaDiametroInterno = Me.boolRicavaDiametroInterno
		i.q = Me.q

		i.cmbApplicazioni = Me.cmbApplicazioni
		i.v = Me.v

		i.boolCondottaRettangolare = Me.boolCondottaRettangolare
		i.base = Me.base
		i.altezza = Me.altezza

		i.DiametroEsternoEquivalente = Me.DiametroEsternoEquivalente

		i.boolCondutturaIsolata = Me.boolCondutturaIsolata
		i.Spessore = Me.Spessore
		i.LambdaD = Me.LambdaD
		i.U = Me.U

		i.ConnessioneLogica = Me.ConnessioneLogica
		i.bool_Canale_Di_SI_Principale = Me.bool_Canale_Di_SI_Principale

		Return i

	End Function


#End Region

#Region "Enumerazioni"

	''' <summary>
	''' Saved as integers by WriteXml and by x6, so renumbering these values would change what
	''' already-saved data means.
	''' </summary>
	Public Enum E_APPARTENENZA
		Di_Utenza_Secondario = 0
		Di_SI = 1
		' named by 021's UNI/TS 11300 calculation
		NON_DEFINITA = 2
	End Enum

	Public Enum E_Tipologia
		Condotta_di_estrazione = 0
		Condotta_di_immissione = 1
		' named by 021's UNI/TS 11300 calculation
		PrimarioRamificato = 2
		PrimarioAnulare = 3
		' the duct kinds 021's SaCe certificate export names (straight ducts and registers)
		RETTILINEO = 4
		REGISTRO_DI_TIPO_RETTOLINEO_CIRCOLARE_CON_PRESA_RETTANGOLARE = 5
	End Enum

	''' <summary>
	''' Only values 0 to 5 have display labels. The numbers in the trailing comments are not used
	''' anywhere in the code.
	''' </summary>
	Public Enum E_Applicazioni
		Teatri_e_auditorium = 0 '3.5
		Appartamenti_alberghi_e_ospedali = 1 '4
		Uffici_privati_uffici_direzionali_e_biblioteche = 2 '5
		Uffici_aperti_ristoranti_e_banche = 3 '5.5
		Bar_e_magazzini = 4
		Industrie = 5
		' named by 021's UNI/TS 11300 calculation
		ALTRO = 6
		Manuale = 7
	End Enum

	''' <summary>
	''' The numbering does not follow the order of the labels in the string mappings. Values are
	''' stored as integers, so reordering them would change what saved files mean.
	''' </summary>
	Public Enum E_Disposizione
		Ambiente_esterno_rivestimento_canali_protetti_dal_sole_C = 0    'Se l'aria è resa immobile dentro la condotta
		Ambiente_esterno_canali_esposti_al_sole_C = 1
		Ambiente_esterno_H = 2											'Se l'aria è in movimento dentro la condotta
		Locale_interno_non_climatizzato_H = 3							'Se l'aria è in movimento dentro la condotta
		Locale_interno_non_climatizzato_3m_C = 4
		Locale_interno_non_climatizzato_6m_C = 5                        'Se l'aria è resa immobile dentro la condotta
		' named by 021's UNI/TS 11300 calculation
		INCASSATA_PARETE = 6
		Parallelo = 7
		a_vista = 8
		su_tetto = 9
		in_traccia_in_aderenza_su_superficie_controterra = 10
		in_traccia_all_interno_di_superficie_controterra = 11
	End Enum

	''' <summary>
	''' Alfa gives values 0 to 2 their own figure and treats 3 and 4 like Chiaro.
	''' </summary>
	Public Enum E_Colorazione_Canale
		Chiaro = 0
		Medio = 1
		Scuro = 2
		' named by 021's UNI/TS 11300 calculation
		SENZA_CLASSIFICAZIONE = 3
		[Default] = 4
	End Enum


#End Region


End Class
