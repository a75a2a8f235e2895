' Builds a month-by-month report, in a grid, for one service (H, W or C) of a building's plant, as
' a series of titled tables: Emissione_Regolazione, the distribution levels (TR, SC_UTENZA, TAB,
' PR), water pipes, air ducts, storages and solar collectors. CreazioneTabelle drives the layout.
' For each table it writes a header, then for each row sets the shared field qualeRigaTabella and
' calls a Riga_* writer. The writer fills the inherited Valore buffer, Testo_Riga and
' Testo_legenda from computed results and ends in Tabella_Riga, which paints the row.
' SingoloServizio, legge90_lombardia and analytic versus tabular distribution decide which
' sections and rows appear.
Imports System.Linq
Imports devDept.Eyeshot.Control
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti

''' <summary>
''' Relies on inherited state that is not declared in this class: nRiga, Valore, Testo_Riga,
''' Testo_Um, Testo_legenda, coeff_Um and ValoreStagionale, together with the border helpers. Every
''' row writer below reads or fills that state, so the writers cannot run independently of each
''' other.
''' </summary>
Public Class clGriglia_Impianto
	Inherits clGriglia_Base

	''' <summary>
	''' Set once at construction. Every Select Case in the class branches on it, and it picks which
	''' ramification, system, pipe and storage collections CreazioneTabelle walks, so one report
	''' never mixes H, W and C figures.
	''' </summary>
	Private SingoloServizio As clDati.E_SINGOLO_SERVIZIO
	''' <summary>
	''' Shared selector for the row being written. Callers set it just before each Riga_* call, and
	''' Tabella_Riga reads it again to choose the unit text and to decide whether the TOTALI cell
	''' shows a number or a dash. If a caller forgets to set it, the previous row kind is written
	''' again.
	''' </summary>
	Private qualeRigaTabella As E_RIGA_TABELLA

	''' <summary>
	''' Grid column indices, starting at 1. Columns 1, 3, 17 and 19 are spacers that the border
	''' loops skip. The twelve months sit contiguously in columns 5 to 16, which Tabella_Riga relies
	''' on when it writes Valore(i) to column i + 5. Legenda = 20 equals the nColonne value set in
	''' the constructor.
	''' </summary>
	Private Enum E_COLONNA
		Spazio_inizio = 1
		Cosa = 2
		Spazio_1 = 3
		Um = 4
		Gen = 5
		Feb = 6
		Mar = 7
		Apr = 8
		Mag = 9
		Giu = 10
		Lug = 11
		Ago = 12
		Sett = 13
		Ott = 14
		Nov = 15
		Dic = 16
		Spazio_2 = 17
		Totale = 18
		Spazio_3 = 19
		Legenda = 20
	End Enum

	''' <summary>
	''' One member per kind of row. Only a member's identity matters: its implicit value, starting
	''' at 0, is never used as an index. Writers share members: Riga_SI_W maps SC_UTENZA, PR and TAB
	''' members onto its own arrays, and Riga_Ramificazione_H/C serve both the Emissione_Regolazione
	''' and the Distribuzione_TR members.
	''' </summary>
	Private Enum E_RIGA_TABELLA
		Emissione_Regolazione_Qprimo_Qhw
		Emissione_Regolazione_Eta_e
		Emissione_Regolazione_Ql_e
		Emissione_Regolazione_Qlrh_aux_e
		Emissione_Regolazione_Ql_rg
		Emissione_Regolazione_Eta_rg
		Emissione_Regolazione_Qrg_in_Qw_er_in
		Emissione_Regolazione_FC
		Emissione_Regolazione_Qaux_e
		Distribuzione_Tubo_ARIA_Sezione_Interna
		Distribuzione_Tubo_ARIA_Portata_Massima
		Distribuzione_Tubo_ARIA_Portata_Effettiva
		Distribuzione_Tubo_ARIA_Portata_Minima
		Distribuzione_Tubo_ARIA_T_Surduct
		Distribuzione_Tubo_ARIA_T_Out
		Distribuzione_Tubo_ARIA_T_In
		Distribuzione_Tubo_ARIA_Ql_d_trasmissione
		Distribuzione_Tubo_ACQUA_Lunghezza
		Distribuzione_Tubo_ACQUA_Lunghezza_Calcolo
		Distribuzione_Tubo_ACQUA_Diametro_Esterno
		Distribuzione_Tubo_ACQUA_Krh
		Distribuzione_Tubo_ACQUA_Tw_avg
		Distribuzione_Tubo_ACQUA_T_ambiente_esterno
		Distribuzione_Tubo_ACQUA_U
		Distribuzione_Tubo_ACQUA_Ql_d
		Distribuzione_Tubo_ACQUA_Qlrh_d
		Distribuzione_TR_Qrg_in
		Distribuzione_TR_Ql_d
		Distribuzione_TR_Qlrh_d
		Distribuzione_TR_Qaux_lrh_d
		Distribuzione_TR_Qd_in
		Distribuzione_TR_Qaux_d
		Distribuzione_SC_UTENZA_Qd_out
		Distribuzione_SC_UTENZA_Ql_d
		Distribuzione_SC_UTENZA_Qlrh_d
		Distribuzione_SC_UTENZA_Qaux_lrh_d
		Distribuzione_SC_UTENZA_Qd_in
		Distribuzione_SC_UTENZA_Qaux_d
		Distribuzione_TAB_Qd_out
		Distribuzione_TAB_Ql_d
		Distribuzione_TAB_Qlrh_d
		Distribuzione_TAB_Qd_in
		Distribuzione_TAB_Qaux_d
		Distribuzione_TAB_AN_Qd_out
		Distribuzione_TAB_AN_Ql_d
		Distribuzione_TAB_AN_Qlrh_d
		Distribuzione_TAB_AN_Qd_in
		Distribuzione_TAB_AN_Qaux_d
		Distribuzione_PR_Qd_out
		Distribuzione_PR_Ql_d
		Distribuzione_PR_Qlrh_d
		Distribuzione_PR_Qd_in
		Distribuzione_PR_Qaux_d
		Accumulo_Qd_in
		Accumulo_Ql_s
		Accumulo_Qlrh_s
		Accumulo_Qs_in
		SolareTermico_Qgn_out
		SolareTermico_Qsol_out
		SolareTermico_Qsol_st_out
		SolareTermico_Qsol_aux
	End Enum

	''' <summary>
	''' Keeps the service locally and fixes the column count. All other arguments go to
	''' clGriglia_Base by position, with literal True and False values placed between them. Adding
	''' or reordering a parameter in the base would therefore shift which argument lands where.
	''' </summary>
	Sub New(ByVal _SingoloServizio As clDati.E_SINGOLO_SERVIZIO,
			ByVal _Edificio As Archivi.Edificio.Edificio,
			ByVal _progettoCorrente As Archivi.clProgetto,
			ByVal _folderTemp As String,
			ByVal _Grid As GridControl,
			Optional ByVal progress As ProgressBarX = Nothing,
			Optional ByVal _orario As Boolean = False,
			Optional ByVal _TimeStep As String = "",
			Optional ByVal Diagnosi As Boolean = False,
			Optional _StoCalcolandoScenarioMigliorato As Boolean = False,
			Optional ByVal _GUID_SCENARIO_ As String = "",
			Optional _tailored2 As Boolean = False)

		MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress,
				   _orario, _TimeStep,
				   True,
				   Diagnosi, False,
				   _StoCalcolandoScenarioMigliorato,
				   _GUID_SCENARIO_,
				   _tailored2)

		SingoloServizio = _SingoloServizio
		' Must stay equal to E_COLONNA.Legenda. The header, row and closing loops run from column
		' 1 up to nColonne, so a smaller value would leave the rightmost columns without borders.
		nColonne = 20

	End Sub
	''' <summary>
	''' Passing True hides column 20, the Legenda column. The months and the totals stay visible.
	''' </summary>
	Sub MostraNascondiLegenda(ByVal valore As Boolean)
		Grid.HideCols(20) = valore
	End Sub

	''' <summary>
	''' Sizes the spacer, label, unit, legend and month columns. The Totale column is not touched
	''' and keeps the width the grid already has. Under On Error Resume Next, a failing assignment
	''' is skipped and the later ones still run.
	''' </summary>
	Overrides Sub LarghezzaColonne()
		'imposta la larghezza delle colonne e l'altezza delle righe 

		On Error Resume Next

		_Grid.ColWidths(E_COLONNA.Spazio_inizio) = 8

		_Grid.ColWidths(E_COLONNA.Cosa) = 150

		_Grid.ColWidths(E_COLONNA.Um) = 50

		_Grid.ColWidths(E_COLONNA.Spazio_1) = 10

		_Grid.ColWidths(E_COLONNA.Spazio_2) = 10
		_Grid.ColWidths(E_COLONNA.Spazio_3) = 10

		_Grid.ColWidths(E_COLONNA.Legenda) = 400

		' CInt rounds a half to the nearest even number, so 58.5 becomes 58 for each of the twelve
		' month columns, not 59.
		Dim larghezza_mese As Double = 58.5
		For i As Integer = E_COLONNA.Gen To E_COLONNA.Dic
			_Grid.ColWidths(i) = CInt(larghezza_mese)
		Next
	End Sub


	''' <summary>
	''' Builds the whole report in a fixed order of sections. Each section decides on its own
	''' whether to appear, using SingoloServizio, legge90_lombardia and the Presenti* checks on
	''' DettagliImpianto. Inside a section, tables follow collection order: systems, then zones,
	''' then ramifications. AvanzaProgress runs once per zone and once after each section, giving
	''' the fixed count used for the progress maximum.
	''' </summary>
	Overrides Sub CreazioneTabelle()

		On Error Resume Next

		If ProgressBar IsNot Nothing Then
			ProgressBar.Value = 0
			' One step covers grid setup, one step per heated zone comes from the emission loop,
			' and eight steps come from the section boundaries. With 3 zones the maximum is 1 + 3
			' + 8 = 12, which equals the 12 AvanzaProgress calls made in that case.
			ProgressBar.Maximum = 1 + DettagliImpianto.ZoneRiscaldate.Count + 8
		End If


		' Grid painting is suspended until the EndUpdate at the end. Errors here are resumed
		' rather than raised, so control still reaches that closing call when a statement in
		' between fails.
		_Grid.BeginUpdate()

		' InitGrid runs before any row is appended. Every later section adds its rows below the
		' current nRiga.
		InitGrid()

		AvanzaProgress()

		aggiungiRigaPiccola()

		' Emission section: one table for each ramification of the current service in each heated
		' zone. The title is zone - ramification - system name, with the system found in the
		' building by the ramification's GUID_SI.
		TitoloVerde_Commento(My.Resources.EMISSIONE_REGOLAZIONE, "", 2, 18, True)


		' Each zone is visited once. The Select inside picks the ramification collection for the
		' service, so a zone with no ramifications of this service adds no table but still
		' advances the progress bar.
		For Each z In DettagliImpianto.ZoneRiscaldate

			Select Case SingoloServizio

				Case clDati.E_SINGOLO_SERVIZIO.H

					For Each ram In z.Ramificazioni_H
						' If Find returns Nothing, reading .Nome raises. On Error Resume Next then
						' skips the whole TitoloTabella statement, so the table is drawn without
						' its title row.
						TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(ram.GUID_SI).Nome, 2, 18)
						Tabella_Intestazione()

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qprimo_Qhw
						Riga_Ramificazione_H(ram)
						' Read right after the Q' row has been written, so the η,e row for this
						' ramification appears only when ValoreStagionale is positive at that
						' moment. The same flag also gates the η,rg row further down.
						Dim valoreStagionalePositivo As Boolean = ValoreStagionale > 0
						If valoreStagionalePositivo Then
							qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Eta_e
							Riga_Ramificazione_H(ram)
						End If
						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Ql_e
						Riga_Ramificazione_H(ram)

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qlrh_aux_e
						Riga_Ramificazione_H(ram)

						' Under legge90_lombardia the Ql,rg row is left out. The η,rg row below
						' needs both that mode to be off and the positive seasonal flag taken
						' after the Q' row.
						If Not legge90_lombardia Then
							qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Ql_rg
							Riga_Ramificazione_H(ram)
						End If
						If Not legge90_lombardia AndAlso
							valoreStagionalePositivo Then
							qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Eta_rg
							Riga_Ramificazione_H(ram)
						End If

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qrg_in_Qw_er_in
						Riga_Ramificazione_H(ram)

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_FC
						Riga_Ramificazione_H(ram)

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qaux_e
						Riga_Ramificazione_H(ram)

						Tabella_Chiusura()
						aggiungiRiga()
					Next


				' Water tables have four fixed rows, with no seasonal or legge90_lombardia gating.
				' The Eta_e, Ql_e and Qrg_in members are reused to carry the η,er, Qw,l,er and
				' Qw,er,in values in Riga_Ramificazione_W.
				Case clDati.E_SINGOLO_SERVIZIO.W

					For Each ram In z.Ramificazioni_W
						TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_W.Find(ram.GUID_SI).Nome, 2, 18)
						Tabella_Intestazione()


						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qprimo_Qhw
						Riga_Ramificazione_W(ram)

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Eta_e
						Riga_Ramificazione_W(ram)

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Ql_e
						Riga_Ramificazione_W(ram)

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qrg_in_Qw_er_in
						Riga_Ramificazione_W(ram)


						Tabella_Chiusura()
						aggiungiRiga()
					Next


				' Same row sequence and gating as the H case, fed from the cooling ramifications
				' through Riga_Ramificazione_C.
				Case clDati.E_SINGOLO_SERVIZIO.C
					For Each ram In z.Ramificazioni_C
						TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(ram.GUID_SI).Nome, 2, 18)
						Tabella_Intestazione()

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qprimo_Qhw
						Riga_Ramificazione_C(ram)
						Dim valoreStagionalePositivo As Boolean = ValoreStagionale > 0
						If valoreStagionalePositivo Then
							qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Eta_e
							Riga_Ramificazione_C(ram)
						End If

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Ql_e
						Riga_Ramificazione_C(ram)

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qlrh_aux_e
						Riga_Ramificazione_C(ram)

						If Not legge90_lombardia Then
							qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Ql_rg
							Riga_Ramificazione_C(ram)
						End If
						If Not legge90_lombardia AndAlso
							valoreStagionalePositivo Then
							qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Eta_rg
							Riga_Ramificazione_C(ram)
						End If

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qrg_in_Qw_er_in
						Riga_Ramificazione_C(ram)

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_FC
						Riga_Ramificazione_C(ram)

						qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qaux_e
						Riga_Ramificazione_C(ram)

						Tabella_Chiusura()
						aggiungiRiga()
					Next


			End Select

			' One progress step per zone, however many tables the zone produced, to match the
			' per-zone term in the progress maximum.
			AvanzaProgress()


		Next

		' The Distribuzione_TR section exists only for H and C, and only when at least one
		' hydronic system with analytic distribution serves this service.
		If SingoloServizio = clDati.E_SINGOLO_SERVIZIO.H Or
			SingoloServizio = clDati.E_SINGOLO_SERVIZIO.C Then

			If DettagliImpianto.PresentiSI_Analitici_perServizio _
			(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, SingoloServizio) Then
				aggiungiRiga()
				Titolo_Commento(My.Resources.DISTRIBUZIONE_TERZIARIA, "", 2, 18)


				Select Case SingoloServizio
					Case clDati.E_SINGOLO_SERVIZIO.H
						For Each SI_H In DettagliImpianto.SistemiImpiantistici_H
							If SI_H.IsIdronico Then
								' A system qualifies when it is hydronic and its copy in the
								' building, found by GUID, is flagged analytic. Tables then follow
								' for every ramification, in every heated zone, whose GUID_SI
								' points back to this system, so the output is grouped by system
								' first and by zone second.
								If Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Distribuzione_E_Analitica Then

									For Each z In DettagliImpianto.ZoneRiscaldate
										For Each ram In z.Ramificazioni_H
											If ram.GUID_SI = SI_H.GUID Then

												TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(ram.GUID_SI).Nome, 2, 18)
												Tabella_Intestazione()

												' Six rows per ramification. The first shows the
												' same Qhr array already printed as the Qrg,in row
												' of the emission table for this ramification, so
												' the two sections can be read against each other.
												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qrg_in
												Riga_Ramificazione_H(ram)

												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Ql_d
												Riga_Ramificazione_H(ram)

												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qlrh_d
												Riga_Ramificazione_H(ram)

												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qaux_lrh_d
												Riga_Ramificazione_H(ram)


												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qd_in
												Riga_Ramificazione_H(ram)


												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qaux_d
												Riga_Ramificazione_H(ram)


												Tabella_Chiusura()
												aggiungiRiga()
											End If
										Next
									Next
								End If
							End If
						Next


					Case clDati.E_SINGOLO_SERVIZIO.C
						For Each SI_C In DettagliImpianto.SistemiImpiantistici_C
							If SI_C.IsIdronico Then
								If Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Distribuzione_E_Analitica Then

									For Each z In DettagliImpianto.ZoneRiscaldate
										For Each ram In z.Ramificazioni_C
											If ram.GUID_SI = SI_C.GUID Then

												TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(ram.GUID_SI).Nome, 2, 18)
												Tabella_Intestazione()

												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qrg_in
												Riga_Ramificazione_C(ram)

												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Ql_d
												Riga_Ramificazione_C(ram)

												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qlrh_d
												Riga_Ramificazione_C(ram)

												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qaux_lrh_d
												Riga_Ramificazione_C(ram)

												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qd_in
												Riga_Ramificazione_C(ram)


												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qaux_d
												Riga_Ramificazione_C(ram)


												Tabella_Chiusura()
												aggiungiRiga()
											End If
										Next
									Next
								End If
							End If
						Next

				End Select

			End If

		End If

		AvanzaProgress()

		' The secondary section appears when any analytic hydronic system or any aeraulic system
		' serves this service. The empty Then branch below then suppresses it under
		' legge90_lombardia when no analytic hydronic system exists.
		If DettagliImpianto.PresentiSI_Analitici_perServizio _
		(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, SingoloServizio) _
		OrElse
		DettagliImpianto.PresentiSI_perServizio _
		(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico, SingoloServizio) Then

			' Empty Then: this is the skipping case, and the Else branch holds the real work. With
			' legge90_lombardia set, a plant with aeraulic systems only gets no secondary section.
			If legge90_lombardia AndAlso Not DettagliImpianto.PresentiSI_Analitici_perServizio _
			(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, SingoloServizio) Then
			Else
				aggiungiRiga()

				' H and C share one section title. W gets a different resource title, because its
				' tables here are one per system rather than one per ramification.
				Select Case SingoloServizio
					Case clDati.E_SINGOLO_SERVIZIO.H,
						 clDati.E_SINGOLO_SERVIZIO.C

						Titolo_Commento(My.Resources.DISTRIBUZIONE_SECONDARIA, "", 2, 18)

					Case clDati.E_SINGOLO_SERVIZIO.W
						Titolo_Commento(My.Resources.DISTRIBUZIONE_DETTAGLIATA_rici, "", 2, 18)

				End Select


				Select Case SingoloServizio
					Case clDati.E_SINGOLO_SERVIZIO.H

						For Each SI_H In DettagliImpianto.SistemiImpiantistici_H

							' Aeraulic systems qualify without the analytic check. Hydronic ones
							' need the analytic flag on the building's copy of the system.
							If (SI_H.IsIdronico AndAlso
								Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Distribuzione_E_Analitica) OrElse
									SI_H.IsAeraulico Then

								For Each z In DettagliImpianto.ZoneRiscaldate
									For Each ram In z.Ramificazioni_H
										If ram.GUID_SI = SI_H.GUID Then

											TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(ram.GUID_SI).Nome, 2, 18)
											Tabella_Intestazione()

											qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
											' Passing the system's Tipologia lets the writer
											' choose between the hydronic result set
											' (outDISIdro_DETT_2013) and the aeraulic one
											' (outDISAria_2013, outFABB_EFF_H_2013) of the same
											' ramification.
											Riga_Ramificazione_H_TipologiaDistribuzione(SI_H.Tipologia, ram)

											qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
											Riga_Ramificazione_H_TipologiaDistribuzione(SI_H.Tipologia, ram)
											' The Qlrh,d and Qaux,lrh,d rows are requested only
											' for hydronic systems, so aeraulic tables in this
											' section have four rows.
											If SI_H.IsIdronico Then
												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qlrh_d
												Riga_Ramificazione_H_TipologiaDistribuzione(SI_H.Tipologia, ram)
											End If
											If SI_H.IsIdronico Then
												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_lrh_d
												Riga_Ramificazione_H_TipologiaDistribuzione(SI_H.Tipologia, ram)
											End If

											qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
											Riga_Ramificazione_H_TipologiaDistribuzione(SI_H.Tipologia, ram)


											qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_d
											Riga_Ramificazione_H_TipologiaDistribuzione(SI_H.Tipologia, ram)


											Tabella_Chiusura()
											aggiungiRiga()
										End If
									Next
								Next
							End If
						Next
					Case clDati.E_SINGOLO_SERVIZIO.W

						' W tables here are one per analytic system, titled with the system name
						' alone. There is no zone or ramification loop.
						For Each SI_W In DettagliImpianto.SistemiImpiantistici_W

							If Edificio.SistemiImpiantistici_W.Find(SI_W.GUID).Distribuzione_E_Analitica Then

								TitoloTabella(SI_W.Nome, 2, 18)
								Tabella_Intestazione()


								qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
								Riga_SI_W(SI_W)

								qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
								Riga_SI_W(SI_W)

								' PR members are used inside a W secondary table because Riga_SI_W
								' maps Distribuzione_PR_Ql_d and Distribuzione_PR_Qaux_d to the
								' ricircolo loss and ricircolo auxiliary arrays.
								qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Ql_d
								Riga_SI_W(SI_W)


								qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
								Riga_SI_W(SI_W)

								qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
								Riga_SI_W(SI_W)

								' Only under legge90_lombardia is the Qlrh_W_d_DETT row added, as
								' the last row of the table.
								If legge90_lombardia Then
									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qlrh_d
									Riga_SI_W(SI_W)
								End If

								Tabella_Chiusura()
								aggiungiRiga()
							End If

						Next

					Case clDati.E_SINGOLO_SERVIZIO.C
						For Each SI_C In DettagliImpianto.SistemiImpiantistici_C

							If (SI_C.IsIdronico AndAlso
								Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Distribuzione_E_Analitica) OrElse
									SI_C.IsAeraulico Then


								For Each z In DettagliImpianto.ZoneRiscaldate
									For Each ram In z.Ramificazioni_C
										If ram.GUID_SI = SI_C.GUID Then

											TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(ram.GUID_SI).Nome, 2, 18)
											Tabella_Intestazione()

											qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
											Riga_Ramificazione_C_TipologiaDistribuzione(SI_C.Tipologia, ram)

											qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
											Riga_Ramificazione_C_TipologiaDistribuzione(SI_C.Tipologia, ram)
											If SI_C.IsIdronico Then
												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qlrh_d
												Riga_Ramificazione_C_TipologiaDistribuzione(SI_C.Tipologia, ram)
											End If
											If SI_C.IsIdronico Then
												qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_lrh_d
												Riga_Ramificazione_C_TipologiaDistribuzione(SI_C.Tipologia, ram)
											End If

											qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
											Riga_Ramificazione_C_TipologiaDistribuzione(SI_C.Tipologia, ram)


											qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_d
											Riga_Ramificazione_C_TipologiaDistribuzione(SI_C.Tipologia, ram)


											Tabella_Chiusura()
											aggiungiRiga()
										End If
									Next
								Next
							End If

						Next

				End Select

			End If

		End If

		AvanzaProgress()

		' Tabular section: systems whose building copy is not flagged analytic. For H and C only
		' hydronic systems are considered. The W branch has no hydronic check.
		If DettagliImpianto.PresentiSI_Tabellari_perServizio _
		(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico,
		 SingoloServizio) Then
			aggiungiRiga()
			Titolo_Commento(My.Resources.DISTRIBUZIONE_TABELLARE, "", 2, 18)
			Select Case SingoloServizio
				Case clDati.E_SINGOLO_SERVIZIO.H

					For Each SI_H In DettagliImpianto.SistemiImpiantistici_H
						If SI_H.IsIdronico Then

							If Not Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Distribuzione_E_Analitica Then

								TitoloTabella(Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Nome, 2, 18)
								Tabella_Intestazione()

								' boolTabellare_piu_Dettagliata_2013 switches to the TAB_AN
								' members. In Riga_SI_H these read the same Qd_out, Qd_in_Tab and
								' Qaux_d_Tab arrays as the plain TAB members. The only difference
								' is the loss row, which takes Ql_d instead of Ql_d_Tab.
								If SI_H.DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 Then

									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_AN_Qd_out
									Riga_SI_H(SI_H)

									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_AN_Ql_d
									Riga_SI_H(SI_H)


									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_AN_Qd_in
									Riga_SI_H(SI_H)

									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_AN_Qaux_d
									Riga_SI_H(SI_H)

								Else

									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qd_out
									Riga_SI_H(SI_H)

									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Ql_d
									Riga_SI_H(SI_H)


									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qd_in
									Riga_SI_H(SI_H)

									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qaux_d
									Riga_SI_H(SI_H)

								End If
								Tabella_Chiusura()
								aggiungiRiga()
							End If
						End If
					Next

				' W systems are filtered only by the analytic flag; no hydronic type test applies.
				Case clDati.E_SINGOLO_SERVIZIO.W
					For Each SI_W In DettagliImpianto.SistemiImpiantistici_W

						If Not Edificio.SistemiImpiantistici_W.Find(SI_W.GUID).Distribuzione_E_Analitica Then

							TitoloTabella(Edificio.SistemiImpiantistici_W.Find(SI_W.GUID).Nome, 2, 18)
							Tabella_Intestazione()

							' W tabular tables carry a Qlrh,d row, read from Qlrh_W_d_TAB, that
							' the H and C tabular tables do not have. They also have no auxiliary
							' row.
							qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qd_out
							Riga_SI_W(SI_W)

							qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Ql_d
							Riga_SI_W(SI_W)

							qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qlrh_d
							Riga_SI_W(SI_W)


							qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qd_in
							Riga_SI_W(SI_W)

							Tabella_Chiusura()
							aggiungiRiga()
						End If

					Next

				Case clDati.E_SINGOLO_SERVIZIO.C
					For Each SI_C In DettagliImpianto.SistemiImpiantistici_C
						If SI_C.IsIdronico Then

							If Not Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Distribuzione_E_Analitica Then

								TitoloTabella(Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Nome, 2, 18)
								Tabella_Intestazione()

								qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qd_out
								Riga_SI_C(SI_C)

								qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Ql_d
								Riga_SI_C(SI_C)
								qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qd_in
								Riga_SI_C(SI_C)

								qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qaux_d
								Riga_SI_C(SI_C)

								Tabella_Chiusura()
								aggiungiRiga()
							End If
						End If
					Next

			End Select

		End If
		AvanzaProgress()

		' The primary section uses the same appearance test and the same legge90_lombardia
		' suppression as the secondary section. It emits one table per qualifying system rather
		' than one per ramification.
		If SingoloServizio = clDati.E_SINGOLO_SERVIZIO.H Or
			SingoloServizio = clDati.E_SINGOLO_SERVIZIO.C Then

			If DettagliImpianto.PresentiSI_Analitici_perServizio _
			(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, SingoloServizio) _
			OrElse
			DettagliImpianto.PresentiSI_perServizio _
			(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico, SingoloServizio) Then

				If legge90_lombardia AndAlso Not DettagliImpianto.PresentiSI_Analitici_perServizio _
			(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, SingoloServizio) Then
				Else
					aggiungiRiga()
					Titolo_Commento(My.Resources.DISTRIBUZIONE_PRIMARIA, "", 2, 18)


					Select Case SingoloServizio
						Case clDati.E_SINGOLO_SERVIZIO.H
							For Each SI_H In DettagliImpianto.SistemiImpiantistici_H
								If (SI_H.IsIdronico AndAlso
									Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Distribuzione_E_Analitica) OrElse
										SI_H.IsAeraulico Then

									' The title comes from the building's copy of the system,
									' while the rows read results from the DettagliImpianto copy
									' held in SI_H.
									TitoloTabella(Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Nome, 2, 18)
									Tabella_Intestazione()

									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qd_out
									Riga_SI_H_TipologiaDistribuzione(SI_H)
									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Ql_d
									Riga_SI_H_TipologiaDistribuzione(SI_H)

									' As in the secondary tables, the Qlrh,d row is limited to
									' hydronic systems.
									If SI_H.IsIdronico Then
										qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qlrh_d
										Riga_SI_H_TipologiaDistribuzione(SI_H)
									End If

									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qd_in
									Riga_SI_H_TipologiaDistribuzione(SI_H)

									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
									Riga_SI_H_TipologiaDistribuzione(SI_H)

									Tabella_Chiusura()
									aggiungiRiga()
								End If
							Next

						Case clDati.E_SINGOLO_SERVIZIO.C
							For Each SI_C In DettagliImpianto.SistemiImpiantistici_C
								If (SI_C.IsIdronico AndAlso
									Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Distribuzione_E_Analitica) OrElse
										SI_C.IsAeraulico Then

									TitoloTabella(Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Nome, 2, 18)
									Tabella_Intestazione()

									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qd_out
									Riga_SI_C_TipologiaDistribuzione(SI_C)

									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Ql_d
									Riga_SI_C_TipologiaDistribuzione(SI_C)

									If SI_C.IsIdronico Then
										qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qlrh_d
										Riga_SI_C_TipologiaDistribuzione(SI_C)
									End If

									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qd_in
									Riga_SI_C_TipologiaDistribuzione(SI_C)

									qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
									Riga_SI_C_TipologiaDistribuzione(SI_C)

									Tabella_Chiusura()
									aggiungiRiga()
								End If
							Next

					End Select
				End If
			End If

		End If

		AvanzaProgress()


		' The water-pipe section needs an analytic hydronic system for this service.
		If DettagliImpianto.PresentiSI_Analitici_perServizio _
		(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, SingoloServizio) Then
			' Empty Then: under legge90_lombardia only W reaches the Else branch, so H and C lose
			' the whole pipe section in that mode.
			If legge90_lombardia AndAlso SingoloServizio <> clDati.E_SINGOLO_SERVIZIO.W Then

			Else
				TitoloVerde_Commento(My.Resources.TUBI_ACQUA_PERDITE_E_RECUPERI, "", 2, 18, True)

				Select Case SingoloServizio

					Case clDati.E_SINGOLO_SERVIZIO.H
						For Each SI_H In DettagliImpianto.SistemiImpiantistici_H
							If SI_H.IsIdronico Then
								If Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Distribuzione_E_Analitica Then
									'Primario
									If SI_H.DistribuzioneIdronica.Tubazioni.Count > 0 Then
										' Pipes stored on the system's own distribution are drawn
										' with primario = True. Under legge90_lombardia, that flag
										' removes several rows in Tabelle_Tubo_ACQUA.
										For Each tubo In SI_H.DistribuzioneIdronica.Tubazioni
											TitoloTabella(SI_H.Codice & " - " & tubo.Descrizione & My.Resources._Primario, 2, 18)
											Tabelle_Tubo_ACQUA(tubo, True)
										Next
									End If

									'Scendendo su: zone riscaldate, ramificazioni H, nuovi tubi inseriti
									For Each z In DettagliImpianto.ZoneRiscaldate
										For Each ram In z.Ramificazioni_H
											If ram.GUID_SI = SI_H.GUID Then

												' The building supplies the list of user pipes for
												' this zone and ramification. Each entry's GUID is
												' then looked up among the DettagliImpianto pipes,
												' whose OUT results are what the tables print.
												Dim tubi_di_Utenza_Secondario = Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram _
													(clGlobal.E_SERVIZIO.H, z.Id, ram.GUID)
												If tubi_di_Utenza_Secondario.Count > 0 Then
													For Each ut In tubi_di_Utenza_Secondario
														Dim TuboTrovato = DettagliImpianto.Tubazioni_ACQUA_Utenza_Secondario_H.FindByGUID(ut.GUID)

														TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(ram.GUID_SI).Nome & " - " &
																	  ut.Descrizione & My.Resources._Utenza, 2, 18)
														' With TuboTrovato = Nothing, the one-column rows
														' are skipped entirely, because evaluating their
														' arguments raises. The monthly rows are still
														' added, showing the twelve cleared zeros.
														Tabelle_Tubo_ACQUA(TuboTrovato, False)
														' A local declared inside a loop body keeps its
														' value between iterations. If the lookup above
														' raised, the assignment would be skipped and the
														' previous pipe printed again, and resetting here
														' prevents that.
														TuboTrovato = Nothing

													Next
												End If

												' Tertiary pipes are listed only for H and C. The W
												' branch has primary and user pipes only.
												Dim tubi_di_Terziario = Edificio.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram _
													(clGlobal.E_SERVIZIO.H, z.Id, ram.GUID)
												If tubi_di_Terziario.Count > 0 Then
													For Each tz In tubi_di_Terziario
														Dim TuboTrovato = DettagliImpianto.Tubazioni_ACQUA_Terziario_H.FindByGUID(tz.GUID)

														TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(ram.GUID_SI).Nome & " - " &
																	  tz.Descrizione & My.Resources._Terziario, 2, 18)
														Tabelle_Tubo_ACQUA(TuboTrovato, False)
														TuboTrovato = Nothing

													Next
												End If

											End If
										Next
									Next

								End If
							End If
						Next

					Case clDati.E_SINGOLO_SERVIZIO.W
						For Each SI_W In DettagliImpianto.SistemiImpiantistici_W
							If Edificio.SistemiImpiantistici_W.Find(SI_W.GUID).Distribuzione_E_Analitica Then
								'Primario
								If SI_W.Distribuzione.Tubazioni.Count > 0 Then
									' W primary pipes are read from Distribuzione.Tubazioni. H and
									' C read them from DistribuzioneIdronica.Tubazioni.
									For Each tubo In SI_W.Distribuzione.Tubazioni
										TitoloTabella(SI_W.Codice & " - " & tubo.Descrizione & My.Resources._Primario, 2, 18)
										Tabelle_Tubo_ACQUA(tubo, True)
									Next
								End If

								'Scendendo su: zone riscaldate, ramificazioni W, nuovi tubi inseriti
								For Each z In DettagliImpianto.ZoneRiscaldate
									For Each ram In z.Ramificazioni_W
										If ram.GUID_SI = SI_W.GUID Then

											Dim tubi_di_Utenza_Secondario = Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram _
													(clGlobal.E_SERVIZIO.W, z.Id, ram.GUID)
											If tubi_di_Utenza_Secondario.Count > 0 Then
												For Each ut In tubi_di_Utenza_Secondario
													Dim TuboTrovato = DettagliImpianto.Tubazioni_ACQUA_Utenza_Secondario_W.FindByGUID(ut.GUID)

													TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_W.Find(ram.GUID_SI).Nome & " - " &
																  ut.Descrizione & My.Resources._Utenza, 2, 18)
													Tabelle_Tubo_ACQUA(TuboTrovato, False)
													TuboTrovato = Nothing

												Next
											End If
										End If
									Next
								Next

							End If
						Next

					Case clDati.E_SINGOLO_SERVIZIO.C
						For Each SI_C In DettagliImpianto.SistemiImpiantistici_C
							If SI_C.IsIdronico Then
								If Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Distribuzione_E_Analitica Then
									'Primario
									If SI_C.DistribuzioneIdronica.Tubazioni.Count > 0 Then
										For Each tubo In SI_C.DistribuzioneIdronica.Tubazioni
											TitoloTabella(SI_C.Codice & " - " & tubo.Descrizione & My.Resources._Primario, 2, 18)
											Tabelle_Tubo_ACQUA(tubo, True)
										Next
									End If

									'Scendendo su: zone riscaldate, ramificazioni C, nuovi tubi inseriti
									For Each z In DettagliImpianto.ZoneRiscaldate
										For Each ram In z.Ramificazioni_C
											If ram.GUID_SI = SI_C.GUID Then

												Dim tubi_di_Utenza_Secondario = Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram _
													(clGlobal.E_SERVIZIO.C, z.Id, ram.GUID)
												If tubi_di_Utenza_Secondario.Count > 0 Then
													For Each ut In tubi_di_Utenza_Secondario
														Dim TuboTrovato = DettagliImpianto.Tubazioni_ACQUA_Utenza_Secondario_C.FindByGUID(ut.GUID)

														TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(ram.GUID_SI).Nome & " - " &
																	  ut.Descrizione & My.Resources._Utenza, 2, 18)
														Tabelle_Tubo_ACQUA(TuboTrovato, False)
														TuboTrovato = Nothing

													Next
												End If

												Dim tubi_di_Terziario = Edificio.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram _
													(clGlobal.E_SERVIZIO.C, z.Id, ram.GUID)
												If tubi_di_Terziario.Count > 0 Then
													For Each tz In tubi_di_Terziario
														Dim TuboTrovato = DettagliImpianto.Tubazioni_ACQUA_Terziario_C.FindByGUID(tz.GUID)

														TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(ram.GUID_SI).Nome & " - " &
																	  tz.Descrizione & My.Resources._Terziario, 2, 18)
														Tabelle_Tubo_ACQUA(TuboTrovato, False)
														TuboTrovato = Nothing

													Next
												End If

											End If
										Next
									Next

								End If
							End If
						Next

				End Select

			End If

		End If

		AvanzaProgress()

		' Air-duct section: only when legge90_lombardia is off, never for W, and only when an
		' analytic aeraulic system serves this service.
		If Not legge90_lombardia Then
			If Not SingoloServizio = clDati.E_SINGOLO_SERVIZIO.W Then
				If DettagliImpianto.PresentiSI_Analitici_perServizio _
			(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico, SingoloServizio) Then
					TitoloVerde_Commento(My.Resources.CANALI_D_ARIA_PERDITE_E_TEMPER, "", 2, 18, True)

					Select Case SingoloServizio
						Case clDati.E_SINGOLO_SERVIZIO.H
							For Each SI_H In DettagliImpianto.SistemiImpiantistici_H

								'Primario
								If SI_H.IsAeraulico AndAlso
									Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Distribuzione_E_Analitica Then
									If SI_H.DistribuzioneAeraulica.Tubazioni.Count > 0 Then
										For Each tubo In SI_H.DistribuzioneAeraulica.Tubazioni
											' The title joins the system code, the duct
											' description, the _Primario0 resource, the duct type
											' text from E_Tipologia_DaEnum_aString and a closing
											' bracket.
											TitoloTabella(SI_H.Codice & " - " & tubo.Descrizione & My.Resources._Primario0 &
														 clTubazione_Aria.E_Tipologia_DaEnum_aString(tubo.Tipologia) &
														  "]", 2, 18)
											Tabelle_Tubo_ARIA(tubo)
										Next
									End If

									'Scendendo su: zone riscaldate, ramificazioni H, nuovi tubi inseriti
									For Each z In DettagliImpianto.ZoneRiscaldate
										For Each ram In z.Ramificazioni_H
											If ram.GUID_SI = SI_H.GUID Then


												' The trailing False is passed through to the
												' building's duct query. Only user-level ducts
												' follow the primary ones: there is no tertiary duct
												' loop.
												Dim tubi_di_Utenza_Secondario = Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram _
																(clGlobal.E_SERVIZIO.H, z.Id, ram.GUID, False)
												If tubi_di_Utenza_Secondario.Count > 0 Then
													For Each ut In tubi_di_Utenza_Secondario
														Dim TuboTrovato = DettagliImpianto.Tubazioni_ARIA_Utenza_Secondario_H.FindByGUID(ut.GUID)

														TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(ram.GUID_SI).Nome & " - " &
																	  ut.Descrizione & My.Resources._Utenza0 &
																	  clTubazione_Aria.E_Tipologia_DaEnum_aString(ut.Tipologia) & "]", 2, 18)
														Tabelle_Tubo_ARIA(TuboTrovato)
														TuboTrovato = Nothing

													Next
												End If

											End If
										Next
									Next
								End If
							Next

						Case clDati.E_SINGOLO_SERVIZIO.C
							For Each SI_C In DettagliImpianto.SistemiImpiantistici_C

								'Primario
								If SI_C.IsAeraulico AndAlso
									Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Distribuzione_E_Analitica Then
									If SI_C.DistribuzioneAeraulica.Tubazioni.Count > 0 Then
										For Each tubo In SI_C.DistribuzioneAeraulica.Tubazioni
											TitoloTabella(SI_C.Codice & " - " & tubo.Descrizione & My.Resources._Primario0 &
														  clTubazione_Aria.E_Tipologia_DaEnum_aString(tubo.Tipologia) &
														  "]", 2, 18)
											Tabelle_Tubo_ARIA(tubo)
										Next
									End If

									'Scendendo su: zone riscaldate, ramificazioni C, nuovi tubi inseriti
									For Each z In DettagliImpianto.ZoneRiscaldate
										For Each ram In z.Ramificazioni_C
											If ram.GUID_SI = SI_C.GUID Then


												Dim tubi_di_Utenza_Secondario = Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram _
																(clGlobal.E_SERVIZIO.C, z.Id, ram.GUID, False)
												If tubi_di_Utenza_Secondario.Count > 0 Then
													For Each ut In tubi_di_Utenza_Secondario
														Dim TuboTrovato = DettagliImpianto.Tubazioni_ARIA_Utenza_Secondario_C.FindByGUID(ut.GUID)

														TitoloTabella(z.Descrizione & " - " & ram.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(ram.GUID_SI).Nome & " - " &
																	  ut.Descrizione & My.Resources._Utenza0 &
																	  clTubazione_Aria.E_Tipologia_DaEnum_aString(ut.Tipologia) & "]", 2, 18)
														Tabelle_Tubo_ARIA(TuboTrovato)
														TuboTrovato = Nothing

													Next
												End If

											End If
										Next
									Next
								End If

							Next


					End Select

				End If

			End If

		End If

		AvanzaProgress()


		If DettagliImpianto(SingoloServizio) Then
			' Under legge90_lombardia, storage tables are grouped by system. For each system, the
			' first storage that serves this service and is linked through GUID_SI_* produces one
			' table, and Exit For ends the search.
			If legge90_lombardia Then

				TitoloVerde_Commento(My.Resources.ACCUMULO0, "", 2, 18, True)

				Select Case SingoloServizio
					Case clDati.E_SINGOLO_SERVIZIO.H
						For Each SI_H In DettagliImpianto.SistemiImpiantistici_H
							' Storages are scanned in collection order, so the order of
							' DettagliImpianto.Accumuli decides which storage is shown when
							' several are linked to the same system.
							For Each acc As cl_Accumulo In DettagliImpianto.Accumuli
								' Storages whose Stato is anything other than the literal
								' STATODIFATTO are ignored, here and in the branch without
								' legge90_lombardia.
								If acc.Stato <> "STATODIFATTO" Then Continue For
								If acc.Serve_H AndAlso acc.GUID_SI_H = SI_H.GUID Then

									TitoloTabella(SI_H.Nome, 2, 18)
									Tabella_Intestazione()

									qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qd_in
									Riga_Accumulo(acc)

									qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Ql_s
									Riga_Accumulo(acc)


									qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qlrh_s
									Riga_Accumulo(acc)

									qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qs_in
									Riga_Accumulo(acc)

									Tabella_Chiusura()
									aggiungiRiga()
									' Stops at the first match, so a second storage linked to the
									' same system produces no table in this mode.
									Exit For
								End If
							Next
						Next

					' W storage tables have no Qlrh,s row, in this branch and in the one below.
					Case clDati.E_SINGOLO_SERVIZIO.W
						For Each SI_W In DettagliImpianto.SistemiImpiantistici_W
							For Each acc As cl_Accumulo In DettagliImpianto.Accumuli
								If acc.Stato <> "STATODIFATTO" Then Continue For
								If acc.Serve_W AndAlso acc.GUID_SI_W = SI_W.GUID Then

									TitoloTabella(SI_W.Nome, 2, 18)
									Tabella_Intestazione()

									qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qd_in
									Riga_Accumulo(acc)

									qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Ql_s
									Riga_Accumulo(acc)


									qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qs_in
									Riga_Accumulo(acc)

									Tabella_Chiusura()
									aggiungiRiga()
									Exit For
								End If
							Next
						Next

					Case clDati.E_SINGOLO_SERVIZIO.C
						For Each SI_C In DettagliImpianto.SistemiImpiantistici_C
							For Each acc As cl_Accumulo In DettagliImpianto.Accumuli
								If acc.Stato <> "STATODIFATTO" Then Continue For
								If acc.Serve_C AndAlso acc.GUID_SI_C = SI_C.GUID Then

									TitoloTabella(SI_C.Nome, 2, 18)
									Tabella_Intestazione()

									qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qd_in
									Riga_Accumulo(acc)

									qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Ql_s
									Riga_Accumulo(acc)


									qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qlrh_s
									Riga_Accumulo(acc)

									qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qs_in
									Riga_Accumulo(acc)

									Tabella_Chiusura()
									aggiungiRiga()
									Exit For
								End If
							Next
						Next

				End Select

			Else

				' Without legge90_lombardia, each storage that serves the service gets its own
				' table, titled with the storage name. The second argument adds a comment text to
				' the section title.
				TitoloVerde_Commento(My.Resources.ACCUMULO0, My.Resources.Se_l_accumulo_è_utilizzato_dai, 2, 18, True)

				For Each acc As cl_Accumulo In DettagliImpianto.Accumuli
					If acc.Stato <> "STATODIFATTO" Then Continue For
					' Reset for each storage, so a service value with no matching case cannot
					' inherit the previous storage's flag.
					Dim serve As Boolean = False
					Select Case SingoloServizio
						Case clDati.E_SINGOLO_SERVIZIO.H
							serve = acc.Serve_H

						Case clDati.E_SINGOLO_SERVIZIO.W
							serve = acc.Serve_W

						Case clDati.E_SINGOLO_SERVIZIO.C
							serve = acc.Serve_C

					End Select

					If serve Then

						TitoloTabella(acc.Nome, 2, 18)
						Tabella_Intestazione()

						qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qd_in
						Riga_Accumulo(acc)

						qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Ql_s
						Riga_Accumulo(acc)

						' Same W exclusion as in the legge90_lombardia branch.
						If Not SingoloServizio = clDati.E_SINGOLO_SERVIZIO.W Then
							qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qlrh_s
							Riga_Accumulo(acc)
						End If

						qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qs_in
						Riga_Accumulo(acc)

						Tabella_Chiusura()
						aggiungiRiga()
					End If

				Next
			End If
		End If

		AvanzaProgress()

		' Solar section: only when legge90_lombardia is off, only for H and W, and only if
		' DettagliImpianto reports a collector for this service. A collector appears when its flag
		' for this service is set.
		If Not legge90_lombardia Then
			If SingoloServizio = clDati.E_SINGOLO_SERVIZIO.H Or
				   SingoloServizio = clDati.E_SINGOLO_SERVIZIO.W Then
				If DettagliImpianto.PresentiSolariTermici_perServizio(SingoloServizio) Then
					TitoloVerde_Commento(My.Resources.SOLARE_TERMICO, "", 2, 18, True)

					For Each SOL In DettagliImpianto.SolariTermici

						Dim serve As Boolean = False
						Select Case SingoloServizio
							Case clDati.E_SINGOLO_SERVIZIO.H
								If SOL.boolServoH Then serve = True
							Case clDati.E_SINGOLO_SERVIZIO.W
								If SOL.boolServoW Then serve = True
						End Select
						If serve Then
							TitoloTabella(SOL.Nome, 2, 18)
							Tabella_Intestazione()

							qualeRigaTabella = E_RIGA_TABELLA.SolareTermico_Qgn_out
							Riga_SolareTermico(SOL)

							qualeRigaTabella = E_RIGA_TABELLA.SolareTermico_Qsol_out
							Riga_SolareTermico(SOL)

							qualeRigaTabella = E_RIGA_TABELLA.SolareTermico_Qsol_st_out
							Riga_SolareTermico(SOL)

							qualeRigaTabella = E_RIGA_TABELLA.SolareTermico_Qsol_aux
							Riga_SolareTermico(SOL)

							Tabella_Chiusura()
							aggiungiRiga()
						End If

					Next
				End If
			End If
		End If
		AvanzaProgress()

		' Closes the BeginUpdate made before InitGrid, so the grid repaints once with all tables
		' in place.
		_Grid.EndUpdate()


	End Sub
	''' <summary>
	''' Fills one solar row from the collector's output set for the current service. For a service
	''' other than H or W, Qsol stays Nothing, every read raises and is skipped, and the row is
	''' written with zeros.
	''' </summary>
	Private Sub Riga_SolareTermico(ByVal SOL As cl_SolareTermico)

		On Error Resume Next

		' Valore is shared by every row writer. Clearing its 12 slots first means that any month
		' that fails to read prints 0, not the previous row's value.
		Array.Clear(Valore, 0, 12)

		' Stays Nothing unless the service is H or W.
		Dim Qsol As cl_SolareTermico_OUTPUT_PerServizio = Nothing
		'Qsol output
		Select Case SingoloServizio
			Case clDati.E_SINGOLO_SERVIZIO.H
				Qsol = SOL.outH

			Case clDati.E_SINGOLO_SERVIZIO.W
				Qsol = SOL.outW

		End Select

		Select Case qualeRigaTabella

			Case E_RIGA_TABELLA.SolareTermico_Qgn_out
				Testo_Riga = "Qgn,out"

				For i As Integer = 0 To 11
					' Only this row gets the extra factor 3.6 on top of coeff_Um. With coeff_Um =
					' 1 and a January Qgn_out of 10, the GEN cell shows 36.
					Valore(i) = Qsol.Qgn_out(i) * coeff_Um * 3.6 'relazione E1-T-2014-1.pdf
				Next

				Testo_legenda = My.Resources.fabbisogno_di_energia_termica_0


			Case E_RIGA_TABELLA.SolareTermico_Qsol_out
				Testo_Riga = "Qsol,out"

				For i As Integer = 0 To 11
					Valore(i) = Qsol.Q_sol_out(i) * coeff_Um 'relazione E1-T-2014-1.pdf
				Next

				Testo_legenda = My.Resources.energia_termica_prodotta_dal_p


			Case E_RIGA_TABELLA.SolareTermico_Qsol_st_out
				Testo_Riga = "Qsol,st,out"

				For i As Integer = 0 To 11
					Valore(i) = Qsol.Q_sol_st_out(i) * coeff_Um 'relazione E1-T-2014-1.pdf
				Next

				Testo_legenda = My.Resources.perdite_di_energia_termica_del

			Case E_RIGA_TABELLA.SolareTermico_Qsol_aux
				Testo_Riga = "Qsol,aux"

				For i As Integer = 0 To 11
					Valore(i) = Qsol.Q_sol_aux(i) * coeff_Um 'relazione E1-T-2014-1.pdf
				Next

				Testo_legenda = My.Resources.fabbisogno_di_energia_elettric5


		End Select

		Tabella_Riga()
	End Sub

	''' <summary>
	''' Storage row writer. The Qd,in and Qs,in rows come from the system the storage points to
	''' (GUID_SI_H, _W or _C). The loss and recovery rows come from the storage's own outH, outW or
	''' outC results.
	''' </summary>
	Private Sub Riga_Accumulo(ByVal ACC As cl_Accumulo)

		On Error Resume Next

		Array.Clear(Valore, 0, 12)

		Select Case SingoloServizio

			Case clDati.E_SINGOLO_SERVIZIO.H
				Select Case qualeRigaTabella
					Case E_RIGA_TABELLA.Accumulo_Qd_in
						Testo_Riga = "Qd,in"


						' If Find returns Nothing, the reads in the loop raise and are skipped,
						' and the row keeps its zeros.
						Dim SiI As cl_SistemaImpiantistico_H = DettagliImpianto.SistemiImpiantistici_H.Find(ACC.GUID_SI_H)
						For i As Integer = 0 To 11
							Valore(i) = SiI.out_Qd_in(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
						SiI = Nothing

					Case E_RIGA_TABELLA.Accumulo_Ql_s
						' IIf returns an Object that is converted implicitly to the label string.
						' The legge90_lombardia symbols replace the generic ones.
						Testo_Riga = IIf(legge90_lombardia, "QH,s,ls", "Ql,s")


						For i As Integer = 0 To 11
							' The loss is read from the storage itself, unlike the Qd,in and Qs,in
							' rows.
							Valore(i) = ACC.outH.Ql_s(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdita_di_energia_termica_del

					Case E_RIGA_TABELLA.Accumulo_Qlrh_s
						Testo_Riga = IIf(legge90_lombardia, "QH,rl,s", "Qlrh,s")


						For i As Integer = 0 To 11
							Valore(i) = ACC.outH.Qlrh_s(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.recupero_di_energia_termica_da

					Case E_RIGA_TABELLA.Accumulo_Qs_in
						Testo_Riga = IIf(legge90_lombardia, "QH,s,in", "Qs,in")


						Dim SiI As cl_SistemaImpiantistico_H = DettagliImpianto.SistemiImpiantistici_H.Find(ACC.GUID_SI_H)
						For i As Integer = 0 To 11
							Valore(i) = SiI.out_Qs_in(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_di_energia_termica_1
						SiI = Nothing


				End Select

			' There is no Qlrh_s case for W, which matches CreazioneTabelle never requesting that
			' row for W. Values come from the system's outDIS and the storage's outW arrays.
			Case clDati.E_SINGOLO_SERVIZIO.W
				Select Case qualeRigaTabella
					Case E_RIGA_TABELLA.Accumulo_Qd_in
						Testo_Riga = IIf(legge90_lombardia, "Qw,d,in", "Qd,in")

						' W system results sit under outDIS, with _W-suffixed array names.
						Dim SiI As cl_SistemaImpiantistico_W = DettagliImpianto.SistemiImpiantistici_W.Find(ACC.GUID_SI_W)
						For i As Integer = 0 To 11
							Valore(i) = SiI.outDIS.Qd_W_in(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
						SiI = Nothing

					Case E_RIGA_TABELLA.Accumulo_Ql_s
						Testo_Riga = IIf(legge90_lombardia, "Qw,s,ls", "Ql,s")


						For i As Integer = 0 To 11
							Valore(i) = ACC.outW.Ql_W_s(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdita_di_energia_termica_del


					Case E_RIGA_TABELLA.Accumulo_Qs_in
						Testo_Riga = IIf(legge90_lombardia, "Qw,s,in", "Qs,in")


						Dim SiI As cl_SistemaImpiantistico_W = DettagliImpianto.SistemiImpiantistici_W.Find(ACC.GUID_SI_W)
						For i As Integer = 0 To 11
							Valore(i) = SiI.outDIS.Qs_W_in(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_di_energia_termica_1
						SiI = Nothing


				End Select

			Case clDati.E_SINGOLO_SERVIZIO.C

				Select Case qualeRigaTabella
					Case E_RIGA_TABELLA.Accumulo_Qd_in
						Testo_Riga = "Qd,in"

						Dim SiI As cl_SistemaImpiantistico_C = DettagliImpianto.SistemiImpiantistici_C.Find(ACC.GUID_SI_C)
						For i As Integer = 0 To 11
							Valore(i) = SiI.out_Qd_in(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
						SiI = Nothing


					Case E_RIGA_TABELLA.Accumulo_Ql_s
						Testo_Riga = IIf(legge90_lombardia, "QC,s,ls", "Ql,s")


						For i As Integer = 0 To 11
							Valore(i) = ACC.outC.Ql_s(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdita_di_energia_termica_del

					Case E_RIGA_TABELLA.Accumulo_Qlrh_s
						Testo_Riga = IIf(legge90_lombardia, "QC,rl,s", "Qlrh,s")
						For i As Integer = 0 To 11
							Valore(i) = ACC.outC.Qlrh_s(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.recupero_di_energia_termica_da

					Case E_RIGA_TABELLA.Accumulo_Qs_in
						Testo_Riga = IIf(legge90_lombardia, "QC,s,in", "Qs,in")


						Dim SiI As cl_SistemaImpiantistico_C = DettagliImpianto.SistemiImpiantistici_C.Find(ACC.GUID_SI_C)
						For i As Integer = 0 To 11
							Valore(i) = SiI.out_Qs_in(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_di_energia_termica_1
						SiI = Nothing

				End Select

		End Select

		Tabella_Riga()
	End Sub


	''' <summary>
	''' Secondary-level row writer for cooling ramifications. Each case converts one monthly array
	''' with coeff_Um and sets a label and a legend text.
	''' </summary>
	Private Sub Riga_Ramificazione_C_TipologiaDistribuzione(TipologiaSI As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico,
															Ram_C As cl_Ramificazione_C)

		On Error Resume Next

		Array.Clear(Valore, 0, 12)
		' TipologiaSI comes from the caller's system, while the ramification carries both result
		' sets. The aeraulic branch has no cases for Qlrh,d or Qaux,lrh,d, which CreazioneTabelle
		' requests only when IsIdronico is true.
		Select Case TipologiaSI
			Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
				Select Case qualeRigaTabella

					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
						Testo_Riga = IIf(legge90_lombardia, "QC,d2,out", "Qd,out")
						For i As Integer = 0 To 11
							' Qd,out at this level is filled from the ramification's Qd_in_tr
							' array, so it matches the Qd,in row shown for the same ramification
							' in the Distribuzione_TR table.
							Valore(i) = Ram_C.outDISIdro_DETT_2013.Qd_in_tr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
						Testo_Riga = IIf(legge90_lombardia, "Qd2,ls,c", "Ql,d")
						For i As Integer = 0 To 11
							Valore(i) = Ram_C.outDISIdro_DETT_2013.Ql_d_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdite_del_sottosistema_di_di


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qlrh_d
						Testo_Riga = IIf(legge90_lombardia, "Qc,rl,d2", "Qlrh,d")
						For i As Integer = 0 To 11
							Valore(i) = Ram_C.outDISIdro_DETT_2013.Qlrh_d_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdite_di_distribuzione_recup


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_lrh_d
						Testo_Riga = "Qaux,lrh,d"
						For i As Integer = 0 To 11
							Valore(i) = Ram_C.outDISIdro_DETT_2013.Qaux_lrh_d_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.recuperi_degli_ausiliari_elett


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
						Testo_Riga = IIf(legge90_lombardia, "QC,d2,in", "Qd,in")
						For i As Integer = 0 To 11
							Valore(i) = Ram_C.outDISIdro_DETT_2013.Qd_in_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_d
						Testo_Riga = IIf(legge90_lombardia, "Wc,d2", "Qaux,d")
						For i As Integer = 0 To 11
							Valore(i) = Ram_C.outDISIdro_DETT_2013.Qaux_d_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

				End Select


			Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
				Select Case qualeRigaTabella

					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
						Testo_Riga = "Qd,out"
						For i As Integer = 0 To 11
							' For aeraulic systems the outgoing value is the ramification's Qhr
							' from outFABB_EFF_C_2013, the same array that the emission table
							' prints as Qrg,in.
							Valore(i) = Ram_C.outFABB_EFF_C_2013.Qhr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
						Testo_Riga = "Ql,d"
						For i As Integer = 0 To 11
							Valore(i) = Ram_C.outDISAria_2013.Ql_d_sc_trasmissione(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdite_del_sottosistema_di_di


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
						Testo_Riga = "Qd,in"
						For i As Integer = 0 To 11
							Valore(i) = Ram_C.outDISAria_2013.Qd_in_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_d
						Testo_Riga = "Qaux,d"
						For i As Integer = 0 To 11
							Valore(i) = Ram_C.outDISAria_2013.Qaux_d_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

				End Select

		End Select

		Tabella_Riga()

	End Sub

	''' <summary>
	''' Prints a duct as two tables: a one-column block with section and flow rates, then a monthly
	''' block with temperatures and transmission loss. Each block ends with its own closing border
	''' and a blank row.
	''' </summary>
	Private Sub Tabelle_Tubo_ARIA(ByVal TuboARIA As clTubazione_Aria)

		On Error Resume Next

		' The one-column block comes first, and its four rows carry fixed units rather than
		' Testo_Um.
		Tabella1Colonna_Intestazione()
		qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Sezione_Interna
		Riga_Tubo_ARIA_1Colonna(TuboARIA)

		qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Portata_Massima
		Riga_Tubo_ARIA_1Colonna(TuboARIA)

		qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Portata_Effettiva
		Riga_Tubo_ARIA_1Colonna(TuboARIA)

		qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Portata_Minima
		Riga_Tubo_ARIA_1Colonna(TuboARIA)

		Tabella1Colonna_Chiusura()

		' A blank row separates the one-column block from the monthly block.
		aggiungiRiga()

		' Tabella_Riga gives the three temperature rows °C and a dash in TOTALI. Only the
		' Ql,d,trasmissione row gets a total.
		Tabella_Intestazione()
		qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Surduct
		Riga_Tubo_ARIA(TuboARIA)

		qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Out
		Riga_Tubo_ARIA(TuboARIA)

		qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_In
		Riga_Tubo_ARIA(TuboARIA)

		qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Ql_d_trasmissione
		Riga_Tubo_ARIA(TuboARIA)

		Tabella_Chiusura()

		aggiungiRiga()
	End Sub

	''' <summary>
	''' Same two-block layout for a water pipe. primario is True only for pipes taken from a
	''' system's own distribution.
	''' </summary>
	Private Sub Tabelle_Tubo_ACQUA(ByVal TuboACQUA As clTubazione, ByVal primario As Boolean)

		On Error Resume Next

		Tabella1Colonna_Intestazione()
		qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Lunghezza
		Riga_Tubo_ACQUA_1Colonna(TuboACQUA)

		' The calculation length, ambient temperature, Ql,d and Qlrh,d rows are dropped only for
		' primary pipes under legge90_lombardia. User and tertiary pipes keep them.
		If Not legge90_lombardia OrElse Not primario Then
			qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Lunghezza_Calcolo
			Riga_Tubo_ACQUA_1Colonna(TuboACQUA)
		End If

		qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Diametro_Esterno
		Riga_Tubo_ACQUA_1Colonna(TuboACQUA)

		qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Krh
		Riga_Tubo_ACQUA_1Colonna(TuboACQUA)

		Tabella1Colonna_Chiusura()

		aggiungiRiga()

		Tabella_Intestazione()

		qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Tw_avg
		Riga_Tubo_ACQUA(TuboACQUA)

		If Not legge90_lombardia OrElse Not primario Then
			qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_T_ambiente_esterno
			Riga_Tubo_ACQUA(TuboACQUA)
		End If

		' The U row is shown for H and C pipes, and for W only on primary pipes.
		If SingoloServizio <> clDati.E_SINGOLO_SERVIZIO.W OrElse primario Then
			qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_U
			Riga_Tubo_ACQUA(TuboACQUA)
		End If

		If Not legge90_lombardia OrElse Not primario Then
			qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Ql_d
			Riga_Tubo_ACQUA(TuboACQUA)
		End If

		If Not legge90_lombardia OrElse Not primario Then
			qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Qlrh_d
			Riga_Tubo_ACQUA(TuboACQUA)
		End If


		Tabella_Chiusura()

		aggiungiRiga()
	End Sub


	''' <summary>
	''' Each case puts one scalar from the duct's OUT block into a one-column row, with a fixed unit
	''' string.
	''' </summary>
	Private Sub Riga_Tubo_ARIA_1Colonna(ByVal TuboARIA As clTubazione_Aria)

		On Error Resume Next

		Select Case qualeRigaTabella

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Sezione_Interna
				Tabella1Colonna_Riga(My.Resources.Sezone_interna, "m²", TuboARIA.OUT.SezioneInterna)

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Portata_Massima
				Tabella1Colonna_Riga(My.Resources.Portata_massima, "m³/h", TuboARIA.OUT.PortataMassima)

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Portata_Effettiva
				Tabella1Colonna_Riga(My.Resources.Portata_effettiva, "m³/h", TuboARIA.OUT.PortataEffettiva)

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Portata_Minima
				Tabella1Colonna_Riga(My.Resources.Portata_minima, "m³/h", TuboARIA.OUT.PortataMinima)
		End Select
	End Sub


	''' <summary>
	''' Lunghezza and Diametro_est are read from the pipe itself, while the calculation length and
	''' Krh come from its OUT results.
	''' </summary>
	Private Sub Riga_Tubo_ACQUA_1Colonna(ByVal TuboACQUA As clTubazione)

		On Error Resume Next

		Select Case qualeRigaTabella

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Lunghezza
				Tabella1Colonna_Riga(My.Resources.Lunghezza, "m", TuboACQUA.Lunghezza)


			Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Lunghezza_Calcolo
				' If the pipe or its OUT is Nothing, evaluating the argument raises and the call
				' is skipped, so no row is added at all. The monthly writers, by contrast, still
				' add a row of zeros.
				Tabella1Colonna_Riga(My.Resources.Lunghezza_di_calcolo, "m", TuboACQUA.OUT.LunghezzaFinale)

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Diametro_Esterno
				Tabella1Colonna_Riga(My.Resources.Diametro_esterno, "mm", TuboACQUA.Diametro_est)

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Krh
				Tabella1Colonna_Riga("Krh", "-", TuboACQUA.OUT.Krh)

		End Select
	End Sub

	''' <summary>
	''' Monthly pipe rows. Temperatures and U are printed as they are. Only Ql,d and Qlrh,d are
	''' multiplied by coeff_Um, and those are the rows that Tabella_Riga totals.
	''' </summary>
	Private Sub Riga_Tubo_ACQUA(ByVal TuboACQUA As clTubazione)

		On Error Resume Next

		Array.Clear(Valore, 0, 12)

		Select Case qualeRigaTabella

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Tw_avg
				' The label switches to the θ and Ψ symbols under legge90_lombardia. The values
				' come from the same arrays whatever the label.
				Testo_Riga = IIf(legge90_lombardia, "θw", "T in")
				For i As Integer = 0 To 11
					Valore(i) = TuboACQUA.OUT.T_InAria(i)
				Next

				Testo_legenda = My.Resources.temperatura_dell_acqua_all_int

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_T_ambiente_esterno
				Testo_Riga = IIf(legge90_lombardia, "θa,i", My.Resources.T_ambiente_esterno)
				For i As Integer = 0 To 11
					Valore(i) = TuboACQUA.OUT.Ta(i)
				Next

				Testo_legenda = My.Resources.temperatura_dell_ambiente_di_t

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_U
				Testo_Riga = IIf(legge90_lombardia, "Ψ", "U")

				For i As Integer = 0 To 11
					Valore(i) = TuboACQUA.OUT.U(i)
				Next

				Testo_legenda = My.Resources.trasmittanza_termica_del_tubo

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Ql_d
				Testo_Riga = "Ql,d"
				For i As Integer = 0 To 11
					Valore(i) = TuboACQUA.OUT.Ql_d(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.perdite_totali_del_singolo_tra


			Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Qlrh_d
				Testo_Riga = "Qlrh,d"
				For i As Integer = 0 To 11
					Valore(i) = TuboACQUA.OUT.Qlrh_d(i) * coeff_Um 'relazione E1-T-2014-1.pdf
				Next

				Testo_legenda = My.Resources.perdite_di_distribuzione_recup0

		End Select
		Tabella_Riga()
	End Sub

	''' <summary>
	''' Monthly duct rows. The three temperature rows are not scaled, and the loss row is the only
	''' one multiplied by coeff_Um.
	''' </summary>
	Private Sub Riga_Tubo_ARIA(ByVal TuboARIA As clTubazione_Aria)

		On Error Resume Next

		Array.Clear(Valore, 0, 12)

		Select Case qualeRigaTabella

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Surduct
				Testo_Riga = "T surduct"
				For i As Integer = 0 To 11
					Valore(i) = TuboARIA.OUT.Teta_Surduct(i)
				Next

				Testo_legenda = My.Resources.differenza_di_temperatura_tra_

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Out
				Testo_Riga = "T out"

				For i As Integer = 0 To 11
					Valore(i) = TuboARIA.OUT.Teta_out(i)
				Next

				Testo_legenda = My.Resources.temperatura_all_uscita_della_c

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_In
				Testo_Riga = "T in"

				For i As Integer = 0 To 11
					Valore(i) = TuboARIA.OUT.Teta_in(i)
				Next

				Testo_legenda = My.Resources.temperatura_all_ingresso_della

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Ql_d_trasmissione
				Testo_Riga = "Ql,d,trasmissione"

				For i As Integer = 0 To 11
					' The only duct row that Tabella_Riga totals.
					Valore(i) = TuboARIA.OUT.Ql_d_tramissione(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.perdite_di_energia_termica_per


		End Select
		Tabella_Riga()
	End Sub


	''' <summary>
	''' Heating counterpart of the cooling secondary writer. It uses outDISIdro_DETT_2013 for
	''' hydronic systems and outDISAria_2013 / outFABB_EFF_H_2013 for aeraulic ones, with H symbols
	''' under legge90_lombardia.
	''' </summary>
	Private Sub Riga_Ramificazione_H_TipologiaDistribuzione(TipologiaSI As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico,
															Ram_H As cl_Ramificazione_H)

		On Error Resume Next

		Array.Clear(Valore, 0, 12)

		Select Case TipologiaSI
			Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
				Select Case qualeRigaTabella

					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
						Testo_Riga = IIf(legge90_lombardia, "QH,d2,out", "Qd,out")
						For i As Integer = 0 To 11
							' Same link as for C: the secondary Qd,out shows this ramification's
							' tertiary Qd_in_tr.
							Valore(i) = Ram_H.outDISIdro_DETT_2013.Qd_in_tr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
						Testo_Riga = IIf(legge90_lombardia, "Qd2,ls,h", "Ql,d")
						For i As Integer = 0 To 11
							Valore(i) = Ram_H.outDISIdro_DETT_2013.Ql_d_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdite_del_sottosistema_di_di


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qlrh_d
						Testo_Riga = IIf(legge90_lombardia, "Qh,rl,d2", "Qlrh,d")
						For i As Integer = 0 To 11
							Valore(i) = Ram_H.outDISIdro_DETT_2013.Qlrh_d_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdite_di_distribuzione_recup


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_lrh_d
						Testo_Riga = "Qaux,lrh,d"
						For i As Integer = 0 To 11
							Valore(i) = Ram_H.outDISIdro_DETT_2013.Qaux_lrh_d_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.recuperi_degli_ausiliari_elett


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
						Testo_Riga = IIf(legge90_lombardia, "QH,d2,in", "Qd,in")

						For i As Integer = 0 To 11
							Valore(i) = Ram_H.outDISIdro_DETT_2013.Qd_in_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_d
						Testo_Riga = IIf(legge90_lombardia, "Wh,d2", "Qaux,d")

						For i As Integer = 0 To 11
							Valore(i) = Ram_H.outDISIdro_DETT_2013.Qaux_d_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

				End Select


			Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
				Select Case qualeRigaTabella

					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
						Testo_Riga = "Qd,out"
						For i As Integer = 0 To 11
							' The aeraulic outgoing value reuses Qhr, the array that the emission
							' table prints as Qrg,in.
							Valore(i) = Ram_H.outFABB_EFF_H_2013.Qhr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
						Testo_Riga = "Ql,d"
						For i As Integer = 0 To 11
							Valore(i) = Ram_H.outDISAria_2013.Ql_d_sc_trasmissione(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdite_del_sottosistema_di_di


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
						Testo_Riga = "Qd,in"

						For i As Integer = 0 To 11
							Valore(i) = Ram_H.outDISAria_2013.Qd_in_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0


					Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_d
						Testo_Riga = "Qaux,d"

						For i As Integer = 0 To 11
							Valore(i) = Ram_H.outDISAria_2013.Qaux_d_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

				End Select

		End Select

		Tabella_Riga()

	End Sub



	''' <summary>
	''' Primary-level row writer for a cooling system. It picks outDISIdro or outDISAria from the
	''' system's own Tipologia rather than from a value passed in.
	''' </summary>
	Private Sub Riga_SI_C_TipologiaDistribuzione(SI_C As cl_SistemaImpiantistico_C)

		On Error Resume Next

		Array.Clear(Valore, 0, 12)
		Select Case SI_C.Tipologia
			Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico

				Select Case qualeRigaTabella

					Case E_RIGA_TABELLA.Distribuzione_PR_Qd_out
						Testo_Riga = IIf(legge90_lombardia, "QC,d1,out", "Qd,out")
						For i As Integer = 0 To 11
							Valore(i) = SI_C.outDISIdro.Qd_out(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0


					Case E_RIGA_TABELLA.Distribuzione_PR_Ql_d
						Testo_Riga = IIf(legge90_lombardia, "Qd1,ls,c", "Ql,d")
						For i As Integer = 0 To 11
							Valore(i) = SI_C.outDISIdro.Ql_d_pr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdite_del_sottosistema_di_di


					Case E_RIGA_TABELLA.Distribuzione_PR_Qlrh_d
						Testo_Riga = IIf(legge90_lombardia, "Qc,rl,d1", "Qlrh,d")
						For i As Integer = 0 To 11
							Valore(i) = SI_C.outDISIdro.Qlrh_d_pr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdite_di_distribuzione_recup


					Case E_RIGA_TABELLA.Distribuzione_PR_Qd_in
						Testo_Riga = IIf(legge90_lombardia, "QC,d1,in", "Qd,in")
						For i As Integer = 0 To 11
							Valore(i) = SI_C.outDISIdro.Qd_in_pr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0


					Case E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
						Testo_Riga = IIf(legge90_lombardia, "Wc,d1", "Qaux,d")
						For i As Integer = 0 To 11
							Valore(i) = SI_C.outDISIdro.Qaux_d_pr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

				End Select

			Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico

				Select Case qualeRigaTabella

					Case E_RIGA_TABELLA.Distribuzione_PR_Qd_out
						Testo_Riga = "Qd,out"
						For i As Integer = 0 To 11
							Valore(i) = SI_C.outDISAria.Qd_in_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0


					Case E_RIGA_TABELLA.Distribuzione_PR_Ql_d
						Testo_Riga = "Ql,d"
						For i As Integer = 0 To 11
							Valore(i) = SI_C.outDISAria.Ql_d_pr_trasmissione(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdite_del_sottosistema_di_di


					Case E_RIGA_TABELLA.Distribuzione_PR_Qd_in
						Testo_Riga = "Qd,in"
						For i As Integer = 0 To 11
							Valore(i) = SI_C.outDISAria.Qd_in_pr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0


					Case E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
						Testo_Riga = "Qaux,d"
						For i As Integer = 0 To 11
							Valore(i) = SI_C.outDISAria.Qaux_d_pr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

				End Select

		End Select

		Tabella_Riga()


	End Sub
	''' <summary>
	''' Heating counterpart of Riga_SI_C_TipologiaDistribuzione, with the same field mapping and
	''' H-specific labels under legge90_lombardia.
	''' </summary>
	Private Sub Riga_SI_H_TipologiaDistribuzione(SI_H As cl_SistemaImpiantistico_H)

		On Error Resume Next

		Array.Clear(Valore, 0, 12)
		Select Case SI_H.Tipologia
			Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico

				Select Case qualeRigaTabella

					Case E_RIGA_TABELLA.Distribuzione_PR_Qd_out
						Testo_Riga = IIf(legge90_lombardia, "QH,d1,out", "Qd,out")
						For i As Integer = 0 To 11
							Valore(i) = SI_H.outDISIdro.Qd_out(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0


					Case E_RIGA_TABELLA.Distribuzione_PR_Ql_d
						Testo_Riga = IIf(legge90_lombardia, "Qd1,ls,h", "Ql,d")
						For i As Integer = 0 To 11
							Valore(i) = SI_H.outDISIdro.Ql_d_pr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdite_del_sottosistema_di_di


					Case E_RIGA_TABELLA.Distribuzione_PR_Qlrh_d
						Testo_Riga = IIf(legge90_lombardia, "Qh,rl,d1", "Qlrh,d")
						For i As Integer = 0 To 11
							Valore(i) = SI_H.outDISIdro.Qlrh_d_pr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdite_di_distribuzione_recup


					Case E_RIGA_TABELLA.Distribuzione_PR_Qd_in
						Testo_Riga = IIf(legge90_lombardia, "QH,d1,in", "Qd,in")

						For i As Integer = 0 To 11
							Valore(i) = SI_H.outDISIdro.Qd_in_pr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0


					Case E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
						Testo_Riga = IIf(legge90_lombardia, "Wh,d1", "Qaux,d")

						For i As Integer = 0 To 11
							Valore(i) = SI_H.outDISIdro.Qaux_d_pr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

				End Select


			Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico

				Select Case qualeRigaTabella

					Case E_RIGA_TABELLA.Distribuzione_PR_Qd_out
						Testo_Riga = "Qd,out"
						For i As Integer = 0 To 11
							Valore(i) = SI_H.outDISAria.Qd_in_sc(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0


					Case E_RIGA_TABELLA.Distribuzione_PR_Ql_d
						Testo_Riga = "Ql,d"
						For i As Integer = 0 To 11
							Valore(i) = SI_H.outDISAria.Ql_d_pr_trasmissione(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.perdite_del_sottosistema_di_di


					Case E_RIGA_TABELLA.Distribuzione_PR_Qd_in
						Testo_Riga = "Qd,in"
						For i As Integer = 0 To 11
							Valore(i) = SI_H.outDISAria.Qd_in_pr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0


					Case E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
						Testo_Riga = "Qaux,d"

						For i As Integer = 0 To 11
							Valore(i) = SI_H.outDISAria.Qaux_d_pr(i) * coeff_Um 'relazione E1-T-2014-1.pdf
						Next

						Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

				End Select

		End Select

		Tabella_Riga()


	End Sub

	''' <summary>
	''' Row writer for W systems, serving the secondary, tabular and legge90_lombardia rows. Several
	''' members map to the same data, so the mapping depends on the member, not on the section.
	''' </summary>
	Private Sub Riga_SI_W(ByVal SI_W As cl_SistemaImpiantistico_W)

		On Error Resume Next

		Array.Clear(Valore, 0, 12)

		Select Case qualeRigaTabella

			Case E_RIGA_TABELLA.Distribuzione_TAB_Qd_out
				Testo_Riga = IIf(legge90_lombardia, "QW,e,in", "Qw,er,in")
				For i As Integer = 0 To 11
					Valore(i) = SI_W.outERO.Q_w_er_in(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.energia_termica_in_ingresso_al

			Case E_RIGA_TABELLA.Distribuzione_TAB_Ql_d
				Testo_Riga = IIf(legge90_lombardia, "Qw,d,l", "Ql,d")
				For i As Integer = 0 To 11
					Valore(i) = SI_W.outDIS.Ql_W_d(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.perdite_di_energia_termica_per0

			Case E_RIGA_TABELLA.Distribuzione_TAB_Qlrh_d
				Testo_Riga = IIf(legge90_lombardia, "Qz,rl,d", "Qlrh,d")
				For i As Integer = 0 To 11
					Valore(i) = SI_W.outDIS.Qlrh_W_d_TAB(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.perdite_recuperate_di_energia_

			' Qd,out in the secondary and primary cases reads outERO.Q_w_er_in, as the tabular
			' case does. That is the same array shown as Qw,er,in in the water emission tables.
			Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out, E_RIGA_TABELLA.Distribuzione_PR_Qd_out
				Testo_Riga = IIf(legge90_lombardia, "QW,e,in", "Qw,er,in")
				For i As Integer = 0 To 11
					Valore(i) = SI_W.outERO.Q_w_er_in(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.energia_termica_in_ingresso_al


			Case E_RIGA_TABELLA.Distribuzione_PR_Ql_d
				' Used inside the W secondary table to show the ricircolo loss. The label says
				' ricircolo in both modes.
				Testo_Riga = IIf(legge90_lombardia, "QW,dr,l ricircolo", "Ql,d ricircolo")
				For i As Integer = 0 To 11
					Valore(i) = SI_W.outDIS.Ql_W_d_ricircolo(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.perdite_di_distribuzione_delci

			Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
				Testo_Riga = IIf(legge90_lombardia, "QW,du,ls", "Ql,d utenza")
				For i As Integer = 0 To 11
					Valore(i) = SI_W.outDIS.Ql_W_d_utenza(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.perdite_di_distribuzione_dei_c


			' All three Qd,in members print outDIS.Qd_W_in.
			Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in, E_RIGA_TABELLA.Distribuzione_TAB_Qd_in, E_RIGA_TABELLA.Distribuzione_PR_Qd_in
				Testo_Riga = IIf(legge90_lombardia, "QW,d,in", "Qd,in")
				For i As Integer = 0 To 11
					Valore(i) = SI_W.outDIS.Qd_W_in(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0


			Case E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
				Testo_Riga = IIf(legge90_lombardia, "WW,dr", "Qaux,d ricircolo")
				For i As Integer = 0 To 11
					Valore(i) = SI_W.outDIS.Qaux_W_d_ricircolo(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.assorbimento_elettrico_degli_a


			' Requested only under legge90_lombardia. The label is fixed and does not switch.
			Case E_RIGA_TABELLA.Distribuzione_PR_Qlrh_d

				Testo_Riga = "Qw,rl,wr"
				For i As Integer = 0 To 11
					Valore(i) = SI_W.outDIS.Qlrh_W_d_DETT(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.quota_di_energia_recuperata_da

		End Select

		Tabella_Riga()
	End Sub

	''' <summary>
	''' Tabular cooling writer. It reads the _Tab arrays of outDISIdro, except for Qd,out, which
	''' uses Qd_out.
	''' </summary>
	Private Sub Riga_SI_C(ByVal SI_C As cl_SistemaImpiantistico_C)

		On Error Resume Next

		Array.Clear(Valore, 0, 12)

		Select Case qualeRigaTabella

			Case E_RIGA_TABELLA.Distribuzione_TAB_Qd_out
				Testo_Riga = "Qd,out"
				For i As Integer = 0 To 11
					Valore(i) = SI_C.outDISIdro.Qd_out(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0

			Case E_RIGA_TABELLA.Distribuzione_TAB_Ql_d
				Testo_Riga = "Ql,d"
				For i As Integer = 0 To 11
					Valore(i) = SI_C.outDISIdro.Ql_d_Tab(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.perdite_del_sottosistema_di_di

			Case E_RIGA_TABELLA.Distribuzione_TAB_Qd_in
				Testo_Riga = "Qd,in"
				For i As Integer = 0 To 11
					Valore(i) = SI_C.outDISIdro.Qd_in_Tab(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0


			Case E_RIGA_TABELLA.Distribuzione_TAB_Qaux_d
				Testo_Riga = "Qaux,d"
				For i As Integer = 0 To 11
					Valore(i) = SI_C.outDISIdro.Qaux_d_Tab(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

		End Select

		Tabella_Riga()
	End Sub

	''' <summary>
	''' Tabular heating writer serving both the TAB and the TAB_AN members. Where a case lists both
	''' members, the two show identical values.
	''' </summary>
	Private Sub Riga_SI_H(ByVal SI_H As cl_SistemaImpiantistico_H)

		On Error Resume Next

		Array.Clear(Valore, 0, 12)

		Select Case qualeRigaTabella

			' Both the TAB and TAB_AN Qd,out rows read Qd_out.
			Case E_RIGA_TABELLA.Distribuzione_TAB_Qd_out, E_RIGA_TABELLA.Distribuzione_TAB_AN_Qd_out
				Testo_Riga = IIf(legge90_lombardia, "QH,d1,out", "Qd,out")
				For i As Integer = 0 To 11
					Valore(i) = SI_H.outDISIdro.Qd_out(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0

			Case E_RIGA_TABELLA.Distribuzione_TAB_Ql_d
				Testo_Riga = IIf(legge90_lombardia, "QH,dTab,ls", "Ql,d")
				For i As Integer = 0 To 11
					Valore(i) = SI_H.outDISIdro.Ql_d_Tab(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.perdite_del_sottosistema_di_di

			' The TAB_AN loss row uses outDISIdro.Ql_d instead of Ql_d_Tab and keeps the plain
			' label even under legge90_lombardia.
			Case E_RIGA_TABELLA.Distribuzione_TAB_AN_Ql_d
				Testo_Riga = "Ql,d"
				For i As Integer = 0 To 11
					Valore(i) = SI_H.outDISIdro.Ql_d(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.perdite_del_sottosistema_di_di

			Case E_RIGA_TABELLA.Distribuzione_TAB_Qd_in, E_RIGA_TABELLA.Distribuzione_TAB_AN_Qd_in
				Testo_Riga = IIf(legge90_lombardia, "QH,d1Tab,in", "Qd,in")
				For i As Integer = 0 To 11
					Valore(i) = SI_H.outDISIdro.Qd_in_Tab(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0


			Case E_RIGA_TABELLA.Distribuzione_TAB_Qaux_d, E_RIGA_TABELLA.Distribuzione_TAB_AN_Qaux_d
				Testo_Riga = IIf(legge90_lombardia, "WH,d1Tab,z", "Qaux,d")
				For i As Integer = 0 To 11
					Valore(i) = SI_H.outDISIdro.Qaux_d_Tab(i) * coeff_Um
				Next
				Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

		End Select

		Tabella_Riga()
	End Sub

	''' <summary>
	''' Heating ramification writer for both the emission table and the Distribuzione_TR table.
	''' Energy rows are multiplied by coeff_Um. η,e, η,rg and FC are printed unscaled, and
	''' Tabella_Riga gives them a dash as unit and total.
	''' </summary>
	Private Sub Riga_Ramificazione_H(ByVal Ram_H As cl_Ramificazione_H)

		On Error Resume Next

		Array.Clear(Valore, 0, 12)

		Select Case qualeRigaTabella
			Case E_RIGA_TABELLA.Emissione_Regolazione_Qprimo_Qhw
				Testo_Riga = "Q'H"

				For i As Integer = 0 To 11
					Valore(i) = Ram_H.outDISCarichi_2013.Qprimo(i) * coeff_Um 'relazione E1-T-2014-1.pdf
				Next

				Testo_legenda = My.Resources.fabbisogno_ideale_netto_di_ris

			Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_e
				Testo_Riga = IIf(legge90_lombardia, "ηeX", "η,e")

				For i As Integer = 0 To 11
					' η,e is shown only in months where Qprimo is positive, and is 0 otherwise.
					' Eta_e is a single value, repeated in each qualifying month.
					Valore(i) = IIf(Ram_H.outDISCarichi_2013.Qprimo(i) > 0, Ram_H.outEMI.Eta_e, 0)
				Next

				Testo_legenda = My.Resources.rendimento_del_sottosistema_di

			Case E_RIGA_TABELLA.Emissione_Regolazione_Ql_e
				Testo_Riga = IIf(legge90_lombardia, "QH,e,ls,i,j", "Ql,e")

				For i As Integer = 0 To 11
					Valore(i) = Ram_H.outFABB_EFF_H_2013.Ql_e(i) * coeff_Um

				Next

				Testo_legenda = My.Resources.perdite_del_sottosistema_di_em

			Case E_RIGA_TABELLA.Emissione_Regolazione_Qlrh_aux_e
				Testo_Riga = "Qlrh,aux,e"

				For i As Integer = 0 To 11
					Valore(i) = Ram_H.outEMI.Qlrh_aux_e(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.recuperi_degli_ausiliari_elett0

			Case E_RIGA_TABELLA.Emissione_Regolazione_Ql_rg
				Testo_Riga = "Ql,rg"

				For i As Integer = 0 To 11
					Valore(i) = Ram_H.outFABB_EFF_H_2013.Ql_rg(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.perdite_del_sottosistema_di_re

			Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_rg
				Testo_Riga = "η,rg"

				' η,rg for each month: 0 when Qprimo is not positive. Otherwise it is the
				' ramification's Eta_rg if that is above zero, else (Qprimo + Ql_e) / Qhr.
				' Example: Qprimo 900, Ql_e 100 and Qhr 1050 give 1000 / 1050 ≈ 0.952.
				For i As Integer = 0 To 11
					Valore(i) = 0
					If Ram_H.outDISCarichi_2013.Qprimo(i) > 0 Then
						If Ram_H.Eta_rg > 0 Then
							Valore(i) = Ram_H.Eta_rg
						Else
							' IIf evaluates both branches, so the division runs even when Qhr is
							' 0. The result is still 0: either IIf chooses it, or the division
							' raises, the assignment is skipped, and the reset above stands.
							Valore(i) = IIf(Ram_H.outFABB_EFF_H_2013.Qhr(i) = 0, 0, (Ram_H.outDISCarichi_2013.Qprimo(i) + Ram_H.outFABB_EFF_H_2013.Ql_e(i)) / Ram_H.outFABB_EFF_H_2013.Qhr(i))
						End If
					End If

				Next

				Testo_legenda = My.Resources.rendimento_del_sottosistema_di0


			Case E_RIGA_TABELLA.Emissione_Regolazione_Qrg_in_Qw_er_in
				Testo_Riga = IIf(legge90_lombardia, "QH,e,in,i,j", "Qrg,in")

				For i As Integer = 0 To 11
					Valore(i) = Ram_H.outFABB_EFF_H_2013.Qhr(i) * coeff_Um

				Next

				Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott1

			Case E_RIGA_TABELLA.Emissione_Regolazione_FC
				Testo_Riga = IIf(legge90_lombardia, "FCe,i,j", "FC")

				For i As Integer = 0 To 11
					' FC is copied without coeff_Um.
					Valore(i) = Ram_H.outDISCarichi_2013.Fc_ue(i)
				Next

				Testo_legenda = My.Resources.fattore_di_carico_del_sottosis

			Case E_RIGA_TABELLA.Emissione_Regolazione_Qaux_e
				Testo_Riga = IIf(legge90_lombardia, "WH,e,i,j", "Qaux,e")

				For i As Integer = 0 To 11
					Valore(i) = Ram_H.outEMI.Qaux_e(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.fabbisogno_di_energia_elettric7

			' The Distribuzione_TR rows start from the same Qhr array as the emission Qrg,in row,
			' then show the tertiary losses, recoveries, input and auxiliaries from
			' outDISIdro_DETT_2013.
			Case E_RIGA_TABELLA.Distribuzione_TR_Qrg_in
				Testo_Riga = IIf(legge90_lombardia, "QH,e,in,i,j", "Qrg,in")

				For i As Integer = 0 To 11
					Valore(i) = Ram_H.outFABB_EFF_H_2013.Qhr(i) * coeff_Um

				Next

				Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott1

			Case E_RIGA_TABELLA.Distribuzione_TR_Ql_d
				Testo_Riga = IIf(legge90_lombardia, "Qd3,ls,h", "Ql,d")

				For i As Integer = 0 To 11
					Valore(i) = Ram_H.outDISIdro_DETT_2013.Ql_d_tr(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.perdite_del_sottosistema_di_di

			Case E_RIGA_TABELLA.Distribuzione_TR_Qlrh_d
				Testo_Riga = IIf(legge90_lombardia, "Qh,rl,d3", "Qlrh,d")

				For i As Integer = 0 To 11
					Valore(i) = Ram_H.outDISIdro_DETT_2013.Qlrh_d_tr(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.perdite_di_distribuzione_recup

			Case E_RIGA_TABELLA.Distribuzione_TR_Qaux_lrh_d
				Testo_Riga = "Qaux,lrh,d"

				For i As Integer = 0 To 11
					Valore(i) = Ram_H.outDISIdro_DETT_2013.Qaux_lrh_d_tr(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.recuperi_degli_ausiliari_elett


			Case E_RIGA_TABELLA.Distribuzione_TR_Qd_in
				Testo_Riga = IIf(legge90_lombardia, "QH,d3,in", "Qd,in")
				For i As Integer = 0 To 11
					Valore(i) = Ram_H.outDISIdro_DETT_2013.Qd_in_tr(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0

			Case E_RIGA_TABELLA.Distribuzione_TR_Qaux_d
				Testo_Riga = "Qaux,d"
				For i As Integer = 0 To 11
					Valore(i) = Ram_H.outDISIdro_DETT_2013.Qaux_d_tr(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6
		End Select

		Tabella_Riga()
	End Sub

	''' <summary>
	''' Cooling counterpart of Riga_Ramificazione_H, with the same formulas over the
	''' outDISCarichi_2013, outFABB_EFF_C_2013, outEMI and outDISIdro_DETT_2013 results. The FC
	''' label has no legge90_lombardia variant here.
	''' </summary>
	Private Sub Riga_Ramificazione_C(ByVal Ram_C As cl_Ramificazione_C)

		On Error Resume Next

		Array.Clear(Valore, 0, 12)

		Select Case qualeRigaTabella

			Case E_RIGA_TABELLA.Emissione_Regolazione_Qprimo_Qhw
				Testo_Riga = "Q'C"

				For i As Integer = 0 To 11
					Valore(i) = Ram_C.outDISCarichi_2013.Qprimo(i) * coeff_Um 'relazione E1-T-2014-1.pdf
				Next

				Testo_legenda = My.Resources.fabbisogno_ideale_netto_di_raf

			Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_e
				Testo_Riga = IIf(legge90_lombardia, "ηeX", "η,e")



				For i As Integer = 0 To 11
					' Same month filter as for heating: η,e is 0 wherever Qprimo is not positive.
					Valore(i) = IIf(Ram_C.outDISCarichi_2013.Qprimo(i) > 0, Ram_C.outEMI.Eta_e, 0)
				Next

				Testo_legenda = My.Resources.rendimento_del_sottosistema_di

			Case E_RIGA_TABELLA.Emissione_Regolazione_Ql_e
				Testo_Riga = IIf(legge90_lombardia, "QC,e,ls,i,j", "Ql,e")

				For i As Integer = 0 To 11
					Valore(i) = Ram_C.outFABB_EFF_C_2013.Ql_e(i) * coeff_Um

				Next

				Testo_legenda = My.Resources.perdite_del_sottosistema_di_em

			Case E_RIGA_TABELLA.Emissione_Regolazione_Qlrh_aux_e
				Testo_Riga = "Qlrh,aux,e"

				For i As Integer = 0 To 11
					Valore(i) = Ram_C.outEMI.Qlrh_aux_e(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.recuperi_degli_ausiliari_elett0

			Case E_RIGA_TABELLA.Emissione_Regolazione_Ql_rg
				Testo_Riga = "Ql,rg"

				For i As Integer = 0 To 11
					Valore(i) = Ram_C.outFABB_EFF_C_2013.Ql_rg(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.perdite_del_sottosistema_di_re

			Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_rg
				Testo_Riga = "η,rg"

				For i As Integer = 0 To 11

					Valore(i) = 0

					If Ram_C.outDISCarichi_2013.Qprimo(i) > 0 Then
						If Ram_C.Eta_rg > 0 Then
							Valore(i) = Ram_C.Eta_rg
						Else
							' Same η,rg rule as for heating: a positive Eta_rg wins, otherwise
							' (Qprimo + Ql_e) / Qhr, and 0 when Qhr is zero.
							Valore(i) = IIf(Ram_C.outFABB_EFF_C_2013.Qhr(i) = 0, 0, (Ram_C.outDISCarichi_2013.Qprimo(i) + Ram_C.outFABB_EFF_C_2013.Ql_e(i)) / Ram_C.outFABB_EFF_C_2013.Qhr(i))
						End If
					End If

				Next

				Testo_legenda = My.Resources.rendimento_del_sottosistema_di0


			Case E_RIGA_TABELLA.Emissione_Regolazione_Qrg_in_Qw_er_in
				Testo_Riga = IIf(legge90_lombardia, "QC,e,in,i,j", "Qrg,in")

				For i As Integer = 0 To 11
					Valore(i) = Ram_C.outFABB_EFF_C_2013.Qhr(i) * coeff_Um

				Next

				Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott1

			Case E_RIGA_TABELLA.Emissione_Regolazione_FC
				Testo_Riga = "FC"

				For i As Integer = 0 To 11
					Valore(i) = Ram_C.outDISCarichi_2013.Fc_ue(i)
				Next

				Testo_legenda = My.Resources.fattore_di_carico_del_sottosis

			Case E_RIGA_TABELLA.Emissione_Regolazione_Qaux_e
				Testo_Riga = IIf(legge90_lombardia, "WC,e,i,j", "Qaux,e")

				For i As Integer = 0 To 11
					Valore(i) = Ram_C.outEMI.Qaux_e(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.fabbisogno_di_energia_elettric7

			Case E_RIGA_TABELLA.Distribuzione_TR_Qrg_in
				Testo_Riga = IIf(legge90_lombardia, "QC,e,in,i,j", "Qrg,in")

				For i As Integer = 0 To 11
					Valore(i) = Ram_C.outFABB_EFF_C_2013.Qhr(i) * coeff_Um

				Next

				Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott1


			Case E_RIGA_TABELLA.Distribuzione_TR_Ql_d
				Testo_Riga = IIf(legge90_lombardia, "Qd3,ls,c", "Ql,d")

				For i As Integer = 0 To 11
					Valore(i) = Ram_C.outDISIdro_DETT_2013.Ql_d_tr(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.perdite_del_sottosistema_di_di

			Case E_RIGA_TABELLA.Distribuzione_TR_Qlrh_d
				Testo_Riga = IIf(legge90_lombardia, "Qc,rl,d3", "Qlrh,d")

				For i As Integer = 0 To 11
					Valore(i) = Ram_C.outDISIdro_DETT_2013.Qlrh_d_tr(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.perdite_di_distribuzione_recup

			Case E_RIGA_TABELLA.Distribuzione_TR_Qaux_lrh_d
				Testo_Riga = "Qaux,lrh,d"

				For i As Integer = 0 To 11
					Valore(i) = Ram_C.outDISIdro_DETT_2013.Qaux_lrh_d_tr(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.recuperi_degli_ausiliari_elett


			Case E_RIGA_TABELLA.Distribuzione_TR_Qd_in
				Testo_Riga = IIf(legge90_lombardia, "QC,d3,in", "Qd,in")
				For i As Integer = 0 To 11
					Valore(i) = Ram_C.outDISIdro_DETT_2013.Qd_in_tr(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0

			Case E_RIGA_TABELLA.Distribuzione_TR_Qaux_d
				Testo_Riga = IIf(legge90_lombardia, "Wc,d3", "Qaux,d")
				For i As Integer = 0 To 11
					Valore(i) = Ram_C.outDISIdro_DETT_2013.Qaux_d_tr(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6
		End Select

		Tabella_Riga()
	End Sub

	''' <summary>
	''' Water ramification writer for the four emission rows, all read from outERO_2013.
	''' </summary>
	Private Sub Riga_Ramificazione_W(ByVal Ram_W As cl_Ramificazione_W)

		On Error Resume Next

		Array.Clear(Valore, 0, 12)

		Select Case qualeRigaTabella

			Case E_RIGA_TABELLA.Emissione_Regolazione_Qprimo_Qhw
				Testo_Riga = IIf(legge90_lombardia, "QNW,m", "Qw")

				For i As Integer = 0 To 11
					Valore(i) = Ram_W.outERO_2013.Qhw(i) * coeff_Um 'relazione E1-T-2014-1.pdf
				Next

				Testo_legenda = My.Resources.energia_termica_richiesta_per_

			Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_e
				Testo_Riga = "η,er"

				For i As Integer = 0 To 11
					' eta_er is one scalar, repeated in all twelve months with no month filter
					' like the one on Qprimo for H and C.
					Valore(i) = Ram_W.outERO_2013.eta_er
				Next

				Testo_legenda = My.Resources.redimento_del_sottosistema_di_

			Case E_RIGA_TABELLA.Emissione_Regolazione_Ql_e
				Testo_Riga = IIf(legge90_lombardia, "QW,e,ls", "Qw,l,er")

				For i As Integer = 0 To 11
					Valore(i) = Ram_W.outERO_2013.Ql_w_er(i) * coeff_Um 'relazione E1-T-2014-1.pdf
				Next

				Testo_legenda = My.Resources.perdite_termiche_del_sottosist

			Case E_RIGA_TABELLA.Emissione_Regolazione_Qrg_in_Qw_er_in
				Testo_Riga = IIf(legge90_lombardia, "QW,e,in", "Qw,er,in")

				For i As Integer = 0 To 11
					Valore(i) = Ram_W.outERO_2013.Q_w_er_in(i) * coeff_Um
				Next

				Testo_legenda = My.Resources.energia_termica_in_ingresso_al

		End Select

		Tabella_Riga()
	End Sub

	''' <summary>
	''' Draws the bottom black border under the one-column block, on columns 1 to 5 except spacer 3.
	''' The Spazio_2 test never matches in this range. nRiga must still point at the last data row.
	''' </summary>
	Private Sub Tabella1Colonna_Chiusura()

		On Error Resume Next

		For i As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Gen
			If i <> E_COLONNA.Spazio_1 And
				i <> E_COLONNA.Spazio_2 Then Grid_Cella_RigaSottoNera(nRiga, i)
		Next
	End Sub

	''' <summary>
	''' Draws the closing black line under the last written row on columns 2, 4 to 16, 18 and 20,
	''' leaving the four spacers open. It targets nRiga, so it must run before the next
	''' aggiungiRiga.
	''' </summary>
	Private Sub Tabella_Chiusura()

		On Error Resume Next

		For i As Integer = E_COLONNA.Spazio_inizio To nColonne
			If i <> E_COLONNA.Spazio_1 And
				i <> E_COLONNA.Spazio_2 And
				i <> E_COLONNA.Spazio_inizio And
				i <> E_COLONNA.Spazio_3 Then Grid_Cella_RigaSottoNera(nRiga, i)
		Next
	End Sub

	''' <summary>
	''' Adds a row to a one-column table: the label in Cosa, the unit in Um, and the value in the
	''' Gen column, which is the only value column here. Label and unit get left borders, and
	''' columns 2, 4 and 5 get grey bottom and black right borders.
	''' </summary>
	Private Sub Tabella1Colonna_Riga(ByVal Testo As String, ByVal UM As String, ByVal valore As Double)

		On Error Resume Next

		aggiungiRiga()

		Grid(nRiga, E_COLONNA.Cosa).Text = Testo
		Grid(nRiga, E_COLONNA.Cosa).HorizontalAlignment = GridHorizontalAlignment.Left

		Grid(nRiga, E_COLONNA.Um).Text = UM
		Grid(nRiga, E_COLONNA.Um).HorizontalAlignment = GridHorizontalAlignment.Center

		' Stored as a number, so the grid's own number formatting applies.
		Grid(nRiga, E_COLONNA.Gen).CellValue = valore

		For i As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Gen

			If i = E_COLONNA.Cosa OrElse
				i = E_COLONNA.Um Then Grid_Cella_RigaSinistraNera(nRiga, i)



			If i <> E_COLONNA.Spazio_inizio And
				i <> E_COLONNA.Spazio_1 Then
				Grid_Cella_RigaSottoGrigia(nRiga, i)
				Grid_Cella_RigaDestraNera(nRiga, i)
			End If
		Next
	End Sub


	''' <summary>
	''' Paints one monthly row from the shared state a Riga_* writer has left: Testo_Riga, Valore,
	''' Testo_legenda and qualeRigaTabella. Writers call it last, after setting all of these.
	''' </summary>
	Private Sub Tabella_Riga()
		On Error Resume Next

		aggiungiRiga()

		Grid(nRiga, E_COLONNA.Cosa).Text = Testo_Riga
		Grid(nRiga, E_COLONNA.Cosa).HorizontalAlignment = GridHorizontalAlignment.Left

		' Unit: °C for temperatures, W/mK for U, a dash for ratios, and Testo_Um for every other
		' row.
		Select Case qualeRigaTabella
			Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Surduct,
					E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Out,
						E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_In,
						E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Tw_avg,
						E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_T_ambiente_esterno

				Grid(nRiga, E_COLONNA.Um).Text = "°C"

			Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_U
				Grid(nRiga, E_COLONNA.Um).Text = "W/mK"


			Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_e,
					E_RIGA_TABELLA.Emissione_Regolazione_Eta_rg,
						E_RIGA_TABELLA.Emissione_Regolazione_FC

				Grid(nRiga, E_COLONNA.Um).Text = "-"


			Case Else
				Grid(nRiga, E_COLONNA.Um).Text = Testo_Um
		End Select

		Grid(nRiga, E_COLONNA.Um).HorizontalAlignment = GridHorizontalAlignment.Center

		' Month i goes to column i + 5, so i = 0 lands on 5 (GEN) and i = 11 on 16 (DIC). The
		' explicit Double type keeps the cells numeric.
		For i As Integer = 0 To 11
			Dim ii = i + 5
			Grid(nRiga, ii).CellValue = Valore(i)
			Grid(nRiga, ii).CellValueType = GetType(Double)

		Next

		' Temperatures, ratios and U get a dash in TOTALI. All other rows show ValoreStagionale as
		' it stands once Valore has been filled for this row.
		Select Case qualeRigaTabella
			Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_e,
					E_RIGA_TABELLA.Emissione_Regolazione_Eta_rg,
						E_RIGA_TABELLA.Emissione_Regolazione_FC,
						E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Surduct,
						E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Out,
						E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_In,
						E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Tw_avg,
						E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_T_ambiente_esterno,
						E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_U

				Grid(nRiga, E_COLONNA.Totale).Text = "-"


			Case Else

				Grid(nRiga, E_COLONNA.Totale).CellValue = ValoreStagionale

		End Select

		Grid(nRiga, E_COLONNA.Legenda).Text = Testo_legenda
		Grid(nRiga, E_COLONNA.Legenda).HorizontalAlignment = GridHorizontalAlignment.Left
		' Borders: a black left line on the label, unit, total and legend columns, plus a grey
		' bottom and a black right line on every non-spacer column. Together they give a
		' continuous grid over columns 2, 4 to 16, 18 and 20.
		For i As Integer = E_COLONNA.Spazio_inizio To nColonne

			If i = E_COLONNA.Cosa OrElse
				i = E_COLONNA.Um OrElse
				i = E_COLONNA.Totale OrElse
				i = E_COLONNA.Legenda Then Grid_Cella_RigaSinistraNera(nRiga, i)


			If i <> E_COLONNA.Spazio_inizio AndAlso
				i <> E_COLONNA.Spazio_1 AndAlso
				i <> E_COLONNA.Spazio_2 AndAlso
				i <> E_COLONNA.Spazio_3 Then
				Grid_Cella_RigaSottoGrigia(nRiga, i)
				Grid_Cella_RigaDestraNera(nRiga, i)
			End If
		Next
	End Sub

	''' <summary>
	''' Header for the one-column block: Um over the unit and an empty heading over the value
	''' column. Columns 2, 4 and 5 get black top, bottom and right borders and a light grey fill.
	''' </summary>
	Private Sub Tabella1Colonna_Intestazione()
		On Error Resume Next

		aggiungiRiga()
		_Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

		Grid(nRiga, E_COLONNA.Um).Text = "Um"
		Grid(nRiga, E_COLONNA.Gen).Text = ""

		For i As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Gen
			If i = E_COLONNA.Cosa OrElse
				i = E_COLONNA.Um Then Grid_Cella_RigaSinistraNera(nRiga, i)


			If i <> E_COLONNA.Spazio_inizio AndAlso
				i <> E_COLONNA.Spazio_1 Then

				Grid_Cella_RigaSopraNera(nRiga, i)
				Grid_Cella_RigaSottoNera(nRiga, i)
				Grid_Cella_RigaDestraNera(nRiga, i)
				Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
			End If
		Next
	End Sub


	''' <summary>
	''' Header for monthly tables: unit, twelve month abbreviations, TOTALI and LEGENDA. Every
	''' non-spacer column gets a black frame and a light grey fill, matching the column layout that
	''' Tabella_Riga fills below it.
	''' </summary>
	Private Sub Tabella_Intestazione()
		On Error Resume Next

		aggiungiRiga()
		_Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

		Grid(nRiga, E_COLONNA.Um).Text = "Um"
		Grid(nRiga, E_COLONNA.Gen).Text = "GEN"
		Grid(nRiga, E_COLONNA.Feb).Text = "FEB"
		Grid(nRiga, E_COLONNA.Mar).Text = "MAR"
		Grid(nRiga, E_COLONNA.Apr).Text = "APR"
		Grid(nRiga, E_COLONNA.Mag).Text = "MAG"
		Grid(nRiga, E_COLONNA.Giu).Text = "GIU"
		Grid(nRiga, E_COLONNA.Lug).Text = "LUG"
		Grid(nRiga, E_COLONNA.Ago).Text = "AGO"
		Grid(nRiga, E_COLONNA.Sett).Text = "SET"
		Grid(nRiga, E_COLONNA.Ott).Text = "OTT"
		Grid(nRiga, E_COLONNA.Nov).Text = "NOV"
		Grid(nRiga, E_COLONNA.Dic).Text = "DIC"
		Grid(nRiga, E_COLONNA.Totale).Text = "TOTALI"
		Grid(nRiga, E_COLONNA.Legenda).Text = "LEGENDA"


		' CType lets the enum-typed loop run up to nColonne. With nColonne = 20 it reaches
		' Legenda.
		For i As E_COLONNA = E_COLONNA.Spazio_inizio To CType(nColonne, E_COLONNA)
			If i = E_COLONNA.Cosa OrElse
				i = E_COLONNA.Um OrElse
				i = E_COLONNA.Totale OrElse
				i = E_COLONNA.Legenda Then Grid_Cella_RigaSinistraNera(nRiga, i)


			If i <> E_COLONNA.Spazio_inizio AndAlso
				i <> E_COLONNA.Spazio_1 AndAlso
				i <> E_COLONNA.Spazio_2 AndAlso
				i <> E_COLONNA.Spazio_3 Then

				Grid_Cella_RigaSopraNera(nRiga, i)
				Grid_Cella_RigaSottoNera(nRiga, i)
				Grid_Cella_RigaDestraNera(nRiga, i)
				Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
			End If
		Next
	End Sub


End Class
