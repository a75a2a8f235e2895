' Holds a precomputed building structure (wall, floor, roof, door and others) with its
' transmittance U, twelve optional monthly values, surface coefficients and catalogue data. It
' moves that structure between the SQL Server Compact table Precalcolate, an XML form and a CENED2
' request file. The RetrieveFrom methods set NomeDB before RecuperaDatiPrecalcolata maps the row,
' so the archive-or-project choice is known while defaults are filled. The writeOnDB overloads
' pick insert or update, take the SQL from writeOnDB_Insert or writeOnDB_Update and bind values in
' saveDataOnRecord under shared names @_c1 to @_c89. Ulimite and CreaConULimite get a limit
' transmittance from ULimiteStruttura.
Imports System.Data.SqlServerCe
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi.ULimiteStruttura
Imports TERMOLOG.Archivi.BonusFiscali

Namespace Elementi
	''' <summary>
	''' Serializable is required by Clone, which copies through BinaryFormatter; IXmlSerializable
	''' makes XmlSerializer go through the hand-written WriteXml and ReadXml below.
	''' </summary>
	<Serializable()> _
	Public Class Precalcolata
        Inherits Base
		Implements IXmlSerializable, ICloneable

#Region "Variabili"

		''' <summary>
		''' Temporary folder handed to each ULimiteStruttura built by Ulimite and CreaConULimite;
		''' only the two-argument constructor sets it, so it stays Nothing after the parameterless
		''' one.
		''' </summary>
		Private pFoldertemp As String

#End Region

#Region "Proprieta"

        ''' <summary>
        ''' Stored in the sync column; in XML it is written only when True, and ReadXml resets it to
        ''' False when the element is absent.
        ''' </summary>
        Public Property Sync As Boolean

        ''' <summary>
        ''' Surface coefficients persisted in the hre, hce, hri and hci columns; the constructors
        ''' preset them through initH, and RecuperaDatiPrecalcolata overwrites each one only when
        ''' its column is not null.
        ''' </summary>
        Public Property hre As Double
        Public Property hce As Double
        Public Property hri As Double
        Public Property hci As Double

        Public Property SchemaUtente As Boolean

        ''' <summary>
        ''' Keli1 to Keli5 and Heli1 to Heli4 are only loaded from and saved to their columns; no
        ''' calculation in this class reads them.
        ''' </summary>
        Public Property Keli1 As Double
        Public Property Keli2 As Double
        Public Property Keli3 As Double
        Public Property Keli4 As Double
        Public Property Keli5 As Double

        Public Property Heli1 As Double
        Public Property Heli2 As Double
        Public Property Heli3 As Double
        Public Property Heli4 As Double

        ''' <summary>
        ''' AlfaSol and its UsaAlfaSol switch live only in the database columns of the same names
        ''' and are not part of the XML form.
        ''' </summary>
        Public Property AlfaSol As Double
        Public Property UsaAlfaSol As Boolean

        Public Property StrutturaOggettoIntervento As Boolean

        Public Property Yie As Double

        ''' <summary>
        ''' Integer code from 0 to 3, turned into text by InsufflaggioToString; any other value
        ''' produces an empty string there.
        ''' </summary>
        Public Property Insufflaggio As Integer
        ''' <summary>
        ''' Two label sets for the same code: with perENEA the text names where the insulation sits,
        ''' otherwise it names the kind of work. For example, Insufflaggio = 2 gives "Interna" with
        ''' perENEA and "Cappotto interno" without. Values outside 0 to 3 fall through both Select
        ''' blocks to String.Empty.
        ''' </summary>
        Public ReadOnly Property InsufflaggioToString(Optional perENEA As Boolean = False) As String
            Get
                If perENEA Then
                    '0-nessuno 1-esterna 2-interno 3-diffuso
                    Select Case Insufflaggio
                        Case 0
                            Return "Esterna"
                        Case 1
                            Return "Esterna"
                        Case 2
                            Return "Interna"
                        Case 3
                            Return "Diffusa"
                    End Select
                Else
                    Select Case Insufflaggio
                        Case 0
                            Return "Nessun isolamento"
                        Case 1
                            Return "Cappotto esterno"
                        Case 2
                            Return "Cappotto interno"
                        Case 3
                            Return "Insufflaggio"
                    End Select
                End If
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Loaded from the Uprima column or XML element; SettaUPrima can also change the stored
        ''' value directly by id without loading the object.
        ''' </summary>
        Public Property UPrima As Double
        '''<summary>Codice per imposizione CENED2</summary>
        Public Property CodiceCENED2 As String

        '''<summary>Indica se la struttura è composta con due strutture</summary>
        Public Property Composta As Boolean
		'''<summary>Id della prima struttura che lo compone</summary>
		Public Property Comp_Id1 As Integer
		'''<summary>Id della seconda struttura che lo compone</summary>
		Public Property Comp_Id2 As Integer
		'''<summary>Lato 1 dell'elemento composto</summary>
		Public Property Comp_L1 As Double
		'''<summary>Lato 3 dell'elemento composto (Comulativo di L1 a L2)</summary>
		Public Property Comp_L3 As Double
		'''<summary>Lato 2 dell'elemento composto</summary>
		Public Property Comp_L2 As Double
		'''<summary>Altezza dell'elemento (massima tra due)</summary>
		Public Property Comp_H As Double
		'''<summary>Spessore dell'elemento composto (massimo fra i due)</summary>
		Public Property Comp_D1 As Double

		''' <summary>
		''' Project consulted when the record does not come from the archive database:
		''' RecuperaDatiPrecalcolata takes year and climatic zone from it, and Ulimite and
		''' CreaConULimite pass it to ULimiteStruttura. It is Nothing after the parameterless
		''' constructor.
		''' </summary>
		Public Property progettoCorrente As clProgetto

		''' <summary>
		''' ARGB fill colour; Normalizza resets it to white, whose ToArgb value is -1.
		''' </summary>
		Public Property ColoreFill As Integer

		''' <summary>
		''' Dimensione H della foto
		''' </summary>
		Public Property H As Single
		''' <summary>
		''' Dimensione L della foto
		''' </summary>
		Public Property L As Single

		''' <summary>
		''' Backing flag recomputed only by the NomeDB setter. RecuperaDatiPrecalcolata, Ulimite and
		''' CreaConULimite branch on it, so NomeDB has to be assigned before any of them runs.
		''' </summary>
		Private _LavoroSuArchivio As Boolean
		Public ReadOnly Property LavoroSuArchivio As Boolean
			Get
				Return _LavoroSuArchivio
			End Get
		End Property

		Private p_NomeDB As String
		''' <summary>
		''' Nome del db 
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property NomeDB As String
			Get
				Return p_NomeDB
			End Get
			Set(value As String)
				p_NomeDB = value
				' True only when the assigned name equals the string returned by
				' Programma.Nome_db(); the same file reached through a different path string
				' counts as a project database.
				_LavoroSuArchivio = (p_NomeDB = TERMOLOG.Strumenti.Programma.Nome_db())
			End Set
		End Property

		''' <summary>
		''' True se il dato è trasmittante
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property siTrasm As Boolean

		''' <summary>
		''' Trasmittanza della struttura (per Uunica=true)
		''' </summary>
		Public Property U As Double

		''' <summary>
		''' Twelve slots (upper bound 11), one per month. U_CENED and saveDataOnRecord index 0 to 11
		''' directly, so any array assigned through U_mensile needs at least twelve entries.
		''' </summary>
		Private pU_mensile(11) As Double
		Public Property U_mensile As Double()
			Get
				Return pU_mensile
			End Get
			Set(value As Double())
				' Stores the caller's array reference rather than copying its values, so later
				' changes to that array are seen by this object.
				pU_mensile = value
			End Set
		End Property

		''' <summary>
		''' Indica se la Trasmittanza è calcolata con un valore annuo medio unico o per ogni mese
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Uunica As Boolean

		''' <summary>
		''' Valore di trasmittanza U necessario per il CENED (considera calcolo medio se Uunica=false)
		''' </summary>
		Public ReadOnly Property U_CENED As Double
			Get
				' With a single annual value U is returned as is. Otherwise the result is the
				' plain average of the twelve monthly values: six months at 0.30 and six at 0.50
				' sum to 4.80, and 4.80 / 12 gives 0.40.
				If Uunica Then
					Return U
				Else
					Dim ret As Double = 0
					For i As Integer = 0 To 11
						ret += pU_mensile(i)
					Next
					ret = ret / 12
					Return ret
				End If
			End Get
		End Property

		''' <summary>
		''' Indice del tipo di soluzione adottata per indicare un locale in aria condizionata adiacente ai terreni
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property indexACvsTerreno As Integer

		''' <summary>
		''' Data di modifica
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property dataModifica As DateTime

		''' <summary>
		''' Tipo della precalcolata
		''' </summary>
		Enum E_TIPO_PRECALCOLATA
			''' <summary>
			''' These integers are stored in the tipo column and the XML Tipo element, so existing
			''' numbers must not change. Ulimite, TipoInStringa, initH and CENED20_TipoStruttura
			''' give members from Balcone onward no case of their own.
			''' </summary>
			PARETE = 0
			PAVIMENTO = 1
			COPERTURA = 2
			PORTA = 3
			CASSONETTO = 4
			SOFFITTO = 5
			' used by 021 EstesoV5.DispersioniAC.vb, EstesoV5.DispersioniANonC.vb (APE export)
			Balcone = 6
			Interna = 7
			Spnt_Cpt = 8
			Generica = 9
			Terreno = 10
			Divisorio_orizzontale = 11
			Finestra = 12
		End Enum
		'''<summary>Tipo di struttura</summary>
		Public Property Tipo As E_TIPO_PRECALCOLATA

		''' <summary>
		''' Disposizione della copertura
		''' 0=Orizzontale
		''' 1=Inclinata
		''' </summary>
		Public Property Disposizione As Integer

		''' <summary>
		''' Indica di disegna la griglia del prospetto con o senza glaser
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SiGlaser As Boolean

		''' <summary>
		''' Area tra due montanti del prospetto
		''' </summary>
		Public Property AreaImposta As Double

		'''<summary>Capacita termica</summary>
		Public Property Capacita As Double

		''' <summary>
		''' Spessore
		''' </summary>
		Public Property Spessore As Double

		''' <summary>
		''' Colore presenta nella tavola prospetto
		''' </summary>
		Public Property Colore As Integer

		''' <summary>
		''' Immagine della struttura
		''' </summary>
		Public Property Immagine As String

		''' <summary>
		''' Indicazioni sulla provenienza del dato (es. ricavato calcolo Avanzato, Base, NSF, etc)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ValoreRicavatoDa As String

		''' <summary>
		''' Se la precalcolata è stato ricavata tramite le scelte CTI
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property RadioCTI As Boolean

		''' <summary>
		''' Studio per la Ricerca delle strutture per il catalogo CTI
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property cmbTipo_CTI As Integer
		''' <summary>
		''' The CTI selector indices are saved under column and XML names without the _CTI suffix,
		''' for example cmbStruttura.
		''' </summary>
		Public Property cmbStruttura_CTI As Integer
		Public Property cmbSpessore_CTI As Integer
		Public Property cmbZona_CTI As Integer
		Public Property cmbAnno_CTI As Integer

		Public Property cmbStruttura_StruCoibentate_CTI As Integer
		Public Property cmbSpessore_StruCoibentate_CTI As Integer

		''' <summary>
		''' Anno con il quale è stata associata la trasmittanza
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Anno_Struttura As Integer

		'''<summary>Indice della zona climatica con al quale è stato associato la trasmittanza</summary>
		Public Property IndiceZona_Struttura As Integer

		''' <summary>
		''' Verso di dispersione
		''' </summary>
		Public Property DisperdeVerso As String

		''' <summary>
		''' Limiti adottati per la trasmittanza
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Limiti_Archivio As String

		''' <summary>
		''' Comune adottato per la trasmittanza
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Comune_Archivio As String

		''' <summary>
		''' Categoria MiTE 
		''' </summary>
		Public Property CategoriaMiTE As MiTE.E_CATEGORIA_MITE = MiTE.E_CATEGORIA_MITE.NC

        ''' <summary>
        ''' Cost parts stored in CostoMiTE, CostoNonMiTE and IVA. XML omits any part that is zero or
        ''' below, and ReadXml keeps the current value when its element is missing.
        ''' </summary>
        Public Property CostoMiTE As Single
        Public Property CostoNonMiTE As Single
        Public Property IVA As Single
		''' <summary>
		''' Plain sum of the three parts: 100 + 50 + 33 gives 183. IVA is added as an amount, not
		''' applied as a rate.
		''' </summary>
		Public ReadOnly Property Costo As Single
			Get
				Return Me.CostoMiTE + Me.CostoNonMiTE + Me.IVA
			End Get
		End Property

