' Manages the efficiency part of the heat-pump control. It relabels and shows or hides panels and
' tabs based on pump type, fluid and the endothermic flag, and checks the entered fields and grids
' before they are accepted. It also rebuilds the efficiency and power grids from temperature lists
' chosen in a dialog, and draws grid contents as charts. ControlliCampi checks the visible inputs
' in a fixed order and stops at the first bad one with a message and focus; it hands
' correction-factor grids to ControllaGridCcCd and ControllaGridCc14825. In the grids, row 1 holds
' the hot-side temperatures as column headers and column 0 the cold-side row labels, and the first
' empty row-1 cell ends the used columns.
Imports DevComponents.DotNetBar.Controls
Imports Syncfusion.Windows.Forms

Imports Syncfusion.Windows.Forms.Grid

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Imports System.Math

Imports TERMOLOG.Archivi.clProgetto


Partial Public Class ctrPompaDiCalore
	Inherits UserControl

#Region "Gestione delle tabelle dell'efficienza"

	''' <summary>
	''' Se si selezione il raffrescamento ad aria e poi ad acqua reimposta i fld gestiti da CC
	''' </summary>
	Private Sub Sistema_Cc_Cd(forzaDefault As Boolean)
		On Error Resume Next

		' With forzaDefault the value is treated as 0, so a default is always written; otherwise a
		' default is written only when the field still holds 0. Example: water fluid with txtCc at
		' 0 gives label Cc and 0.9, while air gives label Cd and 0.25.
		Dim Ccd As Double = IIf(forzaDefault, 0, txtCc.Value)

		If Fluido = TERMOLOG.Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua Then
			lblCc.Text = "Cc"
			If Ccd = 0 Then txtCc.Value = 0.9
		Else
			lblCc.Text = "Cd"
			If Ccd = 0 Then txtCc.Value = 0.25
		End If
		' The field stays editable only while its lock is released, whichever default was applied.
		txtCc.Enabled = Not chkCcLock.Locked

	End Sub

	''' <summary>
	''' Absorption pumps and endothermic electric pumps are both labelled GUE, and all other pumps
	''' COP.
	''' </summary>
	Private Sub ScriviCOPoGUE()
		On Error Resume Next

		' The label is rebuilt from its base resource on every call, because the branches below
		' append a suffix with &= and would otherwise stack repeated suffixes.
		LabelCorrezione.Text = My.Resources.Correzione_a_carico_ridotto

		If istanzaGeneratore.TipoPompa = TERMOLOG.Archivi.clPompaDiCalore.E_TipoPompa.Assorbimento Then

			TabPageCOPGUE.Text = My.Resources.Efficienza_G_U_E
			LabelCorrezione.Text &= My.Resources._del_GUE_in_funzione_del_fatto
			lblCOPRisc.Text = My.Resources.Efficienza_G_U_E

		Else
			'Elettrica
			If chkEndotermico.Checked Then
				TabPageCOPGUE.Text = My.Resources.Efficienza_G_U_E
				LabelCorrezione.Text &= My.Resources._del_GUE_in_funzione_del_fatto
				lblCOPRisc.Text = My.Resources.Efficienza_G_U_E
			Else

				'Elettrica
				TabPageCOPGUE.Text = My.Resources.Efficienza_COP

				LabelCorrezione.Text &= My.Resources._del_COP_in_funzione_del_fatto
				lblCOPRisc.Text = My.Resources.Efficienza_COP
			End If

		End If

		' The reduced-load correction label is hidden when the service is C.
		LabelCorrezione.Visible = Not (istanzaGeneratore.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)

	End Sub

	''' <summary>
	''' Both pages are re-added first so the method can run any number of times, then removed as
	''' needed. Non-endothermic pumps lose both pages.
	''' </summary>
	Private Sub TabControlEfficienzaPotenze_Tabs()
		On Error Resume Next

		If Not TabControlPotenze.TabPages.Contains(Me.TabPagePotTermicaUtileACS) Then TabControlPotenze.TabPages.Add(Me.TabPagePotTermicaUtileACS)
		If Not TabControlPotenze.TabPages.Contains(Me.TabPagePotAusiliari) Then TabControlPotenze.TabPages.Add(Me.TabPagePotAusiliari)

		If Not (chkEndotermico.Checked) Then
			TabControlPotenze.TabPages.Remove(Me.TabPagePotTermicaUtileACS)
			TabControlPotenze.TabPages.Remove(Me.TabPagePotAusiliari)
		Else
			' With an endothermic pump, the ACS useful-power page is dropped only when the Tag is
			' explicitly False; a Tag of Nothing keeps it.
			If txtPercentualeRecuperabile.Tag IsNot Nothing Then
				If txtPercentualeRecuperabile.Tag = False Then TabControlPotenze.TabPages.Remove(Me.TabPagePotTermicaUtileACS)
			End If
		End If

	End Sub

	Private Sub TabControlCorrezione_Tabs()
		On Error Resume Next

		' All three correction panels are hidden first, so at most one is visible afterwards, and
		' none when the service is C.
		Me.PanelCC_Cd.Visible = False
		Me.PanelCC.Visible = False
		Me.PanelCC_Endo.Visible = False

		' The AEF panel is decided on its own, independently of the three correction panels.
		Me.PanelAEF.Visible = pProgettoCorrente.IsLombardia AndAlso Not istanzaGeneratore.Serve_C AndAlso istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

		If Not (istanzaGeneratore.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C) Then

			If chkEndotermico.Checked Then
				Me.PanelCC_Endo.Visible = True
			ElseIf istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
				Me.PanelCC_Cd.Visible = True
			Else
				Me.PanelCC.Visible = True
			End If

		End If

	End Sub

	Public Sub CambiaTipoPompa()
		On Error Resume Next

		' Labels are refreshed first, then the correction panels, then the fuel list, so each step
		' sees the current pump type.
		ScriviCOPoGUE()
		TabControlCorrezione_Tabs()
		CaricaCombustibiliNellaCombo()

	End Sub

#End Region

#Region "controlla errori"

	Private Function ControlliCampi(ByRef Errori As String) As Boolean
		On Error Resume Next

		' The index name chosen here is only spliced into the grid error messages further down.
		Dim corr As String = ""
		If istanzaGeneratore.TipoPompa = TERMOLOG.Archivi.clPompaDiCalore.E_TipoPompa.Assorbimento Then
			corr = "GUE"
		ElseIf chkEndotermico.Checked Then
			corr = "GUE"
		Else
			corr = "COP"
		End If

		'Inizializzo il controllo degli errori
		Dim ErroreGriglie As Boolean = False
		' The result stays False unless every check passes and the Return True at the end is
		' reached; each failing check shows one message, focuses the field and exits.
		ControlliCampi = False
		Dim RiepilogoErrori = ""

		'faccio comparire l'errore al giusto Focus
		If txtNome.Text = "" Then
			MsgBox(My.Resources.E_necessario_inserire_il_nome_, vbInformation, "TERMOLOG")
			txtNome.Focus()
			Exit Function
		End If

		' Stops if the control's own validation of its child controls fails.
		If Not Validate() Then Exit Function

		'sezione standard
		If istanzaGeneratore.Serve_W Then
			If Fluido = clPompaDiCalore.E_FluidoPompa.x_aria Then
				MsgBox("Un generatore per ACS non può usare l'aria come fluido", vbInformation, "TERMOLOG")
				cmbTipologia.Focus()
				Exit Function
			End If
		End If

		If ExpandablePanelRISC_Nominale.Visible Then

			If CDbl(txtCOPRisc.TextBox.Value) <= 0 Then
				' The GUE resource text is reused for COP by replacing the word.
				MsgBox(My.Resources.Il_valore_dell_indice_GUE_non_.Replace("GUE", "COP"), vbInformation, "TERMOLOG")
				txtCOPRisc.Focus()
				Exit Function
			End If
			If CDbl(txtPnominale.TextBox.Value) <= 0 Then
				MsgBox(My.Resources.Il_valore_della_potenza_nomina, vbInformation, "TERMOLOG")
				txtPnominale.Focus()
				Exit Function
			End If

		End If

		If ExpandablePanelRISC_Potenze.Visible Then
			If Me.RadioButtonCalcoloSemplificato.Checked Then
				If CDbl(txtCOPRiscsempl.Value) <= 0 Then
					MsgBox(My.Resources.Il_valore_dell_indice_GUE_non_.Replace("GUE", "COP"), vbInformation, "TERMOLOG")
					' The lock is released so the user can correct the simplified value that was
					' just rejected.
					chkSemplificatoLock.Locked = False
					txtCOPRiscsempl.Focus()
					Exit Function
				End If
				If CDbl(txtPsempl.Value) <= 0 Then
					MsgBox(My.Resources.Il_valore_della_potenza_nomina, vbInformation, "TERMOLOG")
					chkSemplificatoLock.Locked = False
					txtPsempl.Focus()
					Exit Function
				End If

			End If
		End If

		If istanzaGeneratore.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
			'raffrescamento
			If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
				If CDbl(txtGUERaff.TextBox.Value) <= 0 Then
					MsgBox(My.Resources.Il_valore_dell_indice_GUE_non_, vbInformation, "TERMOLOG")
					txtGUERaff.Focus()
					Exit Function
				End If

				If chkImponiCdRaff.Checked Then
					If CDbl(txtCdRaff.Value) <= 0 Then
						MsgBox("Il fattore di correzione del Cd non può essere nullo o negativo.", vbInformation, "TERMOLOG")
						txtCdRaff.Focus()
						Exit Function
					End If
				End If

			End If

			' The nominal cooling power is required for service C whatever the category.
			If CDbl(txtPMacchinaFrigo.TextBox.Value) <= 0 Then
				MsgBox(My.Resources.Il_valore_della_potenza_nomina, vbInformation, "TERMOLOG")
				txtPMacchinaFrigo.Focus()
				Exit Function
			End If

		End If

		If PanelCaricoMinimoModulazione.Visible Then
			If CDbl(txtCaricoMinimoMod.Value) <= 0 Then
				MsgBox(My.Resources.Il_valore_del_carico_minimo_di, vbInformation, "TERMOLOG")
				txtCaricoMinimoMod.Focus()
				Exit Function
			End If
		End If

		'controllo pompa endotermico potenza recuperabile
		If PanelSiEndotermico.Visible Then
			If chkEndotermico.Checked Then
				If CDbl(txtPercentualeRecuperabile.Value) <= 0 AndAlso txtPercentualeRecuperabile.Enabled Then
					MsgBox(My.Resources.Il_valore_della_potenza_termic, vbInformation, "TERMOLOG")
					txtPercentualeRecuperabile.Focus()
					Exit Function
				End If
			End If
		End If

		If Not (istanzaGeneratore.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C) Then
			' The cut-off minimum temperature may equal the minimum temperature but not be lower.
			If CDbl(txtTCutOffmin.Value) < CDbl(txtTMin.Value) Then
				MsgBox(My.Resources.Il_valore_della_T_minima_di_cu, vbInformation, "TERMOLOG")
				txtTCutOffmin.Focus()
				Exit Function
			End If
		End If

		If Not chkEndotermico.Checked Then
			'Efficienza Termica/GUE & Potenza global utile
			'********************************************************************************************************************************************************************
			If gridCopGue.Enabled AndAlso gridCopGue.Visible Then
				' Data rows start at 2 because row 1 holds the headers; each cell is reset to
				' white first, so red marks from an earlier run are cleared. Accepted range is
				' above 0 up to 10: 10 passes, 10.01 fails.
				For riga = 2 To gridCopGue.RowCount
					For colonna = 1 To gridCopGue.ColCount
						If String.IsNullOrEmpty(gridCopGue(1, colonna).Text) Then Exit For
						gridCopGue(riga, colonna).BackColor = Color.White
						Dim num As Double = CDbl(gridCopGue(riga, colonna).Text)
						If num <= 0 Then
							gridCopGue(riga, colonna).BackColor = Color.Red
							ErroreGriglie = True
							MsgBox(My.Resources.I_valori_dell_efficienza & corr & My.Resources._devono_essere_maggiori_di_0_C, vbInformation, "TERMOLOG")
							gridCopGue.Focus()
							Exit For
						ElseIf num > 10 Then
							gridCopGue(riga, colonna).BackColor = Color.Red
							ErroreGriglie = True
							MsgBox(My.Resources.I_valori_dell_efficienza & corr & My.Resources._devono_essere_minori_di_10, vbInformation, "TERMOLOG")
							gridCopGue.Focus()
							Exit For
						End If
					Next
					' The inner Exit For leaves only the column loop, so the flag is needed to
					' stop the row loop too.
					If ErroreGriglie Then Exit For
				Next
				If ErroreGriglie Then Exit Function
			End If

			If gridPutile.Enabled AndAlso gridPutile.Visible Then
				For riga = 2 To gridPutile.RowCount
					For colonna = 1 To gridPutile.ColCount
						If String.IsNullOrEmpty(gridPutile(1, colonna).Text) Then Exit For
						gridPutile(riga, colonna).BackColor = Color.White
						Dim num As Double = CDbl(gridPutile(riga, colonna).Text)
						If num <= 0 Then
							gridPutile(riga, colonna).BackColor = Color.Red
							ErroreGriglie = True
							MsgBox(My.Resources.I_valori_di_Potenza_Utile_devo, vbInformation, "TERMOLOG")
							gridPutile.Focus()
							Exit For
						End If
					Next
					If ErroreGriglie Then Exit For
				Next
				If ErroreGriglie Then Exit Function
			End If

		End If

		' Endothermic generators skip the correction-grid checks entirely.
		If istanzaGeneratore.boolEndotermico Then

		Else

			'fatto caricamento nelle griglie
			'controlli validita' solo Cc/Cd o solo Cc
			If istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Assorbimento Then
				' For absorption pumps only the Cd grid is checked, and only while its panel is
				' visible.
				If PanelCC_Cd.Visible Then
					If Not ControllaGridCcCd(gridCd) Then ErroreGriglie = True
				End If
				If ErroreGriglie Then Exit Function
			Else
				If PanelCC.Visible Then
					If gridCc.Visible Then
						If Not ControllaGridCcCd(gridCc) Then ErroreGriglie = True
					End If

					' The standard and 14825 grids each have their own rules, and both are checked
					' if both are visible.
					If grid14825.Visible Then
						If Not ControllaGridCc14825(grid14825) Then ErroreGriglie = True
					End If

				End If
				If ErroreGriglie Then Exit Function
			End If

		End If

		If PanelEER.Visible Then
			'check tabella EER
			For riga = 1 To gridEER.RowCount
				' In reversible-only cooling mode only the first EER row is checked.
				If riga > 1 AndAlso cmbFunzionamentoPompa_RAFF.Text = clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(clPompaDiCalore.E_RAFF_Funzionamento.SoloReversibile) Then
					Exit For
				End If

				' OrElse stops at non-numeric text, so CDbl only runs on numeric cells.
				If Not IsNumeric(gridEER(riga, 2).Text) OrElse CDbl(gridEER(riga, 2).CellValue) <= 0 Then
					MsgBox(My.Resources.I_valori_di_EER_devono_essere_, vbInformation, "TERMOLOG")
					gridEER.Focus()
					Exit Function
				End If
			Next

		End If

		Return True

	End Function

	''' <summary>
	''' Checks only row 1 of each column against the range 0 to 1 inclusive, so 0 and 1 pass and 1.2
	''' fails; a disabled grid always passes. The message takes its factor name from cell (1,0).
	''' </summary>
	Private Function ControllaGridCcCd(dove As GridControl) As Boolean
		'controllo che Cd o Cc siano > al Cd o Cc minimo di normativa
		On Error Resume Next

		If dove.Enabled Then
			Dim tit As String = dove(1, 0).Text
			For colonna = 1 To dove.ColCount
				dove(1, colonna).BackColor = Color.White
				Dim num As Double = CDbl(dove(1, colonna).CellValue)
				If num < 0 Then
					dove(1, colonna).BackColor = Color.Red
					MsgBox(My.Resources.I_valori_di_correzione_del_fat & tit & My.Resources._devono_essere_0_Controlla_la_, vbInformation, "TERMOLOG")
					dove.Focus()
					Return False
				ElseIf num > 1 Then
					dove(1, colonna).BackColor = Color.Red
					MsgBox(My.Resources.I_valori_di_correzione_del_fat & tit & " devono essere < 1. Controlla la tabella.", vbInformation, "TERMOLOG")
					dove.Focus()
					Return False
				End If
			Next
		End If
		Return True
	End Function

	''' <summary>
	''' Scans column by column, rows 2 onward; empty or non-numeric cells count as 0 and fail. Row 6
	''' (CR) must also be at most 1 and row 7 (fCop) below 10, while rows 2 to 5 and any later rows
	''' need only be positive; rows after 7 fail without a message.
	''' </summary>
	Private Function ControllaGridCc14825(dove As GridControl) As Boolean
		'controllo che Cd o Cc siano > al Cd o Cc minimo di normativa
		On Error Resume Next

		If dove.Enabled Then

			Dim tit As String = "fCop"
			For colonna = 1 To dove.ColCount
				For riga = 2 To dove.RowCount
					dove(riga, colonna).BackColor = Color.White
					Dim value As Decimal = 0
					If Not String.IsNullOrEmpty(dove(riga, colonna).Text) AndAlso IsNumeric(dove(riga, colonna).Text) Then
						value = CDec(dove(riga, colonna).CellValue)
					End If

					If value <= 0 Then
						dove(riga, colonna).BackColor = Color.Red
						Select Case riga
							Case 2 : MsgBox("Il fattore di carico PLR non può essere nullo o negativo.", vbInformation, "TERMOLOG")
							Case 3 : MsgBox(My.Resources.Il_valore_della_potenza_nomina, vbInformation, "TERMOLOG")
							Case 4, 5 : MsgBox(My.Resources.Il_valore_dell_indice_GUE_non_.Replace("GUE", "COP"), vbInformation, "TERMOLOG")
							Case 6 : MsgBox("Il fattore di carico CR non può essere nullo o negativo.", vbInformation, "TERMOLOG")
							Case 7 : MsgBox(My.Resources.I_valori_di_correzione_del_fat & tit & My.Resources._devono_essere_0_Controlla_la_, vbInformation, "TERMOLOG")
						End Select
						dove.Focus()
						Return False
					Else
						Select Case riga
							Case 2
							Case 3
							Case 4, 5
							Case 6
								' Example: CR 1 passes, 1.05 is marked red and rejected.
								If value > 1 Then
									dove(riga, colonna).BackColor = Color.Red
									MsgBox("Il fattore di carico CR deve essere < 1. Controlla la tabella.", vbInformation, "TERMOLOG")
									dove.Focus()
									Return False
								End If
							Case 7
								If value >= 10 Then
									dove(riga, colonna).BackColor = Color.Red
									MsgBox(My.Resources.I_valori_di_correzione_del_fat & tit & " devono essere < 10. Controlla la tabella.", vbInformation, "TERMOLOG")
									dove.Focus()
									Return False
								End If
						End Select
					End If
				Next
			Next
		End If
		Return True
	End Function

