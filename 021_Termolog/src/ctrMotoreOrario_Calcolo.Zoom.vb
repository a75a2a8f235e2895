' Builds the result tab pages of the hourly calculation view on demand and keeps the "dal"/"al"
' date calendars in step with the hourly climate data. RefreshGrafici dispatches on the selected
' tab: it creates each child control once, runs the costly chart builds once behind the SiEnergie,
' SiStatE and SiStatT flags, and raises MostraBilancioEnergetico or MostraCalibrazione, whose
' handlers here fill grids and charts. The zoom helpers move the calendars to a day, a
' Monday-based week, a month or the whole period. They clamp to dateStart/dateEnd and check the
' hour index from gotoChart against climate.Length. The energy-signature control is built around a
' diagnosis object that is created from the project and then replaced by a saved XML file when one
' exists.
Imports TERMOLOG.Archivi

Partial Public Class ctrMotoreOrario_Calcolo
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Handler signatures for the events of this control; the balance, calibration, signature and
    ''' reload handlers further down subscribe to them through Handles Me.
    ''' </summary>
    Public Delegate Sub MostraBilancioEnergeticoEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub MostraCalibrazioneEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub creaControlloFirmaEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ricaricaFirmaEventHandler()
    Public Delegate Sub setProgressBarcallBack(ByVal valore As Integer)

	''' <summary>
	''' The Description attributes hold the display text; for Umidita it reads "Umidificazione", so
	''' the text cannot be derived from the member name.
	''' </summary>
	Public Enum E_TIPO_GRAFICO
		<ComponentModel.Description("Temperatura")> Temperatura
		<ComponentModel.Description("Energia")> Energia
		<ComponentModel.Description("Umidificazione")> Umidita
		<ComponentModel.Description("Irradianza")> Irradianza
		<ComponentModel.Description("Umidità specifica")> UmiditaSpecifica
		<ComponentModel.Description("Nessuno")> Nessuno
	End Enum

    ''' <summary>
    ''' Created only on the first call; later calls return at once, so the statistics page always
    ''' holds a single instance docked to fill it.
    ''' </summary>
    Private Sub interfaccia_CreaControlloStatP()
        On Error Resume Next
        If ctrMotoreOrario_StatP1 IsNot Nothing Then Exit Sub

        ctrMotoreOrario_StatP1 = New Termolog.ctrMotoreOrario_StatP
        ctrMotoreOrario_StatP1.Dock = System.Windows.Forms.DockStyle.Fill
        TabPageStat.Controls.Add(ctrMotoreOrario_StatP1)
    End Sub

    Private Sub interfaccia_CreaControlloStatT()
        On Error Resume Next
        If ctrMotoreOrario_StatT1 IsNot Nothing Then Exit Sub

        ctrMotoreOrario_StatT1 = New Termolog.ctrMotoreOrario_StatT
        ctrMotoreOrario_StatT1.Dock = System.Windows.Forms.DockStyle.Fill
        TabPageTemperature.Controls.Add(ctrMotoreOrario_StatT1)
    End Sub

	''' <summary>
	''' Copies today's date and both selection ranges from the main calendars so the probe chart
	''' opens on the same window the user was viewing.
	''' </summary>
	Private Sub interfaccia_CreaControlloSonde()
		On Error Resume Next
		If ctrMotoreOrario_GraficoSonda IsNot Nothing Then Exit Sub

		ctrMotoreOrario_GraficoSonda = New Termolog.ctrMotoreOrario_Sonda
		ctrMotoreOrario_GraficoSonda.Dock = System.Windows.Forms.DockStyle.Fill
		ctrMotoreOrario_GraficoSonda.CalendarSondeDal.TodayDate = CalendarDal.TodayDate
		ctrMotoreOrario_GraficoSonda.CalendarSondeAl.TodayDate = CalendarAl.TodayDate
		ctrMotoreOrario_GraficoSonda.CalendarSondeDal.SelectionStart = CalendarDal.SelectionStart
		ctrMotoreOrario_GraficoSonda.CalendarSondeDal.SelectionEnd = CalendarDal.SelectionEnd
		ctrMotoreOrario_GraficoSonda.CalendarSondeAl.SelectionStart = CalendarAl.SelectionStart
		ctrMotoreOrario_GraficoSonda.CalendarSondeAl.SelectionEnd = CalendarAl.SelectionEnd

		TabPageAdvSonda.Controls.Add(ctrMotoreOrario_GraficoSonda)
	End Sub

	''' <summary>
	''' Copies the 12 monthly values (indexes 0 to 11) into the balance control;
	''' ctrMotH_BilancioEnergie1 must already exist, which RefreshGrafici ensures before raising
	''' MostraBilancioEnergetico.
	''' </summary>
	Public Sub Bilancio_CopiaQH()
		'Copio QH, QC in Termolog.ctrMotHbilancioEnergie
		Dim i As Integer
		For i = 0 To 11
			ctrMotH_BilancioEnergie1.QH_nd(i) = QH_nd(i)
			ctrMotH_BilancioEnergie1.QC_nd(i) = QC_nd(i)
		Next
	End Sub

	Public Sub RefreshGrafici()
		' Questa routine è chiamata solo la prima volta che utilizza Zoom per la prima volta
		' la seconda volta è chiamata dalla routine di TabControlAdv.SelectedIndexChanged
		On Error Resume Next

		' The zone panel is disabled only while the energy balance page is selected.
		PanelZone.Enabled = (TabControlAdv1.SelectedTab.Name <> TabPageEnergie.Name)
		Select Case TabControlAdv1.SelectedTab.Name
			Case TabPageDiagrammi.Name
				Me.GraficoLungo()
			Case TabPageFirmaEnergetica.Name
				ctrFirma1.MotoreOrario = MotoreOrario
				ctrFirma1.New_Load(TERMOLOG.Archivi.ClGlobal.folderTemp)
			Case TabPageCalibrazione.Name
				interfaccia_CreaCalibrazione()

				RaiseEvent MostraCalibrazione(Me, New System.EventArgs)
			Case TabPageEnergie.Name
				interfaccia_CreaControlloBilancio()

				' RaiseEvent runs the handler below synchronously, so QH_nd/QC_nd are summed and
				' copied before GraficoEnergie draws them; SiEnergie limits this to the first
				' visit, while MostraGrafico runs on every visit.
				If Not SiEnergie Then
					RaiseEvent MostraBilancioEnergetico(Me, New System.EventArgs)
					ctrMotH_BilancioEnergie1.GraficoEnergie()
					SiEnergie = True
				End If
				ctrMotH_BilancioEnergie1.MostraGrafico()
			Case TabPageStat.Name
				interfaccia_CreaControlloStatP()
				' Statistics are computed and charted once; returning to the page only redisplays
				' the existing chart.
				If Not SiStatE Then
					ctrMotoreOrario_StatP1.MotoreOrario = MotoreOrario
					ctrMotoreOrario_StatP1.mostraStat()
					ctrMotoreOrario_StatP1.GraficoStat()
					SiStatE = True
				End If
				ctrMotoreOrario_StatP1.MostraGrafico()
			Case TabPageTemperature.Name
				interfaccia_CreaControlloStatT()
				' MotoreOrario is assigned on every visit, but the temperature tables and the
				' under/over hours chart are built only the first time.
				ctrMotoreOrario_StatT1.MotoreOrario = MotoreOrario
				If Not SiStatT Then
					ctrMotoreOrario_StatT1.mostraTemperature()
					ctrMotoreOrario_StatT1.GraficoTemperature()
					ctrMotoreOrario_StatT1.GraficoUnderOverH()
					SiStatT = True
				End If
				ctrMotoreOrario_StatT1.MostraGrafico()
			' The probe page is rebuilt on every visit; the dates are set before ready is True,
			' and only then is the chart drawn.
			Case TabPageAdvSonda.Name
				interfaccia_CreaControlloSonde()
				ctrMotoreOrario_GraficoSonda.MotoreOrario = MotoreOrario
				ctrMotoreOrario_GraficoSonda.Carica_Sonde()
				ctrMotoreOrario_GraficoSonda.dateStart = Me.dateStart
				ctrMotoreOrario_GraficoSonda.dateEnd = Me.dateEnd
				ctrMotoreOrario_GraficoSonda.ready = True
				If UltimaSonda <> "" Then
					UltimaSonda = ""
				End If
				ctrMotoreOrario_GraficoSonda.GraficoLungoSonda()
			Case Else
		End Select
	End Sub

	''' <summary>
	''' Converts a date into an index in the hourly climate array, counting whole days from the date
	''' of climate(0) and multiplying by 24. Example: climate(0) on Jan 1 and data on Jan 3 gives 2
	''' days, 48, or 71 with fineGiorno (last hour of that day). Dates before the first record give
	''' a negative index, which callers treat as out of range. As a side effect it refreshes the
	''' calendar tooltips.
	''' </summary>
	Private Function gotoChart(data As Date, fineGiorno As Boolean) As Integer
		On Error Resume Next

		Dim dataInizioAnno As New Date(MotoreOrario.climate(0).year, MotoreOrario.climate(0).month, MotoreOrario.climate(0).monthday)
		Dim elm As Integer
		' Drops the time of day so DateDiff counts whole calendar days.
		data = data.Date
		elm = CInt(DateDiff(DateInterval.Day, dataInizioAnno, data))
		elm *= 24
		If fineGiorno Then
			elm += 23
		End If
		Me.ToolTip1.SetToolTip(Me.CalendarDal, Me.CalendarDal.SelectionStart.ToLongDateString)
		Me.ToolTip1.SetToolTip(Me.CalendarAl, Me.CalendarAl.SelectionStart.ToLongDateString)
		Return elm
	End Function

	''' <summary>
	''' Collapses both calendars onto a single day; Ready is saved, set False during the changes and
	''' restored to its previous value.
	''' </summary>
	Private Sub Zoom_GoToData(data As Date, ByRef dal As MonthCalendar, ByRef al As MonthCalendar)
		On Error Resume Next
		Dim ready_ As Boolean = Me.Ready
		Me.Ready = False
		dal.TodayDate = data
		dal.SelectionStart = data
		dal.SelectionEnd = data
		al.TodayDate = data
		al.SelectionStart = data
		al.SelectionEnd = data
		Me.Ready = ready_
	End Sub

	''' <summary>
	''' Selects a Monday-based week around data. Example: for Wednesday the 10th, "dal" moves to
	''' Monday the 8th and "al" to Monday the 15th. The end is computed from the possibly clamped
	''' start date.
	''' </summary>
	Private Sub Zoom_GoToSettimana(data As Date, ByRef dal As MonthCalendar, ByRef al As MonthCalendar)
		On Error Resume Next
		Dim ready_ As Boolean = Me.Ready
		Me.Ready = False
		Dim indiceCinque As Integer
		Dim indiceData As Date

		indiceData = data
		' DayOfWeek is 0 for Sunday, so Sunday maps to 6 and every other day to its offset from
		' Monday; for a Monday the value is 0 and "dal" is left as it is.
		Dim Giorni As Integer = data.DayOfWeek
		If Giorni = 0 Then
			Giorni = 6
		Else
			Giorni -= 1
		End If

		If Giorni > 0 Then
			indiceData = indiceData.AddDays(-Giorni)
			If indiceData < dateStart Then indiceData = dateStart
			indiceCinque = Me.gotoChart(indiceData, False)
			' An hour index outside the climate array falls back to the first available date.
			If (indiceCinque < 0) Or (indiceCinque >= MotoreOrario.climate.Length) Then
				Zoom_GoStart(dal)
			Else
				dal.TodayDate = indiceData
				dal.SelectionStart = indiceData
				dal.SelectionEnd = indiceData
			End If
		End If
		indiceData = indiceData.AddDays(7)
		If indiceData > dateEnd Then indiceData = dateEnd
		indiceCinque = Me.gotoChart(indiceData, True)
		' When the end of the week lies beyond the data, "al" goes to dateEnd instead.
		If (indiceCinque < 0) Or (indiceCinque >= MotoreOrario.climate.Length) Then
			Zoom_GoLast(al)
		Else
			al.TodayDate = indiceData
			al.SelectionStart = indiceData
			al.SelectionEnd = indiceData
		End If
		Me.Ready = ready_
	End Sub

	''' <summary>
	''' Selects from the first to the last day of data's month, clamped to dateStart/dateEnd, with
	''' the same out-of-range fallbacks as the week zoom.
	''' </summary>
	Private Sub Zoom_GoToMese(data As Date, ByRef dal As MonthCalendar, ByRef al As MonthCalendar)
		On Error Resume Next
		Dim ready_ As Boolean = Me.Ready
		Me.Ready = False
		Dim nuovaIniziale As Integer
		Dim indiceMese As Date

		indiceMese = New Date(data.Year, data.Month, 1)
		If indiceMese < dateStart Then indiceMese = dateStart
		nuovaIniziale = Me.gotoChart(indiceMese, False)

		If (nuovaIniziale < 0) Or (nuovaIniziale >= MotoreOrario.climate.Length) Then
			Zoom_GoStart(dal)
		Else
			dal.TodayDate = indiceMese
			dal.SelectionStart = indiceMese
			dal.SelectionEnd = indiceMese
		End If
		' DaysInMonth gives the last day, e.g. 29 for February in a leap year; gotoChart is then
		' asked for the last hour of that day.
		indiceMese = New Date(data.Year, data.Month, Date.DaysInMonth(indiceMese.Year, indiceMese.Month))
		If indiceMese > dateEnd Then indiceMese = dateEnd
		nuovaIniziale = Me.gotoChart(indiceMese, True)
		If (nuovaIniziale < 0) Or (nuovaIniziale >= MotoreOrario.climate.Length) Then
			Zoom_GoLast(al)
		Else
			al.TodayDate = indiceMese
			al.SelectionStart = indiceMese
			al.SelectionEnd = indiceMese
		End If
		Me.Ready = ready_
	End Sub

	''' <summary>
	''' Shows the whole period by moving "al" to dateEnd and "dal" to dateStart.
	''' </summary>
	Private Sub ZoomTutto(ByRef dal As MonthCalendar, ByRef al As MonthCalendar)
		On Error Resume Next
		Zoom_GoLast(al)
		Zoom_GoStart(dal)
	End Sub

	Private Sub Zoom_GoStart(ByRef dal As MonthCalendar)
		On Error Resume Next
		Dim ready_ As Boolean = Me.Ready
		Me.Ready = False
		dal.TodayDate = dateStart
		dal.SelectionStart = dateStart
		dal.SelectionEnd = dateStart
		Me.Ready = ready_
	End Sub
	''' <summary>
	''' Moves "al" to dateEnd, keeping Ready as it was before the call.
	''' </summary>
	Private Sub Zoom_GoLast(ByRef al As MonthCalendar)
		On Error Resume Next
		Dim ready_ As Boolean = Me.Ready
		Me.Ready = False
		Dim len As Integer = MotoreOrario.climate.Length - 1
		al.TodayDate = dateEnd
		al.SelectionStart = dateEnd
		al.SelectionEnd = dateEnd
		Me.Ready = ready_
	End Sub

	''' <summary>
	''' After moving both calendars to the date, MostraDati redraws the data for the new range.
	''' </summary>
	Private Sub GoToData_NelGrafico(data As Date, ByRef dal As MonthCalendar, ByRef al As MonthCalendar)
		On Error Resume Next
		Zoom_GoToData(data, dal, al)
		Me.MostraDati()
	End Sub

	''' <summary>
	''' Page changes are refused while PanelMaiCalcolato is visible; the message tells the user a
	''' calculation must be run first.
	''' </summary>
	Private Sub TabControlAdv1_SelectedIndexChanging(sender As Object, args As Syncfusion.Windows.Forms.Tools.SelectedIndexChangingEventArgs) Handles TabControlAdv1.SelectedIndexChanging
		If PanelMaiCalcolato.Visible Then
			MsgBox("Prima di selezionare una delle pagine, devi aver fatto un calcolo", MsgBoxStyle.Information, My.Resources.Attenzione)
			args.Cancel = True
		End If
	End Sub

	''' <summary>
	''' Builds the primary energy grid in kWh and fits the grid height to its row count times the
	''' height of row 1. It then sums monthly heating and cooling needs over every heated zone,
	''' dividing each value by 3.6 (36 becomes 10).
	''' </summary>
	Private Sub CtrMotoreOrario_Calcolo1_MostraBilancioEnergetico(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MostraBilancioEnergetico
		On Error Resume Next
		Me.Cursor = Cursors.WaitCursor
		Energia_Primaria = New clGriglia_EnergiaPrimaria(TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, True, Me.GrigliaEnergie, Nothing, "", False, False, "", False)
		Energia_Primaria.Setta_Um(clGriglia_Base.E_UM.kWh)
		Energia_Primaria.CreazioneTabelle()
		Me.GrigliaEnergie.Height = Me.GrigliaEnergie.RowCount * Me.GrigliaEnergie.RowHeights(1)

		If Energia_Primaria.Salvataggio_DettagliInvolucro.outINV_ZoneRiscaldate IsNot Nothing Then
			' Both arrays are cleared first, so raising the event again does not add the zones a
			' second time.
			Array.Clear(QH_nd, 0, 12)
			Array.Clear(QC_nd, 0, 12)
			For Each Zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Energia_Primaria.Salvataggio_DettagliInvolucro.outINV_ZoneRiscaldate
				For i As Short = 0 To 11
					QH_nd(i) += Zona.outINV.risultatiH.QH_nd(i) / 3.6
					QC_nd(i) += Zona.outINV.risultatiC.QC_nd(i) / 3.6
				Next
			Next
			Me.Bilancio_CopiaQH()

		End If
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' Runs only for dynamic hourly projects: it fills the model calibration grid, then gives one
	''' grid to each used fuel, up to three, each tied to that fuel's category.
	''' </summary>
	Private Sub CtrMotoreOrario_Calcolo1_MostraCalibrazione(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MostraCalibrazione
		On Error Resume Next
		If TERMOLOG.Archivi.ClGlobal.prog.IsDinamicoOrario Then
			Calibrazione_Modello = New clGriglia_CalibrazioneDiagnosi(Nothing, "", TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, Me.GrigliaCalibrazioneModello, Nothing)
			Calibrazione_Modello.Setta_Um(clGriglia_Base.E_UM.kWh)
			Calibrazione_Modello.CreazioneTabelle()
			Me.GrigliaCalibrazioneModello.Height = Me.GrigliaCalibrazioneModello.RowCount * Me.GrigliaCalibrazioneModello.RowHeights(1)

			Dim Cc As New clCollezioneCombustibili
			Cc.CaricaCombustibiliUsati(TERMOLOG.Archivi.ClGlobal.edificio, True, True, False)

			CalibrazioneComb1 = New clGriglia_CalibrazioneDiagnosi(Nothing, "", TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, Me.GrigliaCombu1, Nothing)
			CalibrazioneComb1.QualeComb = Cc(0).Categoria
			If Cc.Count > 1 Then
				CalibrazioneComb2 = New clGriglia_CalibrazioneDiagnosi(Nothing, "", TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, Me.GrigliaCombu2, Nothing)
				CalibrazioneComb2.QualeComb = Cc(1).Categoria
			End If
			If Cc.Count > 2 Then
				CalibrazioneComb3 = New clGriglia_CalibrazioneDiagnosi(Nothing, "", TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, Me.GrigliaCombu3, Nothing)
				CalibrazioneComb3.QualeComb = Cc(2).Categoria
			End If

			'---------------------------------------------------------------------------------------------------------------
			' Versione con combustibile su griglie separati e chart su tab separate
			Dim trovatoComb1 As Boolean = True
			CalibrazioneComb1.CreazioneTabelleCombustibili()
			If Cc.Count > 1 Then
				CalibrazioneComb2.CreazioneTabelleCombustibili()
			End If
			Dim trovatoComb2 As Boolean = Cc.Count > 1
			If Cc.Count > 2 Then
				CalibrazioneComb3.CreazioneTabelleCombustibili()
			End If
			Dim trovatoComb3 As Boolean = Cc.Count > 2
			Me.SistemaGriglie()
			' DoEvents processes pending UI messages before GraficoCalibrazione, which sizes every
			' chart from GrigliaCombu1.Height.
			Application.DoEvents()
			Me.GraficoCalibrazione()
		End If
	End Sub

	''' <summary>
	''' Draws up to three calibration charts, one per fuel grid, each written to its own HTML file
	''' in the temp folder. For every fuel category that has consumption data in that grid,
	''' calculated values and bills become two column series.
	''' </summary>
	Private Sub GraficoCalibrazione()
		On Error Resume Next
		Dim Grafico As TERMOLOG.Strumenti.Chart.ctrChartJS = Nothing
		Dim labels As New List(Of String)
		Dim histo As New Dictionary(Of String, List(Of Double))    ' Valori
		Dim nomeSeries As New Dictionary(Of String, String)
		Dim descCombustibile As New List(Of TERMOLOG.Archivi.clCombustibile.E_CATEGORIA)
		Dim descrCate As String = String.Empty
		Chart_comb1.NomeFile = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "CHART_DIAGNOSI_CALIBRAZIONE_1.html")
		Chart_comb2.NomeFile = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "CHART_DIAGNOSI_CALIBRAZIONE_2.html")
		Chart_comb3.NomeFile = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "CHART_DIAGNOSI_CALIBRAZIONE_3.html")
		For re As Integer = 1 To 3
			' Sistemo grafico
			Select Case re
				Case 1
					Grafico = Chart_comb1
				Case 2
					Grafico = Chart_comb2
				Case 3
					Grafico = Chart_comb3
			End Select
			' The lists are shared by the three passes, so they are emptied and the two series set
			' up again for each chart.
			Grafico.SvuotaGrafico()
			Grafico.Height = GrigliaCombu1.Height * 2
			labels.Clear()
			histo.Clear()
			nomeSeries.Clear()
			histo.Add("Calcolato", New List(Of Double))
			nomeSeries.Add("Calcolato", "'#E0B0AE'")
			histo.Add("Bollette", New List(Of Double))
			nomeSeries.Add("Bollette", "'#10627A'")

			Dim channel As List(Of KeyValuePair(Of Integer, Double)) = Nothing
			Dim bollette As List(Of KeyValuePair(Of Integer, Double)) = Nothing

			For Each Categoria_ As TERMOLOG.Archivi.clCombustibile.E_CATEGORIA In [Enum].GetValues(GetType(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA))
				Select Case re
					Case 1
						If CalibrazioneComb1 IsNot Nothing AndAlso CalibrazioneComb1.Consumi(Categoria_) IsNot Nothing Then
							channel = CalibrazioneComb1.Consumi(Categoria_)
							bollette = CalibrazioneComb1.Bollette(Categoria_)
						Else
							Continue For
						End If
					Case 2
						If CalibrazioneComb2 IsNot Nothing AndAlso CalibrazioneComb2.Consumi(Categoria_) IsNot Nothing Then
							channel = CalibrazioneComb2.Consumi(Categoria_)
							bollette = CalibrazioneComb2.Bollette(Categoria_)
						Else
							Continue For
						End If
					Case 3
						If CalibrazioneComb3 IsNot Nothing AndAlso CalibrazioneComb3.Consumi(Categoria_) IsNot Nothing Then
							channel = CalibrazioneComb3.Consumi(Categoria_)
							bollette = CalibrazioneComb3.Bollette(Categoria_)
						Else
							Continue For
						End If
				End Select

				If channel Is Nothing OrElse channel.Count = 0 Then Continue For
				' A category already drawn in an earlier chart is skipped, so each fuel appears in
				' one chart only.
				If descCombustibile.Contains(Categoria_) Then Continue For

				Select Case Categoria_
					Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gas_naturale
						descrCate = My.Resources.Gas_naturale
					Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gasolio
						descrCate = My.Resources.Gasolio
					Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GPL
						descrCate = My.Resources.GPL
					Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Olio_Combustibile
						descrCate = My.Resources.Olio_Combustibile0
					Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida
						descrCate = My.Resources.Biomassa_solida
					Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica
						descrCate = My.Resources.Energia_elettrica0
					Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento
						descrCate = My.Resources.Teleriscaldamento
					Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Carbone
						descrCate = My.Resources.Carbone
					Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
						descrCate = My.Resources.Biomassa_liquida_o_gassosa
					Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
						descrCate = My.Resources.Rifiuti_solidi_urbani
					Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento
						descrCate = My.Resources.Teleraffrescamento
				End Select

				'Creo i valori nell'istogamma
				For Each scriviColumn As KeyValuePair(Of Integer, Double) In channel
					Select Case scriviColumn.Key
						Case 0
							histo("Calcolato").Add(scriviColumn.Value)
							labels.Add("H")
						Case 1
							histo("Calcolato").Add(scriviColumn.Value)
							labels.Add("W")
						Case 2
							histo("Calcolato").Add(scriviColumn.Value)
							labels.Add("C")
						Case 3
							histo("Calcolato").Add(scriviColumn.Value)
							labels.Add("L")
						Case 4
							histo("Calcolato").Add(scriviColumn.Value)
							labels.Add("V")
						Case 5
							histo("Calcolato").Add(scriviColumn.Value)
							labels.Add("T")
						Case Else
							histo("Calcolato").Add(scriviColumn.Value)
							labels.Add("Tot")
					End Select
				Next
				' Bill values carry no labels of their own; they line up with the calculated
				' columns only by position.
				If bollette IsNot Nothing Then
					For Each scriviColumn As KeyValuePair(Of Integer, Double) In bollette
						Select Case scriviColumn.Key
							Case 0
								histo("Bollette").Add(scriviColumn.Value)
							Case 1
								histo("Bollette").Add(scriviColumn.Value)
							Case 2
								histo("Bollette").Add(scriviColumn.Value)
							Case 3
								histo("Bollette").Add(scriviColumn.Value)
							Case 4
								histo("Bollette").Add(scriviColumn.Value)
							Case 5
								histo("Bollette").Add(scriviColumn.Value)
							Case Else
								histo("Bollette").Add(scriviColumn.Value)
						End Select
					Next
				End If
				descCombustibile.Add(Categoria_)
			Next
			' The chart may grow by 200 pixels per label and no wider than this control.
			Grafico.MaximumSize = New Size(Me.Width, labels.Count * 200)
			' The title is descrCate, the name of the last category added.
			Grafico.SetGrafico_ColumnMulti(descrCate, "", "", labels.ToArray, histo, nomeSeries)
			Grafico.CaricaGrafico(False, "", 0.0F)
		Next
		Chart_comb1.Visible = True
		' Charts 2 and 3 are shown only when that many distinct categories were drawn.
		Chart_comb2.Visible = descCombustibile.Count > 1
		Chart_comb3.Visible = descCombustibile.Count > 2
	End Sub

	Private Sub ctrMotoreOrario_Calcolo_creaControlloFirma(sender As Object, e As System.EventArgs) Handles Me.creaControlloFirma
		creaControlloFirmaEnergetica()
	End Sub

	''' <summary>
	''' Ensures a diagnosis exists: it is first filled from the project, then replaced by the saved
	''' file when one is present. The signature control is built only once, and the motor and temp
	''' folder are handed to it after caricaControlloFirma.
	''' </summary>
	Private Sub creaControlloFirmaEnergetica()
		On Error Resume Next

		If pDiagnosi Is Nothing Then
			Diagnosi_Nuova()
			Diagnosi_Carica()
		End If
		If ctrFirma1 Is Nothing Then
			ctrFirma1 = New Termolog.ctrFirmaOrario
			ctrFirma1.Diagnosi = pDiagnosi
			ctrFirma1.BackColor = Color.White
			ctrFirma1.Dock = System.Windows.Forms.DockStyle.Fill
			ctrFirma1.Location = New System.Drawing.Point(0, 26)
			ctrFirma1.Name = "ctrFirma1"
			ctrFirma1.Size = New System.Drawing.Size(804, 300)
			ctrFirma1.TabIndex = 679

			caricaControlloFirma()
			ctrFirma1.MotoreOrario = MotoreOrario
			ctrFirma1.New_Load(TERMOLOG.Archivi.ClGlobal.folderTemp)
		End If
	End Sub

	''' <summary>
	''' Passes the current calculation engine again and reloads the signature from the temp folder.
	''' </summary>
	Private Sub firma_newload() Handles Me.ricaricaFirma
		On Error Resume Next
		ctrFirma1.MotoreOrario = MotoreOrario
		ctrFirma1.New_Load(TERMOLOG.Archivi.ClGlobal.folderTemp)
	End Sub

	''' <summary>
	''' The new diagnosis takes municipality, postal code, province and address from the current
	''' project before Inizializza runs.
	''' </summary>
	Private Sub Diagnosi_Nuova()
		On Error Resume Next
		pDiagnosi = New TERMOLOG.Archivi.DIAGNOSI.clDiagnosi

		pDiagnosi.Comune = TERMOLOG.Archivi.ClGlobal.prog.Comune
		pDiagnosi.CAP = TERMOLOG.Archivi.ClGlobal.prog.istanzaComune.CAP
		pDiagnosi.Provincia = TERMOLOG.Archivi.ClGlobal.prog.istanzaComune.Provincia
		pDiagnosi.Indirizzo = TERMOLOG.Archivi.ClGlobal.prog.Indirizzo
		pDiagnosi.Inizializza(TERMOLOG.Archivi.ClGlobal.prog)
	End Sub

	Private Sub Diagnosi_Carica()
		On Error Resume Next
		' The file name is diagnosi.<building GUID>.xml in the temp folder. When the file exists,
		' a new object loaded from it replaces the one from Diagnosi_Nuova.
		Dim sFileName As String = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "diagnosi." & TERMOLOG.Archivi.ClGlobal.edificio.GUID & ".xml")
		If IO.File.Exists(sFileName) Then
			pDiagnosi = New TERMOLOG.Archivi.DIAGNOSI.clDiagnosi
			pDiagnosi.Carica(sFileName)
		End If

	End Sub

End Class
