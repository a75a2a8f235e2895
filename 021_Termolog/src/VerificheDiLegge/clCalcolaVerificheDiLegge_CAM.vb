' Runs the minimum environmental criteria (CAM) checks for one certification and saves them in a
' clVerificheLeggeCAM instance. The public CalcolaVerificheDiLegge overloads store the chosen
' criterion in TipoVerifica and then enter the inherited calculation. There,
' PreparaStrutturePerVerifica builds only the inputs that criterion needs: per-unit structures,
' hourly structures and a material bill (Computo). CalcolaVerifiche then fills the matching part
' of the result and serializes it. With no criterion given (NC), CalcolaVerifiche calls itself
' once for each criterion of the project's decree. Because the same instance is reused while the
' certification GUID is unchanged, the results build up across those calls.
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.CAM
Imports Termolog.Itaca
Imports TERMOLOG.Strumenti

Namespace VerificheDiLegge
	Public Class clCalcolaVerificheDiLegge_CAM
		Inherits clCalcolaVerificheDiLegge

#Region "Membri privati"
		''' <summary>
		''' Results of every criterion for the current certification. Each criterion resets and
		''' rewrites only its own fields, so a run for one criterion leaves the others' results in
		''' place.
		''' </summary>
		Private IstanzaVerifiche As clVerificheLeggeCAM
		''' <summary>
		''' Criterion of the current pass. NC means "all criteria" and starts the sequence in
		''' CalcolaVerifiche. It also makes PreparaStrutturePerVerifica prepare every kind of input.
		''' </summary>
		Private TipoVerifica As CAM.clCAM.CRITERI_CAM = CAM.clCAM.CRITERI_CAM.NC
#End Region

#Region "Proprietà di Calcola dispersioni"
		''' <summary>
		''' Exposes the result instance that CalcolaVerifiche builds and serializes.
		''' </summary>
		Property VerificheLeggeCAM() As clVerificheLeggeCAM
			Get
				Return IstanzaVerifiche
			End Get
			Set(ByVal Value As clVerificheLeggeCAM)
				IstanzaVerifiche = Value
			End Set
		End Property
		''' <summary>
		''' One structure list per building unit, built only for per-unit certification of buildings
		''' with independent heating and more than one unit. Nothing in every other case.
		''' </summary>
		Property VerificheStruttureUI As List(Of ElencoStrutturePerVerifica)
		''' <summary>
		''' Hourly calculation engine read by the operative temperature checks and by the hourly
		''' window structures. The caller sets it. When it is Nothing, or has no hourly output, the
		''' operative temperature check returns Nothing.
		''' </summary>
		Property MotoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
		''' <summary>
		''' Hourly window structures for the solar check. They are rebuilt only when missing or when
		''' they belong to another certification GUID.
		''' </summary>
		Property VerificheStruttureOrario As ElencoStrutturePerVerificaOraria
		''' <summary>
		''' Material bill for the disassembly, recycled matter and recycled component checks. It is
		''' recreated on every preparation for NC or a disassembly criterion.
		''' </summary>
		Property Computo() As Itaca.clComputo
		''' <summary>
		''' Materials handed to Computo.CalcolaCAM together with VerificaMaterialiLimiteDiLegge.
		''' </summary>
		Property Materiali() As List(Of MaterialeCAM)
		Property VerificaMaterialiLimiteDiLegge() As Boolean
		''' <summary>
		''' True when a Computo exists and holds at least one opaque or frame entry. The material
		''' checks return Nothing when it is False, although they then read only opaque weights.
		''' </summary>
		ReadOnly Property HaMateriali As Boolean
			Get
				Return (Computo IsNot Nothing AndAlso ((Computo.Dizionario_Opache IsNot Nothing AndAlso Computo.Dizionario_Opache.Count > 0) OrElse (Computo.Dizionario_Telai IsNot Nothing AndAlso Computo.Dizionario_Telai.Count > 0)))
			End Get
		End Property
#End Region