#End Region

		''' <summary>
		''' The name follows the current Id, so it changes once writeOnDB gives a new record its Id.
		''' </summary>
		Public Function getNomeImmagine() As String
			Return getNomeImmagine(Me.Id)
		End Function

		''' <summary>
		''' Joins the program image folder with "precal-", the id and ".png"; id 42 gives
		''' precal-42.png inside that folder.
		''' </summary>
		Public Shared Function getNomeImmagine(id As Integer) As String
			Dim nome_file As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Immagini(), String.Format("precal-{0}.png", id.ToString))
			Return nome_file
		End Function

		''' <summary>
		''' Recupera dati dell'elemento in base alla sua tipologia
		''' </summary>
		''' <param name="rs"></param>
		''' <remarks></remarks>
		Public Sub RecuperaDatiPrecalcolata(rs As SqlCeDataReader)
			' On Error Resume Next makes each statement independent: a column missing from an
			' older table or a failed conversion skips only that assignment and leaves the
			' property at its previous value.
			On Error Resume Next

			If rs("descrizione") IsNot DBNull.Value Then Nome = ControlliStringhe.controlloStringaDaStampare(CStr(rs("descrizione")))
			If IsDBNull(rs("note")) = False Then Note = CStr(rs("note"))

			If rs("ColoreFill") IsNot DBNull.Value Then ColoreFill = CInt(rs("ColoreFill"))
			If rs("L") IsNot DBNull.Value Then L = CSng(rs("L"))
			If rs("H") IsNot DBNull.Value Then H = CSng(rs("H"))
			If IsDBNull(rs("codice")) = False Then Codice = CStr(rs("codice"))
			If IsDBNull(rs("GUID")) = False Then GUID = CStr(rs("GUID"))
			If IsDBNull(rs("visibile")) = False Then Visibile = CBool(rs("visibile"))
			If IsDBNull(rs("bloccato")) = False Then Bloccato = CBool(rs("bloccato"))
			If IsDBNull(rs("programma")) = False Then Programma = CStr(rs("programma"))
			If IsDBNull(rs("autore")) = False Then Autore = CStr(rs("autore"))
			If IsDBNull(rs("protetto")) = False Then Protetto = CBool(rs("protetto"))
			If IsDBNull(rs("percorso")) = False Then Percorso = CStr(rs("percorso"))

			' The valore column holds the annual transmittance U.
			If rs("valore") IsNot DBNull.Value Then U = CDbl(rs("valore"))

			If rs("spessore") IsNot DBNull.Value Then Spessore = CDbl(rs("spessore"))

			If rs("capacita") IsNot DBNull.Value Then Capacita = CDbl(rs("capacita"))

			If rs("disposizione") IsNot DBNull.Value Then Disposizione = CInt(rs("disposizione"))

			If rs("ValoreRicavatoDa") IsNot DBNull.Value Then ValoreRicavatoDa = CStr(rs("ValoreRicavatoDa"))

			' The stored integer is cast to the enum without a range check, so an unknown number
			' yields a value with no named member.
			If rs("tipo") IsNot DBNull.Value Then Tipo = CType(CInt(rs("tipo")), E_TIPO_PRECALCOLATA)

			' Id is read without a null check. The next lines override the protection, lock and
			' visibility flags read above, so a loaded record is always unprotected, unlocked and
			' visible in memory.
			Me.Id = CInt(rs("id"))
			Me.Protetto = False
			Me.Bloccato = False
			Me.Visibile = True
			' A null colore sets 0 explicitly instead of keeping the previous value, unlike most
			' columns here.
			If rs("colore") IsNot DBNull.Value Then
				Colore = CInt(rs("colore"))
			Else
				Colore = 0
			End If
			If rs("Preferita") IsNot DBNull.Value Then Me.Preferito = CBool(rs("Preferita"))

			If rs("immagine") IsNot DBNull.Value Then
				Immagine = CStr(rs("immagine"))
			End If

			If rs("areaimposta") IsNot DBNull.Value Then AreaImposta = CDbl(rs("areaimposta"))

			If rs("siglaser") IsNot DBNull.Value Then SiGlaser = CBool(rs("siglaser"))
			If rs("RadioCTI") IsNot DBNull.Value Then RadioCTI = CBool(rs("RadioCTI"))
			If rs("cmbTipo") IsNot DBNull.Value Then cmbTipo_CTI = CInt(rs("cmbTipo"))
			If rs("cmbStruttura") IsNot DBNull.Value Then cmbStruttura_CTI = CInt(rs("cmbStruttura"))
			If rs("cmbSpessore") IsNot DBNull.Value Then cmbSpessore_CTI = CInt(rs("cmbSpessore"))
			If rs("cmbZona") IsNot DBNull.Value Then cmbZona_CTI = CInt(rs("cmbZona"))
			If rs("cmbAnno") IsNot DBNull.Value Then cmbAnno_CTI = CInt(rs("cmbAnno"))

			If rs("cmbStruttura_StruCoibentate") IsNot DBNull.Value Then cmbStruttura_StruCoibentate_CTI = CInt(rs("cmbStruttura_StruCoibentate"))
			If rs("cmbSpessore_StruCoibentate") IsNot DBNull.Value Then cmbSpessore_StruCoibentate_CTI = CInt(rs("cmbSpessore_StruCoibentate"))

			If rs("Yie") IsNot DBNull.Value Then Yie = CDbl(rs("Yie"))
			If rs("Uprima") IsNot DBNull.Value Then UPrima = CDbl(rs("Uprima"))
			If rs("Insufflaggio") IsNot DBNull.Value Then Insufflaggio = CInt(rs("Insufflaggio"))
			If rs("indexACvsTerreno") IsNot DBNull.Value Then indexACvsTerreno = CInt(rs("indexACvsTerreno"))
			If rs("Classe") IsNot DBNull.Value Then Me.Classe = CType(CInt(rs("Classe")), E_CLASS2)
			If IsDBNull(rs("sync")) = False Then Me.Sync = CBool(rs("sync"))

			' Archive rows carry their own year, zone, limits and municipality, with defaults
			' filled in. Project rows ignore those columns, take year and zone from
			' progettoCorrente and keep whatever Limiti_Archivio and Comune_Archivio already held.
			If Me.LavoroSuArchivio Then
				If rs("Anno_Struttura") IsNot DBNull.Value Then Anno_Struttura = CInt(rs("Anno_Struttura"))
				' A missing or zero year becomes the year of the running clock, so a row saved
				' with 0 loads as the current year.
				If Anno_Struttura = 0 Then
					Anno_Struttura = Now.Year
				End If
				' Only a null zone index defaults to 4; a stored 0 is kept as it is.
				If rs("IndiceZona_Struttura") Is DBNull.Value Then
					IndiceZona_Struttura = 4
				Else
					IndiceZona_Struttura = CInt(rs("IndiceZona_Struttura"))
				End If
				' A null column leaves the previous text, and an empty text then falls back to the
				' default on the next line; municipality follows the same two steps.
				If rs("Limiti") IsNot DBNull.Value Then Limiti_Archivio = CStr(rs("Limiti"))
				If Limiti_Archivio = "" Then Limiti_Archivio = "Limiti relativi alla Regione Lombardia DGR 5773/8745" 'default
				If rs("Comune") IsNot DBNull.Value Then Comune_Archivio = CStr(rs("Comune"))
				If Comune_Archivio = "" Then Comune_Archivio = "Milano" 'default
			Else
				' With no project attached, year and zone keep their prior values, which are 0 on
				' a freshly constructed object.
				If progettoCorrente IsNot Nothing Then
					Anno_Struttura = progettoCorrente.annoDataDIA
					IndiceZona_Struttura = progettoCorrente.istanzaComune.ZonaClimatica_INDICE
				End If
			End If

			If rs("DoveDisperdo") IsNot DBNull.Value Then DisperdeVerso = CStr(rs("DoveDisperdo"))
			' An empty or null direction becomes "Esterno", which CENED20_VersoDispersione maps to
			' 1.
			If DisperdeVerso = "" Then DisperdeVerso = "Esterno" 'default
			If rs("sitrasm") IsNot DBNull.Value Then siTrasm = CBool(rs("sitrasm"))
			If rs("datamodifica") IsNot DBNull.Value Then dataModifica = CDate(rs("datamodifica"))

			If rs("Comp_d1") IsNot DBNull.Value Then Comp_D1 = CDbl(rs("Comp_d1"))
			If rs("Comp_l1") IsNot DBNull.Value Then Comp_L1 = CDbl(rs("Comp_l1"))
			If rs("Comp_l2") IsNot DBNull.Value Then Comp_L2 = CDbl(rs("Comp_l2"))
			If rs("Comp_l3") IsNot DBNull.Value Then Comp_L3 = CDbl(rs("Comp_l3"))
			If rs("Comp_H") IsNot DBNull.Value Then Comp_H = CDbl(rs("Comp_H"))
			If rs("Comp_Id1") IsNot DBNull.Value Then Comp_Id1 = CInt(rs("Comp_Id1"))
			If rs("Comp_Id2") IsNot DBNull.Value Then Comp_Id2 = CInt(rs("Comp_Id2"))
			If rs("Composta") IsNot DBNull.Value Then Composta = CBool(rs("Composta"))
			If rs("Cloud") IsNot DBNull.Value Then Cloud = CBool(rs("Cloud"))
			If rs("CodiceCENED2") IsNot DBNull.Value Then CodiceCENED2 = CStr(rs("CodiceCENED2"))
			If rs("OggettoIntervento") IsNot DBNull.Value Then StrutturaOggettoIntervento = CBool(rs("OggettoIntervento"))

			If IsDBNull(rs("hre")) = False Then hre = CDbl(rs("hre"))
			If IsDBNull(rs("hri")) = False Then hri = CDbl(rs("hri"))
			If IsDBNull(rs("hce")) = False Then hce = CDbl(rs("hce"))
			If IsDBNull(rs("hci")) = False Then hci = CDbl(rs("hci"))

			If IsDBNull(rs("Keli1")) = False Then Keli1 = CDbl(rs("Keli1"))
			If IsDBNull(rs("Keli2")) = False Then Keli2 = CDbl(rs("Keli2"))
			If IsDBNull(rs("Keli3")) = False Then Keli3 = CDbl(rs("Keli3"))
			If IsDBNull(rs("Keli4")) = False Then Keli4 = CDbl(rs("Keli4"))
			If IsDBNull(rs("Keli5")) = False Then Keli5 = CDbl(rs("Keli5"))

			If IsDBNull(rs("Heli1")) = False Then Heli1 = CDbl(rs("Heli1"))
			If IsDBNull(rs("Heli2")) = False Then Heli2 = CDbl(rs("Heli2"))
			If IsDBNull(rs("Heli3")) = False Then Heli3 = CDbl(rs("Heli3"))
			If IsDBNull(rs("Heli4")) = False Then Heli4 = CDbl(rs("Heli4"))

			If IsDBNull(rs("schemaUtente")) = False Then SchemaUtente = CBool(rs("schemaUtente"))

			If IsDBNull(rs("AlfaSol")) = False Then AlfaSol = CDbl(rs("AlfaSol"))
			If IsDBNull(rs("UsaAlfaSol")) = False Then UsaAlfaSol = CBool(rs("UsaAlfaSol"))


			' Columns U1 to U12 fill slots 0 to 11; a null column keeps that slot's previous
			' value.
			For i As Integer = 0 To pU_mensile.Length - 1
				If rs("U" & CStr(i + 1)) IsNot DBNull.Value Then U_mensile(i) = CDbl(rs("U" & CStr(i + 1)))
			Next
			' Uunica only decides whether U_CENED returns U or the monthly average; it does not
			' alter the values just read.
			If rs("Uunica") IsNot DBNull.Value Then Uunica = CBool(rs("Uunica"))

			' A null category resets to NC rather than keeping the previous value.
			If IsDBNull(rs("CatMiTE")) = False Then CategoriaMiTE = CType(CInt(rs("CatMiTE")), MiTE.E_CATEGORIA_MITE) Else CategoriaMiTE = MiTE.E_CATEGORIA_MITE.NC
            If IsDBNull(rs("CostoMiTE")) = False Then CostoMiTE = CSng(rs("CostoMiTE"))
            If IsDBNull(rs("CostoNonMiTE")) = False Then CostoNonMiTE = CSng(rs("CostoNonMiTE"))
            If IsDBNull(rs("IVA")) = False Then IVA = CSng(rs("IVA"))
        End Sub

		''' <summary>
		''' Recupera i dati di una precalcolata dal DB
		''' </summary>
		''' <param name="_GUID"></param>
		''' <param name="_pathDb"></param>
		''' <remarks></remarks>
		Public Sub RetrieveFromGUID(_pathDb As String, _GUID As String)
			' Opens its own connection and closes it at the end. When no row matches, Id is set to
			' 0 as the not-found marker.
			On Error Resume Next

			Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(_pathDb)

			' NomeDB comes from the DataSource of the connection actually opened, before the row
			' is parsed, so LavoroSuArchivio is settled in time for the defaults in
			' RecuperaDatiPrecalcolata.
			Me.NomeDB = connection.DataSource
			Using cmd As SqlCeCommand = connection.CreateCommand()
				cmd.CommandText = "SELECT * FROM Precalcolate WHERE [Guid]=@guid"
				' The GUID is bound as a parameter; if several rows share it, only the first one
				' the reader returns is loaded.
				cmd.Parameters.AddWithValue("@guid", _GUID)
				Dim rs As SqlCeDataReader = cmd.ExecuteReader()
				If rs.Read Then
					RecuperaDatiPrecalcolata(rs)
				Else
					Me.Id = 0
				End If
				rs.Close()
			End Using
			connection.Close()
		End Sub

		''' <summary>
		''' Recupera i dati di una precalcolata dal DB
		''' </summary>
		''' <param name="_pathDb"></param>
		''' <param name="Id"></param>
		''' <remarks></remarks>
		Public Sub RetrieveFromId(_pathDb As String, Id As Integer, Optional connection As SqlCeConnection = Nothing)
			On Error Resume Next
			' A caller-supplied connection is used and left open; only a connection opened here is
			' closed here.
			Dim internalConnection = (connection Is Nothing)
			If (internalConnection) Then
				connection = clHelperDBSqlCE.getConnection(_pathDb)
			End If
			Me.NomeDB = connection.DataSource
			Using cmd As SqlCeCommand = connection.CreateCommand()
				cmd.CommandText = String.Format("SELECT * FROM Precalcolate WHERE [id]='{0}'", Id.ToString)
				Dim rs As SqlCeDataReader = cmd.ExecuteReader()
				If rs.Read Then
					RecuperaDatiPrecalcolata(rs)
				Else
					Me.Id = 0
				End If
				rs.Close()
			End Using
			If (internalConnection) Then
				connection.Close()
			End If

		End Sub
		''' <summary>
		''' Recupera i dati della precalcolata dal db
		''' </summary>
		''' <param name="_pathDb"></param>
		''' <param name="nome"></param>
		''' <remarks></remarks>
		Public Sub RetrieveFromNome(_pathDb As String, nome As String, connection As SqlCeConnection)
			On Error Resume Next
			' The connection argument is required but may be Nothing, in which case a connection
			' is opened from _pathDb and closed at the end.
			Dim internalConnection = (connection Is Nothing)
			If (internalConnection) Then
				connection = clHelperDBSqlCE.getConnection(_pathDb)
			End If

			Me.NomeDB = connection.DataSource

			Using cmd As SqlCeCommand = connection.CreateCommand()
				' Compares the description column with nome exactly as passed; when several
				' records share a description, the first row read is loaded.
				cmd.CommandText = "SELECT * FROM Precalcolate WHERE descrizione=@nome"
				cmd.Parameters.AddWithValue("@nome", nome)
				Dim rs As SqlCeDataReader = cmd.ExecuteReader()
				If rs.Read Then
					RecuperaDatiPrecalcolata(rs)
				Else
					Me.Id = 0
				End If
				rs.Close()
			End Using
			If (internalConnection) Then
				connection.Close()
			End If

		End Sub

		''' <summary>
		''' Scrive i dati dell'elemnto nel DB 
		''' </summary>
		''' <remarks></remarks>
		Private Sub writeOnDB_Update(qry As System.Text.StringBuilder, CercaConGUID As Boolean)
			' Each @_cN here must match the same-numbered parameter bound in saveDataOnRecord and
			' the same position in writeOnDB_Insert, so a new column needs an entry in all three.
			' @_c0, the row key, is bound by writeOnDB.
			qry.Append("UPDATE [precalcolate] SET ")
			qry.Append("Descrizione=@_c1,")
			qry.Append("valore=@_c2,")
			qry.Append("Tipo=@_c3,")
			qry.Append("Disposizione=@_c4,")
			qry.Append("Preferita=@_c5,")
			qry.Append("SiGlaser=@_c6,")
			qry.Append("AreaImposta=@_c7,")
			qry.Append("RadioCTI=@_c8,")
			qry.Append("cmbTipo=@_c9,")
			qry.Append("cmbStruttura=@_c10,")
			qry.Append("cmbSpessore=@_c11,")
			qry.Append("cmbZona=@_c12,")
			qry.Append("cmbAnno=@_c13,")
			qry.Append("cmbStruttura_StruCoibentate=@_c14,")
			qry.Append("cmbSpessore_StruCoibentate=@_c15,")
			qry.Append("Immagine=@_c16,")
			qry.Append("note=@_c17,")
			qry.Append("DataModifica=@_c18,")
			qry.Append("Spessore=@_c19,")
			qry.Append("ValoreRicavatoDa=@_c20,")
			qry.Append("Anno_Struttura=@_c21,")
			qry.Append("IndiceZona_Struttura=@_c22,")
			qry.Append("DoveDisperdo=@_c23,")
			qry.Append("Limiti=@_c24,")
			qry.Append("Comune=@_c25,")
			qry.Append("SiTrasm=@_c26,")
			qry.Append("Codice=@_c27,")
			qry.Append("L=@_c28,")
			qry.Append("H=@_c29,")
			qry.Append("ColoreFill=@_c30,")
			qry.Append("Autore=@_c31,")
			qry.Append("GUID=@_c32,")
			qry.Append("Protetto=@_c33,")
			qry.Append("Visibile=@_c34,")
			qry.Append("Bloccato=@_c35,")
			qry.Append("Programma=@_c36,")
			qry.Append("Composta=@_c37,")
			qry.Append("Comp_Id1=@_c38,")
			qry.Append("Comp_Id2=@_c39,")
			qry.Append("Comp_L1=@_c40,")
			qry.Append("Comp_L2=@_c41,")
			qry.Append("Comp_L3=@_c42,")
			qry.Append("Comp_H=@_c43,")
			qry.Append("Comp_D1=@_c44,")
			qry.Append("Percorso=@_c45,")
			qry.Append("Capacita=@_c46,")
			qry.Append("Cloud=@_c47,")
			qry.Append("CodiceCENED2=@_c48,")
			qry.Append("Yie=@_c49,")
			qry.Append("OggettoIntervento=@_c50,")
			qry.Append("Uprima=@_c51,")
			qry.Append("insufflaggio=@_c52,")
			qry.Append("indexACvsTerreno=@_c53,")
			qry.Append("U1=@_c54,")
			qry.Append("U2=@_c55,")
			qry.Append("U3=@_c56,")
			qry.Append("U4=@_c57,")
			qry.Append("U5=@_c58,")
			qry.Append("U6=@_c59,")
			qry.Append("U7=@_c60,")
			qry.Append("U8=@_c61,")
			qry.Append("U9=@_c62,")
			qry.Append("U10=@_c63,")
			qry.Append("U11=@_c64,")
			qry.Append("U12=@_c65,")
			qry.Append("UUnica=@_c66,")
			qry.Append("Classe=@_c67,")
			qry.Append("hre=@_c68,")
			qry.Append("hce=@_c69,")
			qry.Append("hri=@_c70,")
			qry.Append("hci=@_c71,")
			qry.Append("keli1=@_c72,")
			qry.Append("keli2=@_c73,")
			qry.Append("keli3=@_c74,")
			qry.Append("keli4=@_c75,")
			qry.Append("keli5=@_c76,")
			qry.Append("heli1=@_c77,")
			qry.Append("heli2=@_c78,")
			qry.Append("heli3=@_c79,")
			qry.Append("heli4=@_c80,")
			qry.Append("SchemaUtente=@_c81,")
			qry.Append("colore=@_c82,") 'usato per la trasmissione in cali super
			qry.Append("AlfaSol=@_c83,")
			qry.Append("UsaAlfaSol=@_c84,")
			qry.Append("Sync=@_c85,")
			qry.Append("CatMiTE=@_c86,")
			qry.Append("CostoMiTE=@_c87,")
			qry.Append("CostoNonMiTE=@_c88,")
			qry.Append("IVA=@_c89")
			qry.Append(" WHERE ")
			' The key is either the GUID or the numeric id; writeOnDB binds @_c0 with the matching
			' type, NVarChar or Int.
			If CercaConGUID Then
				qry.Append("[GUID]=@_c0")
			Else
				qry.Append("[id]=@_c0")
			End If
		End Sub
		Private Shared Sub writeOnDB_Insert(qry As System.Text.StringBuilder)
			' The column list and the VALUES list pair by position, so the Nth column receives
			' @_cN and both lists must grow together. No @_c0 appears because no existing row is
			' matched.
			qry.Append("INSERT INTO [precalcolate] (")
			qry.Append("Descrizione,")
			qry.Append("valore,")
			qry.Append("Tipo,")
			qry.Append("Disposizione,")
			qry.Append("Preferita,")
			qry.Append("SiGlaser,")
			qry.Append("AreaImposta,")
			qry.Append("RadioCTI,")
			qry.Append("cmbTipo,")
			qry.Append("cmbStruttura,")
			qry.Append("cmbSpessore,")
			qry.Append("cmbZona,")
			qry.Append("cmbAnno,")
			qry.Append("cmbStruttura_StruCoibentate,")
			qry.Append("cmbSpessore_StruCoibentate,")
			qry.Append("Immagine,")
			qry.Append("note,")
			qry.Append("DataModifica,")
			qry.Append("Spessore,")
			qry.Append("ValoreRicavatoDa,")
			qry.Append("Anno_Struttura,")
			qry.Append("IndiceZona_Struttura,")
			qry.Append("DoveDisperdo,")
			qry.Append("Limiti,")
			qry.Append("Comune,")
			qry.Append("SiTrasm,")
			qry.Append("Codice,")
			qry.Append("L,")
			qry.Append("H,")
			qry.Append("ColoreFill,")
			qry.Append("Autore,")
			qry.Append("GUID,")
			qry.Append("Protetto,")
			qry.Append("Visibile,")
			qry.Append("Bloccato,")
			qry.Append("Programma,")
			qry.Append("Composta,")
			qry.Append("Comp_Id1,")
			qry.Append("Comp_Id2,")
			qry.Append("Comp_L1,")
			qry.Append("Comp_L2,")
			qry.Append("Comp_L3,")
			qry.Append("Comp_H,")
			qry.Append("Comp_D1,")
			qry.Append("Percorso,")
			qry.Append("Capacita,")
			qry.Append("Cloud,")
			qry.Append("CodiceCENED2,")
			qry.Append("Yie,")
			qry.Append("OggettoIntervento,")
			qry.Append("Uprima,")
			qry.Append("insufflaggio,")
			qry.Append("indexACvsTerreno,")
			qry.Append("U1,")
			qry.Append("U2,")
			qry.Append("U3,")
			qry.Append("U4,")
			qry.Append("U5,")
			qry.Append("U6,")
			qry.Append("U7,")
			qry.Append("U8,")
			qry.Append("U9,")
			qry.Append("U10,")
			qry.Append("U11,")
			qry.Append("U12,")
			qry.Append("UUnica,")
			qry.Append("Classe,")
			qry.Append("hre,")
			qry.Append("hce,")
			qry.Append("hri,")
			qry.Append("hci,")
			qry.Append("keli1,")
			qry.Append("keli2,")
			qry.Append("keli3,")
			qry.Append("keli4,")
			qry.Append("keli5,")
			qry.Append("heli1,")
			qry.Append("heli2,")
			qry.Append("heli3,")
			qry.Append("heli4,")
			qry.Append("SchemaUtente,")
			qry.Append("colore,")
			qry.Append("AlfaSol,")
			qry.Append("UsaAlfaSol,")
			qry.Append("Sync,")
			qry.Append("CatMiTE,")
			qry.Append("CostoMiTE,")
			qry.Append("CostoNonMiTE,")
			qry.Append("IVA")
			qry.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33,@_c34,@_c35,@_c36,@_c37,@_c38,@_c39,@_c40,@_c41,@_c42,@_c43,@_c44,@_c45,@_c46,@_c47,@_c48,@_c49,@_c50,@_c51,@_c52,@_c53,@_c54,@_c55,@_c56,@_c57,@_c58,@_c59,@_c60,@_c61,@_c62,@_c63,@_c64,@_c65,@_c66,@_c67,@_c68,@_c69,@_c70,@_c71,@_c72,@_c73,@_c74,@_c75,@_c76,@_c77,@_c78,@_c79,@_c80,@_c81,@_c82,@_c83,@_c84,@_c85,@_c86,@_c87,@_c88,@_c89)")
		End Sub

		''' <summary>
		''' Chooses insert or update, runs it and returns the record's id, or 0 when the id cannot
		''' be read back or any step throws. With CercaConGUID, an empty GUID gets a new GUID and an
		''' insert, an unknown GUID inserts, and a known GUID updates by GUID. Without it, Id 0
		''' inserts and any other Id updates by id.
		''' </summary>
		Public Function writeOnDB(connection As SqlCeConnection, Optional CercaConGUID As Boolean = False, Optional NonAggiornareData As Boolean = False) As Integer


			Using cmd As SqlCeCommand = connection.CreateCommand
				Try
					Dim qry As New System.Text.StringBuilder
					' For example, GUID "" becomes a fresh GUID and is inserted; a GUID already
					' present once gives count 1 and an update.
					If CercaConGUID Then
						If GUID = "" Then
							GUID = System.Guid.NewGuid.ToString
							writeOnDB_Insert(qry)
						Else
							cmd.CommandText = "SELECT COUNT([GUID]) FROM Precalcolate WHERE [Guid]=@guid"
							cmd.Parameters.AddWithValue("@guid", GUID)
							Dim cnt = cmd.ExecuteScalar
							' The count query's @guid is removed so the command carries only the
							' @_c parameters of the statement that follows.
							cmd.Parameters.Clear()
							If cnt = 0 Then
								writeOnDB_Insert(qry)
							Else
								writeOnDB_Update(qry, True)
								cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = GUID
							End If
						End If
					Else
						If Id = 0 Then
							writeOnDB_Insert(qry)
						Else
							writeOnDB_Update(qry, False)
							cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = Id
						End If
					End If
					' For updates @_c0 is already on the command; saveDataOnRecord appends @_c1 to
					' @_c89 after it.
					cmd.CommandText = qry.ToString
					' NonAggiornareData is inverted into aggiornadata: by default DataModifica
					' receives the current time, otherwise the in-memory dataModifica is written.
					saveDataOnRecord(cmd, Not NonAggiornareData)
					cmd.ExecuteNonQuery()

					' A positive Id is returned without re-reading, and Id itself is not changed
					' in this function. Otherwise the id is looked up by GUID.
					If Id > 0 Then Return Id
					' Ordering by DataModifica descending picks the most recently stamped row when
					' several share the GUID.
					cmd.CommandText = "SELECT ID FROM Precalcolate WHERE [Guid]=@guid ORDER BY DataModifica DESC"
					cmd.Parameters.Clear()
					cmd.Parameters.AddWithValue("@guid", GUID)
					Dim obj = cmd.ExecuteScalar
					' With no matching row ExecuteScalar returns Nothing rather than DBNull, and
					' CInt(Nothing) is 0, so both paths give 0.
					If obj IsNot DBNull.Value Then
						Return CInt(obj)
					End If
					Return 0
				Catch ex As Exception
					' Exceptions are logged and swallowed; the function then returns 0, the same
					' value as an insert whose id could not be read back.
					LogWriter.Log.WriteException(ex)
				End Try
			End Using
			Return 0
		End Function


		Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand, aggiornadata As Boolean)


			On Error Resume Next

			' Text values pass through controlloStringaDaRegistrare before binding, while the GUID
			' in @_c32 is bound unchanged.
			cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Nome, False)
			cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.Decimal)).Value = U
			' Enum values and Boolean flags are bound through their underlying values.
			cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.Int)).Value = Tipo
			cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.Int)).Value = Disposizione
			cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.Bit)).Value = Preferito
			cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.Int)).Value = SiGlaser
			cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.Decimal)).Value = AreaImposta
			cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.Bit)).Value = RadioCTI
			cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.Int)).Value = cmbTipo_CTI
			cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.Int)).Value = cmbStruttura_CTI
			cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.Int)).Value = cmbSpessore_CTI
			cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.Int)).Value = cmbZona_CTI
			cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.Int)).Value = cmbAnno_CTI

			cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.Int)).Value = cmbStruttura_StruCoibentate_CTI
			cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.Int)).Value = cmbSpessore_StruCoibentate_CTI

			cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Immagine, False)
			cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Note, False)
			If (aggiornadata) Then
				cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.DateTime)).Value = Now
			Else
				cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.DateTime)).Value = dataModifica
			End If

			cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.Decimal)).Value = Spessore
			cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(ValoreRicavatoDa, False)
			cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.Int)).Value = Anno_Struttura
			cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.Int)).Value = IndiceZona_Struttura
			cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(DisperdeVerso, False)
			cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Limiti_Archivio, False)
			cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Comune_Archivio, False)
			cmd.Parameters.Add(New SqlCeParameter("@_c26", SqlDbType.Bit)).Value = siTrasm
			cmd.Parameters.Add(New SqlCeParameter("@_c27", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Codice, False)
			cmd.Parameters.Add(New SqlCeParameter("@_c28", SqlDbType.Decimal)).Value = L
			cmd.Parameters.Add(New SqlCeParameter("@_c29", SqlDbType.Decimal)).Value = H
			cmd.Parameters.Add(New SqlCeParameter("@_c30", SqlDbType.Int)).Value = ColoreFill
			cmd.Parameters.Add(New SqlCeParameter("@_c31", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Autore, False)
			cmd.Parameters.Add(New SqlCeParameter("@_c32", SqlDbType.NVarChar)).Value = GUID
			cmd.Parameters.Add(New SqlCeParameter("@_c33", SqlDbType.Bit)).Value = Protetto
			cmd.Parameters.Add(New SqlCeParameter("@_c34", SqlDbType.Bit)).Value = Visibile
			cmd.Parameters.Add(New SqlCeParameter("@_c35", SqlDbType.Bit)).Value = Bloccato
			cmd.Parameters.Add(New SqlCeParameter("@_c36", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Programma, False)
			cmd.Parameters.Add(New SqlCeParameter("@_c37", SqlDbType.Bit)).Value = Composta
			cmd.Parameters.Add(New SqlCeParameter("@_c38", SqlDbType.Int)).Value = Comp_Id1
			cmd.Parameters.Add(New SqlCeParameter("@_c39", SqlDbType.Int)).Value = Comp_Id2
			cmd.Parameters.Add(New SqlCeParameter("@_c40", SqlDbType.Decimal)).Value = Comp_L1
			cmd.Parameters.Add(New SqlCeParameter("@_c41", SqlDbType.Decimal)).Value = Comp_L2
			cmd.Parameters.Add(New SqlCeParameter("@_c42", SqlDbType.Decimal)).Value = Comp_L3
			cmd.Parameters.Add(New SqlCeParameter("@_c43", SqlDbType.Decimal)).Value = Comp_H
			cmd.Parameters.Add(New SqlCeParameter("@_c44", SqlDbType.Decimal)).Value = Comp_D1
			cmd.Parameters.Add(New SqlCeParameter("@_c45", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Percorso, False)
			cmd.Parameters.Add(New SqlCeParameter("@_c46", SqlDbType.Decimal)).Value = Capacita
			cmd.Parameters.Add(New SqlCeParameter("@_c47", SqlDbType.Bit)).Value = Cloud
			cmd.Parameters.Add(New SqlCeParameter("@_c48", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(CodiceCENED2, False)
			cmd.Parameters.Add(New SqlCeParameter("@_c49", SqlDbType.Decimal)).Value = Yie
			cmd.Parameters.Add(New SqlCeParameter("@_c50", SqlDbType.Bit)).Value = StrutturaOggettoIntervento
			cmd.Parameters.Add(New SqlCeParameter("@_c51", SqlDbType.Decimal)).Value = UPrima
			cmd.Parameters.Add(New SqlCeParameter("@_c52", SqlDbType.Int)).Value = Insufflaggio
			cmd.Parameters.Add(New SqlCeParameter("@_c53", SqlDbType.Int)).Value = indexACvsTerreno
			' Monthly values U1 to U12 come from slots 0 to 11 of U_mensile.
			cmd.Parameters.Add(New SqlCeParameter("@_c54", SqlDbType.Decimal)).Value = U_mensile(0)
			cmd.Parameters.Add(New SqlCeParameter("@_c55", SqlDbType.Decimal)).Value = U_mensile(1)
			cmd.Parameters.Add(New SqlCeParameter("@_c56", SqlDbType.Decimal)).Value = U_mensile(2)
			cmd.Parameters.Add(New SqlCeParameter("@_c57", SqlDbType.Decimal)).Value = U_mensile(3)
			cmd.Parameters.Add(New SqlCeParameter("@_c58", SqlDbType.Decimal)).Value = U_mensile(4)
			cmd.Parameters.Add(New SqlCeParameter("@_c59", SqlDbType.Decimal)).Value = U_mensile(5)
			cmd.Parameters.Add(New SqlCeParameter("@_c60", SqlDbType.Decimal)).Value = U_mensile(6)
			cmd.Parameters.Add(New SqlCeParameter("@_c61", SqlDbType.Decimal)).Value = U_mensile(7)
			cmd.Parameters.Add(New SqlCeParameter("@_c62", SqlDbType.Decimal)).Value = U_mensile(8)
			cmd.Parameters.Add(New SqlCeParameter("@_c63", SqlDbType.Decimal)).Value = U_mensile(9)
			cmd.Parameters.Add(New SqlCeParameter("@_c64", SqlDbType.Decimal)).Value = U_mensile(10)
			cmd.Parameters.Add(New SqlCeParameter("@_c65", SqlDbType.Decimal)).Value = U_mensile(11)
			cmd.Parameters.Add(New SqlCeParameter("@_c66", SqlDbType.Bit)).Value = Uunica
			cmd.Parameters.Add(New SqlCeParameter("@_c67", SqlDbType.Int)).Value = Classe
			cmd.Parameters.Add(New SqlCeParameter("@_c68", SqlDbType.Decimal)).Value = hre
			cmd.Parameters.Add(New SqlCeParameter("@_c69", SqlDbType.Decimal)).Value = hce
			cmd.Parameters.Add(New SqlCeParameter("@_c70", SqlDbType.Decimal)).Value = hri
			cmd.Parameters.Add(New SqlCeParameter("@_c71", SqlDbType.Decimal)).Value = hci

			cmd.Parameters.Add(New SqlCeParameter("@_c72", SqlDbType.Decimal)).Value = Keli1
			cmd.Parameters.Add(New SqlCeParameter("@_c73", SqlDbType.Decimal)).Value = Keli2
			cmd.Parameters.Add(New SqlCeParameter("@_c74", SqlDbType.Decimal)).Value = Keli3
			cmd.Parameters.Add(New SqlCeParameter("@_c75", SqlDbType.Decimal)).Value = Keli4
			cmd.Parameters.Add(New SqlCeParameter("@_c76", SqlDbType.Decimal)).Value = Keli5

			cmd.Parameters.Add(New SqlCeParameter("@_c77", SqlDbType.Decimal)).Value = Heli1
			cmd.Parameters.Add(New SqlCeParameter("@_c78", SqlDbType.Decimal)).Value = Heli2
			cmd.Parameters.Add(New SqlCeParameter("@_c79", SqlDbType.Decimal)).Value = Heli3
			cmd.Parameters.Add(New SqlCeParameter("@_c80", SqlDbType.Decimal)).Value = Heli4

			cmd.Parameters.Add(New SqlCeParameter("@_c81", SqlDbType.Bit)).Value = SchemaUtente

			cmd.Parameters.Add(New SqlCeParameter("@_c82", SqlDbType.Int)).Value = Colore
			cmd.Parameters.Add(New SqlCeParameter("@_c83", SqlDbType.Decimal)).Value = AlfaSol
			cmd.Parameters.Add(New SqlCeParameter("@_c84", SqlDbType.Bit)).Value = UsaAlfaSol
			cmd.Parameters.Add(New SqlCeParameter("@_c85", SqlDbType.Bit)).Value = Sync
			' The category is converted to its integer explicitly; RecuperaDatiPrecalcolata casts
			' it back to the enum.
			cmd.Parameters.Add(New SqlCeParameter("@_c86", SqlDbType.Int)).Value = CInt(CategoriaMiTE)
            cmd.Parameters.Add(New SqlCeParameter("@_c87", SqlDbType.Decimal)).Value = CostoMiTE
            cmd.Parameters.Add(New SqlCeParameter("@_c88", SqlDbType.Decimal)).Value = CostoNonMiTE
            cmd.Parameters.Add(New SqlCeParameter("@_c89", SqlDbType.Decimal)).Value = IVA
        End Sub

		''' <summary>
		''' Uses only its arguments, not this object's fields, and sets the id of every row carrying
		''' the given GUID. Errors are swallowed, so a failed update leaves no trace.
		''' </summary>
		Public Sub AggiornaID(connection As SqlCeConnection, id As Integer, GUID As String)
			Using cmd As SqlCeCommand = connection.CreateCommand
				Try
					cmd.CommandText = String.Format("UPDATE Precalcolate SET [id]={0} WHERE [GUID]=@guid", id.ToString)
					cmd.Parameters.AddWithValue("@guid", GUID)
					cmd.ExecuteNonQuery()
				Catch ex As Exception

				End Try
			End Using
		End Sub
		''' <summary>
		''' Wraps the connection-level writeOnDB. It opens a write connection when none is passed,
		''' returns False when the connection is missing, closed or broken, and gives the record a
		''' nonzero Id when the write returned 0. Returns True unless an exception was caught.
		''' </summary>
		Public Function writeOnDB(_nomeDB As String, Optional CercaConGUID As Boolean = False, Optional nonmodificaredata As Boolean = False, Optional connection As SqlCeConnection = Nothing) As Boolean


			' Setting NomeDB first also recomputes LavoroSuArchivio for this write.
			NomeDB = _nomeDB

			Dim internalConnection As Boolean

			If connection Is Nothing Then
				connection = clHelperDBSqlCE.getConnectionWrite(_nomeDB)
				internalConnection = True
			End If
			' A missing, Closed or Broken connection ends the call with False before anything is
			' written; a caller-supplied connection is never closed here.
			If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
				Return (False)
			End If

			Dim result = True
			Using cmd As SqlCeCommand = connection.CreateCommand
				Try
					Dim return_id = writeOnDB(connection, CercaConGUID, nonmodificaredata)
					' A zero id means the row's id could not be read back. The highest id in the
					' table plus one is then written onto the row with this GUID, so a maximum of
					' 41 gives 42. On an empty table MAX returns null, the CInt conversion throws
					' and the call returns False.
					If (return_id = 0) Then
						' non ha inserito un nuovo record
						cmd.CommandText = "SELECT MAX(Id) as MassimoID FROM Precalcolate"
						Dim rs As SqlCeDataReader = cmd.ExecuteReader()
						If rs.Read Then
							return_id = CInt(rs.Item(0))
							return_id = return_id + 1
						End If
						rs.Close()
						If (return_id > 0) Then
							cmd.CommandText = String.Format("UPDATE Precalcolate SET [id]={0} WHERE [GUID]=@guid", return_id.ToString)
							cmd.Parameters.AddWithValue("@guid", GUID)
							cmd.ExecuteNonQuery()
						End If

					End If
					' Id takes the final value even when it is still 0.
					Id = return_id
				Catch ex As Exception
					LogWriter.Log.WriteException(ex)
					result = False
				Finally
					' Only a connection opened in this call is closed.
					If internalConnection Then
						connection.Close()
					End If
				End Try
			End Using
			Return (result)
		End Function
#Region "Altre Funzioni"

		''' <summary>
		''' Calcola il valore limite della trasmittanza della struttura
		''' </summary>
		''' <remarks></remarks>
		Public Function Ulimite() As Double
			' Sets the category of a new ULimiteStruttura from Tipo and its direction from
			' DisperdeVerso. It then feeds in either the archive year, zone and limits or the
			' current project, and returns CalcolaULimite_Struttura for the Legge90_STATO_DI_FATTO
			' case. If that final call fails, U_limite stays 0 and 0 is returned.
			On Error Resume Next
			Dim U_limite As Double

			Dim _ULimiteStruttura As New ULimiteStruttura(pFoldertemp)

			'Select Case per l'assegnazione della tipologia di struttura
			Dim _limiteCatego As ULimiteStruttura.Enum_CategoriaStruttura
			' Types from Balcone onward have no case, so the category keeps the enum's default
			' value.
			Select Case Me.Tipo
				Case E_TIPO_PRECALCOLATA.PARETE : _limiteCatego = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
				Case E_TIPO_PRECALCOLATA.PAVIMENTO : _limiteCatego = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
				Case E_TIPO_PRECALCOLATA.COPERTURA : _limiteCatego = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
				Case E_TIPO_PRECALCOLATA.PORTA : _limiteCatego = ULimiteStruttura.Enum_CategoriaStruttura.Porta
				Case E_TIPO_PRECALCOLATA.CASSONETTO : _limiteCatego = ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto
				Case E_TIPO_PRECALCOLATA.SOFFITTO : _limiteCatego = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
			End Select
			_ULimiteStruttura.CategoriaStruttura = _limiteCatego

			_ULimiteStruttura.Verso = ClGlobal.VERSO_DaStringaAEnum(Me.DisperdeVerso)

			' Archive records use their stored year and zone; project records use
			' progettoCorrente, which must be set on this path.
			If Me.LavoroSuArchivio Then
				' 15 June of the stored year is the reference date for the archive limits.
				Dim _datainizio As Date = DateSerial(Me.Anno_Struttura, 6, 15)

				' The stored limits text goes through LimitiENormative.GETNomeXML_DaTesto, and
				' that result selects the limits applied.
				_ULimiteStruttura.E_UnaStruttura_Archivio(_datainizio, Me.IndiceZona_Struttura, LimitiENormative.GETNomeXML_DaTesto(Me.Limiti_Archivio))
            Else
                ' DataDIA of the project is the reference date, except for a certification-only
                ' project without SuperBonus, where a fixed date replaces it.
                Dim _datainizio As Date = progettoCorrente.DataDIA
                If (progettoCorrente.SoloCERTIFICAZIONE AndAlso Not progettoCorrente.SuperBonus) Then
                    _datainizio = #1/1/2021#
                End If

                _ULimiteStruttura.E_UnaStruttura_Relazione(progettoCorrente, _datainizio, "")
			End If

			U_limite = _ULimiteStruttura.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
			_ULimiteStruttura = Nothing
			Return U_limite
		End Function

		''' <summary>
		''' Restituisce la stringa della disposizione
		''' </summary>
		''' <param name="disposizione"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function DisposizioneInStringa(tipo As E_TIPO_PRECALCOLATA, disposizione As Integer) As String
			' Only COPERTURA produces text: 0 and 1 map to the two labels, and any other
			' disposizione returns Nothing because disp was never assigned. Every other type
			' returns an empty string.
			On Error Resume Next
			Dim disp As String

			' Type is checked before disposizione, so a disposizione of 1 on a wall still yields
			' "".
			If tipo = E_TIPO_PRECALCOLATA.COPERTURA Then
				Select Case disposizione
					Case 0 : disp = "Orizzontale"
					Case 1 : disp = "Inclinata"
				End Select
				Return disp
			End If

			disp = ""
			Return disp
		End Function
		Public Shared Function TipoInStringa(tipo As E_TIPO_PRECALCOLATA) As String
			On Error Resume Next
			' Returns Nothing, not an empty string, for types from Balcone onward.
			Select Case tipo
				Case E_TIPO_PRECALCOLATA.PARETE : Return "Parete"
				Case E_TIPO_PRECALCOLATA.PAVIMENTO : Return "Pavimento"
				Case E_TIPO_PRECALCOLATA.COPERTURA : Return "Copertura"
				Case E_TIPO_PRECALCOLATA.PORTA : Return "Porta"
                Case E_TIPO_PRECALCOLATA.CASSONETTO : Return "Cassonetto"
                Case E_TIPO_PRECALCOLATA.SOFFITTO : Return "Soffitto"
            End Select
            Return Nothing
        End Function

		''' <summary>
		''' Inserisce la precalcolata con valore Umaa, definendolo da calcolo e memorizzandolo nel DB
		''' </summary>
		''' <remarks></remarks>
		Public Function CreaConULimite() As Boolean
			' Performs the same limit calculation as Ulimite, except that project mode always uses
			' DataDIA. The result replaces U, Note is cleared and the record is written to
			' p_NomeDB on a connection of its own. Returns True whatever happens, including a
			' failed write.
			On Error Resume Next

			'calcolo in base al tipo di struttura 
			Dim _ULimiteStruttura As New ULimiteStruttura(pFoldertemp)

			' Select Case per l'assegnazione della tipologia di struttura
			Dim cat As ULimiteStruttura.Enum_CategoriaStruttura
			Select Case Me.Tipo
				Case E_TIPO_PRECALCOLATA.PARETE : cat = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
				Case E_TIPO_PRECALCOLATA.PAVIMENTO : cat = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
				Case E_TIPO_PRECALCOLATA.COPERTURA : cat = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
				Case E_TIPO_PRECALCOLATA.PORTA : cat = ULimiteStruttura.Enum_CategoriaStruttura.Porta
				Case E_TIPO_PRECALCOLATA.CASSONETTO : cat = ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto
                Case E_TIPO_PRECALCOLATA.SOFFITTO : cat = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
            End Select
			_ULimiteStruttura.CategoriaStruttura = cat

			_ULimiteStruttura.Verso = ClGlobal.VERSO_DaStringaAEnum(Me.DisperdeVerso)

			Dim U_limite As Double
			If Me.LavoroSuArchivio Then
				Dim _datainizio As Date = DateSerial(Me.Anno_Struttura, 6, 15)

				_ULimiteStruttura.E_UnaStruttura_Archivio(_datainizio, Me.IndiceZona_Struttura, LimitiENormative.GETNomeXML_DaTesto(Me.Limiti_Archivio))
			Else

				' No fixed-date override applies here, unlike Ulimite, so the project's DataDIA is
				' always used.
				_ULimiteStruttura.E_UnaStruttura_Relazione(progettoCorrente, progettoCorrente.DataDIA, "")
			End If
			U_limite = _ULimiteStruttura.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
			_ULimiteStruttura = Nothing

			' U is overwritten before the write, so the stored row holds the computed limit as its
			' annual transmittance.
			Me.U = U_limite
			Me.Note = ""

			' With CercaConGUID False, Id 0 inserts a new row and any other Id overwrites that
			' row.
			Me.writeOnDB(p_NomeDB, False, False, Nothing)
			Return True
		End Function


#End Region

#Region "Gestione XML"

		''' <summary>
		''' Parses a string made by ToXML. Setting XmlResolver to Nothing keeps the reader from
		''' resolving external resources, and the single Read puts it on the first node for ReadXml.
		''' Errors are skipped, so malformed text leaves whatever fields were already read.
		''' </summary>
		Public Sub FromXML(xml As String)
			On Error Resume Next
			Dim reader As New XmlTextReader(New StringReader(xml))
			reader.XmlResolver = Nothing
			reader.Read()
			ReadXml(reader)
            reader.Close()
        End Sub

        ''' <summary>
        ''' Serializes through WriteXml into a memory stream and reads it back as text. No XML
        ''' declaration is written, so the single Read in FromXML lands on the Precalcolata element.
        ''' </summary>
        Public Function ToXML() As String
			On Error Resume Next
			Dim result As String = ""
			Dim stream As New MemoryStream
			Using sw As New StreamWriter(stream)
				Dim writer As New XmlTextWriter(sw)
				WriteXml(writer)
				' The writer is flushed before rewinding, so the buffered output is in the stream
				' when it is read back.
				writer.Flush()
				stream.Position = 0
				Dim sr As New StreamReader(stream)
				result = sr.ReadToEnd
			End Using
			Return result
		End Function

		''' <summary>
		''' Imposta un Uprima generico sul DB
		''' </summary>
		''' <param name="valore"></param>
		''' <remarks></remarks>
		Public Shared Sub SettaUPrima(id As Integer, valore As Double, nomeDB As String)
			' Writes Uprima by id on a write connection opened and closed here, without loading
			' the object. Str formats the number with a period as the decimal separator under any
			' culture, which the SQL literal needs.
			On Error Resume Next

			Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
			Using cmd As SqlCeCommand = connection.CreateCommand()
				cmd.CommandText = String.Format("UPDATE precalcolate SET Uprima={0} WHERE id={1}", Str(valore), id.ToString)
				cmd.ExecuteNonQuery()
			End Using
			connection.Close()
		End Sub


		''' <summary>
		''' Imposta SiTrasmittante del DB
		''' </summary>
		''' <param name="valore"></param>
		''' <remarks></remarks>
		Public Shared Sub Verifica_U(id As Integer, valore As Boolean, nomeDB As String)
			' Stores the flag as the literal 1 or 0 in sitrasm for the given id, on a connection
			' opened and closed here.
			On Error Resume Next

			Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

			Dim sit As String
			If valore Then
				sit = "1"
			Else
				sit = "0"
			End If
			Using cmd As SqlCeCommand = connection.CreateCommand()
				cmd.CommandText = String.Format("UPDATE precalcolate SET sitrasm={0} WHERE id={1}", sit, id.ToString)
				cmd.ExecuteNonQuery()
			End Using
			connection.Close()
		End Sub

		''' <summary>
		''' Restituisce sitrasm della struttura
		''' </summary>
		''' <param name="id"></param>
		''' <param name="nomeDB"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Verifica_U(id As Integer, nomeDB As String, connection As SqlCeConnection) As Boolean
			' Reads sitrasm for the absolute value of id, so -12 reads row 12. Returns False when
			' no row is found; a null sitrasm fails the conversion, which is skipped, leaving
			' False.
			On Error Resume Next
			Dim valore As Boolean = False

			Dim internalConnection = (connection Is Nothing)
			If (internalConnection) Then
				connection = clHelperDBSqlCE.getConnection(nomeDB)
			End If

			Using cmd As SqlCeCommand = connection.CreateCommand()
				cmd.CommandText = "SELECT sitrasm FROM precalcolate WHERE id=" & Math.Abs(id)
				Dim rs As SqlCeDataReader = cmd.ExecuteReader()
				If rs.Read Then
					valore = CBool(rs("sitrasm"))
				End If
				rs.Close()
			End Using
			If (internalConnection) Then
				connection.Close()
			End If
			Return valore

		End Function

		''' <summary>
		''' Imposta SiTrasmittante del DB
		''' </summary>
		''' <param name="valore"></param>
		''' <remarks></remarks>
		Public Shared Sub Verifica_Ht(id As Integer, valore As Boolean, nomeDB As String)
			' Same pattern as the Verifica_U writer, but the flag goes into oggettointervento, the
			' column behind StrutturaOggettoIntervento.
			On Error Resume Next

			Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

			Dim sit As String
			If valore Then
				sit = "1"
			Else
				sit = "0"
			End If
			Using cmd As SqlCeCommand = connection.CreateCommand()
				cmd.CommandText = String.Format("UPDATE precalcolate SET oggettointervento={0} WHERE id={1}", sit, id.ToString)
				cmd.ExecuteNonQuery()
			End Using
			connection.Close()
		End Sub

		''' <summary>
		''' Restituisce SiTrasmittante del DB
		''' </summary>
		''' <param name="nomeDB"></param>
		''' <remarks></remarks>
		Public Shared Function Verifica_Ht(id As Integer, nomeDB As String, connection As SqlCeConnection) As Boolean
			' Reads oggettointervento for the absolute id, so -12 reads row 12; when no row is
			' found the default False is returned.
			On Error Resume Next
			Dim valore As Boolean

			Dim internalConnection = (connection Is Nothing)
			If (internalConnection) Then
				connection = clHelperDBSqlCE.getConnection(nomeDB)
			End If

			Using cmd As SqlCeCommand = connection.CreateCommand()
				cmd.CommandText = "SELECT oggettointervento FROM precalcolate WHERE id=" & Math.Abs(id)
				Dim rs As SqlCeDataReader = cmd.ExecuteReader()
				If rs.Read Then
					valore = CBool(rs("OggettoIntervento"))
				End If
				rs.Close()
			End Using
			If (internalConnection) Then
				connection.Close()
			End If
			Return valore
		End Function

		''' <summary>
		''' Setta l'id della struttura composta 
		''' </summary>
		''' <param name="idStruttura"></param>
		''' <param name="prima"></param>
		''' <remarks></remarks>
		Public Shared Sub SetIDComposta(nomedb As String, id As Integer, idStruttura As Integer, prima As Boolean)
			' prima selects the slot: True writes Comp_id1 and False writes Comp_id2, both as
			' integer literals for the row with the given id.
			On Error Resume Next

			'NB: il valore su db viene salvato positivo. Il negativo è solo utilizzato in memoria

			Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
			Using cmd As SqlCeCommand = connection.CreateCommand
				cmd.CommandText = "UPDATE Precalcolate SET "
				If prima Then
					cmd.CommandText &= "Comp_id1="
				Else
					cmd.CommandText &= "Comp_id2="
				End If
				cmd.CommandText &= idStruttura.ToString & " WHERE id=" & id.ToString

				cmd.ExecuteNonQuery()
			End Using
			connection.Close()
		End Sub

		''' <summary>
		''' Modifica il verso di dispersione della struttura
		''' </summary>
		''' <param name="nomedb"></param>
		''' <param name="id"></param>
		''' <param name="verso"></param>
		''' <remarks></remarks>
		Public Shared Sub ImpostaVerso(nomedb As String, id As Integer, verso As String)
			On Error Resume Next

			Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
			Using cmd As SqlCeCommand = connection.CreateCommand
				' Only DoveDisperdo changes for that id; the direction text is bound as a
				' parameter, and objects already in memory are not updated.
				cmd.CommandText = "UPDATE Precalcolate SET DoveDisperdo=@verso WHERE id=" & id.ToString
				cmd.Parameters.AddWithValue("@verso", verso)
				cmd.ExecuteNonQuery()
			End Using
			connection.Close()

		End Sub

        ''' <summary>
        ''' Factory for a new structure built on the global project and temporary folder. It fills
        ''' in a single annual U, the current year and an external direction, and writes the record
        ''' when scriviSuDB is set. The surface coefficients keep the wall presets from the
        ''' constructor whatever tipo is passed.
        ''' </summary>
        Public Shared Function Crea(Nome As String, Spessore As Double, U As Double, C As Double, Yie As Double, tipo As E_TIPO_PRECALCOLATA, percorso As String, scriviSuDB As Boolean) As Precalcolata
            On Error Resume Next

            Dim cfunzioni As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            cfunzioni.NomeDB = ClGlobal.File_DB
            ' An empty ClGlobal.File_DB falls back to the program database, which also makes
            ' LavoroSuArchivio True.
            If (cfunzioni.NomeDB = "") Then
                cfunzioni.NomeDB = TERMOLOG.Strumenti.Programma.Nome_db()
            End If			'carica il nome del DB
            cfunzioni.Anno_Struttura = Now.Year
            cfunzioni.DisperdeVerso = "Esterno"
            cfunzioni.Tipo = tipo
            cfunzioni.Capacita = C
            cfunzioni.U = U
            cfunzioni.Yie = Yie
            cfunzioni.Nome = Nome
            cfunzioni.Spessore = Spessore
            cfunzioni.AreaImposta = 0
            cfunzioni.L = 0
            cfunzioni.H = 0
            cfunzioni.Percorso = percorso
            cfunzioni.Visibile = True
            cfunzioni.Uunica = True

            If scriviSuDB Then
                ' Id is still 0 here, so this inserts a new row and stores the resulting id in
                ' cfunzioni.Id.
                cfunzioni.writeOnDB(cfunzioni.NomeDB, False, False, Nothing)
            End If
            Return cfunzioni
        End Function

#End Region

#Region "New"

        ''' <summary>
        ''' Both constructors run init before initH, so every new instance has a fresh GUID, the
        ''' current time as modification date and the wall surface coefficients.
        ''' </summary>
        Public Sub New(_progettoCorrente As clProgetto, folder As String)
			progettoCorrente = _progettoCorrente
			pFoldertemp = folder
			init()
			initH(E_TIPO_PRECALCOLATA.PARETE, False)
		End Sub

		Public Sub New()
			init()
			initH(E_TIPO_PRECALCOLATA.PARETE, False)
		End Sub
		''' <summary>
		''' Each instance gets its own new GUID, so a writeOnDB with CercaConGUID True inserts
		''' unless a row with that GUID already exists.
		''' </summary>
		Private Sub init()
            Nome = "Precalcolata"
            GUID = System.Guid.NewGuid.ToString
            Immagine = ""

            StrutturaOggettoIntervento = False
            ValoreRicavatoDa = ""
            DisperdeVerso = ""
            Limiti_Archivio = ""
            Comune_Archivio = ""
            CodiceCENED2 = ""
            dataModifica = Now
        End Sub

        ''' <summary>
        ''' COPERTURA and SOFFITTO share one set of values, PARETE, PORTA and CASSONETTO another,
        ''' and PAVIMENTO a third; the sets differ only in hci (5, 2.5 and 0.7). Any other type
        ''' leaves the current values unchanged.
        ''' </summary>
        Public Sub initH(_tipo As E_TIPO_PRECALCOLATA, interno As Boolean)
            Select Case _tipo
                Case E_TIPO_PRECALCOLATA.COPERTURA, E_TIPO_PRECALCOLATA.SOFFITTO
                    hre = 4.14
                    hri = 5.13
                    hci = 5
                    hce = 20
                Case E_TIPO_PRECALCOLATA.PARETE, E_TIPO_PRECALCOLATA.PORTA, E_TIPO_PRECALCOLATA.CASSONETTO
                    hre = 4.14
                    hri = 5.13
                    hci = 2.5
                    hce = 20
                Case E_TIPO_PRECALCOLATA.PAVIMENTO
                    hre = 4.14
                    hri = 5.13
                    hci = 0.7
                    hce = 20
            End Select
        End Sub
#End Region


#Region "IXmlSerializable "
		''' <summary>
		''' Supporto per la serializzazzione XML. Deve essere usato per la serializzazione Binaria
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
			Return Nothing
		End Function


#Region "Writers"
		''' <summary>
		''' WriteXml serialize this object into the given XmlWriter object.
		''' </summary>
		''' <param name="writer"></param>
		''' <remarks></remarks>
		Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
			' Writes one Precalcolata element with identity and state as attributes, then child
			' elements in a fixed order that ReadXml reads back in sequence; adding or reordering
			' elements here needs the same change there. Numbers use Str, which always writes a
			' period, and are read back with Val.
			On Error Resume Next
			writer.WriteStartElement("Precalcolata")
			writer.WriteAttributeString("Nome", Me.Nome)
			writer.WriteAttributeString("Codice", Me.Codice)
			writer.WriteAttributeString("Id", CStr(Me.Id))
			writer.WriteAttributeString("GUID", Me.GUID)
			writer.WriteAttributeString("Protetto", CStr(Me.Protetto))
			writer.WriteAttributeString("Bloccato", CStr(Me.Bloccato))
			writer.WriteAttributeString("Preferito", CStr(Me.Preferito))
			writer.WriteAttributeString("Visibile", CStr(Me.Visibile))
			' CStr here and CDate in ReadXml both follow the current culture, so the date
			' round-trips when writing and reading run under the same culture.
			writer.WriteAttributeString("dataModifica", CStr(Me.dataModifica))
			writer.WriteAttributeString("Programma", Me.Programma)
			writer.WriteAttributeString("Autore", Me.Autore)
			writer.WriteAttributeString("U", Str(Me.U))
			writer.WriteAttributeString("Cloud", CStr(Me.Cloud))
			' Limiti_Archivio, Comune_Archivio, the hre, hce, hri and hci coefficients, Keli, Heli
			' and AlfaSol are not written, so they do not survive an XML round trip.
			writer.WriteElementString("Tipo", CStr(CInt(Me.Tipo)))
			writer.WriteElementString("Disposizione", CStr(Me.Disposizione))
			writer.WriteElementString("SiGlaser", CStr(Me.SiGlaser))
			writer.WriteElementString("AreaImposta", Str(Me.AreaImposta).Trim)
			writer.WriteElementString("RadioCTI", CStr(Me.RadioCTI))
			writer.WriteElementString("cmbTipo", CStr(Me.cmbTipo_CTI))
			writer.WriteElementString("cmbStruttura", CStr(Me.cmbStruttura_CTI))
			writer.WriteElementString("cmbSpessore", CStr(Me.cmbSpessore_CTI))
			writer.WriteElementString("cmbZona", CStr(Me.cmbZona_CTI))
			writer.WriteElementString("cmbAnno", CStr(Me.cmbAnno_CTI))
			writer.WriteElementString("cmbStruttura_StruCoibentate", CStr(Me.cmbStruttura_StruCoibentate_CTI))
			writer.WriteElementString("cmbSpessore_StruCoibentate", CStr(Me.cmbSpessore_StruCoibentate_CTI))
			writer.WriteElementString("Immagine", Me.Immagine)
			writer.WriteElementString("note", Me.Note)
			writer.WriteElementString("Spessore", Str(Me.Spessore).Trim)
			writer.WriteElementString("Capacita", Str(Me.Capacita).Trim)
			writer.WriteElementString("ValoreRicavatoDa", Me.ValoreRicavatoDa)
			writer.WriteElementString("Anno_Struttura", CStr(Me.Anno_Struttura))
			writer.WriteElementString("IndiceZona_Struttura", CStr(Me.IndiceZona_Struttura))
			writer.WriteElementString("DoveDisperdo", Me.DisperdeVerso)
			writer.WriteElementString("SiTrasm", CStr(Me.siTrasm))
			writer.WriteElementString("L", Str(Me.L).Trim)
			writer.WriteElementString("H", Str(Me.H).Trim)
			writer.WriteElementString("ColoreFill", CStr(Me.ColoreFill))
			writer.WriteElementString("Composta", CStr(Me.Composta))
			writer.WriteElementString("Comp_Id1", CStr(Me.Comp_Id1))
			writer.WriteElementString("Comp_Id2", CStr(Me.Comp_Id2))
			writer.WriteElementString("Comp_L1", Str(Me.Comp_L1).Trim)
			writer.WriteElementString("Comp_L2", Str(Me.Comp_L2).Trim)
			writer.WriteElementString("Comp_L3", Str(Me.Comp_L3).Trim)
			writer.WriteElementString("Comp_H", Str(Me.Comp_H).Trim)
			writer.WriteElementString("Comp_D1", Str(Me.Comp_D1).Trim)
			writer.WriteElementString("Percorso", Me.Percorso)

			writer.WriteElementString("CodiceCENED2", Me.CodiceCENED2)

			writer.WriteElementString("Yie", Str(Me.Yie))

			writer.WriteElementString("Uprima", CStr(Me.UPrima))

			writer.WriteElementString("Insufflaggio", CStr(Me.Insufflaggio))

			writer.WriteElementString("indexACvsTerreno", CStr(Me.indexACvsTerreno))

			writer.WriteElementString("StrutturaOggettoIntervento", CStr(Me.StrutturaOggettoIntervento))

            For i As Integer = 0 To pU_mensile.Length - 1
                ' Str puts a leading space before non-negative numbers; Val ignores it when
                ' reading back.
                writer.WriteElementString("U" & CStr(i + 1), Str(pU_mensile(i)))
            Next
            writer.WriteElementString("Uunica", CStr(Me.Uunica))
			writer.WriteElementString("Classe", CStr(CInt(Me.Classe)))
			' The trailing elements are written only when set; for example, CostoMiTE 0 writes no
			' element, and ReadXml checks each name before reading it.
			If (Sync) Then
				writer.WriteElementString("sync", CStr(Me.Sync))
			End If
			writer.WriteElementString("CatMiTE", CStr(CInt(Me.CategoriaMiTE)))
			If Me.CostoMiTE > 0 Then
				writer.WriteElementString("CostoMiTE", Str(Me.CostoMiTE))
			End If
			If Me.CostoNonMiTE > 0 Then
				writer.WriteElementString("CostoNonMiTE", Str(Me.CostoNonMiTE))
			End If
			If Me.IVA > 0 Then
				writer.WriteElementString("IVA", Str(Me.IVA))
			End If

			writer.WriteEndElement()

		End Sub
#End Region

#Region "Readers"
		''' <summary>
		''' ReadXml legge i dati dell'oggetto dal XmlReader fornito.
		''' </summary>
		''' <param name="reader"></param>
		''' <remarks></remarks>
		Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
			On Error Resume Next
			' A reader that has not been positioned yet has an empty name, and MoveToContent
			' advances it to the first element.
			If reader.Name = "" Then reader.MoveToContent()

			' Anything other than a Precalcolata element is ignored and leaves the object
			' unchanged.
			If reader.Name = "Precalcolata" Then
				Me.Nome = reader.GetAttribute("Nome")
				Me.Codice = reader.GetAttribute("Codice")
				Me.Id = CInt(reader.GetAttribute("Id"))
				Me.GUID = reader.GetAttribute("GUID")
				Me.Protetto = CBool(reader.GetAttribute("Protetto"))
				Me.Bloccato = CBool(reader.GetAttribute("Bloccato"))
				Me.Preferito = CBool(reader.GetAttribute("Preferito"))
				Me.Visibile = CBool(reader.GetAttribute("Visibile"))
				Me.dataModifica = CDate(reader.GetAttribute("dataModifica"))
				Me.Programma = reader.GetAttribute("Programma")
				Me.Autore = reader.GetAttribute("Autore")
				' Val parses the period form written by Str and stops at the first character it
				' cannot use, so " .35" gives 0.35 and an empty value gives 0.
				Me.U = Val(reader.GetAttribute("U"))

				Me.Cloud = CBool(reader.GetAttribute("Cloud"))

				' From here elements are read in the order WriteXml writes them; ReadElementString
				' throws on an unexpected name, and On Error Resume Next skips that assignment.
				reader.ReadStartElement("Precalcolata")
				Me.Tipo = CType(CInt(reader.ReadElementString("Tipo")), E_TIPO_PRECALCOLATA)
				Me.Disposizione = CInt(reader.ReadElementString("Disposizione"))
				Me.SiGlaser = CBool(reader.ReadElementString("SiGlaser"))
				Me.AreaImposta = Val(reader.ReadElementString("AreaImposta"))
				Me.RadioCTI = CBool(reader.ReadElementString("RadioCTI"))
				Me.cmbTipo_CTI = CInt(reader.ReadElementString("cmbTipo"))
				Me.cmbStruttura_CTI = CInt(reader.ReadElementString("cmbStruttura"))
				Me.cmbSpessore_CTI = CInt(reader.ReadElementString("cmbSpessore"))
				Me.cmbZona_CTI = CInt(reader.ReadElementString("cmbZona"))
				Me.cmbAnno_CTI = CInt(reader.ReadElementString("cmbAnno"))
				Me.cmbStruttura_StruCoibentate_CTI = CInt(reader.ReadElementString("cmbStruttura_StruCoibentate"))
				Me.cmbSpessore_StruCoibentate_CTI = CInt(reader.ReadElementString("cmbSpessore_StruCoibentate"))
				Me.Immagine = reader.ReadElementString("Immagine")
				Me.Note = reader.ReadElementString("note")
				Me.Spessore = Val(reader.ReadElementString("Spessore"))
				Me.Capacita = Val(reader.ReadElementString("Capacita"))
				Me.ValoreRicavatoDa = reader.ReadElementString("ValoreRicavatoDa")
				Me.Anno_Struttura = CInt(reader.ReadElementString("Anno_Struttura"))
				Me.IndiceZona_Struttura = CInt(reader.ReadElementString("IndiceZona_Struttura"))
				Me.DisperdeVerso = reader.ReadElementString("DoveDisperdo")
				' Limiti and Comune are consumed when present without assigning any property, so
				' reading stays aligned for SiTrasm.
				If (reader.Name = "Limiti") Then
					reader.ReadElementString("Limiti")
				End If
				If (reader.Name = "Comune") Then
					reader.ReadElementString("Comune")
				End If

				Me.siTrasm = CBool(reader.ReadElementString("SiTrasm"))
				Me.L = CSng(Val(reader.ReadElementString("L")))
				Me.H = CSng(Val(reader.ReadElementString("H")))
				Me.ColoreFill = CInt(reader.ReadElementString("ColoreFill"))
				Me.Composta = CBool(reader.ReadElementString("Composta"))
				Me.Comp_Id1 = CInt(reader.ReadElementString("Comp_Id1"))
				Me.Comp_Id2 = CInt(reader.ReadElementString("Comp_Id2"))
				Me.Comp_L1 = Val(reader.ReadElementString("Comp_L1"))
				Me.Comp_L2 = Val(reader.ReadElementString("Comp_L2"))
				Me.Comp_L3 = Val(reader.ReadElementString("Comp_L3"))
				Me.Comp_H = Val(reader.ReadElementString("Comp_H"))
				Me.Comp_D1 = Val(reader.ReadElementString("Comp_D1"))
				Me.Percorso = reader.ReadElementString("Percorso")

				' Elements from CodiceCENED2 onward are optional: each is read only when the
				' reader sits on its name, so older XML still loads and the current values are
				' kept.
				If reader.Name = "CodiceCENED2" Then
					Me.CodiceCENED2 = reader.ReadElementString("CodiceCENED2")
				End If

				If reader.Name = "Yie" Then
					Me.Yie = Val(reader.ReadElementString("Yie"))
				End If

				If reader.Name = "Uprima" Then
					Me.UPrima = CDbl(reader.ReadElementString("Uprima"))
				End If

				If reader.Name = "Insufflaggio" Then
					Me.Insufflaggio = CInt(reader.ReadElementString("Insufflaggio"))
				End If

				If reader.Name = "indexACvsTerreno" Then
					Me.indexACvsTerreno = CInt(reader.ReadElementString("indexACvsTerreno"))
				End If

				If reader.Name = "StrutturaOggettoIntervento" Then
					Me.StrutturaOggettoIntervento = CBool(reader.ReadElementString("StrutturaOggettoIntervento"))
				End If


				' Monthly values are matched in order U1 to U12; a missing one leaves its slot
				' unchanged and the check moves on to the next name.
				For i As Integer = 0 To pU_mensile.Length - 1
					If reader.Name = "U" & CStr(i + 1) Then
						pU_mensile(i) = Val(reader.ReadElementString("U" & CStr(i + 1)))
					End If
				Next
				If reader.Name = "Uunica" Then
					Me.Uunica = CBool(reader.ReadElementString("Uunica"))
				End If

				' A missing Classe sets CLASS_E and a missing sync sets False, unlike the earlier
				' optional elements, which keep the current value.
				If (reader.Name = "Classe") Then
					Me.Classe = CType(CInt(reader.ReadElementString("Classe")), E_CLASS2)
				Else
					'default
					Me.Classe = E_CLASS2.CLASS_E
				End If
				If (reader.Name = "sync") Then
					Me.Sync = CBool(reader.ReadElementString("sync"))
				Else
					'default
					Me.Sync = False
				End If

				'MiTE
				If (reader.Name = "CatMiTE") Then
					' A missing CatMiTE resets to NC, while missing cost elements keep their
					' current values.
					CategoriaMiTE = CType(CInt(reader.ReadElementString("CatMiTE")), MiTE.E_CATEGORIA_MITE)
				Else
					CategoriaMiTE = MiTE.E_CATEGORIA_MITE.NC
				End If

				If (reader.Name = "CostoMiTE") Then
					CostoMiTE = CSng(Val(reader.ReadElementString("CostoMiTE")))
				End If
				If (reader.Name = "CostoNonMiTE") Then
					CostoNonMiTE = CSng(Val(reader.ReadElementString("CostoNonMiTE")))
				End If
				If (reader.Name = "IVA") Then
					IVA = CSng(Val(reader.ReadElementString("IVA")))
				End If

				' Consumes the closing tag so an enclosing serializer continues after this
				' element.
				reader.ReadEndElement()
			End If
		End Sub
#End Region

#End Region

#Region "Clonazione"
		''' <summary>
		''' Restituisce una copia dell'oggetto (vedi interface ICloneable)
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Clone() As Object Implements System.ICloneable.Clone
			' Deep copy by binary serialization: every object reachable from this one,
			' progettoCorrente included, is copied too, so each referenced type must be
			' serializable or Serialize throws.
			Dim memorystream As New MemoryStream
			Dim binaryformatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
			binaryformatter.Serialize(memorystream, Me)
			memorystream.Seek(0, System.IO.SeekOrigin.Begin)
			Dim copia As Precalcolata = CType(binaryformatter.Deserialize(memorystream), Precalcolata)
			memorystream.Close()
			Return copia
		End Function
#End Region

#Region "Metodi di utilita"

		''' <summary>
		''' Normalizza i dati dell'elemento
		''' </summary>
		''' <param name="_Autore"></param>
		''' <remarks></remarks>
		Public Sub Normalizza(_Autore As String)
			' Prepares a record to be stored under the given author. It ensures a GUID, clears
			' protection and lock, makes it visible, stamps Programma from the program progressive
			' number, clears RicavatoDa, resets the fill to white and switches to a single annual
			' U. Id is left untouched.
			On Error Resume Next

			If (Me.GUID = "") Then
				Me.GUID = System.Guid.NewGuid.ToString
			End If
			Me.Visibile = True
			Me.Bloccato = False
			Me.Programma = "EpiX" & TERMOLOG.Strumenti.Programma.ProgressivoProgramma().ToString
			Me.RicavatoDa = ""
			Me.Autore = _Autore
			Me.Protetto = False
			Me.ColoreFill = Color.White.ToArgb
            Me.Uunica = True

			If Me.Note = "" Then Me.Note = ""
		End Sub
#End Region

#Region "CENED 2"

		''' <summary>
		''' Compila il file xml per invio della precalcolata al servizio CENED2
		''' </summary>
		''' <param name="nomefilexmlIN"></param>
		''' <remarks></remarks>
		Public Sub ToXML_Cened20(nomefilexmlIN As String)
			' Builds a service request containing nome plus either the local Codice with an output
			' block of structure data, or only the known CodiceCENED2. The file is written in one
			' step at the end.
			On Error Resume Next

			Dim sb As New System.Text.StringBuilder()
			sb.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
			sb.AppendLine("<s:servizio xmlns:s=""http://www.cened.it/cenedplus2/servizi"" nome=""Precalcolate"">")
			sb.AppendLine("<s:input>")

			ToXML_Cened20_Argomento(sb, "nome", Me.Nome)

			' Without a CENED2 code the structure is sent in full: type code, Spessore as s, U as
			' u and Capacita as k_m in Str format, y_ie as a fixed 0, and the notes.
			If Me.CodiceCENED2 = "" Then

				ToXML_Cened20_Argomento(sb, "codiceStruttura", Me.Codice)

				sb.AppendLine("</s:input>")
				sb.AppendLine("<s:output>")

				'dati della Precalcolata
				ToXML_Cened20_Argomento(sb, "tipoStruttura", CStr(CENED20_TipoStruttura()))
				ToXML_Cened20_Argomento(sb, "s", Str(Me.Spessore).Trim)
				ToXML_Cened20_Argomento(sb, "u", Str(Me.U).Trim)
				ToXML_Cened20_Argomento(sb, "k_m", Str(Me.Capacita).Trim)
				ToXML_Cened20_Argomento(sb, "y_ie", CStr(0))
				ToXML_Cened20_Argomento(sb, "note", Me.Note)

				sb.AppendLine("</s:output>")


			Else
				'è una struttura preferita e si ha il codice Cened

				ToXML_Cened20_Argomento(sb, "codiceStruttura", Me.CodiceCENED2)

				sb.AppendLine("</s:input>")


			End If
			sb.AppendLine("</s:servizio>")

			'Scrive il file XML
			IO.File.WriteAllText(nomefilexmlIN, sb.ToString)
		End Sub

		Private Sub ToXML_Cened20_Argomento(ByRef sb As System.Text.StringBuilder, nome As String, valore As String)
			On Error Resume Next
			' The value goes through SecurityElement.Escape for attribute text, while the name is
			' inserted as given; every caller here passes a literal name.
			sb.AppendLine("<s:argomento nome=""" & nome & """ valore=""" & System.Security.SecurityElement.Escape(valore) & """/>")

		End Sub

		'Stringa per il CENED2 per la tipologia di struttura
		Public Function CENED20_TipoStruttura() As Integer
			' Maps Tipo to the integer sent as tipoStruttura: COPERTURA 4, PORTA 8, PARETE 1,
			' PAVIMENTO 2, CASSONETTO 5, SOFFITTO 3. Every other type falls back to 1, the same as
			' a wall.
			On Error Resume Next

			Dim str_CENED2_tipo As Integer
			Select Case Me.Tipo
				Case E_TIPO_PRECALCOLATA.COPERTURA
					str_CENED2_tipo = 4
				Case E_TIPO_PRECALCOLATA.PORTA
					str_CENED2_tipo = 8
				Case E_TIPO_PRECALCOLATA.PARETE
					str_CENED2_tipo = 1
				Case E_TIPO_PRECALCOLATA.PAVIMENTO
					str_CENED2_tipo = 2
                Case E_TIPO_PRECALCOLATA.CASSONETTO
                    str_CENED2_tipo = 5
                Case E_TIPO_PRECALCOLATA.SOFFITTO
                    str_CENED2_tipo = 3
                Case Else
					str_CENED2_tipo = 1
			End Select
			Return str_CENED2_tipo
        End Function

		'Stringa per il CENED2 per il verso di dispersione della struttura
		Public Function CENED20_VersoDispersione() As Integer

			' Whole-string matches on the direction text; the three outward cases and any unknown
			' text, including an empty one, all give 1.
			Select Case DisperdeVerso
				Case "Esterno" : Return (1)
				Case "Terreno" : Return (2)
				Case "Zona non riscaldata" : Return (3)
				Case "Da ZNR verso esterno" : Return (1)
				Case "Serra solare" : Return (4)
				Case "Edificio confinante riscaldato" : Return (5)
				Case "Locale interno alla zona" : Return (6)
				Case "Da zona non riscaldata verso esterno" : Return (1)
				Case Else : Return (1)

			End Select

		End Function

#End Region

		''' <summary>
		''' Produces name, direction, U with five decimals and id; U 0.35 appears as 0.35000, with
		''' the current culture's decimal separator.
		''' </summary>
		Public Overrides Function ToString() As String
			Return String.Format("{0} - {1} - {2} - ID={3}",
								 Me.Nome,
								 Me.DisperdeVerso,
								 Me.U.ToString("N5"),
								 Me.Id.ToString)
		End Function
	End Class
End Namespace