#End Region

#Region "Griglie"

	''' <summary>
	''' Grids are rebuilt only when the dialog returns OK; otherwise the existing tables stay
	''' untouched.
	''' </summary>
	Private Sub CreazioneRapidaTabelle()
		On Error Resume Next

		Using frm As New TERMOLOG.Archivi.frmPompaDiCalore_Tabella
			If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
				Dim numCaldo As Integer = frm.numCaldo
				Dim numFreddo As Integer = frm.numFreddo

				Dim vettCaldo(numCaldo - 1) As Double
				Dim vettFreddo(numFreddo - 1) As Double

				For i As Integer = 0 To numCaldo - 1
					vettCaldo(i) = frm.Temp_Calda(i)
				Next
				For i As Integer = 0 To numFreddo - 1
					vettFreddo(i) = frm.Temp_Fredda(i)
				Next
				'ordino crescente poi indirizzo sulla griglia ad hoc
				Array.Sort(Of Double)(vettCaldo)
				Array.Sort(Of Double)(vettFreddo)

				initGrid(gridCopGue)
				initGrid(gridPutile)
				initGrid(gridPTU)
				initGrid(gridAUX)


				' At least four columns are kept even when fewer hot temperatures are chosen, for
				' example 2 chosen gives 4 columns. Row count is the cold count plus one for the
				' header row.
				If numCaldo < 4 Then numCaldo = 4
				gridCopGue.ColCount = numCaldo
				gridCopGue.RowCount = numFreddo + 1
				gridPutile.ColCount = numCaldo
				gridPutile.RowCount = numFreddo + 1
				gridPTU.ColCount = numCaldo
				gridPTU.RowCount = numFreddo + 1
				gridAUX.ColCount = numCaldo
				gridAUX.RowCount = numFreddo + 1

				' All four grids get the same shape and axes, so they stay aligned cell by cell.
				' Rows, columns and headers are set before the chart is redrawn and the control is
				' marked modified.
				SistemaRigheTabelleEfficienza(gridCopGue, vettFreddo)
				SistemaRigheTabelleEfficienza(gridPutile, vettFreddo)
				SistemaRigheTabelleEfficienza(gridPTU, vettFreddo)
				SistemaRigheTabelleEfficienza(gridAUX, vettFreddo)

				SistemaColonneTabelleEfficienza(gridCopGue, vettCaldo)
				SistemaColonneTabelleEfficienza(gridPutile, vettCaldo)
				SistemaColonneTabelleEfficienza(gridPTU, vettCaldo)
				SistemaColonneTabelleEfficienza(gridAUX, vettCaldo)

				SistemaHeaderTabelleEfficienza()

				Grafico()

				FlipModificato(True)
			End If

		End Using
	End Sub