#Region "Inizializzazione"
		''' <summary>
		''' Uses the current global project, temp folder and building.
		''' </summary>
		Public Sub New()
			Me.New(ClGlobal.prog, ClGlobal.folderTemp, ClGlobal.edificio)
		End Sub
		Public Sub New(_progettoCorrente As clProgetto, folder_temp As String, _Edificio As Edificio.Edificio)
			MyBase.New(_progettoCorrente, folder_temp, _Edificio)
		End Sub
#End Region

		''' <summary>
		''' Builds the inputs that the current TipoVerifica needs on top of what the base class
		''' prepares. TipoVerifica must already be set, as the CalcolaVerificheDiLegge overloads do.
		''' </summary>
		Protected Overrides Sub PreparaStrutturePerVerifica()
			'On Error Resume Next
			MyBase.PreparaStrutturePerVerifica()

			'Preparo le strutture per le verifiche sulle UI
			VerificheStruttureUI = Nothing
			' Per-unit structures are cleared on every call and rebuilt only for a certification
			' by unit.
			If Cosa_CERTIFICAZIONE = ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI Then
				' With centralized heating, or a single unit, the list stays Nothing.
				If Not Edificio.CENTRALIZZATO_Riscaldamento AndAlso Edificio.UnitàImmobiliari.Count > 1 Then
					' The list order follows Edificio.UnitàImmobiliari. The per-unit energy branch
					' of CalcolaVerifiche later reads it by the index of
					' RisultatiCertificazioneUI.
					VerificheStruttureUI = New List(Of ElencoStrutturePerVerifica)
					'Preparo le statture per le verifiche per ciascuna stanza calcolata
					For Each UI As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
						' Each unit's structures share the building's thermal bridge dictionaries
						' before PreparaPerVerifica runs, so every unit is prepared with the same
						' data.
						Dim _VerificheStrutture As New ElencoStrutturePerVerifica(ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI, UI.GUID, ElencoStrutturePerVerifica.E_COSA_VERIFICO.Finestre_ggl_sh, Edificio, ProgettoCorrente, FolderTemp)
						_VerificheStrutture.DizionarioBtrx = DizionarioBtrx
						_VerificheStrutture.DizionarioBtrxZNR = DizionarioBtrxZNR
						_VerificheStrutture.PreparaPerVerifica()
						VerificheStruttureUI.Add(_VerificheStrutture)
					Next
				End If
			End If

			'preparo le strutture per le verifiche orario
			If TipoVerifica = CAM.clCAM.CRITERI_CAM.NC OrElse TipoVerifica = CAM.clCAM.CRITERI_CAM.Solare_2_3_5_3 Then
				' Reuses the hourly structures already prepared for this certification and
				' rebuilds them only on a GUID change. This saves repeating the hourly preparation
				' on every pass of the NC sequence.
				If VerificheStruttureOrario Is Nothing OrElse VerificheStruttureOrario.GUID_Certificazione <> GUID_Certificazione Then
					VerificheStruttureOrario = New ElencoStrutturePerVerificaOraria(MotoreOrario, Cosa_CERTIFICAZIONE, GUID_Certificazione, Edificio, ProgettoCorrente, FolderTemp)
					VerificheStruttureOrario.PreparaPerVerifica()
				End If
			End If

			'preparo il computo per verifiche disassemblabilità
			If TipoVerifica = CAM.clCAM.CRITERI_CAM.NC OrElse TipoVerifica = CAM.clCAM.CRITERI_CAM.Disassemblabilità_2_4_1 OrElse TipoVerifica = CAM.clCAM.CRITERI_CAM.Disassemblabilità_2_4_14 Then
				' The bill is built from the project database and from the heat losses of the
				' current calculation. CalcolaCAM then fills it with CAM material data.
				Computo = New Termolog.Itaca.clComputo(ClGlobal.File_DB, GetDispersioni())
				Computo.CalcolaCAM(VerificaMaterialiLimiteDiLegge, Materiali)
			End If
		End Sub

		''' <summary>
		''' Runs every criterion: NC makes CalcolaVerifiche walk the whole decree sequence. The base
		''' method receives an empty scenario.
		''' </summary>
		Public Overloads Sub CalcolaVerificheDiLegge(_GUID_Certificazione As String, Optional mostraProgress As Boolean = True, Optional progressBar As ProgressBarX = Nothing, Optional lblStato As Label = Nothing)
			TipoVerifica = CAM.clCAM.CRITERI_CAM.NC
			CalcolaVerificheDiLegge(_GUID_Certificazione, String.Empty, mostraProgress, progressBar, lblStato)
		End Sub
		''' <summary>
		''' Runs a single criterion. TipoVerifica is set before delegating, so the preparation and
		''' calculation steps reached from the base method branch on it.
		''' </summary>
		Public Overloads Sub CalcolaVerificheDiLegge(_GUID_Certificazione As String, criterio As clCAM.CRITERI_CAM, Optional mostraProgress As Boolean = True, Optional progressBar As ProgressBarX = Nothing, Optional lblStato As Label = Nothing)
			'On Error Resume Next
			TipoVerifica = criterio
			CalcolaVerificheDiLegge(_GUID_Certificazione, String.Empty, mostraProgress, progressBar, lblStato)
		End Sub
		''' <summary>
		''' With NC, sets TipoVerifica to each criterion in turn and recurses once per criterion.
		''' Otherwise it computes that one criterion into IstanzaVerifiche and serializes it. After
		''' an NC run, TipoVerifica holds the last criterion of the sequence, not NC.
		''' </summary>
		Protected Overrides Sub CalcolaVerifiche()
			'On Error Resume Next

			If TipoVerifica = CAM.clCAM.CRITERI_CAM.NC Then
				' Projects under the 2022 decree run five criteria and end with
				' Disassemblabilità_2_4_14. The others run six, including the solar criterion, and
				' end with Disassemblabilità_2_4_1.
				If ProgettoCorrente.DataDIA_CAM2022 Then
					TipoVerifica = CAM.clCAM.CRITERI_CAM.Prestazione_DRM_2_4_2
					CalcolaVerifiche()
					TipoVerifica = CAM.clCAM.CRITERI_CAM.Prestazione_Top_2_4_2
					CalcolaVerifiche()
					TipoVerifica = CAM.clCAM.CRITERI_CAM.Illuminazione_2_4_7
					CalcolaVerifiche()
					TipoVerifica = CAM.clCAM.CRITERI_CAM.Ventilazione_2_4_5
					CalcolaVerifiche()
					TipoVerifica = CAM.clCAM.CRITERI_CAM.Disassemblabilità_2_4_14
					CalcolaVerifiche()
				Else
					TipoVerifica = CAM.clCAM.CRITERI_CAM.Prestazione_DRM_2_3_2
					CalcolaVerifiche()
					TipoVerifica = CAM.clCAM.CRITERI_CAM.Prestazione_Top_2_3_2
					CalcolaVerifiche()
					TipoVerifica = CAM.clCAM.CRITERI_CAM.Illuminazione_2_3_5_1
					CalcolaVerifiche()
					TipoVerifica = CAM.clCAM.CRITERI_CAM.Ventilazione_2_3_5_2
					CalcolaVerifiche()
					TipoVerifica = CAM.clCAM.CRITERI_CAM.Solare_2_3_5_3
					CalcolaVerifiche()
					TipoVerifica = CAM.clCAM.CRITERI_CAM.Disassemblabilità_2_4_1
					CalcolaVerifiche()
				End If
			Else


				'Creo l'istanza della classe delle verifiche: il GUID della certificazione corrente verrà associato in seguito
				If IstanzaVerifiche Is Nothing OrElse IstanzaVerifiche.GUID_Certificazione <> GUID_Certificazione Then
					IstanzaVerifiche = New clVerificheLeggeCAM
				End If
				' Set on every pass, including when the instance was reused.
				IstanzaVerifiche.GUID_Certificazione = GUID_Certificazione
				IstanzaVerifiche.GUID_SCENARIO = GUID_Scenario
				ResetStatus(2)

				' Each case first clears its own fields and then fills them only when
				' clCAM.Criterio_Richiesto accepts the criterion. A criterion that is not required
				' is therefore saved as empty, not with stale values.
				Select Case TipoVerifica
					Case CAM.clCAM.CRITERI_CAM.Prestazione_DRM_2_3_2, CAM.clCAM.CRITERI_CAM.Approvvigionamento_2_3_3, CAM.clCAM.CRITERI_CAM.Termoigrometrico_2_3_5_7,
					 CAM.clCAM.CRITERI_CAM.Prestazione_DRM_2_4_2, CAM.clCAM.CRITERI_CAM.Approvvigionamento_2_3_7, CAM.clCAM.CRITERI_CAM.Solare_2_4_8, CAM.clCAM.CRITERI_CAM.Aria_2_4_9, CAM.clCAM.CRITERI_CAM.Termoigrometrico_2_4_6
						' Energy-performance criteria reuse the standard legal checks instead of
						' computing anything here. The results of whichever engine the project
						' uses are stored in one of three fields.
						AvanzaStatus("Progetto")
						' All three fields are cleared so that only the engine used in this run
						' leaves a result.
						IstanzaVerifiche.IstanzaVerifiche90 = Nothing
						IstanzaVerifiche.IstanzaVerificheUI90 = Nothing
						IstanzaVerifiche.IstanzaVerificheCENED2 = Nothing

						'estraggo solo il fabbisogno annuale adesso
						If ProgettoCorrente.IsCalcolatoMotoreCENED2 Then
							' The CENED2 calculator receives this calculation's results and
							' structure checks. It runs without progress display, under the same
							' certification and scenario.
							Dim _calcolaVerificheDiLegge As New clCalcolaVerificheDiLegge_CENED2(ProgettoCorrente, FolderTemp, Edificio)
							_calcolaVerificheDiLegge.RisultatiCertificazione = RisultatiCertificazione
							_calcolaVerificheDiLegge.Verifiche_CONDENSA = Verifiche_CONDENSA
							_calcolaVerificheDiLegge.Verifiche_MILANO = Verifiche_MILANO
							_calcolaVerificheDiLegge.Verifiche_STRUTTURE = Verifiche_STRUTTURE
							_calcolaVerificheDiLegge.ZNR = ZNR
							_calcolaVerificheDiLegge.ZR = ZR
							_calcolaVerificheDiLegge.CalcolaVerificheDiLegge(GUID_Certificazione, IstanzaVerifiche.GUID_SCENARIO, False, Nothing, Nothing)
							IstanzaVerifiche.IstanzaVerificheCENED2 = _calcolaVerificheDiLegge.VerificheLeggeCENED2
						Else
							' Per-unit results give one separate check per unit. Unit i is paired
							' with VerificheStruttureUI(i), so both lists must be in the same
							' order.
							If RisultatiCertificazioneUI IsNot Nothing AndAlso RisultatiCertificazioneUI.Count > 0 Then
								IstanzaVerifiche.IstanzaVerificheUI90 = New List(Of clVerificheLegge90)
								' Each unit gets its own calculator, built from its own results
								' and certification GUID.
								For i = 0 To RisultatiCertificazioneUI.Count - 1
									Dim _calcolaVerificheDiLegge As New clCalcolaVerificheDiLegge_90(ProgettoCorrente, FolderTemp, Edificio)

									_calcolaVerificheDiLegge.RisultatiCertificazione = RisultatiCertificazioneUI(i)
									' For a nearly zero-energy building, no structure checks are
									' passed to the unit calculators.
									If Not ProgettoCorrente.EdificioEnergiaQuasiZero Then _calcolaVerificheDiLegge.Verifiche_STRUTTURE = VerificheStruttureUI(i)
									_calcolaVerificheDiLegge.ZNR = ZNR
									_calcolaVerificheDiLegge.ZR = ZR
									_calcolaVerificheDiLegge.CalcolaVerificheDiLegge(RisultatiCertificazioneUI(i).GUID_Certificazione, IstanzaVerifiche.GUID_SCENARIO, False, Nothing, Nothing)
									IstanzaVerifiche.IstanzaVerificheUI90.Add(_calcolaVerificheDiLegge.VerificheLegge90)
								Next
							Else
								Dim _calcolaVerificheDiLegge As New clCalcolaVerificheDiLegge_90(ProgettoCorrente, FolderTemp, Edificio)
								_calcolaVerificheDiLegge.RisultatiCertificazione = RisultatiCertificazione
								_calcolaVerificheDiLegge.Verifiche_CONDENSA = Verifiche_CONDENSA
								' As in the per-unit branch, structure and Milan checks are
								' skipped for a nearly zero-energy building. Condensation checks
								' are always passed here.
								If Not ProgettoCorrente.EdificioEnergiaQuasiZero Then
									_calcolaVerificheDiLegge.Verifiche_MILANO = Verifiche_MILANO
									_calcolaVerificheDiLegge.Verifiche_STRUTTURE = Verifiche_STRUTTURE
								End If
								_calcolaVerificheDiLegge.ZNR = ZNR
								_calcolaVerificheDiLegge.ZR = ZR
								_calcolaVerificheDiLegge.guidCentrale = guidCentrale

								_calcolaVerificheDiLegge.CalcolaVerificheDiLegge(GUID_Certificazione, IstanzaVerifiche.GUID_SCENARIO, False, Nothing, Nothing)
								IstanzaVerifiche.IstanzaVerifiche90 = _calcolaVerificheDiLegge.VerificheLegge90
							End If
						End If

					' Operative temperature. Both decrees keep the hourly checks. The 2022 one
					' also keeps a per-room summary against the share of hours that pass.
					Case CAM.clCAM.CRITERI_CAM.Prestazione_Top_2_3_2, CAM.clCAM.CRITERI_CAM.Prestazione_Top_2_4_2
						AvanzaStatus(CAM.clCAM.Criterio_Titolo(TipoVerifica))
						IstanzaVerifiche.TemperaturaOperanteLocali = Nothing
						IstanzaVerifiche.TemperaturaOperanteLocali2022.VerificaRichiesta = False
						If CAM.clCAM.Criterio_Richiesto(TipoVerifica) Then
							' The flag selects the 2022 method, which uses the annual mean outside
							' temperature over all occupied hours. The other method uses a single
							' day's mean over 24 hours.
							IstanzaVerifiche.TemperaturaOperanteLocali = CalcolaVerifica_Top(TipoVerifica = CAM.clCAM.CRITERI_CAM.Prestazione_Top_2_4_2)
							If TipoVerifica = CAM.clCAM.CRITERI_CAM.Prestazione_Top_2_4_2 Then
								IstanzaVerifiche.TemperaturaOperanteLocali2022.VerificaRichiesta = True
								IstanzaVerifiche.TemperaturaOperanteLocali2022.ElementiVerificati = CalcolaVerifica_TopRiassunto(IstanzaVerifiche.TemperaturaOperanteLocali)
							End If
						End If
					Case CAM.clCAM.CRITERI_CAM.Illuminazione_2_3_5_1, CAM.clCAM.CRITERI_CAM.Illuminazione_2_4_7
						AvanzaStatus(CAM.clCAM.Criterio_Titolo(TipoVerifica))
						IstanzaVerifiche.FattoreLuceDiurnaUI = Nothing
						IstanzaVerifiche.IlluminamentoNaturaleUI = Nothing
						If CAM.clCAM.Criterio_Richiesto(TipoVerifica) Then
							' Natural illuminance runs only when the RICHIEDE_VERIFICA_CAM_Lux
							' flag asks for it. The daylight factor runs whenever the criterion is
							' required.
							If md_VerificheDiLegge.RICHIEDE_VERIFICA_CAM_Lux Then IstanzaVerifiche.IlluminamentoNaturaleUI = CalcolaVerifica_Lux()
							IstanzaVerifiche.FattoreLuceDiurnaUI = CalcolaVerifica_Fld()
						End If

					Case CAM.clCAM.CRITERI_CAM.Ventilazione_2_3_5_2, CAM.clCAM.CRITERI_CAM.Ventilazione_2_4_5
						AvanzaStatus(CAM.clCAM.Criterio_Titolo(TipoVerifica))
						IstanzaVerifiche.RapportoAeroIlluminanteUI = Nothing
						IstanzaVerifiche.RicambiAriaUI = Nothing
						IstanzaVerifiche.VMCn50UI = Nothing
						If CAM.clCAM.Criterio_Richiesto(TipoVerifica) Then
							' The window ratio and n50 checks depend on their own flags. Air
							' changes always run when the criterion is required.
							If md_VerificheDiLegge.RICHIEDE_VERIFICA_CAM_Rai Then IstanzaVerifiche.RapportoAeroIlluminanteUI = CalcolaVerifica_Rai()
							IstanzaVerifiche.RicambiAriaUI = CalcolaVerifica_RicambiAria()
							If md_VerificheDiLegge.RICHIEDE_VERIFICA_CAM_VMCn50 Then IstanzaVerifiche.VMCn50UI = CalcolaVerifica_N50()
						End If
					Case CAM.clCAM.CRITERI_CAM.Solare_2_3_5_3
						AvanzaStatus(CAM.clCAM.Criterio_Titolo(TipoVerifica))
						IstanzaVerifiche.TrasmissioneSolare = Nothing
						If CAM.clCAM.Criterio_Richiesto(TipoVerifica) Then
							' Read from the hourly window structures, which the preparation builds
							' only for NC or this criterion.
							IstanzaVerifiche.TrasmissioneSolare = CalcolaVerifica_Finestre_ggl_sh_Orario()
						End If
					Case CAM.clCAM.CRITERI_CAM.Disassemblabilità_2_4_1, CAM.clCAM.CRITERI_CAM.Disassemblabilità_2_4_14
						AvanzaStatus(CAM.clCAM.Criterio_Titolo(TipoVerifica))
						' The three material results are switched off first, so a criterion that
						' is not required saves all three as not requested.
						IstanzaVerifiche.Disassemblabilità.VerificaRichiesta = False
						IstanzaVerifiche.MateriaRiciclata.VerificaRichiesta = False
						IstanzaVerifiche.ComponenteRiciclato.VerificaRichiesta = False
						If CAM.clCAM.Criterio_Richiesto(TipoVerifica) Then
							'disassemblabilità
							IstanzaVerifiche.Disassemblabilità.VerificaRichiesta = True
							IstanzaVerifiche.Disassemblabilità.ElementiVerificati = CalcolaVerifica_Disassemblabilità()
							'materia riciclata
							IstanzaVerifiche.MateriaRiciclata.VerificaRichiesta = TipoVerifica = CAM.clCAM.CRITERI_CAM.Disassemblabilità_2_4_1
							IstanzaVerifiche.MateriaRiciclata.ElementiVerificati = CalcolaVerifica_MateriaRiciclata()
							'componente riciclato
							IstanzaVerifiche.ComponenteRiciclato.VerificaRichiesta = True
							IstanzaVerifiche.ComponenteRiciclato.ElementiVerificati = CalcolaVerifica_ComponenteRiciclato()
						End If
				End Select

				AvanzaStatus(My.Resources.Salvataggio_dati)
				' Saved after every pass, so in an NC run each criterion is written once its own
				' pass ends.
				IstanzaVerifiche.Serialize(GUID_Certificazione)

				' With the CENED2 engine and a certification that is not for the whole building,
				' the same results are saved a second time under the building GUID.
				If ProgettoCorrente.IsCalcolatoMotoreCENED2 AndAlso Not InteroEdificio Then
					IstanzaVerifiche.Serialize(Edificio.GUID)
				End If
			End If
		End Sub



