' Loads and displays the hourly calculation results in this user control: it restores a zone or
' room selection in cmbZone, binds the date calendars to the year of the engine's climate data and
' draws the main chart. New_Load and AggiornaNewLoad2 choose the node. MostraZona calls
' DammiMotore for that zone and then hands dateStart/dateEnd to CalcolaDateDaMotore, calcolaDate
' and AggiornaDateSonde. GraficoLungo reads MotoreOrario for the selected range and builds the
' series. The shared flags Ready and pNoGrafico gate drawing: GraficoLungo draws only when Ready
' is True and pNoGrafico is False, and MostraZona raises Ready once a zone is shown. Most methods
' run under On Error Resume Next, so a failing statement is skipped and execution continues with
' the next.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Termolog.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
Imports Termolog.Archivi.EN_ISO_DIS_52016
Imports Vista.Dialogs
Imports gFile = Termolog.Archivi.ClGlobal

Partial Public Class ctrMotoreOrario_Calcolo
    Inherits UserControl


    ''' <summary>
    ''' Reloads the zone list and restores a zone selection when the control is shown again. It
    ''' returns right after Carica_Zone when Ready is already True, which MostraZona sets at its
    ''' end, so the chart path, tab switch and reselection below run only when Ready is False at
    ''' that point.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        visualizza_Nascondi_TAB()
        Application.DoEvents()

        ' The name of the node selected before Carica_Zone rebuilds the tree is kept so the same
        ' zone can be looked up again afterwards; it stays "" when nothing was selected.
        Dim ultimaZonaSel As String = ""
        If cmbZone.AdvTree.SelectedNode IsNot Nothing Then ultimaZonaSel = cmbZone.AdvTree.SelectedNode.Name

        Carica_Zone()

        If Ready Then Exit Sub

        ' The chart page is written to a fixed HTML file in the temp folder; its existence is
        ' tested at the end to decide whether the "never calculated" panel is shown.
        Me.ChartJS_Diagrammi.NomeFile = System.IO.Path.Combine(gFile.folderTemp, "RISULTATI_CHART_DIAGRAMMA_ORARIO.html")

        ' Only the first 12 entries of QH_nd and QC_nd are zeroed; any elements past index 11 keep
        ' their values.
        Array.Clear(QH_nd, 0, 12)
        Array.Clear(QC_nd, 0, 12)

        ' The temperature and probe tabs are swapped for the diagrams tab before the zone is
        ' reselected.
        If TabControlAdv1.SelectedTab Is TabPageTemperature Or TabControlAdv1.SelectedTab Is TabPageAdvSonda Then
            TabControlAdv1.SelectedTab = TabPageDiagrammi
        End If

        ' pNoGrafico makes GraficoLungo return at once, so the selection changes made from code
        ' below do not each build a chart; it is set back to False once a node has been chosen.
        Me.pNoGrafico = True

        ' The selection is cleared before the lookup; nodoUltima only tells whether the remembered
        ' name still exists in the rebuilt tree.
        Me.cmbZone.AdvTree.SelectedNode = Nothing
        Dim nodoUltima As DevComponents.AdvTree.Node = Me.cmbZone.AdvTree.FindNodeByName(ultimaZonaSel)

        ' The node depends on what the engine was run for. For a building or a room, the
        ' remembered node wins if it still exists; otherwise a building falls back to
        ' SelezionaNodo("", "") and a room to the engine's GUID_UI. A reference zone (ZR) ignores
        ' the remembered node and uses GUIDZona, joined with "_" and LastGUIDLocale when that is
        ' not empty, e.g. "Z1" and "L7" give "Z1_L7".
        Select Case MotoreOrario.CosaCalcolo
            Case E_COSA_CALCOLO_ORARIO.Edificio
                If nodoUltima IsNot Nothing Then
                    SelezionaNodo(ultimaZonaSel, "")
                Else
                    SelezionaNodo("", "")
                End If
            Case E_COSA_CALCOLO_ORARIO.LOCALE
                If nodoUltima IsNot Nothing Then
                    SelezionaNodo(ultimaZonaSel, "")
                Else
                    SelezionaNodo(MotoreOrario.GUID_UI, "")
                End If
            Case E_COSA_CALCOLO_ORARIO.ZR
                If MotoreOrario.LastGUIDLocale = "" Then
                    SelezionaNodo("", MotoreOrario.GUIDZona)
                Else
                    SelezionaNodo("", MotoreOrario.GUIDZona & "_" & MotoreOrario.LastGUIDLocale)
                End If
        End Select

        Me.pNoGrafico = False

        ' With no chart file from a previous run, PanelMaiCalcolato is brought over the other
        ' controls; GraficoLungo hides it again once it draws.
        If Not System.IO.File.Exists(Me.ChartJS_Diagrammi.NomeFile) Then
            Me.PanelMaiCalcolato.Visible = True
            Me.PanelMaiCalcolato.BringToFront()
        Else
            Me.PanelMaiCalcolato.Visible = False
        End If

        If Panel1.Visible = False Then
            Panel1.Visible = True
        End If


    End Sub
    ''' <summary>
    ''' Moves dateStart and dateEnd onto the year of the engine's climate data, keeping month and
    ''' day. It then reapplies them as calendar bounds and resets any calendar selection that is out
    ''' of range, or every selection when cambiodate is True.
    ''' </summary>
    Private Sub calcolaDate(cambiodate As Boolean)
        On Error Resume Next

        ' The year is read from the climate record at index 336; if the array is shorter, the
        ' error is skipped, the year stays 0 and the DateTime constructors below fail too, leaving
        ' dateStart and dateEnd unchanged.
        Dim AnnoDaImpostare As Integer = MotoreOrario.climate(336).year

        ' A day that does not exist in the target year, such as 29 February moved into 2023, makes
        ' the constructor throw; the assignment is then skipped and the old value kept.
        dateStart = New DateTime(AnnoDaImpostare, dateStart.Month, dateStart.Day)
        dateEnd = New DateTime(AnnoDaImpostare, dateEnd.Month, dateEnd.Day)


        ' Called after the year change so MinDate and MaxDate follow the rebased range; its return
        ' value is ignored here because the caller already passed its own flag as cambiodate.
        CalcolaDateDaMotore()

        ' The start calendar keeps its selection only if SelectionStart and TodayDate both lie
        ' within dateStart..dateEnd and cambiodate is False; otherwise all three are set to
        ' dateStart. Example: range 1 Jan–31 Dec 2021 and selection 5 Mar 2019 reset to 1 Jan
        ' 2021.
        If CalendarDal.SelectionStart >= dateStart AndAlso CalendarDal.SelectionStart <= dateEnd AndAlso Not cambiodate AndAlso _
            Not (CalendarDal.TodayDate < dateStart OrElse CalendarDal.TodayDate > dateEnd) Then
        Else
            CalendarDal.TodayDate = dateStart
            CalendarDal.SelectionStart = dateStart
            CalendarDal.SelectionEnd = dateStart
        End If

        ' Same test for the end calendar, which falls back to dateEnd instead of dateStart.
        If CalendarAl.SelectionStart >= dateStart AndAlso CalendarAl.SelectionStart <= dateEnd AndAlso Not cambiodate AndAlso _
            Not (CalendarAl.TodayDate < dateStart OrElse CalendarAl.TodayDate > dateEnd) Then
        Else
            CalendarAl.TodayDate = dateEnd
            CalendarAl.SelectionStart = dateEnd
            CalendarAl.SelectionEnd = dateEnd
        End If

        ' Max() and Min() of tetae_air yield daily records whose Anno, Mese and Giorno build the
        ' dates stored in the Tags of the hottest and coldest day and month links.
        Dim GgMax = MotoreOrario.MediaGiornaliera.tetae_air.Max()
        Dim GgMaxData = New DateTime(GgMax.Anno, GgMax.Mese, GgMax.Giorno)
        LinkGgCaldo.Tag = GgMaxData
        LinkMeseCaldo.Tag = GgMaxData

        Dim GgMin = MotoreOrario.MediaGiornaliera.tetae_air.Min()
        Dim GgMinData = New DateTime(GgMin.Anno, GgMin.Mese, GgMin.Giorno)
        LinkGgFreddo.Tag = GgMinData
        LinkMeseFreddo.Tag = GgMinData
    End Sub
    ''' <summary>
    ''' Switches the view to one zone or room. DammiMotore(guidZona) runs first, so the label, date
    ''' bounds and probe calendars below read MotoreOrario as it stands after that call.
    ''' </summary>
    Private Sub MostraZona(guidZona As String)
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        DammiMotore(guidZona)

        visualizza_Nascondi_TAB()

        ' The label joins "Calcolato: ", the engine's DataCalcolo and the text returned by
        ' dammiGranularitàCalcolo.
        lblDataCalcolo.Text = "Calcolato: " & MotoreOrario.DataCalcolo.ToString & clEN_ISO_DIS_52016.dammiGranularitàCalcolo(MotoreOrario)

        ' The flag is True when CalendarDal's current bounds differ from dateStart/dateEnd;
        ' calcolaDate and AggiornaDateSonde then reset their selections to the new range edges.
        Dim cambioDate = CalcolaDateDaMotore()

        calcolaDate(cambioDate)

        ' The probe calendars are updated only when that control has been created.
        If Me.ctrMotoreOrario_GraficoSonda IsNot Nothing Then
            AggiornaDateSonde(cambioDate)
        End If

        ' These four flags are cleared on every zone switch, as AggiornaNewLoad2 also does.
        SiGrafico = False
        SiEnergie = False
        SiStatE = False
        SiStatT = False

        Me.Cursor = Cursors.Default
        ' Ready is raised only at the end: New_Load returns early when it is True, and
        ' GraficoLungo draws only when it is True.
        Ready = True
    End Sub
    ''' <summary>
    ''' Applies dateStart/dateEnd as MinDate/MaxDate of both main calendars and reports whether the
    ''' range changed; only CalendarDal's old bounds are compared. It has no error handler, so a
    ''' failure reaches the caller.
    ''' </summary>
    Private Function CalcolaDateDaMotore() As Boolean

        Dim cambiata As Boolean = Not CalendarDal.MinDate = dateStart OrElse Not CalendarDal.MaxDate = dateEnd

        ' Bounds are first widened to 1800–2050 so that no narrowing assignment below sets a
        ' MinDate later than the current MaxDate, or a MaxDate earlier than the current MinDate.
        ' Example: moving from 2019 to 2021, setting MinDate 1 Jan 2021 while MaxDate is still 31
        ' Dec 2019 would cross.
        CalendarDal.MinDate = New Date(1800, 1, 1)
        CalendarAl.MinDate = New Date(1800, 1, 1)

        CalendarDal.MaxDate = New Date(2050, 12, 31)
        CalendarAl.MaxDate = New Date(2050, 12, 31)

        CalendarDal.MinDate = dateStart
        CalendarAl.MinDate = dateStart

        CalendarDal.MaxDate = dateEnd
        CalendarAl.MaxDate = dateEnd

        Return cambiata

    End Function
    ''' <summary>
    ''' Gives the probe calendars the same bounds as the main ones. A selection is reset to the
    ''' range edge when it falls outside dateStart..dateEnd or when cambioDate is True; unlike
    ''' calcolaDate, TodayDate is not checked.
    ''' </summary>
    Private Sub AggiornaDateSonde(cambioDate As Boolean)
        On Error Resume Next

        ctrMotoreOrario_GraficoSonda.CalendarSondeDal.MinDate = dateStart
        ctrMotoreOrario_GraficoSonda.CalendarSondeAl.MinDate = dateStart

        ctrMotoreOrario_GraficoSonda.CalendarSondeDal.MaxDate = dateEnd
        ctrMotoreOrario_GraficoSonda.CalendarSondeAl.MaxDate = dateEnd

        If Not (ctrMotoreOrario_GraficoSonda.CalendarSondeDal.SelectionStart >= dateStart AndAlso ctrMotoreOrario_GraficoSonda.CalendarSondeDal.SelectionStart <= dateEnd) OrElse cambioDate Then
            ctrMotoreOrario_GraficoSonda.CalendarSondeDal.TodayDate = dateStart
            ctrMotoreOrario_GraficoSonda.CalendarSondeDal.SelectionStart = dateStart
            ctrMotoreOrario_GraficoSonda.CalendarSondeDal.SelectionEnd = dateStart
        End If

        If Not (ctrMotoreOrario_GraficoSonda.CalendarSondeAl.SelectionStart >= dateStart AndAlso ctrMotoreOrario_GraficoSonda.CalendarSondeAl.SelectionStart <= dateEnd) OrElse cambioDate Then
            ctrMotoreOrario_GraficoSonda.CalendarSondeAl.TodayDate = dateEnd
            ctrMotoreOrario_GraficoSonda.CalendarSondeAl.SelectionStart = dateEnd
            ctrMotoreOrario_GraficoSonda.CalendarSondeAl.SelectionEnd = dateEnd
        End If
    End Sub


    ''' <summary>
    ''' Builds the main chart for the range from CalendarDal to CalendarAl, for the series groups
    ''' chosen in cmbAsse1 and cmbAsse2: hourly values from climate and output_t, or daily
    ''' min/max/average from MediaGiornaliera when the range is long.
    ''' </summary>
    Private Sub GraficoLungo()

        On Error Resume Next

        If Not Ready OrElse pNoGrafico Then Exit Sub

        ' Ready is False while calendars are rebased and copied, so any call to GraficoLungo made
        ' meanwhile returns at the guard; it is raised again before the chart data is built.
        Ready = False

        ' Selections in a year other than the engine's DataStart year are pulled back into the
        ' computed range by calcolaDate(False).
        If CalendarDal.SelectionStart.Year <> MotoreOrario.DataStart.Year OrElse CalendarAl.SelectionStart.Year <> MotoreOrario.DataStart.Year Then
            Call calcolaDate(False)
        End If

        ' The probe calendars mirror the main selection when that control exists.
        If Me.ctrMotoreOrario_GraficoSonda IsNot Nothing Then
            Me.ctrMotoreOrario_GraficoSonda.CalendarSondeDal.SelectionStart = CalendarDal.SelectionStart
            Me.ctrMotoreOrario_GraficoSonda.CalendarSondeDal.SelectionEnd = CalendarDal.SelectionEnd

            Me.ctrMotoreOrario_GraficoSonda.CalendarSondeAl.SelectionStart = CalendarAl.SelectionStart
            Me.ctrMotoreOrario_GraficoSonda.CalendarSondeAl.SelectionEnd = CalendarAl.SelectionEnd
        End If

        PanelMaiCalcolato.Visible = False

        Ready = True

        ' The link shows one date for a single day, otherwise "start → end", e.g. "03 March → 10
        ' March" under an English culture.
        If (CalendarDal.SelectionStart = CalendarAl.SelectionStart) Then
            LinkDaA.Text = CalendarDal.SelectionStart.ToString("dd MMMM")
        Else
            LinkDaA.Text = String.Format("{0} → {1}", CalendarDal.SelectionStart.ToString("dd MMMM"), CalendarAl.SelectionStart.ToString("dd MMMM"))
        End If

        ' The chart is emptied before the schedule check, so a missing or empty schedule leaves an
        ' empty chart.
        Me.ChartJS_Diagrammi.SvuotaGrafico()

        If MotoreOrario.schedule Is Nothing OrElse MotoreOrario.schedule.Length = 0 Then Exit Sub

        ' visibilityGrafico gets ten True values on first use; indices 0–9 are read in the order
        ' of the ten series below, and values already present are kept between calls.
        If Me.visibilityGrafico.Count = 0 Then
            For i As Int16 = 0 To 9
                Me.visibilityGrafico.Add(True)
            Next

        End If

        ' Each series label is the key shared by the colour, visibility and data dictionaries
        ' passed to the chart; colours are quoted rgba strings with opacity 0.5.
        Dim coloriGrafico As New Dictionary(Of String, String)

        Dim visibilityy As New Dictionary(Of String, Boolean)

        Dim opacita As String = "0.5"

        Dim T_esterna = "θe;air (T esterna)"
        coloriGrafico.Add(T_esterna, "'rgba(112, 187, 216, " & opacita & ")'")
        visibilityy.Add(T_esterna, Me.visibilityGrafico(0))

        Dim T_interna_op = "θint;op (T interna operante)"
        coloriGrafico.Add(T_interna_op, "'rgba(255, 102, 0, " & opacita & ")'")
        visibilityy.Add(T_interna_op, Me.visibilityGrafico(1))

        Dim T_interna_mz = "θint;rm  (T interna media radiante)"
        coloriGrafico.Add(T_interna_mz, "'rgba(190, 153, 193, " & opacita & ")'")
        visibilityy.Add(T_interna_mz, Me.visibilityGrafico(2))

        Dim T_interna_a = "θint;a (T interna dell aria)"
        coloriGrafico.Add(T_interna_a, "'rgba(165, 1, 1, " & opacita & ")'")
        visibilityy.Add(T_interna_a, Me.visibilityGrafico(3))

        Dim Fabbisogno_HC_nd = "HC;nd (Fabbisogno di energia)"
        coloriGrafico.Add(Fabbisogno_HC_nd, "'rgba(111, 97, 165, " & opacita & ")'")
        visibilityy.Add(Fabbisogno_HC_nd, Me.visibilityGrafico(4))

        Dim Fi_HU_nd = "Φumidificazione"
        coloriGrafico.Add(Fi_HU_nd, "'rgba(84, 108, 207, " & opacita & ")'")
        visibilityy.Add(Fi_HU_nd, Me.visibilityGrafico(5))

        Dim Fi_DHU_nd = "Φdeumidificazione"
        coloriGrafico.Add(Fi_DHU_nd, "'rgba(0, 153, 102, " & opacita & ")'")
        visibilityy.Add(Fi_DHU_nd, Me.visibilityGrafico(6))

        Dim Radiazione_solare = "Isol (Radiazione solare)"
        coloriGrafico.Add(Radiazione_solare, "'rgba(255, 191, 0, " & opacita & ")'")
        visibilityy.Add(Radiazione_solare, Me.visibilityGrafico(7))

        Dim xint = "xint (Umidità specifica interna)"
        coloriGrafico.Add(xint, "'rgba(255, 191, 0, " & opacita & ")'")
        visibilityy.Add(xint, Me.visibilityGrafico(8))

        Dim H = "H (Umidità esterna) "
        coloriGrafico.Add(H, "'rgba(165, 1, 1, " & opacita & ")'")
        visibilityy.Add(H, Me.visibilityGrafico(9))

        Dim Elemento1 As New Dictionary(Of String, List(Of Double))
        Dim Elemento2 As New Dictionary(Of String, List(Of Double))

        Dim Elemento1Media As New Dictionary(Of String, List(Of Tuple(Of Double, Double, Double)))
        Dim Elemento2Media As New Dictionary(Of String, List(Of Tuple(Of Double, Double, Double)))

        ' gotoChart maps the two selected dates to indices into the hourly arrays; MaxSchedule is
        ' the last valid index of climate.
        Dim StartSchedule As Integer = gotoChart(Me.CalendarDal.SelectionStart, False)
        Dim EndSchedule As Integer = gotoChart(Me.CalendarAl.SelectionStart, True)
        Dim MaxSchedule = MotoreOrario.climate.Length - 1

        ' The division is floating-point: hours 0 to 1511 give 62.96 days and switch to the daily
        ' view, while 0 to 1488 give exactly 62 and stay hourly.
        Dim isGrafico_Semplificato = (EndSchedule - StartSchedule) / 24 > 62

        ' If either index falls outside 0..MaxSchedule, no series is added and the chart is still
        ' set and loaded with empty dictionaries.
        If StartSchedule >= 0 AndAlso EndSchedule >= 0 AndAlso StartSchedule <= MaxSchedule AndAlso EndSchedule <= MaxSchedule Then
            ' cmbAsse1 indices 0–4 pick temperatures, energy need, humidity flows, solar radiation
            ' or humidity; any other index adds no series. Both the hourly list and the daily
            ' tuple list are prepared, and only the one matching the view is filled.
            Select Case cmbAsse1.SelectedIndex
                Case 0 '"Temperature"
                    Elemento1.Add(T_esterna, New List(Of Double))
                    Elemento1.Add(T_interna_op, New List(Of Double))
                    Elemento1.Add(T_interna_mz, New List(Of Double))
                    Elemento1.Add(T_interna_a, New List(Of Double))

                    Elemento1Media.Add(T_esterna, New List(Of Tuple(Of Double, Double, Double)))
                    Elemento1Media.Add(T_interna_op, New List(Of Tuple(Of Double, Double, Double)))
                    Elemento1Media.Add(T_interna_mz, New List(Of Tuple(Of Double, Double, Double)))
                    Elemento1Media.Add(T_interna_a, New List(Of Tuple(Of Double, Double, Double)))
                Case 1   '"Fabbisogni energetici"
                    Elemento1.Add(Fabbisogno_HC_nd, New List(Of Double))
                    Elemento1Media.Add(Fabbisogno_HC_nd, New List(Of Tuple(Of Double, Double, Double)))
                Case 2 '"Flussi di umidità"
                    Elemento1.Add(Fi_HU_nd, New List(Of Double))
                    Elemento1.Add(Fi_DHU_nd, New List(Of Double))

                    Elemento1Media.Add(Fi_HU_nd, New List(Of Tuple(Of Double, Double, Double)))
                    Elemento1Media.Add(Fi_DHU_nd, New List(Of Tuple(Of Double, Double, Double)))
                Case 3 '"Media lineare della radiazione solare"
                    Elemento1.Add(Radiazione_solare, New List(Of Double))
                    Elemento1Media.Add(Radiazione_solare, New List(Of Tuple(Of Double, Double, Double)))
                Case 4 '"Umidità"
                    Elemento1.Add(xint, New List(Of Double))
                    Elemento1.Add(H, New List(Of Double))
                    Elemento1Media.Add(xint, New List(Of Tuple(Of Double, Double, Double)))
                    Elemento1Media.Add(H, New List(Of Tuple(Of Double, Double, Double)))
            End Select

            ' Same groups for the second axis; its dictionaries are separate from the first
            ' axis's, so choosing the same index on both axes does not clash on keys.
            Select Case cmbAsse2.SelectedIndex
                Case 0 '"Temperature"
                    Elemento2.Add(T_esterna, New List(Of Double))
                    Elemento2.Add(T_interna_op, New List(Of Double))
                    Elemento2.Add(T_interna_mz, New List(Of Double))
                    Elemento2.Add(T_interna_a, New List(Of Double))

                    Elemento2Media.Add(T_esterna, New List(Of Tuple(Of Double, Double, Double)))
                    Elemento2Media.Add(T_interna_op, New List(Of Tuple(Of Double, Double, Double)))
                    Elemento2Media.Add(T_interna_mz, New List(Of Tuple(Of Double, Double, Double)))
                    Elemento2Media.Add(T_interna_a, New List(Of Tuple(Of Double, Double, Double)))

                Case 1   '"Fabbisogni energetici"
                    Elemento2.Add(Fabbisogno_HC_nd, New List(Of Double))
                    Elemento2Media.Add(Fabbisogno_HC_nd, New List(Of Tuple(Of Double, Double, Double)))
                Case 2 '"Flussi di umidità"
                    Elemento2.Add(Fi_HU_nd, New List(Of Double))
                    Elemento2.Add(Fi_DHU_nd, New List(Of Double))

                    Elemento2Media.Add(Fi_HU_nd, New List(Of Tuple(Of Double, Double, Double)))
                    Elemento2Media.Add(Fi_DHU_nd, New List(Of Tuple(Of Double, Double, Double)))
                Case 3 '"Media lineare della radiazione solare"
                    Elemento2.Add(Radiazione_solare, New List(Of Double))
                    Elemento2Media.Add(Radiazione_solare, New List(Of Tuple(Of Double, Double, Double)))
                Case 4 '"Umidità"
                    Elemento2.Add(xint, New List(Of Double))
                    Elemento2.Add(H, New List(Of Double))
                    Elemento2Media.Add(xint, New List(Of Tuple(Of Double, Double, Double)))
                    Elemento2Media.Add(H, New List(Of Tuple(Of Double, Double, Double)))

            End Select

            ' Daily view: MediaGiornaliera is read in index order, days before the start date are
            ' skipped and the loop stops at the first day after the end date, so its dates are
            ' taken to be ascending.
            If isGrafico_Semplificato Then
                For i As Integer = 0 To MotoreOrario.MediaGiornaliera.Count - 1
                    Dim giornoSelezionato = MotoreOrario.MediaGiornaliera.Data(i)
                    If giornoSelezionato < Me.CalendarDal.SelectionStart Then Continue For
                    If giornoSelezionato > Me.CalendarAl.SelectionStart Then Exit For

                    With MotoreOrario.MediaGiornaliera
                        Select Case cmbAsse1.SelectedIndex
                            Case 0 '"Temperature"
                                ' Each tuple holds one day's Min, Max and Avg, in that order.
                                Elemento1Media(T_esterna).Add(New Tuple(Of Double, Double, Double)(.tetae_air(i).Min, .tetae_air(i).Max, .tetae_air(i).Avg))
                                Elemento1Media(T_interna_op).Add(New Tuple(Of Double, Double, Double)(.tetaint_op(i).Min, .tetaint_op(i).Max, .tetaint_op(i).Avg))
                                Elemento1Media(T_interna_mz).Add(New Tuple(Of Double, Double, Double)(.tetaint_rm(i).Min, .tetaint_rm(i).Max, .tetaint_rm(i).Avg))
                                Elemento1Media(T_interna_a).Add(New Tuple(Of Double, Double, Double)(.tetaint_a(i).Min, .tetaint_a(i).Max, .tetaint_a(i).Avg))
                            Case 1   '"Fabbisogni energetici"
                                Elemento1Media(Fabbisogno_HC_nd).Add(New Tuple(Of Double, Double, Double)(.FiHC_nd(i).Min, .FiHC_nd(i).Max, .FiHC_nd(i).Avg))
                            Case 2 '"Flussi di umidità"
                                Elemento1Media(Fi_HU_nd).Add(New Tuple(Of Double, Double, Double)(.FiHUM_nd(i).Min, .FiHUM_nd(i).Max, .FiHUM_nd(i).Avg))
                                Elemento1Media(Fi_DHU_nd).Add(New Tuple(Of Double, Double, Double)(.FiDHU_nd(i).Min, .FiDHU_nd(i).Max, .FiDHU_nd(i).Avg))
                            Case 3 '"Media lineare della radiazione solare"
                                Elemento1Media(Radiazione_solare).Add(New Tuple(Of Double, Double, Double)(.I_sol_H(i).Min, .I_sol_H(i).Max, .I_sol_H(i).Avg))
                            Case 4 '"Umidità"
                                ' xint is scaled by 1000 in both views, e.g. 0.0085 is charted as
                                ' 8.5; the daily view reads MediaGiornaliera.xint, the hourly view
                                ' output_t(i).xint_local.
                                Elemento1Media(xint).Add(New Tuple(Of Double, Double, Double)(.xint(i).Min * 1000, .xint(i).Max * 1000, .xint(i).Avg * 1000))
                                Elemento1Media(H).Add(New Tuple(Of Double, Double, Double)(.H(i).Min, .H(i).Max, .H(i).Avg))
                        End Select

                        Select Case cmbAsse2.SelectedIndex
                            Case 0 '"Temperature"
                                Elemento2Media(T_esterna).Add(New Tuple(Of Double, Double, Double)(.tetae_air(i).Min, .tetae_air(i).Max, .tetae_air(i).Avg))
                                Elemento2Media(T_interna_op).Add(New Tuple(Of Double, Double, Double)(.tetaint_op(i).Min, .tetaint_op(i).Max, .tetaint_op(i).Avg))
                                Elemento2Media(T_interna_mz).Add(New Tuple(Of Double, Double, Double)(.tetaint_rm(i).Min, .tetaint_rm(i).Max, .tetaint_rm(i).Avg))
                                Elemento2Media(T_interna_a).Add(New Tuple(Of Double, Double, Double)(.tetaint_a(i).Min, .tetaint_a(i).Max, .tetaint_a(i).Avg))
                            Case 1   '"Fabbisogni energetici"
                                Elemento2Media(Fabbisogno_HC_nd).Add(New Tuple(Of Double, Double, Double)(.FiHC_nd(i).Min, .FiHC_nd(i).Max, .FiHC_nd(i).Avg))
                            Case 2 '"Flussi di umidità"
                                Elemento2Media(Fi_HU_nd).Add(New Tuple(Of Double, Double, Double)(.FiHUM_nd(i).Min, .FiHUM_nd(i).Max, .FiHUM_nd(i).Avg))
                                Elemento2Media(Fi_DHU_nd).Add(New Tuple(Of Double, Double, Double)(.FiDHU_nd(i).Min, .FiDHU_nd(i).Max, .FiDHU_nd(i).Avg))
                            Case 3 '"Media lineare della radiazione solare"
                                Elemento2Media(Radiazione_solare).Add(New Tuple(Of Double, Double, Double)(.I_sol_H(i).Min, .I_sol_H(i).Max, .I_sol_H(i).Avg))
                            Case 4 '"Umidità"
                                Elemento2Media(xint).Add(New Tuple(Of Double, Double, Double)(.xint(i).Min * 1000, .xint(i).Max * 1000, .xint(i).Avg * 1000))
                                Elemento2Media(H).Add(New Tuple(Of Double, Double, Double)(.H(i).Min, .H(i).Max, .H(i).Avg))
                        End Select
                    End With

                Next
            Else
                ' Hourly view: both bounds are inclusive, and the same index i reads climate for
                ' outdoor values and output_t for computed indoor values.
                For i As Integer = StartSchedule To EndSchedule

                    Select Case cmbAsse1.SelectedIndex
                        Case 0 '"Temperature"
                            Elemento1(T_esterna).Add(MotoreOrario.climate(i).tetae_air)
                            Elemento1(T_interna_op).Add(MotoreOrario.output_t(i).tetaint_op)
                            Elemento1(T_interna_mz).Add(MotoreOrario.output_t(i).tetaint_rm)
                            Elemento1(T_interna_a).Add(MotoreOrario.output_t(i).tetaint_a)
                        Case 1   '"Fabbisogni energetici"
                            Elemento1(Fabbisogno_HC_nd).Add(MotoreOrario.output_t(i).FiHC_nd)
                        Case 2 '"Flussi di umidità"
                            Elemento1(Fi_HU_nd).Add(MotoreOrario.output_t(i).FiHUM_nd)
                            Elemento1(Fi_DHU_nd).Add(MotoreOrario.output_t(i).FiDHU_nd)
                        Case 3 '"Media lineare della radiazione solare"
                            Elemento1(Radiazione_solare).Add(MotoreOrario.climate(i).I_sol_H)
                        Case 4 '"Umidità"
                            Elemento1(xint).Add(MotoreOrario.output_t(i).xint_local * 1000)
                            Elemento1(H).Add(MotoreOrario.climate(i).H)
                    End Select

                    Select Case cmbAsse2.SelectedIndex
                        Case 0 '"Temperature"
                            Elemento2(T_esterna).Add(MotoreOrario.climate(i).tetae_air)
                            Elemento2(T_interna_op).Add(MotoreOrario.output_t(i).tetaint_op)
                            Elemento2(T_interna_mz).Add(MotoreOrario.output_t(i).tetaint_rm)
                            Elemento2(T_interna_a).Add(MotoreOrario.output_t(i).tetaint_a)
                        Case 1   '"Fabbisogni energetici"
                            Elemento2(Fabbisogno_HC_nd).Add(MotoreOrario.output_t(i).FiHC_nd)
                        Case 2 '"Flussi di umidità"
                            Elemento2(Fi_HU_nd).Add(MotoreOrario.output_t(i).FiHUM_nd)
                            Elemento2(Fi_DHU_nd).Add(MotoreOrario.output_t(i).FiDHU_nd)
                        Case 3 '"Radiazione solare"
                            Elemento2(Radiazione_solare).Add(MotoreOrario.climate(i).I_sol_H)
                        Case 4 '"Umidità"
                            Elemento2(xint).Add(MotoreOrario.output_t(i).xint_local * 1000)
                            Elemento2(H).Add(MotoreOrario.climate(i).H)
                    End Select

                Next
            End If
        End If

        Dim etichettaAsse1 As String = Me.cmbAsse1.Text

        ' The title adds the second axis only when it differs from the first and its index is not
        ' 5, e.g. "Temperature e Umidità"; index 5 also adds no series.
        If cmbAsse2.SelectedIndex <> cmbAsse1.SelectedIndex AndAlso cmbAsse2.SelectedIndex <> 5 Then etichettaAsse1 &= " e " & Me.cmbAsse2.Text

        ' The daily view passes the tuple dictionaries to SetGrafico_OrarioSemplificato, the
        ' hourly view the value lists to SetGrafico_Orario; both also get the two axis indices and
        ' the shared colour and visibility maps.
        If isGrafico_Semplificato Then
            ChartJS_Diagrammi.SetGrafico_OrarioSemplificato(etichettaAsse1, Me.CalendarDal.SelectionStart, Me.CalendarAl.SelectionStart, Elemento1Media, cmbAsse1.SelectedIndex, Elemento2Media, cmbAsse2.SelectedIndex,
                                                            coloriGrafico, visibilityy, False)

        Else
            ChartJS_Diagrammi.SetGrafico_Orario(etichettaAsse1, Me.CalendarDal.SelectionStart, Me.CalendarAl.SelectionStart, Elemento1, cmbAsse1.SelectedIndex, Elemento2, cmbAsse2.SelectedIndex,
                                    coloriGrafico, visibilityy, False)
        End If

        ChartJS_Diagrammi.CaricaGrafico(False, "", 0.0F)

        ' The dictionaries are cleared only after CaricaGrafico, since SetGrafico_* were given
        ' these same objects.
        coloriGrafico.Clear()
        coloriGrafico = Nothing
        visibilityy.Clear()
        visibilityy = Nothing

        Elemento1.Clear()
        Elemento1 = Nothing
        Elemento2.Clear()
        Elemento2 = Nothing

        Elemento1Media.Clear()
        Elemento1Media = Nothing
        Elemento2Media.Clear()
        Elemento2Media = Nothing

    End Sub

    ''' <summary>
    ''' Refreshes the whole view for the engine's last zone: reloads the tree only if it is empty,
    ''' refreshes it, selects and shows the zone, then redraws and updates the tabs.
    ''' </summary>
    Public Sub AggiornaNewLoad2()
        On Error Resume Next

        SiGrafico = False
        SiEnergie = False
        SiStatE = False
        SiStatT = False

        If Me.cmbZone.AdvTree.Nodes.Count = 0 Then Carica_Zone()
        AggiornaZone()

        ' With nothing selected, the first node three levels deep is shown; if the tree has fewer
        ' levels the indexing fails and the statement is skipped.
        If Me.cmbZone.SelectedNode Is Nothing Then
            'Lo metto al primo inserimento
            MostraZona(Me.cmbZone.AdvTree.Nodes(0).Nodes(0).Nodes(0).Name)
        Else

            Dim sNomeZona As String
            ' The node name is built as in New_Load: GUIDZona of zone LastZona, plus "_" and
            ' LastGUIDLocale when a room was last shown.
            sNomeZona = gFile.prog.IstanzaProprieta.Zone(MotoreOrario.LastZona).GUIDZona

            If Not MotoreOrario.LastGUIDLocale = "" Then sNomeZona = sNomeZona & "_" & MotoreOrario.LastGUIDLocale

            If cmbZone.SelectedNode.Name <> sNomeZona Then
                ' cmbZone.Tag holds "A" only while the selection is changed from code and is reset
                ' to "" right after.
                Me.cmbZone.Tag = "A"
                Me.cmbZone.SelectedNode = Me.cmbZone.AdvTree.FindNodeByName(sNomeZona)
                Me.cmbZone.Tag = ""
            End If

            ' If FindNodeByName found no node, SelectedNode is Nothing here, this call fails and
            ' is skipped, and the fallback below selects the first node.
            MostraZona(Me.cmbZone.SelectedNode.Name)

            If Not IsNothing(ctrFirma1) Then
                RaiseEvent ricaricaFirma()
            End If

        End If

        ' Fallback when the lookup left no selection: the first third-level node is selected,
        ' again with Tag "A"; MostraZona is not called for it here.
        If Me.cmbZone.SelectedNode Is Nothing Then
            Me.cmbZone.Tag = "A"
            Me.cmbZone.SelectedNode = Me.cmbZone.AdvTree.Nodes(0).Nodes(0).Nodes(0)
            Me.cmbZone.Tag = ""
        End If

        RefreshGrafici()

        visualizza_Nascondi_TAB()

    End Sub


    ''' <summary>
    ''' Creates the calibration control on the first call only and docks it to fill its tab; later
    ''' calls return at once.
    ''' </summary>
    Private Sub interfaccia_CreaCalibrazione()
        On Error Resume Next

        If ctrMotoreOrario_Calibra1 IsNot Nothing Then Exit Sub

        ctrMotoreOrario_Calibra1 = New ctrMotoreOrario_Calibrazione()
        ctrMotoreOrario_Calibra1.Dock = DockStyle.Fill
        TabPageCalibrazione.Controls.Add(ctrMotoreOrario_Calibra1)

    End Sub

    ''' <summary>
    ''' Same one-time creation for the energy balance control in TabPageEnergie.
    ''' </summary>
    Private Sub interfaccia_CreaControlloBilancio()
        On Error Resume Next

        If ctrMotH_BilancioEnergie1 IsNot Nothing Then Exit Sub

        ctrMotH_BilancioEnergie1 = New ctrMotoreOrario_BilancioEnergetico()
        ctrMotH_BilancioEnergie1.Dock = DockStyle.Fill
        TabPageEnergie.Controls.Add(ctrMotH_BilancioEnergie1)

    End Sub

End Class