#End Region

	Public Sub FlipModificato(Valore As Boolean)
		' While the listener is suspended the flag is left as it is, so changes made during
		' loading are not recorded.
		If dataListener.IsSospeso Then Return
		pModificato = Valore
		' Clearing the flag also resets the listener, so later edits are detected again.
		If Not Valore Then dataListener.ResetListener()
	End Sub

#Region "Cambia modo"

	Public Sub CambiaModo(riscaldamento As Boolean, raffrescamento As Boolean, CombinatoACS As Boolean, soloACS As Boolean)
		ExpandablePanelRAFF.Visible = raffrescamento
		ExpandablePanelRISC_Potenze.Visible = riscaldamento

		ExpandablePanelRISC_Nominale.Visible = riscaldamento
		' The nominal panel is hidden for certification-only projects in Lombardy that are not
		' SuperBonus, even when heating is on.
		If pProgettoCorrente.SoloCERTIFICAZIONE AndAlso pProgettoCorrente.IsLombardia AndAlso Not pProgettoCorrente.SuperBonus Then ExpandablePanelRISC_Nominale.Visible = False

		If CombinatoACS Then
			ExpandablePanelRISC_Potenze.TitleText = "RISCALDAMENTO e ACS: Efficienza e potenze"
		ElseIf soloACS Then
			ExpandablePanelRISC_Potenze.TitleText = "ACQUA CALDA SANITARIA: Efficienza e potenze"
		Else
			ExpandablePanelRISC_Potenze.TitleText = "RISCALDAMENTO: Efficienza e potenze"
		End If

		' Visibility of the remaining controls is recomputed after the panels change.
		Controlli_Visibili()

	End Sub