#Region "Verifica Temperatura Operante"
		''' <summary>
		''' Routes the operative temperature check according to what the hourly engine computed: the
		''' whole building, one unit, or one heated zone. For a zone whose last loaded room is
		''' known, the result holds only that room.
		''' </summary>
		Private Function CalcolaVerifica_Top(decreto2022 As Boolean) As List(Of clVerificaOraria)
			'On Error Resume Next
			If MotoreOrario Is Nothing OrElse MotoreOrario.output_t Is Nothing Then Return Nothing

			' Any other calculation mode returns Nothing.
			Select Case MotoreOrario.CosaCalcolo
				Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.Edificio
					Return CalcolaVerifica_Top_Edificio(decreto2022)
				Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.UI
					Return CalcolaVerifica_Top_UI(decreto2022, MotoreOrario.GUID_UI)
				Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.ZR
					' With no loaded room, every room of the zone is checked. Otherwise only the
					' room already loaded in the engine is checked, wrapped in a one-item list.
					If String.IsNullOrEmpty(MotoreOrario.LastGUIDLocale) Then
						Return CalcolaVerifica_Top_ZR(decreto2022, MotoreOrario.GUIDZona)
					Else
						Dim _locale As clVerificaOraria = CalcolaVerifica_Top_Locale(decreto2022, MotoreOrario.GUIDZona, MotoreOrario.LastGUIDLocale)
						If _locale Is Nothing Then
							Return Nothing
						Else
							Return {_locale}.ToList
						End If
					End If
			End Select
			Return Nothing
		End Function
		''' <summary>
		''' Joins the room checks of every unit of the building, in unit order.
		''' </summary>
		Private Function CalcolaVerifica_Top_Edificio(decreto2022 As Boolean) As List(Of clVerificaOraria)
			'On Error Resume Next
			Dim verificheTopOrario As New List(Of clVerificaOraria)

			'eseguiamo la verifica CAM Top per tutta le unità immobiliari dell'edificio
			For i = 0 To Edificio.UnitàImmobiliari.Count - 1
				verificheTopOrario.AddRange(CalcolaVerifica_Top_UI(decreto2022, Edificio.UnitàImmobiliari(i).GUID))
			Next

			Return verificheTopOrario
		End Function
		''' <summary>
		''' Picks, from the project's zone table, the zones whose unit GUID matches and checks each
		''' of their rooms. An empty GUID gives an empty list, not Nothing.
		''' </summary>
		Private Function CalcolaVerifica_Top_UI(decreto2022 As Boolean, GUID_UI As String) As List(Of clVerificaOraria)
			'On Error Resume Next
			If String.IsNullOrEmpty(GUID_UI) Then Return New List(Of clVerificaOraria)

			Dim verificheTopOrario As New List(Of clVerificaOraria)

			'eseguiamo la verifica CAM Top per tutta le zone della UI
			For i = 1 To ProgettoCorrente.IstanzaProprieta.gb_numZone
				' The zone table is 1-based up to gb_numZones.
				With ProgettoCorrente.IstanzaProprieta.gb_Zone(i)
					' Zones of other units are skipped.
					If .GUIDUI_ZR <> GUID_UI Then Continue For

					verificheTopOrario.AddRange(CalcolaVerifica_Top_ZR(decreto2022, .GUIDZona))
				End With
			Next

			Return verificheTopOrario
		End Function
		Private Function CalcolaVerifica_Top_ZR(decreto2022 As Boolean, GUID_ZR As String) As List(Of clVerificaOraria)
			'On Error Resume Next
			If String.IsNullOrEmpty(GUID_ZR) Then Return New List(Of clVerificaOraria)

			Dim verificheTopOrario As New List(Of clVerificaOraria)

			' An unknown zone gives an empty list.
			Dim _zona As clProprietaProgetto.TIPO_ZONE = ProgettoCorrente.IstanzaProprieta.Zona(GUID_ZR)
			If Not _zona Is Nothing Then
				' Room arrays of the zone are 1-based up to numLoc.
				For i2 = 1 To _zona.numLoc
					Dim cam2022 As clVerificaOraria = CalcolaVerifica_Top_Locale(decreto2022, GUID_ZR, _zona.Locali_GUID(i2))
					' Rooms that the locale check rejects are left out, not added as Nothing.
					If cam2022 Is Nothing Then Continue For

					verificheTopOrario.Add(cam2022)
				Next
			End If

			Return verificheTopOrario
		End Function
		''' <summary>
		''' Builds one room's hourly check: each hour's operative temperature against a design
		''' operative temperature derived from the outside mean. Tag carries "zone|room|mean
		''' outside|design temperature", with both numbers in Str format, which puts a leading space
		''' before positive values. Returns Nothing when the results cannot be loaded, when a 2022
		''' room has no occupancy, or when a room under the older rule is not graphical, not in
		''' regular use, or not found in the zone.
		''' </summary>
		Private Function CalcolaVerifica_Top_Locale(decreto2022 As Boolean, GUID_ZR As String, GUID_Loc As String) As clVerificaOraria
			'On Error Resume Next
			If String.IsNullOrEmpty(GUID_ZR) OrElse String.IsNullOrEmpty(GUID_Loc) Then Return Nothing

			'carichiamo i risultati del calcolo in una serie di locali per la zona corrente
			If MotoreOrario.GUIDZona <> GUID_ZR OrElse MotoreOrario.LastGUIDLocale <> GUID_Loc Then
				' The engine holds one room's results at a time. They are reloaded only when the
				' requested zone or room differs from the last one loaded, which saves a database
				' read when the same room is asked for again.
				If Not MotoreOrario.CaricaRisultatiLocale(GUID_ZR, GUID_Loc) Then Return Nothing
			End If

			' Name and Descrizione stay empty when the zone is not found.
			Dim _verificaOraria As New clVerificaOraria
			_verificaOraria.Nome = String.Empty
			_verificaOraria.Descrizione = String.Empty
			_verificaOraria.Tag = GUID_ZR & "|" & GUID_Loc
			Dim _zona As clProprietaProgetto.TIPO_ZONE = ProgettoCorrente.IstanzaProprieta.Zona(GUID_ZR)
			Dim IDLoc As Integer = 0
			If Not _zona Is Nothing Then
				' Description is "unit - zone - room". The room name is added only when the room
				' GUID is found among the zone's rooms.
				_verificaOraria.Descrizione = Edificio.UnitàImmobiliari.Find(_zona.GUIDUI_ZR).Nome & " - " & _zona.Nome

				For i = 1 To _zona.numLoc
					If _zona.Locali_GUID(i) = GUID_Loc Then
						_verificaOraria.Descrizione &= " - " & _zona.Locali_Nomi(i)
						' IDLoc stays 0 when the room is not found, and the older rule then
						' rejects it.
						IDLoc = _zona.idLocale(i)
						Exit For
					End If
				Next
				_verificaOraria.Nome = _verificaOraria.Descrizione

			End If

			If decreto2022 Then
				' Under the 2022 rule, a room with no occupied hours gives no check.
				If Not MotoreOrario.HadOccupancy Then Return Nothing

				'calcolo la media dei tetae_air mensile
				Dim t0 As Integer = MotoreOrario.general.FromTimeStep
				' The check's date is the first simulated step.
				_verificaOraria.Data = MotoreOrario.climate(t0).Data

				'calcolo la temperatura interna alla temperatura media operativa progettuale
				Dim tmedia_ext As Single = 0
				' Counts only months with data, so the mean is taken over those months alone.
				Dim NrContributi As Integer = 0
				For mese = 1 To 12
					' Each month adds the average of the first item of its outside air temperature
					' series.
					Dim datiMese = MotoreOrario.MediaDelMese(mese)
					If datiMese IsNot Nothing AndAlso datiMese.Count > 0 Then
						tmedia_ext += datiMese.tetae_air(0).Avg
						NrContributi += 1
					End If
				Next
				' Without any monthly data there is no mean, and no check.
				If NrContributi = 0 Then Return Nothing
				' Example: monthly averages that add up to 150 over 12 months give a mean of 12.5.
				tmedia_ext = tmedia_ext / NrContributi

				' Example: a mean of 12.5 gives 12.5 × 0.33 + 18.8 = 22.925, rounded to 22.9.
				Dim Toperativa_progettuale As Single = Math.Round(tmedia_ext * 0.33 + 18.8, 1)
				_verificaOraria.Tag &= "|" & Str(tmedia_ext) & "|" & Str(Toperativa_progettuale)

				' Every step from FromTimeStep to ToTimeStep is scanned, and only occupied steps
				' become elements.
				Dim t1 As Integer = MotoreOrario.general.ToTimeStep
				For t = t0 To t1
					'SOLO se in uso
					If Not MotoreOrario.schedule(t).occupancy Then Continue For

					' One element per occupied hour. ValorePrima is the operative temperature, and
					' Valore is its distance from the design value.
					Dim toperativa As New clElementoVerificatoValorePrima
					With MotoreOrario.climate(t)
						' Tag "month|day|hour" uses the climate hour as stored. The label and
						' Descrizione use hour − 1 as the hour of the day.
						toperativa.Tag = .month & "|" & .monthday & "|" & .hour
						' A fixed reference year is used only to format the day and month name.
						toperativa.Nome = New Date(2010, .month, .monthday, .hour - 1, 0, 0).ToString("dd MMMM H:mm")
						toperativa.Descrizione = CStr(.hour - 1)
					End With
					toperativa.Um = "°C"
					toperativa.ValorePrima = Math.Round(MotoreOrario.output_t(t).tetaint_op, 1)
					' Example: 26.1 against a design value of 22.9 gives a distance of 3.2.
					toperativa.Valore = Math.Abs(toperativa.ValorePrima - Toperativa_progettuale)
					' The hour passes only when the distance is strictly below 4 °C. With a design
					' value of 22.9, temperatures between 18.9 and 26.9 (bounds excluded) pass.
					toperativa.Limite = 4
					toperativa.Verificato = toperativa.Valore < toperativa.Limite
					' A NaN temperature marks the element as not computable.
					toperativa.VerificaOK = toperativa.NotNaN
					_verificaOraria.ElementiVerificati.Add(toperativa)
				Next
			Else
				'se il locale non è valido allora non lo passo
				If IDLoc <= 0 Then Return Nothing

				'carichiamo il locale classe E11300
				Dim _11300 As New Edificio.clLocale_11300(ProgettoCorrente, FolderTemp)
				' The room is read from the database by its numeric id to check whether it is
				' graphical and in regular use.
				_11300.readFromDB(Nothing, IDLoc)

				'se il locale non è valido allora non lo passo
				If Not _11300.Grafico OrElse Not _11300.UsoRegolare Then Return Nothing

				'calcolo la media giornaliera dei tetae_air
				Dim t0 As Integer = MotoreOrario.general.FromTimeStep
				' Under the older rule, only the first simulated day is checked.
				_verificaOraria.Data = MotoreOrario.climate(t0).Data
				' Takes the average of the daily mean outside temperature series, at an index
				' computed from t0. Example: t0 = 360 gives (360 + 24 − 336) / 24 = 2.
				Dim tmedia_ext As Single = CSng(Math.Round(MotoreOrario.MediaGiornaliera.tetae_air((t0 + 24 - 336) / 24).Avg, 1))
				'calcolo la temperatura interna alla temperatura media operativa progettuale
				Dim Toperativa_progettuale As Single = CSng(Math.Round(tmedia_ext * 0.33 + 18.8, 1))
				' Tag layout is the same as in the 2022 branch.
				_verificaOraria.Tag &= "|" & Str(tmedia_ext) & "|" & Str(Toperativa_progettuale)

				'definisce tutti gli elementi verificati
				Dim ore As Integer = 0
				' Exactly 24 steps from t0, every hour included whether occupied or not.
				For t = t0 To t0 + 23
					Dim toperativa As New clElementoVerificatoValorePrima
					' Tag hours run from 1 to 24, matching the climate-hour convention of the 2022
					' branch. Labels use 0 to 23.
					toperativa.Tag = _verificaOraria.Data.Month & "|" & _verificaOraria.Data.Day & "|" & (ore + 1)
					toperativa.Nome = New Date(2010, _verificaOraria.Data.Month, _verificaOraria.Data.Day, ore, 0, 0).ToString("dd MMMM H:mm")
					toperativa.Descrizione = CStr(ore)
					toperativa.Um = "°C"
					toperativa.ValorePrima = Math.Round(MotoreOrario.output_t(t).tetaint_op, 1)
					toperativa.Valore = Math.Abs(toperativa.ValorePrima - Toperativa_progettuale)
					toperativa.Limite = 4
					toperativa.Verificato = toperativa.Valore < toperativa.Limite
					toperativa.VerificaOK = toperativa.NotNaN
					_verificaOraria.ElementiVerificati.Add(toperativa)
					ore += 1
				Next

			End If
			' A room with no elements, such as one with no occupied hours in range, is returned
			' but marked as not requested.
			_verificaOraria.VerificaRichiesta = _verificaOraria.ElementiVerificati.Count > 0
			' Returns the filled check.
			Return _verificaOraria
		End Function
		''' <summary>
		''' Builds one summary element per requested room check: the share of its hours that pass,
		''' in %, against 85%. Rooms that are Nothing or not requested are skipped. A Nothing input
		''' gives Nothing.
		''' </summary>
		Private Function CalcolaVerifica_TopRiassunto(verificheTop As List(Of clVerificaOraria)) As List(Of clElementoVerificato)
			'On Error Resume Next
			If verificheTop Is Nothing Then Return Nothing
			' Result list, one element per summarized room.
			Dim VerificheRiassuntoTop As New List(Of clElementoVerificato)

			' Reused for each room.
			Dim VerificaRiassunto As clElementoVerificato
			For Each _verificaOraria In verificheTop
				If _verificaOraria Is Nothing OrElse Not _verificaOraria.VerificaRichiesta Then Continue For

				VerificaRiassunto = New clElementoVerificato
				' Copies the room's Tag, Nome and Descrizione so the summary points back to its
				' hourly check.
				VerificaRiassunto.Tag = _verificaOraria.Tag
				VerificaRiassunto.Nome = _verificaOraria.Nome
				VerificaRiassunto.Descrizione = _verificaOraria.Descrizione
				' A room with no counted checks keeps 0% and fails.
				VerificaRiassunto.Valore = 0
				' Example: 20 hours passed out of 22 gives 90.9%, which reaches 85 and passes.
				If _verificaOraria.NrVerifiche > 0 Then VerificaRiassunto.Valore = _verificaOraria.NrVerificati / _verificaOraria.NrVerifiche * 100
				VerificaRiassunto.Limite = 85
				VerificaRiassunto.Um = "%"
				' Passes when the share reaches 85%. The value 85 itself passes.
				VerificaRiassunto.Verificato = VerificaRiassunto.Valore >= VerificaRiassunto.Limite
				' Always marked as computable, even when no hours were counted.
				VerificaRiassunto.VerificaOK = True
				VerificheRiassuntoTop.Add(VerificaRiassunto)
			Next
			' Clears the loop variable.
			VerificaRiassunto = Nothing

			' Returns the summaries.
			Return VerificheRiassuntoTop
		End Function
#End Region

#Region "Verifica Finestre ggl_sh orario"
		''' <summary>
		''' Builds one hourly check per window from the prepared hourly window structures. A missing
		''' structure list gives an empty list.
		''' </summary>
		Private Function CalcolaVerifica_Finestre_ggl_sh_Orario() As List(Of clVerificaOraria)
			'On Error Resume Next
			If VerificheStruttureOrario Is Nothing OrElse VerificheStruttureOrario.VerificaFinestre_ggl_sh Is Nothing Then Return New List(Of clVerificaOraria)

			' Result list, one check per window.
			Dim fgls_sh As New List(Of clVerificaOraria)

			' Reused for each window.
			Dim _verificaOraria As clVerificaOraria
			' Collected but not used below.
			Dim fgls_shSingolaFinestra As New List(Of String)
			For Each _finestra In VerificheStruttureOrario.VerificaFinestre_ggl_sh
				_verificaOraria = New clVerificaOraria
				' Tag is the window's description, and the name adds its shading type.
				_verificaOraria.Tag = _finestra.Descrizione
				_verificaOraria.Nome = _finestra.Descrizione & " - "
				' Windows with no shading get the "no shading" text.
				If _finestra.NessunaSchermatura Then
					_verificaOraria.Nome &= My.Resources.serr_Nessuna_schermatura
				Else
					' Types 0 to 6 each add a shading text. Any other value leaves the name ending
					' in " - ".
					Select Case _finestra.TipoSchermatura
						Case 0 : _verificaOraria.Nome &= My.Resources.serr_Tenda
						Case 1 : _verificaOraria.Nome &= My.Resources.serr_Tenda_avvolgibile
						Case 2 : _verificaOraria.Nome &= My.Resources.serr_Tenda_veneziana
						Case 3 : _verificaOraria.Nome &= My.Resources.serr_Persiane
						Case 4 : _verificaOraria.Nome &= My.Resources.serr_Frangisole_a_lamelle_orizzontali_o_verticali
						Case 5 : _verificaOraria.Nome &= My.Resources.serr_Tapparelle
						Case 6 : _verificaOraria.Nome &= My.Resources.serr_Nessuna_schermatura
					End Select
				End If


				' Description is "code (orientation)".
				_verificaOraria.Descrizione = String.Format("{0} ({1})", _finestra.Codice, _finestra.esposizione)

				'Specifichiamo le verifiche orarie
				For t = 0 To 6
					' For each of 7 hours, adds one element for June and one for December, so each
					' window gives 14 elements. Index t maps to tag hour 10 + t: 10 through 16.
					Dim ggl_shVerifica As New clElementoVerificatoValorePrima
					' Tag "month|day|hour": the 21st of June here.
					ggl_shVerifica.Tag = "6|21|" & 10 + t
					ggl_shVerifica.Nome = _verificaOraria.Nome
					ggl_shVerifica.Descrizione = _verificaOraria.Descrizione
					ggl_shVerifica.Um = "°C"
					' Value, limit and pass state come already computed from the hourly structures
					' and are only copied here.
					ggl_shVerifica.Valore = _finestra.ggl_sh_Giugno(t)
					ggl_shVerifica.Limite = _finestra.ggl_shLimite
					ggl_shVerifica.Verificato = _finestra.Verificato_Giugno(t)
					' A NaN value marks the element as not computable.
					ggl_shVerifica.VerificaOK = ggl_shVerifica.NotNaN
					_verificaOraria.ElementiVerificati.Add(ggl_shVerifica)

					' Same fields for the 21st of December.
					ggl_shVerifica = New clElementoVerificatoValorePrima
					ggl_shVerifica.Tag = "12|21|" & 10 + t
					ggl_shVerifica.Nome = _verificaOraria.Nome
					ggl_shVerifica.Descrizione = _verificaOraria.Descrizione
					ggl_shVerifica.Um = "°C"
					ggl_shVerifica.Valore = _finestra.ggl_sh_Dicembre(t)
					ggl_shVerifica.Limite = _finestra.ggl_shLimite
					' December's pass state also comes from the structures.
					ggl_shVerifica.Verificato = _finestra.Verificato_Dicembre(t)
					ggl_shVerifica.VerificaOK = ggl_shVerifica.NotNaN
					' December element added after June's for the same hour.
					_verificaOraria.ElementiVerificati.Add(ggl_shVerifica)
				Next
				' With 14 elements always added, every window is marked as requested.
				_verificaOraria.VerificaRichiesta = _verificaOraria.ElementiVerificati.Count > 0
				' One check per window, in the order of the structures.
				fgls_sh.Add(_verificaOraria)
			Next
			' Clears the loop variable.
			_verificaOraria = Nothing
			' Returns the window checks.
			Return fgls_sh
		End Function
#End Region

#Region "Verifiche Disassemblabilità"
		''' <summary>
		''' Compares the recyclable weight of opaque components with the total opaque weight, in %.
		''' Returns Nothing when there are no materials.
		''' </summary>
		Private Function CalcolaVerifica_Disassemblabilità() As List(Of clElementoVerificatoValorePrima)
			'On Error Resume Next
			If Not HaMateriali Then Return Nothing

			' One element for the 2022 decree, two otherwise.
			Dim VerificaSituazioneDisassemblabilità As New List(Of clElementoVerificatoValorePrima)
			'Aggiungiamo verifica peso componenti opaco riciclabile
			Dim pesoTotaleOpache As Double = Computo.PesoOpache
			' False reads the recyclable weight of all opaque components, not only the
			' non-structural ones.
			Dim pesoOpacheRiciclabile As Double = Computo.PesoOpacheSeRiciclabile(False)
			' First element: recyclable weight.
			Dim _verifica_opache_riciclabile As New clElementoVerificatoValorePrima
			' Tag "label|total weight", with the weight in Str format.
			_verifica_opache_riciclabile.Tag = "riciclabili|" & Str(pesoTotaleOpache)
			_verifica_opache_riciclabile.Nome = "Peso dei componenti riciclabili"
			_verifica_opache_riciclabile.Descrizione = _verifica_opache_riciclabile.Nome
			' ValorePrima keeps the weight in kg, and Valore the percentage.
			_verifica_opache_riciclabile.ValorePrima = pesoOpacheRiciclabile
			' A zero total weight leaves 0%.
			_verifica_opache_riciclabile.Valore = 0
			' Example: 7500 kg recyclable out of 10000 kg gives 75.0%.
			If pesoTotaleOpache > 0 Then _verifica_opache_riciclabile.Valore = Math.Round(pesoOpacheRiciclabile / pesoTotaleOpache * 100, 1)
			' Limit for all components.
			_verifica_opache_riciclabile.Limite = md_VerificheDiLegge.LIMITE_CAM_Disassemblabilità(False)
			_verifica_opache_riciclabile.Um = "%"
			' Passes when the share reaches the limit.
			_verifica_opache_riciclabile.Verificato = _verifica_opache_riciclabile.Valore >= _verifica_opache_riciclabile.Limite
			' Always marked as computable.
			_verifica_opache_riciclabile.VerificaOK = True
			' First element added.
			VerificaSituazioneDisassemblabilità.Add(_verifica_opache_riciclabile)

			' Only projects outside the 2022 decree also check the non-structural share.
			If Not ProgettoCorrente.DataDIA_CAM2022 Then
				'Aggiungiamo verifica peso componenti opaco non strutturale riciclabile
				pesoOpacheRiciclabile = Computo.PesoOpacheSeRiciclabile(True)
				' Second element: non-structural weight.
				_verifica_opache_riciclabile = New clElementoVerificatoValorePrima
				' The non-structural share is still divided by the total opaque weight, not by a
				' non-structural total.
				_verifica_opache_riciclabile.Tag = "non strutturali|" & Str(pesoTotaleOpache)
				_verifica_opache_riciclabile.Nome = "Peso dei componenti non strutturali"
				_verifica_opache_riciclabile.Descrizione = _verifica_opache_riciclabile.Nome
				_verifica_opache_riciclabile.ValorePrima = pesoOpacheRiciclabile
				_verifica_opache_riciclabile.Valore = 0
				If pesoTotaleOpache > 0 Then _verifica_opache_riciclabile.Valore = Math.Round(pesoOpacheRiciclabile / pesoTotaleOpache * 100, 1)
				' Limit for non-structural components.
				_verifica_opache_riciclabile.Limite = md_VerificheDiLegge.LIMITE_CAM_Disassemblabilità(True)
				_verifica_opache_riciclabile.Um = "%"
				' Passes when the share reaches the limit.
				_verifica_opache_riciclabile.Verificato = _verifica_opache_riciclabile.Valore >= _verifica_opache_riciclabile.Limite
				_verifica_opache_riciclabile.VerificaOK = True
				' Second element added.
				VerificaSituazioneDisassemblabilità.Add(_verifica_opache_riciclabile)
			End If

			' Clears the variable.
			_verifica_opache_riciclabile = Nothing

			' Returns the elements.
			Return VerificaSituazioneDisassemblabilità
		End Function
#End Region

#Region "Verifiche Materia Riciclata"
		''' <summary>
		''' Compares recovered or recycled matter with the total opaque weight, once for all
		''' components and once for non-structural ones. Both elements are added under either
		''' decree. Returns Nothing when there are no materials.
		''' </summary>
		Private Function CalcolaVerifica_MateriaRiciclata() As List(Of clElementoVerificatoValorePrima)
			'On Error Resume Next
			If Not HaMateriali Then Return Nothing

			' Always two elements.
			Dim VerificaSituazioneMateriaRiciclata As New List(Of clElementoVerificatoValorePrima)
			'Aggiungiamo verifica peso componenti opaco riciclabile
			Dim pesoTotaleOpache As Double = Computo.PesoOpache
			' False reads the recycled weight of all opaque components.
			Dim pesoOpacheRecuperato As Double = Computo.PesoRiciclatoOpache(False)
			' First element: recycled content.
			Dim _verifica_opache_recuperabile As New clElementoVerificatoValorePrima
			' Tag "label|total weight".
			_verifica_opache_recuperabile.Tag = "riciclabili|" & Str(pesoTotaleOpache)
			_verifica_opache_recuperabile.Nome = "Contenuto di materia recuperata o riciclata"
			_verifica_opache_recuperabile.Descrizione = _verifica_opache_recuperabile.Nome
			' ValorePrima keeps the weight in kg, and Valore the percentage.
			_verifica_opache_recuperabile.ValorePrima = pesoOpacheRecuperato
			' A zero total weight leaves 0%.
			_verifica_opache_recuperabile.Valore = 0
			' Example: 1200 kg recycled out of 8000 kg gives 15.0%.
			If pesoTotaleOpache > 0 Then _verifica_opache_recuperabile.Valore = Math.Round(pesoOpacheRecuperato / pesoTotaleOpache * 100, 1)
			' Limit for all components.
			_verifica_opache_recuperabile.Limite = md_VerificheDiLegge.LIMITE_CAM_MateriaRiciclata(False)
			_verifica_opache_recuperabile.Um = "%"
			' Passes when the share reaches the limit.
			_verifica_opache_recuperabile.Verificato = _verifica_opache_recuperabile.Valore >= _verifica_opache_recuperabile.Limite
			' Always marked as computable.
			_verifica_opache_recuperabile.VerificaOK = True
			' First element added.
			VerificaSituazioneMateriaRiciclata.Add(_verifica_opache_recuperabile)

			'Aggiungiamo verifica peso componenti opaco non strutturale riciclabile
			pesoOpacheRecuperato = Computo.PesoRiciclatoOpache(True)
			' Second element: non-structural recycled content, also divided by the total opaque
			' weight.
			_verifica_opache_recuperabile = New clElementoVerificatoValorePrima
			_verifica_opache_recuperabile.Tag = "non strutturali|" & Str(pesoTotaleOpache)
			_verifica_opache_recuperabile.Nome = "Contenuto di materia recuperata o riciclata non strutturale"
			_verifica_opache_recuperabile.Descrizione = _verifica_opache_recuperabile.Nome
			_verifica_opache_recuperabile.ValorePrima = pesoOpacheRecuperato
			_verifica_opache_recuperabile.Valore = 0
			If pesoTotaleOpache > 0 Then _verifica_opache_recuperabile.Valore = Math.Round(pesoOpacheRecuperato / pesoTotaleOpache * 100, 1)
			' Limit for non-structural components.
			_verifica_opache_recuperabile.Limite = md_VerificheDiLegge.LIMITE_CAM_MateriaRiciclata(True)
			_verifica_opache_recuperabile.Um = "%"
			' Passes when the share reaches the limit.
			_verifica_opache_recuperabile.Verificato = _verifica_opache_recuperabile.Valore >= _verifica_opache_recuperabile.Limite
			_verifica_opache_recuperabile.VerificaOK = True
			' Second element added.
			VerificaSituazioneMateriaRiciclata.Add(_verifica_opache_recuperabile)


			' Clears the variable.
			_verifica_opache_recuperabile = Nothing

			' Returns the elements.
			Return VerificaSituazioneMateriaRiciclata
		End Function
