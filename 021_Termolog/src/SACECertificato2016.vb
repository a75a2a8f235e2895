' Holds the extra inputs that building certificate export needs beyond the calculation results:
' coded choices, their free-text alternatives, descriptive texts and lookup dictionaries. All of
' these are set through plain properties with no validation. The constructor captures the
' building, the selected unit GUID, a temporary folder and the current project, and computes the
' proportioning factors once. EsportaCertificatoXML_Controllo resolves the unit from the stored
' GUID and keeps it in the ui field. It returns a text of bulleted problem lines, which is empty
' when nothing is wrong.
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi
Imports System.Text
Imports TERMOLOG.Archivi.Edificio



''' <summary>La classe implementa un oggetto di scambio tipo Certificazione_Output a cui vengono aggiunti i componenti non strettamente correlati ai calcoli
''' ma a fini di esportazione XML per il MIT (SACE)</summary>
''' <remarks></remarks>
Partial Public Class SACECertificato2016

	Private UIImpianto As Archivi.Edificio.UnitàImmobiliare


	Private listaramH As New cl_Collezione_Ramificazioni_H
	Private listaramC As New cl_Collezione_Ramificazioni_C
	Private listaramW As New cl_Collezione_Ramificazioni_W

	Private p_nomeFileXML As String = ""


	''' <summary>
	''' Keyed by integer with text values; the constructor gives each a new empty dictionary, but
	''' the public setters let a caller replace it with another instance or with Nothing.
	''' </summary>
	Public Property IDComboOpacheVerticali As Dictionary(Of Integer, String)
	Public Property IDComboOpacheCoperture As Dictionary(Of Integer, String)
	Public Property IDComboOpacheBasamento As Dictionary(Of Integer, String)
	Public Property IDComboSerramenti As Dictionary(Of Integer, String)

	''' <summary>
	''' Counterparts of the four dictionaries above for the free-text alternatives; they are also
	''' created empty in the constructor.
	''' </summary>
	Public Property IDComboOpacheVerticaliAltro As Dictionary(Of Integer, String)
	Public Property IDComboOpacheCopertureAltro As Dictionary(Of Integer, String)
	Public Property IDComboOpacheBasamentoAltro As Dictionary(Of Integer, String)
	Public Property IDComboSerramentiAltro As Dictionary(Of Integer, String)


	''' <summary>
	''' Every coded choice starts at 0, so reading 0 does not tell an unset choice from one set to 0
	''' on purpose.
	''' </summary>
	Private pIDTipoMetodologiaCalcolo As Integer = 0
	Private pIDSottoTipoMetodologiaCalcolo As Integer = 0
	Private pIDOrigineDati As Integer = 0
	''' <summary>
	''' Free-text alternatives start as empty strings rather than Nothing, so string operations on
	''' them work before any setter is called.
	''' </summary>
	Private pAltroOrigineDati As String = ""


	Private pIDTipologiaEdilizia As Integer = 0

	Private pIDChiusureVerticaliOpache As Integer = 0
	Private pIDChiusureCoperturaOpache As Integer = 0
	Private pIDChiusureBasamento As Integer = 0
	Private pIDChiusureTrasparenti As Integer = 0
	Private pIDCaratteristicheEdilizie As Integer = 0

	Private pIDSistemaDiDistribuzioneInvernale As Integer = 0
	Private pIDInterventoEdilizio As Integer = 0
	Private pIDSistemaDiDistribuzioneEstivo As Integer = 0

	Private pAltriImpianti As String = ""

	Private pAltroTipologiaEdilizia As String = ""
	Private pAltroChiusureVerticaliOpache As String = ""
	Private pAltroChiusureCoperturaOpache As String = ""
	Private pAltroChiusureBasamento As String = ""
	Private pAltroChiusureTrasparenti As String = ""
	Private pAltroCaratteristicheEdilizie As String = ""
	Private pAltroSistemaDiDistribuzioneInvernale As String = ""

	Private pAnnoInstallazioneFontiRinnovabili As Integer = 0


	Private pDescrizioneBACS As String = ""
	Private pDescrizioneImpianti As String = ""
	Private pDescrizioneInvolucro As String = ""
	Private pDescrizioneNZEB As String = ""
	Private pDescrizioneVent As String = ""
	Private pDescrizioneIll As String = ""

	Private dictH As Dictionary(Of String, Integer)
	Private dictW As Dictionary(Of String, Integer)
	Private dictC As Dictionary(Of String, Integer)
	Private dictHW As Dictionary(Of String, Integer)

	''' <summary>
	''' Taken from the optional last constructor argument, and False when that argument is omitted.
	''' </summary>
	Private intero As Boolean = False
	Private foldertemp As String
	''' <summary>
	''' An empty value, or one equal to the building's own GUID, makes the check fall back to the
	''' first unit; any other value is looked up among the building's units.
	''' </summary>
	Private GUID_UI As String = ""

	Dim ed As Archivi.Edificio.Edificio
	Dim nomeFile As String = ""
	''' <summary>
	''' Written by EsportaCertificatoXML_Controllo and left set after it returns, so it holds the
	''' unit resolved by the latest check, or Nothing when that check found none.
	''' </summary>
	Dim ui As Archivi.Edificio.UnitàImmobiliare
	Dim prg As clProgetto
	''' <summary>
	''' Created without a connection string when the object is built.
	''' </summary>
	Dim cnn As New SqlCeConnection()


	Private risultati As clCertificazione_OUTPUT
	Private loccount As Integer = 0

	Private DettagliImpianto As clSalvataggio_DettagliImpianto_2013

	Private CentraliDellaUnità_H As New Dictionary(Of String, Archivi.cl_CentraleTermica) 'Key=ID centrale termica riscaldamento
	Private CentraliDellaUnità_HW As New Dictionary(Of String, Archivi.cl_CentraleTermica) 'Key=ID centrale termica riscaldamento
	Private CentraliDellaUnità_W As New Dictionary(Of String, Archivi.cl_CentraleTermica) 'Key=ID centrale termica wc
	Private CentraliDellaUnità_C As New Dictionary(Of String, Archivi.cl_CentraleTermica) 'Key=ID centrale termica raffrescamento

	Private ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate
	Private ZoneRiscaldateCalcolate As Archivi.Edificio.clCollezione_ZoneRiscaldate
	Private ZoneRiscaldateReali As Archivi.Edificio.clCollezione_ZoneRiscaldate

	''' <summary>
	''' Filled once in the constructor for the whole building, with Nothing as the second argument,
	''' so changes made to the building afterwards are not reflected unless a new instance is built.
	''' </summary>
	Private FattoriRiproporzionamento As Dictionary(Of String, Double)


	''' <summary>
	''' This property and the ones after it store and return their backing field unchanged, with no
	''' range or null check.
	''' </summary>
	Public Property AnnoInstallazioneFontiRinnovabili As Integer
		Get
			Return pAnnoInstallazioneFontiRinnovabili
		End Get
		Set(value As Integer)
			pAnnoInstallazioneFontiRinnovabili = value
		End Set
	End Property

	Public Property IDTipoMetodologiaCalcolo As Integer
		Get
			Return pIDTipoMetodologiaCalcolo
		End Get
		Set(value As Integer)
			pIDTipoMetodologiaCalcolo = value
		End Set
	End Property

	Public Property IDSottoTipoMetodologiaCalcolo As Integer
		Get
			Return pIDSottoTipoMetodologiaCalcolo
		End Get
		Set(value As Integer)
			pIDSottoTipoMetodologiaCalcolo = value
		End Set
	End Property

	Public Property IDOrigineDati As Integer
		Get
			Return pIDOrigineDati
		End Get
		Set(value As Integer)
			pIDOrigineDati = value
		End Set
	End Property

	Public Property IDTipologiaEdilizia As Integer
		Get
			Return pIDTipologiaEdilizia
		End Get
		Set(value As Integer)
			pIDTipologiaEdilizia = value
		End Set
	End Property

	Public Property IDChiusureVerticaliOpache As Integer
		Get
			Return pIDChiusureVerticaliOpache
		End Get
		Set(value As Integer)
			pIDChiusureVerticaliOpache = value
		End Set
	End Property

	Public Property IDChiusureCoperturaOpache As Integer
		Get
			Return pIDChiusureCoperturaOpache
		End Get
		Set(value As Integer)
			pIDChiusureCoperturaOpache = value
		End Set
	End Property

	Public Property IDChiusureBasamento As Integer
		Get
			Return pIDChiusureBasamento
		End Get
		Set(value As Integer)
			pIDChiusureBasamento = value
		End Set
	End Property

	Public Property IDChiusureTrasparenti As Integer
		Get
			Return pIDChiusureTrasparenti
		End Get
		Set(value As Integer)
			pIDChiusureTrasparenti = value
		End Set
	End Property

	Public Property IDCaratteristicheEdilizie As Integer
		Get
			Return pIDCaratteristicheEdilizie
		End Get
		Set(value As Integer)
			pIDCaratteristicheEdilizie = value
		End Set
	End Property

	Public Property IDSistemaDiDistribuzioneInvernale As Integer
		Get
			Return pIDSistemaDiDistribuzioneInvernale
		End Get
		Set(value As Integer)
			pIDSistemaDiDistribuzioneInvernale = value
		End Set
	End Property

	Public Property IDInterventoEdilizio As Integer
		Get
			Return pIDInterventoEdilizio
		End Get
		Set(value As Integer)
			pIDInterventoEdilizio = value
		End Set
	End Property

	Public Property IDSistemaDiDistribuzioneEstivo As Integer
		Get
			Return pIDSistemaDiDistribuzioneEstivo
		End Get
		Set(value As Integer)
			pIDSistemaDiDistribuzioneEstivo = value
		End Set
	End Property

	Public Property DescrizioneBACS As String
		Get
			Return pDescrizioneBACS
		End Get
		Set(value As String)
			pDescrizioneBACS = value
		End Set
	End Property

	Public Property DescrizioneImpianti As String
		Get
			Return pDescrizioneImpianti
		End Get
		Set(value As String)
			pDescrizioneImpianti = value
		End Set
	End Property

	Public Property DescrizioneInvolucro As String
		Get
			Return pDescrizioneInvolucro
		End Get
		Set(value As String)
			pDescrizioneInvolucro = value
		End Set
	End Property

	Public Property DescrizioneNZEB As String
		Get
			Return pDescrizioneNZEB
		End Get
		Set(value As String)
			pDescrizioneNZEB = value
		End Set
	End Property

	Public Property DescrizioneVent As String
		Get
			Return pDescrizioneVent
		End Get
		Set(value As String)
			pDescrizioneVent = value
		End Set
	End Property

	Public Property DescrizioneIll As String
		Get
			Return pDescrizioneIll
		End Get
		Set(value As String)
			pDescrizioneIll = value
		End Set
	End Property

	Public Property AltroOrigineDati As String
		Get
			Return pAltroOrigineDati
		End Get
		Set(value As String)
			pAltroOrigineDati = value
		End Set
	End Property

	Public Property AltriImpianti As String
		Get
			Return pAltriImpianti
		End Get
		Set(value As String)
			pAltriImpianti = value
		End Set
	End Property

	Public Property AltroTipologiaEdilizia As String
		Get
			Return pAltroTipologiaEdilizia
		End Get
		Set(value As String)
			pAltroTipologiaEdilizia = value
		End Set
	End Property

	Public Property AltroChiusureVerticaliOpache As String
		Get
			Return pAltroChiusureVerticaliOpache
		End Get
		Set(value As String)
			pAltroChiusureVerticaliOpache = value
		End Set
	End Property

	Public Property AltroChiusureCoperturaOpache As String
		Get
			Return pAltroChiusureCoperturaOpache
		End Get
		Set(value As String)
			pAltroChiusureCoperturaOpache = value
		End Set
	End Property

	Public Property AltroChiusureBasamento As String
		Get
			Return pAltroChiusureBasamento
		End Get
		Set(value As String)
			pAltroChiusureBasamento = value
		End Set
	End Property

	Public Property AltroChiusureTrasparenti As String
		Get
			Return pAltroChiusureTrasparenti
		End Get
		Set(value As String)
			pAltroChiusureTrasparenti = value
		End Set
	End Property

	Public Property AltroCaratteristicheEdilizie As String
		Get
			Return pAltroCaratteristicheEdilizie
		End Get
		Set(value As String)
			pAltroCaratteristicheEdilizie = value
		End Set
	End Property

	Public Property AltroSistemaDiDistribuzioneInvernale As String
		Get
			Return pAltroSistemaDiDistribuzioneInvernale
		End Get
		Set(value As String)
			pAltroSistemaDiDistribuzioneInvernale = value
		End Set
	End Property


	''' <summary>
	''' Stores the arguments, creates the eight lookup dictionaries and computes the proportioning
	''' factors. _progettocorrente must not be Nothing, because its method is called here with
	''' _Edificio passed straight through.
	''' </summary>
	Sub New(ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _GUID As String, ByVal _foldertemp As String, ByVal _progettocorrente As clProgetto, Optional ByVal _intero As Boolean = False)

		foldertemp = _foldertemp
		intero = _intero
		GUID_UI = _GUID
		ed = _Edificio
		prg = _progettocorrente

		IDComboOpacheVerticali = New Dictionary(Of Integer, String)
		IDComboOpacheCoperture = New Dictionary(Of Integer, String)
		IDComboOpacheBasamento = New Dictionary(Of Integer, String)
		IDComboSerramenti = New Dictionary(Of Integer, String)

		IDComboOpacheVerticaliAltro = New Dictionary(Of Integer, String)
		IDComboOpacheCopertureAltro = New Dictionary(Of Integer, String)
		IDComboOpacheBasamentoAltro = New Dictionary(Of Integer, String)
		IDComboSerramentiAltro = New Dictionary(Of Integer, String)

		FattoriRiproporzionamento = prg.FattoriDiProporzionamento(ed, Nothing)

	End Sub


	''' <summary>
	''' Returns the problems found as lines that start with a bullet, each ending in a line break.
	''' An empty string means the unit was resolved and has an owner. For example, a GUID that
	''' matches no unit yields only the 'non trovata' line.
	''' </summary>
	Public Function EsportaCertificatoXML_Controllo() As String

		' Any runtime error in this method jumps to the handler at the end, which adds a problem
		' line, so the caller never gets an exception and never gets an empty result for a failed
		' check.
		On Error GoTo ErroreControllo


		Dim sb As New StringBuilder


		'Individua l'unità immobiliare selezionata o, in mancanza, la prima
		'---------------------------------------------------------------------------------------

		ui = Nothing
		' And does not short-circuit, so ed.GUID is read even when GUID_UI is empty; an error
		' raised there is reported by the handler at the end.
		If GUID_UI <> "" And GUID_UI <> ed.GUID Then
			' A lookup that yields Nothing leads to the 'non trovata' line below instead of the
			' owner check.
			ui = ed.UnitàImmobiliari.Find(GUID_UI)
		Else
			' ui is a field, so it is cleared above to drop the value left by an earlier call.
			ui = ed.UnitàImmobiliari.Item(0)
		End If


		' When no unit is resolved the owner check is skipped and a problem line is returned.
		If Not ui Is Nothing Then

			'Verifica che esista un proprietario per l'unità immobiliare
			'---------------------------------------------------------------------------------------

			Dim anagProprietario As New clAnagrafica
			' Loads the owner record by the unit's stored owner ID into a fresh object, so no data
			' from an earlier check can leak into this test.
			anagProprietario.RetrieveFromDbSqlce(ui.Dati_Aggiuntivi.IdProprietario, False)

			' An ID of 0 on the loaded record is taken as a missing owner; any other ID passes,
			' and no other owner field is examined.
			If anagProprietario.ID = 0 Then
				sb.AppendLine(" • Unità immobiliare: manca il proprietario")
			End If

		Else
			sb.AppendLine(" • Unità immobiliare: non trovata")
		End If

		' Normal exit; returning here keeps execution from running into the error label below and
		' adding a spurious failure line.
		Return sb.ToString

ErroreControllo:
		' Lines appended before the error are kept, so the result can hold earlier problems
		' followed by this one; Err.Description supplies the runtime message.
		sb.AppendLine(" • Controllo non completato: " & Err.Description)
		Return sb.ToString

	End Function


End Class