#End Region

#Region "Grafico"

	Private Sub Grafico()
		On Error Resume Next

		' The COP/GUE chart is always drawn. The power chart type is the selected tab index plus
		' one, so the tab order must match the enum values of the power charts.
		Grafico(E_TIPO_GRAFICO.CopGue)
		Grafico(TabControlPotenze.SelectedIndex + 1)
	End Sub

	Private Sub Grafico(tipo As E_TIPO_GRAFICO)
		On Error Resume Next

		Select Case tipo
			Case E_TIPO_GRAFICO.CopGue
				Grafico(CtrChartCOPGUE, gridCopGue, TabPageCOPGUE.Text)
			Case E_TIPO_GRAFICO.PUtile
				' graficoMostrato records only which power chart is shown; the COP/GUE chart never
				' changes it.
				graficoMostrato = tipo
				Grafico(CtrChartPU, gridPutile, TabPagePotTermicaUtile.Text)
			Case E_TIPO_GRAFICO.PTermicaUtile
				graficoMostrato = tipo
				Grafico(CtrChartPU, gridPTU, TabPagePotTermicaUtileACS.Text)
			Case E_TIPO_GRAFICO.AUX
				graficoMostrato = tipo
				Grafico(CtrChartPU, gridAUX, TabPagePotAusiliari.Text)
		End Select


	End Sub

	Private Sub Grafico(ByRef chart As TERMOLOG.Strumenti.Chart.ctrChartJS, griglia As GridControl, titolo As String)
		On Error Resume Next

		' The chart is emptied first so series from a previous grid do not remain.
		chart.SvuotaGrafico()

		Dim labels As New List(Of String)
		Dim dati As New Dictionary(Of String, Generic.List(Of Double))

		'labels = Freddo in ordinate
		'dati = griglia caldo
		'Riempimento delle labels
		For colonna = 1 To griglia.ColCount
			If String.IsNullOrEmpty(griglia(1, colonna).Text) Then
				Exit For
			Else
				' Each non-empty header becomes one series, keyed with commas turned into dots,
				' for example "35,5" becomes "35.5"; the same conversion below finds the series
				' again.
				Dim l As String = griglia(1, colonna).Text.Replace(",", ".")
				dati.Add(l, New Generic.List(Of Double))
			End If

		Next

		'Riempimento dati associati

		For riga = 2 To griglia.RowCount
			' Cold-side labels come from column 0 of each data row, giving one point per row in
			' every series.
			labels.Add(griglia(riga, 0).Text)
			For colonna = 1 To griglia.ColCount
				If String.IsNullOrEmpty(griglia(1, colonna).Text) Then
					Exit For
				Else
					Dim l As String = griglia(1, colonna).Text.Replace(",", ".")
					If IsNumeric(griglia(riga, colonna).Text) Then
						dati(l).Add(CDbl(griglia(riga, colonna).CellValue))
					Else
						' Non-numeric cells are plotted as 0 so every series keeps the same length
						' as the labels.
						dati(l).Add(0)
					End If
				End If
			Next
		Next

		chart.SetGrafico_PompeDiCalore(titolo, labels.ToArray, dati, True)
		chart.CaricaGrafico(False, "", 0.0F)

		labels.Clear() : labels = Nothing
		dati.Clear() : dati = Nothing

	End Sub

#End Region

End Class