#End Region

#Region "Verifiche Componente Riciclato"
		''' <summary>
		''' Gives one element per opaque component in each CAM material category: its recycled
		''' weight share against the category's minimum. Returns Nothing when there are no
		''' materials.
		''' </summary>
		Private Function CalcolaVerifica_ComponenteRiciclato() As List(Of clElementoVerificatoValorePrima)
			'On Error Resume Next
			If Not HaMateriali Then Return Nothing

			' Result list, one element per component.
			Dim VerificaSituazioneComponenteRiciclato As New List(Of clElementoVerificatoValorePrima)

			'Aggiungiamo verifica dei componenti che hanno un limite di legge di contenuto minimo riciclato
			Dim _componentePerVerifica As clElementoVerificatoValorePrima

			' Categories come from the materials archive. Components are grouped per category by
			' Computo.
			Dim Categorie = Archivi.Elementi.clCollezioneMateriali.GetListaCategorieCAM
			For Each categoria In Categorie
				' Components of this category in the bill.
				Dim opache = Computo.OpachePerCategoria(categoria.Id)
				For Each _opache In opache
					' One element per component.
					_componentePerVerifica = New clElementoVerificatoValorePrima
					' Tag "category id|rounded weight".
					_componentePerVerifica.Tag = categoria.Id & "|" & Str(_opache.PesoRound)
					_componentePerVerifica.Nome = _opache.Descrizione
					_componentePerVerifica.Descrizione = Materiale.CategoriaCAM_ToString(_opache.Categoria) & " - " & _opache.Descrizione
					' Uses rounded weights for both parts of the share.
					_componentePerVerifica.ValorePrima = _opache.PesoRiciclatoRound
					' A zero rounded weight leaves 0%.
					_componentePerVerifica.Valore = 0
					' Example: 30 kg recycled out of 200 kg gives 15.0%.
					If _opache.PesoRound > 0 Then _componentePerVerifica.Valore = Math.Round(_opache.PesoRiciclatoRound / _opache.PesoRound * 100, 1)
					' Limit of the component's category.
					_componentePerVerifica.Limite = clCAM.Limite_Categoria(_opache.Categoria)
					_componentePerVerifica.Um = "%"
					' Passes when the share reaches the limit.
					_componentePerVerifica.Verificato = _componentePerVerifica.Valore >= _componentePerVerifica.Limite
					' A category with no positive limit is still listed but marked as not
					' computable.
					_componentePerVerifica.VerificaOK = _componentePerVerifica.Limite > 0
					' Element added.
					VerificaSituazioneComponenteRiciclato.Add(_componentePerVerifica)

				Next
			Next

			' Clears the variable.
			_componentePerVerifica = Nothing

			' Returns the elements.
			Return VerificaSituazioneComponenteRiciclato
		End Function
#End Region

#Region "Verifiche Fattore Luce Diurna e Rapporto Aeroilluminante"
		''' <summary>
		''' The daylight-factor details of the rooms checked by CalcolaVerifica_Fld (one entry per regularly occupied room,
		''' with its heat losses), kept by ctrCAM in clIstanzaCAM.Dettagli_FLDm for the print.
		''' </summary>
		Property Verifiche_FLDm As VerificaFLDm

		''' <summary>
		''' The heated zones with their rooms and heat losses: ZR when the caller set it, else read for the building.
		''' </summary>
		Private Function ZoneConLocali() As Archivi.Edificio.clCollezione_ZoneRiscaldate
			' Uses the zones already loaded by the caller. Otherwise it reads a fresh copy for the
			' building from the database.
			If ZR IsNot Nothing Then Return ZR
			Dim zone As New Archivi.Edificio.clCollezione_ZoneRiscaldate(ProgettoCorrente, FolderTemp)
			' A fresh zone list is read for the whole building.
			zone.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.per_EDIFICIO, Edificio, "", True, True)
			Return zone
		End Function

		''' <summary>
		''' One check per unit (Tag the unit's GUID), one element per regularly occupied room of the graphical input (Tag the
		''' room's GUID): the mean daylight factor of the room, the sum of its windows' FLDm, in %, against the CAM limit of
		''' the zone's classification. ElementiVerificati is Nothing when the unit has no room from the graphical input.
		''' The room details go to Verifiche_FLDm.
		''' </summary>
		Private Function CalcolaVerifica_Fld() As List(Of clVerifica)
			' Fills both the result list and Verifiche_FLDm, which is replaced on every call.
			On Error Resume Next
			' One check per unit.
			Dim toReturn As New List(Of clVerifica)
			' Room details collected during this call.
			Verifiche_FLDm = New VerificaFLDm
			Verifiche_FLDm.Verifica_Locali = New List(Of VerificaFLDm.Locale_VerificaFLDm)
			' Zones with their rooms and heat losses.
			Dim zone = ZoneConLocali()

			' Every unit gets a check, even one with no zones.
			For Each ui In Edificio.UnitàImmobiliari
				' Unit check, tagged with the unit's GUID.
				Dim verifica As New clVerifica
				verifica.Tag = ui.GUID
				verifica.VerificaRichiesta = True
				' Set by any graphical room, even one not in regular use. Such a unit ends with an
				' empty element list rather than Nothing.
				Dim grafico As Boolean = False
				' Zones of this unit.
				For Each z In zone.Get_Zone_DiUI(ui.GUID)
					For Each loc As Archivi.Edificio.clLocale_11300 In z.collLocali
						' Rooms outside the graphical input are ignored.
						If Not loc.Grafico Then Continue For
						grafico = True
						' Graphical rooms not in regular use count for the flag but get no
						' element.
						If Not loc.UsoRegolare Then Continue For

						' Room details for the print.
						Dim dettaglio As New VerificaFLDm.Locale_VerificaFLDm
						dettaglio.Tag = loc.GUID
						dettaglio.UI = ui.Nome
						dettaglio.Zona = z.Descrizione
						dettaglio.Locale = loc.Descrizione
						dettaglio.Dispersioni = New List(Of VerificaFLDm.Dispersione_VerificaFLDm)

						' Sum of the room's window daylight factors, as a fraction.
						Dim fldm As Double = 0
						' Every heat loss of the room is scanned.
						For Each d As Archivi.Edificio.clDispersione_11300 In loc.collDispersioni
							' Thermal bridges are left out of the details and of the sum.
							If d.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then Continue For
							' One detail row per heat loss.
							Dim dd As New VerificaFLDm.Dispersione_VerificaFLDm
							dd.Codice = d.Codice
							dd.Nome = d.nome
							dd.Tipologia = d.tipoStrutt
							' Type text of the structure, read from the project's structure
							' archive.
							dd.DescrizioneTipologia = clProprietaProgetto.Stringa_TipologiaStruttura(ProgettoCorrente.IstanzaProprieta.RecuperaStruttura(d.tipoStrutt, d.IDStruttura, False))
							If d.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
								' FLDm is stored as a fraction: 0.021 is 2.10%.
								fldm += d.FLDm
								' Windows list glass area, transmittance, psi, epsilon and their
								' FLDm in %. Other structures list reflectance and area.
								dd.Ag = d.AVetro.ToString("N2")
								dd.Tau = d.T.ToString("N3")
								dd.psi = d.psi.ToString("N3")
								dd.epsilon = d.epsilon.ToString("N3")
								dd.Fldmperc = (d.FLDm * 100).ToString("N2")
							Else
								' Non-window rows carry reflectance and area only.
								dd.riflettanza = d.Riflettanza.ToString("N3")
								dd.Sup = d.Sm.ToString("N2")
							End If
							' Detail row added.
							dettaglio.Dispersioni.Add(dd)
						Next
						' Room details kept for the print.
						Verifiche_FLDm.Verifica_Locali.Add(dettaglio)

						' Room element, tagged with the room's GUID.
						Dim elemento As New clElementoVerificato
						elemento.Tag = loc.GUID
						elemento.Nome = z.Descrizione & " - " & loc.Descrizione
						elemento.Descrizione = elemento.Nome
						' Example: windows of 0.012 and 0.009 add up to 0.021, shown as 2.1%.
						elemento.Valore = Math.Round(fldm * 100, 2)
						' The limit depends on the zone's classification.
						elemento.Limite = md_VerificheDiLegge.LIMITE_CAM_FattoreLuceDiurna(z.Classificazione)
						elemento.Um = "%"
						' Passes when the room reaches the limit.
						elemento.Verificato = elemento.Valore >= elemento.Limite
						' A NaN value marks the element as not computable.
						elemento.VerificaOK = elemento.NotNaN
						' Element added.
						verifica.ElementiVerificati.Add(elemento)
					Next
				Next
				' A unit with no graphical room gives Nothing instead of an empty list, which
				' marks it as not applicable.
				If Not grafico Then verifica.ElementiVerificati = Nothing
				' Unit check added.
				toReturn.Add(verifica)
			Next

			' Returns the unit checks.
			Return toReturn
		End Function

		''' <summary>
		''' One check per unit (Tag the unit's GUID), one element per regularly occupied room of the graphical input (Tag the
		''' room's GUID): the ratio of the openable window area to the floor area (RAI of the room, in %) against the CAM
		''' limit. ElementiVerificati is Nothing when the unit has no room from the graphical input.
		''' </summary>
		Private Function CalcolaVerifica_Rai() As List(Of clVerifica)
			' Same unit and room selection as the daylight factor check, with no detail records.
			On Error Resume Next
			' One check per unit.
			Dim toReturn As New List(Of clVerifica)
			' Zones with their rooms.
			Dim zone = ZoneConLocali()

			' Every unit gets a check.
			For Each ui In Edificio.UnitàImmobiliari
				Dim verifica As New clVerifica
				verifica.Tag = ui.GUID
				verifica.VerificaRichiesta = True
				' True once any graphical room is seen.
				Dim grafico As Boolean = False
				For Each z In zone.Get_Zone_DiUI(ui.GUID)
					For Each loc As Archivi.Edificio.clLocale_11300 In z.collLocali
						' Only graphical rooms count.
						If Not loc.Grafico Then Continue For
						grafico = True
						' Rooms not in regular use get no element.
						If Not loc.UsoRegolare Then Continue For

						' Room element, tagged with the room's GUID.
						Dim elemento As New clElementoVerificato
						elemento.Tag = loc.GUID
						elemento.Nome = z.Descrizione & " - " & loc.Descrizione
						elemento.Descrizione = elemento.Nome
						' RAI is stored as a fraction: 0.125 is 12.50%.
						elemento.Valore = Math.Round(loc.RAI * 100, 2)
						' A single limit for every room.
						elemento.Limite = md_VerificheDiLegge.LIMITE_CAM_RapportoAeroIlluminante
						elemento.Um = "%"
						' Example: a RAI of 0.1 gives 10% and passes when the limit is 10 or less.
						elemento.Verificato = elemento.Valore >= elemento.Limite
						' A NaN value marks the element as not computable.
						elemento.VerificaOK = elemento.NotNaN
						' Element added.
						verifica.ElementiVerificati.Add(elemento)
					Next
				Next
				' Nothing when no graphical room exists.
				If Not grafico Then verifica.ElementiVerificati = Nothing
				' Unit check added.
				toReturn.Add(verifica)
			Next

			' Returns the unit checks.
			Return toReturn
		End Function

		''' <summary>
		''' Natural illuminance of the rooms (criterion 2.3.5.1 / 2.4.7: the share of each room reaching the upper and the
		''' lower lux limit for half of the daylight hours). It needs the site's daylight illuminance over the year, which
		''' this build does not hold (neither the climate files nor the archives carry it): the check says so in the log
		''' and returns Nothing, as when the check is not required, so the other CAM checks go on.
		''' </summary>
		Private Function CalcolaVerifica_Lux() As List(Of clVerificaDoppiaPercentuale)
			' Writes a warning to the log.
			LogWriter.Log.WriteMessage("Verifiche CAM: la verifica dell'illuminamento naturale dei locali non è disponibile in questa versione (mancano i dati di illuminamento naturale della località)", TraceEventType.Warning)
			Return Nothing
		End Function

		''' <summary>
		''' One check per unit (Tag the unit's GUID), one element per regularly occupied room of the graphical input (Tag the
		''' room's GUID): the air changes n of the room (ValorePrima, 1/h: the mechanical flow over the net volume, or the
		''' minimum air changes NMin with natural ventilation), the supplied flow (Valore, m³/h) and the extracted flow
		''' (Limite, m³/h), as the "Ricambi d'aria e portate meccaniche" table shows them. The room passes when n reaches
		''' its minimum NMin. ElementiVerificati is Nothing when the unit has no room from the graphical input.
		''' </summary>
		Private Function CalcolaVerifica_RicambiAria() As List(Of clVerificaValorePrima)
			' Same unit and room selection as the daylight factor check.
			On Error Resume Next
			' One check per unit.
			Dim toReturn As New List(Of clVerificaValorePrima)
			' Zones with their rooms.
			Dim zone = ZoneConLocali()

			' Every unit gets a check.
			For Each ui In Edificio.UnitàImmobiliari
				Dim verifica As New clVerificaValorePrima
				verifica.Tag = ui.GUID
				verifica.VerificaRichiesta = True
				' True once any graphical room is seen.
				Dim grafico As Boolean = False
				For Each z In zone.Get_Zone_DiUI(ui.GUID)
					For Each loc As Archivi.Edificio.clLocale_11300 In z.collLocali
						' Only graphical rooms count.
						If Not loc.Grafico Then Continue For
						grafico = True
						' Rooms not in regular use get no element.
						If Not loc.UsoRegolare Then Continue For

						' Room element, tagged with the room's GUID.
						Dim elemento As New clElementoVerificatoValorePrima
						elemento.Tag = loc.GUID
						elemento.Nome = z.Descrizione & " - " & loc.Descrizione
						elemento.Descrizione = elemento.Nome
						' With natural ventilation, ValorePrima is NMin itself, so the room passes
						' whenever NMin is a number. Both flows are left at 0.
						If loc.VentNaturale Then
							elemento.ValorePrima = loc.NMin
							elemento.Valore = 0
							elemento.Limite = 0
						Else
							' With mechanical ventilation, supply and extract flows are shown. The
							' air change rate uses the larger of the two.
							elemento.Valore = loc.Vprimo_su
							elemento.Limite = loc.Vprimo_ex
							elemento.ValorePrima = Double.NaN
							' Example: supply 60, extract 45 and a net volume of 50 give 60 / 50 =
							' 1.2 1/h. A zero volume leaves NaN, and the element then fails and is
							' not computable.
							If loc.VolumeNetto > 0 Then elemento.ValorePrima = Math.Round(Math.Max(loc.Vprimo_su, loc.Vprimo_ex) / loc.VolumeNetto, 2)
						End If
						elemento.Um = "m³/h"
						' Passes when n reaches NMin. NaN compared with NMin is False.
						elemento.Verificato = elemento.ValorePrima >= loc.NMin
						' Computable only when n is a number.
						elemento.VerificaOK = Not Double.IsNaN(elemento.ValorePrima)
						' Element added.
						verifica.ElementiVerificati.Add(elemento)
					Next
				Next
				' Nothing when no graphical room exists.
				If Not grafico Then verifica.ElementiVerificati = Nothing
				' Unit check added.
				toReturn.Add(verifica)
			Next

			' Returns the unit checks.
			Return toReturn
		End Function

		''' <summary>
		''' One check per unit (Tag the unit's GUID), one element per zone with mechanical ventilation: the zone's n50
		''' (air changes at 50 Pa) below the minimum CAM limit (Valore, Limite) and below the stricter one (Valore2,
		''' Limite2), as the Trento blower-door element does.
		''' </summary>
		Private Function CalcolaVerifica_N50() As List(Of clVerificaDoppia)
			' Units whose zones are all naturally ventilated get a check with an empty list, not
			' Nothing.
			On Error Resume Next
			' One check per unit.
			Dim toReturn As New List(Of clVerificaDoppia)
			' Zones of the building.
			Dim zone = ZoneConLocali()

			' Every unit gets a check.
			For Each ui In Edificio.UnitàImmobiliari
				Dim verifica As New clVerificaDoppia
				verifica.Tag = ui.GUID
				verifica.VerificaRichiesta = True
				' Zones of this unit.
				For Each z In zone.Get_Zone_DiUI(ui.GUID)
					' Zones where all ventilation is natural are skipped.
					If z.Ventilazione2013_TutteNaturali Then Continue For

					' One double element per zone, tagged with the zone's GUID.
					Dim elemento As New clElementoVerificatoDoppio
					elemento.Tag = z.GUID
					elemento.Nome = z.Descrizione
					elemento.Descrizione = z.Descrizione & " - n50 (valore minimo)"
					' The same n50 is compared with both limits.
					elemento.Valore = z.n50
					' True selects the minimum limit.
					elemento.Limite = md_VerificheDiLegge.LIMITE_CAM_VMCn50(True)
					elemento.Um = "1/h"
					' Passes only when strictly below the limit. A value equal to the limit fails.
					elemento.Verificato = elemento.Valore < elemento.Limite
					' A NaN n50 marks the element as not computable.
					elemento.VerificaOK = elemento.NotNaN
					elemento.Descrizione2 = z.Descrizione & " - n50"
					elemento.Valore2 = z.n50
					' False selects the stricter limit.
					elemento.Limite2 = md_VerificheDiLegge.LIMITE_CAM_VMCn50(False)
					elemento.Um2 = "1/h"
					' Second comparison, also strictly below.
					elemento.Verificato2 = elemento.Valore2 < elemento.Limite2
					' The second check is computable exactly when the first is.
					elemento.VerificaOK2 = elemento.VerificaOK
					' Element added.
					verifica.ElementiVerificati.Add(elemento)
				Next
				' Unit check added.
				toReturn.Add(verifica)
			Next

			' Returns the unit checks.
			Return toReturn
		End Function
#End Region


	End Class
End Namespace
