' Builds descriptive records for building tax bonuses: an enumeration of bonus kinds, static
' helpers that classify kinds and pick display colours, and a record class whose constructor fills
' rate, payback years, spending cap, beneficiaries, deadline and notes for one kind. Construction
' runs through Init, which first sets credit-transfer and invoice-discount notes by family (sisma,
' superbonus or other) and then applies per-kind values in a Select, so a per-kind assignment
' overrides the family default. A second class pairs a legal reference with a freshly built bonus
' record, and the reference's Description text becomes its name.
Imports TERMOLOG.Archivi
Imports BRALEREX.Computi
Imports System.ComponentModel

Namespace Global.TERMOLOG.Archivi.BonusFiscali


	''' <summary>
	''' Holds one bonus kind's display data; all text fields are free-form strings meant for
	''' showing, not for calculation.
	''' </summary>
	Public Class clSingoloBonus

		''' <summary>
		''' The first nineteen members take implicit values 0 to 18 in declaration order, and the
		''' explicit values continue from 19. Inserting a member before SUPERBONUS_65 shifts every
		''' later implicit value and moves the bound returned by ultimoBonus.
		''' </summary>
		Public Enum E_TIPO_BONUS As Integer

			BONUSCASA

			SISMABONUS
			ECOBONUS


			ECOBONUS_NO_PARTICOMUNI
			ECOBONUS_PARTICOMUNI_SOTTO_25
			SISMABONUS_UNA_CLASSE

			ECOBONUS_PARTICOMUNI_SOPRA_25
			SISMABONUS_PARTICOMUNI_UNA_CLASSE

			ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA

			BONUS_BARRIERE

			SISMABONUS_DUE_CLASSI
			ECOBONUS_SISMABONUS_UNA_CLASSE

			SISMABONUS_PARTICOMUNI_DUE_CLASSI
			ECOBONUS_SISMABONUS_DUE_CLASSE

			BONUS_FACCIATE

			''' <summary>
			''' The four superbonus variants hold implicit values 15 to 18 and are the only members
			''' IsSuperBonus accepts.
			''' </summary>
			SUPERBONUS
			SUPERBONUS_90
			SUPERBONUS_70

			SUPERBONUS_65
			' named by part 021 (the tabs of the spending-cap page); after ultimoBonus, so the bonus list leaves them out
			BONUS_CASA_ACCESSIBILITA = 19
			MOBILI_ELETTRODOMESTICI_ALTRO = 20
			ECOBONUS_SCHERMATURE_MOBILI = 21
			ECOBONUS_INVISIBILE = 22
			ECOBONUS_SERRAMENTI = 23
			ECOBONUS_FRV_BIOMASSA = 24
			BONUS_CASA_STRUTTURE = 25
			BONUS_CASA_VERDE = 26
			BONUS_DL_GRANDI_RISCHI = 27
			' used by clStampaAsseverazione.PortaleEneaUI.vb
			EcoSismaBonus = 28
			' used by clStampaInterventoSuperbonus.StampaScenario.vb
			CONTO_TERMICO_15 = 29
		End Enum

		''' <summary>
		''' SUPERBONUS_65 has value 18, the highest implicitly numbered member, so a range from 0
		''' through this value spans 19 kinds and stops before BONUS_CASA_ACCESSIBILITA.
		''' </summary>
		Public Shared Function ultimoBonus() As E_TIPO_BONUS
			Return E_TIPO_BONUS.SUPERBONUS_65
		End Function

		''' <summary>
		''' Seven members count as sisma, including the two combined eco-and-sisma kinds;
		''' EcoSismaBonus (28) is not listed and returns False. Init uses this to skip the default
		''' transfer and discount notes.
		''' </summary>
		Public Shared Function IsSismaBonus(ByVal tipo As E_TIPO_BONUS) As Boolean
			Select Case tipo
				Case E_TIPO_BONUS.SISMABONUS, E_TIPO_BONUS.SISMABONUS_DUE_CLASSI, E_TIPO_BONUS.SISMABONUS_UNA_CLASSE, E_TIPO_BONUS.SISMABONUS_PARTICOMUNI_DUE_CLASSI, E_TIPO_BONUS.SISMABONUS_PARTICOMUNI_UNA_CLASSE, E_TIPO_BONUS.ECOBONUS_SISMABONUS_UNA_CLASSE, E_TIPO_BONUS.ECOBONUS_SISMABONUS_DUE_CLASSE
					Return True
				Case Else : Return False
			End Select
		End Function

		''' <summary>
		''' Init uses this to give the four superbonus variants their own notes, spending cap and
		''' beneficiary text.
		''' </summary>
		Public Shared Function IsSuperBonus(ByVal tipo As E_TIPO_BONUS) As Boolean
			Select Case tipo
				Case E_TIPO_BONUS.SUPERBONUS, E_TIPO_BONUS.SUPERBONUS_90, E_TIPO_BONUS.SUPERBONUS_70, E_TIPO_BONUS.SUPERBONUS_65
					Return True
				Case Else : Return False
			End Select
		End Function

		''' <summary>
		''' Init copies these into both CessioneDelCredito_Note and ScontoInFattura_Note, choosing
		''' by family.
		''' </summary>
		Private Const CessioneDelCredito_NoteBonus As String = "con titolo edilizio entro il 16/02/2023"
		Private Const CessioneDelCredito_NoteSuperBonus As String = "Villette: con CILAS o titolo edilizio entro il 16/02/2023, Condomini: con CILAS o titolo edilizio e verbale assemblea entro il 16/02/2023"

		''' <summary>
		''' The sfocato flag changes only the superbonus group, giving a paler tone. Sisma kinds,
		''' the combined eco-and-sisma kinds and every explicitly numbered kind fall through to Case
		''' Else. Barriere and Facciate share the unfaded superbonus colour, so those three cannot
		''' be told apart by colour.
		''' </summary>
		Public Shared Function ColoreChiaroBonus(ByVal tipo As E_TIPO_BONUS, Optional sfocato As Boolean = False) As Color
			Select Case tipo
				Case clSingoloBonus.E_TIPO_BONUS.BONUSCASA : Return Color.FromArgb(0, 165, 105)
				Case clSingoloBonus.E_TIPO_BONUS.ECOBONUS, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_NO_PARTICOMUNI : Return Color.FromArgb(31, 159, 65)
				Case clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE, clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE : Return Color.FromArgb(84, 109, 159)
				Case clSingoloBonus.E_TIPO_BONUS.SUPERBONUS, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90
					If (sfocato) Then Return Color.FromArgb(162, 177, 206)
					Return Color.FromArgb(84, 109, 159)
				Case Else : Return Color.FromArgb(68, 131, 182)
			End Select
		End Function

		''' <summary>
		''' Mirrors ColoreChiaroBonus case by case with a darker tone for each group, so adding a
		''' kind to one function without the other gives mismatched pairs.
		''' </summary>
		Public Shared Function ColoreScuroBonus(ByVal tipo As E_TIPO_BONUS, Optional sfocato As Boolean = False) As Color
			Select Case tipo
				Case clSingoloBonus.E_TIPO_BONUS.BONUSCASA : Return Color.FromArgb(0, 141, 90)
				Case clSingoloBonus.E_TIPO_BONUS.ECOBONUS, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_NO_PARTICOMUNI : Return Color.FromArgb(24, 130, 52)
				Case clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE, clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE : Return Color.FromArgb(63, 83, 121)
				Case clSingoloBonus.E_TIPO_BONUS.SUPERBONUS, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90
					If (sfocato) Then Return Color.FromArgb(124, 145, 186)
					Return Color.FromArgb(63, 83, 121)
				Case Else : Return Color.FromArgb(25, 92, 164)
			End Select
		End Function

		''' <summary>
		''' Takes no bonus kind, so the percentage colour is the same for every bonus; only the
		''' sfocato flag picks the paler variant.
		''' </summary>
		Public Shared Function ColorePercentualeBonus(Optional sfocato As Boolean = False) As Color
			If (sfocato) Then Return Color.FromArgb(249, 176, 143) Else Return Color.FromArgb(242, 99, 34)
		End Function

		''' <summary>
		''' Init stores rates as whole numbers such as 50 or 85, and SUPERBONUS gets 110, so values
		''' above 100 occur; kinds with no Select case keep 0.
		''' </summary>
		Public Property Percentuale As Single = 0
		''' <summary>
		''' After the parameterless constructor this reads as BONUSCASA (value 0), although Init
		''' never ran and Nome and Percentuale stay empty and zero.
		''' </summary>
		Public Property TipoDiBonus As E_TIPO_BONUS
		Public Property Nome As String = String.Empty
		Public Property NomeAbbreviato As String = String.Empty
		Public Property TipoDiBonus_Note As String = String.Empty
		Public Property Beneficiario As String = String.Empty
		''' <summary>
		''' Init never changes this or ScontoInFattura, so both stay True for every kind; only their
		''' note texts differ.
		''' </summary>
		Public Property CessioneDelCredito As Boolean = True
		Public Property CessioneDelCredito_Note As String = String.Empty
		Public Property ScontoInFattura As Boolean = True
		Public Property ScontoInFattura_Note As String = String.Empty
		Public Property SiApplica As String = String.Empty
		''' <summary>
		''' Init overrides this default only for BONUS_BARRIERE, BONUS_FACCIATE and the four
		''' superbonus kinds.
		''' </summary>
		Public Property Scadenza As Date = New Date(2024, 12, 31)
		Public Property Scadenza_Note As String = String.Empty
		''' <summary>
		''' Init sets 10 for eco, casa, facciate and combined kinds, and 5 for sisma, barriere and
		''' superbonus kinds; kinds without a case keep 0.
		''' </summary>
		Public Property Rientro As Integer = 0
		''' <summary>
		''' Holds display text rather than an amount, so the cap cannot be compared numerically.
		''' </summary>
		Public Property SpesaMassima As String = String.Empty
		''' <summary>
		''' Passes no sfocato flag, so these properties always give the unfaded tone; faded colours
		''' come only from the shared functions.
		''' </summary>
		Public ReadOnly Property ColoreChiaro As Color
			Get
				Return ColoreChiaroBonus(TipoDiBonus)
			End Get
		End Property
		Public ReadOnly Property ColoreScuro As Color
			Get
				Return ColoreScuroBonus(TipoDiBonus)
			End Get
		End Property

		''' <summary>
		''' Leaves every field at its initializer value; callers must set TipoDiBonus and the texts
		''' themselves, since ColoreChiaro and ColoreScuro follow TipoDiBonus alone.
		''' </summary>
		Public Sub New()

		End Sub
		Public Sub New(ByVal _tipo As E_TIPO_BONUS)
			Init(_tipo)
		End Sub
		''' <summary>
		''' Order matters: the family block runs first so the Select below can overwrite its notes,
		''' as BONUS_BARRIERE does.
		''' </summary>
		Private Sub Init(ByVal tipo As E_TIPO_BONUS)
			TipoDiBonus = tipo
			' Sisma kinds skip this block, so both note fields stay empty unless their case sets
			' one; only SISMABONUS does, and it sets just CessioneDelCredito_Note.
			If Not IsSismaBonus(tipo) Then
				' The superbonus cases below set no spending cap or beneficiary, so these values
				' are the final ones for all four variants.
				If IsSuperBonus(tipo) Then
					SpesaMassima = "Spesa massima variabile in base al numero di UI"
					Beneficiario = "Persone fisiche, condomini, IACP, cooperative, organizzazioni non lucrative associazioni e società sportive dilettantistiche"
					CessioneDelCredito_Note = CessioneDelCredito_NoteSuperBonus
					ScontoInFattura_Note = CessioneDelCredito_NoteSuperBonus
				Else
					CessioneDelCredito_Note = CessioneDelCredito_NoteBonus
					ScontoInFattura_Note = CessioneDelCredito_NoteBonus
				End If
			End If
			' Explicitly numbered kinds (19 to 29) have no case here. For example, New
			' clSingoloBonus(ECOBONUS_SERRAMENTI) ends with empty Nome, Percentuale 0, Rientro 0
			' and the generic bonus notes from the block above.
			Select Case TipoDiBonus
				Case E_TIPO_BONUS.BONUSCASA
					Nome = "Bonus CASA"
					NomeAbbreviato = Nome
					Percentuale = 50
					Rientro = 10
					SpesaMassima = "Spesa massima € 96.000 per UI"
					TipoDiBonus_Note = "Interventi di restauro e risanamento conservativo e di ristrutturazione"
					Beneficiario = "Soggetti IRPEF Privati"
				' ScontoInFattura_Note remains empty here because the family block skipped sisma
				' kinds and this case sets only the transfer note.
				Case E_TIPO_BONUS.SISMABONUS
					Nome = "Sismabonus"
					NomeAbbreviato = Nome
					Percentuale = 50
					Rientro = 5
					SpesaMassima = "Spesa massima € 96.000 per UI"
					TipoDiBonus_Note = "Miglioramento delle prestazioni sismiche in zona 1, 2 e 3"
					Beneficiario = "Soggetti IRPEF e IRES Privati e aziende che intervengono su immobili strumentali"
					SiApplica = "Elementi strutturali e spese accessorie"
					CessioneDelCredito_Note = "Solo parti comuni"
				Case E_TIPO_BONUS.ECOBONUS
					Nome = "EcoBonus"
					NomeAbbreviato = Nome
					Percentuale = 50
					Rientro = 10
					SpesaMassima = "Detrazione massima € 60.000 per UI"
					TipoDiBonus_Note = "Singole UI o edifici"
					Beneficiario = "Soggetti IRPEF e IRES Privati e aziende che intervengono su immobili strumentali"
				Case E_TIPO_BONUS.ECOBONUS_NO_PARTICOMUNI
					Nome = "EcoBonus"
					NomeAbbreviato = Nome
					Percentuale = 65
					Rientro = 10
					SpesaMassima = "Detrazione massima € 100.000"
					TipoDiBonus_Note = "Riqualificazione energetica dell'intera UI"
					Beneficiario = "Soggetti IRPEF e IRES Privati e aziende che intervengono su immobili strumentali"
					SiApplica = "Solo involucro"
				Case E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25
					Nome = "EcoBonus"
					NomeAbbreviato = Nome
					Percentuale = 65
					Rientro = 10
					SpesaMassima = "Detrazione massima € 60.000 per UI"
					TipoDiBonus_Note = "Sostituzione dei serramenti eseguita per tutte le UI e intervento su parti comuni"
					Beneficiario = "Soggetti IRPEF e IRES Privati e aziende che intervengono su immobili strumentali"
					SiApplica = "Solo involucro"
				Case E_TIPO_BONUS.SISMABONUS_UNA_CLASSE
					Nome = "Sismabonus"
					NomeAbbreviato = Nome
					Percentuale = 70
					Rientro = 5
					SpesaMassima = "Spesa massima € 96.000 per UI"
					TipoDiBonus_Note = "Singole UI con miglioramento di una classe di rischio sismico in zona 1, 2 e 3"
					Beneficiario = "Soggetti IRPEF e IRES Privati e aziende che intervengono su immobili strumentali"
					SiApplica = "Elementi strutturali e spese accessorie"
				Case E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25
					Nome = "EcoBonus condomini"
					NomeAbbreviato = "Condomini"
					Percentuale = 70
					Rientro = 10
					SpesaMassima = "Spesa massima € 40.000 per UI"
					TipoDiBonus_Note = "Isolamento termico sulle su parti comuni con incidenza superiore al 25%"
					Beneficiario = "Soggetti IRPEF e IRES Privati e aziende che intervengono su immobili strumentali"
					SiApplica = "Solo involucro"
				Case E_TIPO_BONUS.SISMABONUS_PARTICOMUNI_UNA_CLASSE
					Nome = "Sismabonus condomini"
					NomeAbbreviato = "Condomini"
					Percentuale = 75
					Rientro = 5
					SpesaMassima = "Spesa massima € 96.000 per UI"
					TipoDiBonus_Note = "Interventi su parti comuni con miglioramento di una classe di rischio sismico in zona 1, 2 e 3"
					Beneficiario = "Soggetti IRPEF e IRES Privati e aziende che intervengono su immobili strumentali"
					SiApplica = "Elementi strutturali e spese accessorie"
				Case E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA
					Nome = "EcoBonus condomini"
					NomeAbbreviato = "Condomini"
					Percentuale = 75
					Rientro = 10
					SpesaMassima = "Spesa massima € 40.000 per UI"
					TipoDiBonus_Note = "Isolamento termico sulle su parti comuni con incidenza superiore al 25% e qualità dell’involucro media"
					Beneficiario = "Soggetti IRPEF e IRES Privati e aziende che intervengono su immobili strumentali"
					SiApplica = "Solo involucro"
				' Replaces both notes written by the family block with a longer condition and sets
				' a later deadline than the default.
				Case E_TIPO_BONUS.BONUS_BARRIERE
					Nome = "Bonus Barriere"
					NomeAbbreviato = "Barriere"
					Percentuale = 75
					Rientro = 5
					SpesaMassima = "Spesa massima variabile in base al numero di UI"
					TipoDiBonus_Note = "Interventi finalizzati al superamento e all'eliminazione di barriere architettoniche e automazione degli impianti degli edifici e delle singole unità immobiliari"
					Beneficiario = "Soggetti IRPEF e IRES: edifici privati, edilizia residenziale pubblica sovvenzionata ed agevolata"
					Scadenza = New Date(2025, 12, 31)
					CessioneDelCredito_Note = "con titolo edilizio entro il 16/02/2023 e limitatamente alle spese sostenute entro il 31/12/2023"
					ScontoInFattura_Note = "con titolo edilizio entro il 16/02/2023 e limitatamente alle spese sostenute entro il 31/12/2023"
				Case E_TIPO_BONUS.SISMABONUS_DUE_CLASSI
					Nome = "Sismabonus"
					NomeAbbreviato = Nome
					Percentuale = 80
					Rientro = 5
					SpesaMassima = "Spesa massima € 96.000 per UI"
					TipoDiBonus_Note = "Singole UI con miglioramento di due class1 di rischio sismico in zona 1, 2 e 3"
					Beneficiario = "Soggetti IRPEF e IRES Privati e aziende che intervengono su immobili strumentali"
					SiApplica = "Elementi strutturali e spese accessorie"
				Case E_TIPO_BONUS.ECOBONUS_SISMABONUS_UNA_CLASSE
					Nome = "EcoBonus e Sismabonus"
					NomeAbbreviato = "Eco e Sisma"
					Percentuale = 80
					Rientro = 10
					SpesaMassima = "Spesa massima € 136.000 per UI"
					TipoDiBonus_Note = "Interventi su parti comuni con miglioramento di una classe di rischio sismico in zona 1, 2 e 3"
					Beneficiario = "Soggetti IRPEF e IRES Privati e aziende che intervengono su immobili strumentali"
					SiApplica = "Solo involucro"
				Case E_TIPO_BONUS.SISMABONUS_PARTICOMUNI_DUE_CLASSI
					Nome = "Sismabonus condomini"
					NomeAbbreviato = "Condomini"
					Percentuale = 85
					Rientro = 5
					SpesaMassima = "Spesa massima € 96.000 per UI"
					TipoDiBonus_Note = "Interventi su parti comuni con miglioramento di due classi di rischio sismico in zona 1, 2 e 3"
					Beneficiario = "Soggetti IRPEF e IRES Privati e aziende che intervengono su immobili strumentali"
					SiApplica = "Elementi strutturali e spese accessorie"
				Case E_TIPO_BONUS.ECOBONUS_SISMABONUS_DUE_CLASSE
					Nome = "EcoBonus e Sismabonus"
					NomeAbbreviato = "Eco e Sisma"
					Percentuale = 85
					Rientro = 10
					SpesaMassima = "Spesa massima € 136.000 per UI"
					TipoDiBonus_Note = "Interventi su parti comuni con miglioramento di due classi di rischio sismico in zona 1, 2 e 3"
					Beneficiario = "Soggetti IRPEF e IRES Privati e aziende che intervengono su immobili strumentali"
					SiApplica = "Solo involucro"
				' Sets an earlier deadline than the default, the only case that does so.
				Case E_TIPO_BONUS.BONUS_FACCIATE
					Nome = "Bonus Facciate"
					NomeAbbreviato = "Facciate"
					Percentuale = 60
					Rientro = 10
					SpesaMassima = "Senza limite di spesa"
					TipoDiBonus_Note = "Recupero e/o restauro della facciata esterna di immobili esistenti"
					Beneficiario = "Soggetti IRPEF e IRES"
					Scadenza = New Date(2022, 12, 31)
				' The rate of 110 is the only one above 100; cap and beneficiary come from the
				' superbonus branch of the family block.
				Case E_TIPO_BONUS.SUPERBONUS
					Nome = "Superbonus"
					NomeAbbreviato = "SB"
					Percentuale = 110
					Rientro = 5
					TipoDiBonus_Note = "Interventi sulle strutture opache e gli impianti di condomini, edifici unifamiliari e u.i. in edifici plurifamiliari, funzionalmente indipendenti e con uno o più accessi autonomi dall'esterno"
					Scadenza = New Date(2023, 12, 31)
				Case E_TIPO_BONUS.SUPERBONUS_90
					Nome = "Superbonus"
					NomeAbbreviato = "SB"
					Percentuale = 90
					Rientro = 5
					TipoDiBonus_Note = "Interventi sulle strutture opache e gli impianti di condomini"
					Scadenza = New Date(2023, 12, 31)
				Case E_TIPO_BONUS.SUPERBONUS_70
					Nome = "Superbonus 2024"
					NomeAbbreviato = "SB 2024"
					Percentuale = 70
					Rientro = 5
					TipoDiBonus_Note = "Interventi sulle strutture opache e gli impianti di condomini"
					Scadenza = New Date(2024, 12, 31)
				Case E_TIPO_BONUS.SUPERBONUS_65
					Nome = "Superbonus 2025"
					NomeAbbreviato = "SB 2025"
					Percentuale = 65
					Rientro = 5
					TipoDiBonus_Note = "Interventi sulle strutture opache e gli impianti di condomini"
					Scadenza = New Date(2025, 12, 31)
			End Select
		End Sub

	End Class

	''' <summary>
	''' Links one legal reference to the bonus it grants; several commas can describe the same bonus
	''' kind.
	''' </summary>
	Public Class clSingoloComma
		''' <summary>
		''' Values are implicit 0 to 18 in declaration order; each Description holds the reference
		''' text that Init turns into Nome.
		''' </summary>
		Public Enum E_RIF_NORMATIVO As Integer
			<Description("C1 art 1 DL 63/2013")> C1
			<Description("C1 lett a) art 119 DL 34/2020")> C1a119
			<Description("C2 lett b) art 14 DL 63/2013")> C2b14
			<Description("C2 lett b) art 119 DL 34/2020")> C2b119
			<Description("C2 lett b) e c) art 119 DL 34/2020")> C2bc119
			<Description("C2 lett c) art 119 DL 34/2020")> C2c119
			<Description("C2 quater art 14 DL 63/2013")> C2quarter
			<Description("C2 quater.1 art 14 DL 63/2013")> C2quarter1
			<Description("C2bis art 1 DL 63/2013")> C2bis
			<Description("C4 art 4 DL 201/2011")> C4
			<Description("C5, C6, C7 art 119 DL 34/2020")> C5C6C7
			<Description("C88 art 1 L 208/2015")> C88
			<Description("C220 art 1 L 160/2019")> C220
			<Description("C344 art 1 L 296/2006")> C344
			<Description("C345 art 1 L 296/2006")> C345
			<Description("C346 art 1 L 296/2006")> C346
			<Description("C347 art 1 L 296/2006")> C347
			<Description("C347 art 1 L 296/2006 C1 art 14 DL 63/2013")> C347C1
			<Description("C347 art 1 L 296/2006 C2 art 14 DL 63/2013")> C347C2
		End Enum

		Public Property Comma As E_RIF_NORMATIVO
		Public Property Nome As String = String.Empty
		Public Property Comma_Note As String = String.Empty
		Public Property Intervento As String = String.Empty
		''' <summary>
		''' Holds a full bonus record rather than a kind; it stays Nothing after the parameterless
		''' constructor.
		''' </summary>
		Public Property TipoDiBonus As clSingoloBonus
		Public Sub New()

		End Sub
		Public Sub New(ByVal _tipo As E_RIF_NORMATIVO, ByVal _bonus As clSingoloBonus.E_TIPO_BONUS)
			Init(_tipo, _bonus)
		End Sub
		''' <summary>
		''' Nome comes from GetEnumDescription applied to the reference, so editing a Description
		''' attribute changes the displayed name.
		''' </summary>
		Private Sub Init(ByVal tipo As E_RIF_NORMATIVO, ByVal bonus As clSingoloBonus.E_TIPO_BONUS)
			Comma = tipo
			Nome = GetEnumDescription(tipo)
			' Builds a separate record on every call, so two commas naming the same bonus kind do
			' not share an instance, and changes to one leave the other untouched.
			TipoDiBonus = New clSingoloBonus(bonus)
		End Sub
	End Class

End Namespace
