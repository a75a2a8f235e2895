' Shows the results of MotoreOrario's probes as a chart. Carica_Sonde fills the cmbSonde tree with
' category, structure and probe nodes, the CalendarSondeDal/CalendarSondeAl pair sets a day range,
' and GraficoLungoSonda redraws either the selected probe alone or every probe over that range.
' gotoChart turns dates into positions in the climate series at 24 steps per day, and probe
' samples are filtered by comparing their Passo with those positions. The zoom helpers and the
' chart's ZoomChanged handler move the calendars while ready is held False, so the DateChanged
' handler does not redraw on each property set; the caller then redraws once.
' visibilityGraficoSonde keeps one flag per probe, in the order of MotoreOrario.Sonde: it is read
' when all probes are drawn and rewritten from the chart's Redrawn event.
Imports LibraryEvidenzia

Public Class ctrMotoreOrario_Sonda
    ''' <summary>
    ''' Supplies Sonde, structures, climate, schedule and MediaGiornalieraSonde. Carica_Sonde and
    ''' every chart method read it directly, so it must be assigned before they run.
    ''' </summary>
    Public WithEvents MotoreOrario As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016


    ''' <summary>
    ''' The chart code compares cmbSondeAsse.SelectedIndex directly with these values, so the
    ''' combo's items must stay in this order starting at 0.
    ''' </summary>
    Private Enum E_TIPO_GRAFICO_SONDE
        <ComponentModel.Description("Temperatura interna radiante")> T_int = 0
        <ComponentModel.Description("Temperatura superficiale")> T_sup = 1
        <ComponentModel.Description("Irradianza")> Irradianza = 2
        <ComponentModel.Description("Apporto solare entrante (solo serramenti)")> Fi_sol = 3
    End Enum

    ''' <summary>
    ''' Limits for calendar moves: the week, month and whole-range zooms and ZoomChanged clamp Dal
    ''' and Al into this span.
    ''' </summary>
    Public Property dateStart As Date = #1/1/2010#
    Public Property dateEnd As Date = #12/31/2010#
    ''' <summary>
    ''' Structure id of the probe charted alone, copied from the selected node's Tag. While it is
    ''' -1, GraficoSonda returns without drawing.
    ''' </summary>
    Public Property IndiceSonda As Integer = -1
    ''' <summary>
    ''' Text of the selected probe node, appended to the single-probe chart title.
    ''' </summary>
    Public Property NomeSonda As String
    ''' <summary>
    ''' Gate for redrawing: GraficoLungoSonda and the calendar DateChanged handler do nothing while
    ''' it is False.
    ''' </summary>
    Public Property ready As Boolean
    ''' <summary>
    ''' Reads the Tag of the selected probe node, or 0 when nothing is selected; probe nodes store
    ''' the structure id there.
    ''' </summary>
    Public ReadOnly Property idSonda As Integer
        Get
            If cmbSonde.AdvTree.SelectedNode Is Nothing Then Return 0
            Return CInt(cmbSonde.AdvTree.SelectedNode.Tag)
        End Get
    End Property

    ''' <summary>
    ''' Names of the category nodes, found again by FindNodeByName. The "&amp;&amp;&amp;" prefix
    ''' keeps them apart from structure node names (numeric ids) and probe node names ("S" plus id).
    ''' </summary>
    Private Const chiaveSTRUVSTERRENO As String = "&&&V"
    Private Const chiaveFINESTRA As String = "&&&F"
    Private Const chiavePONTE As String = "&&&P"
    Private Const chiavePARETE As String = "&&&SE"
    Private Const chiaveCOPERTURA As String = "&&&SC"
    Private Const chiavePAVIMENTO As String = "&&&SI"
    Private Const chiavePORTA As String = "&&&ST"
    Private Const chiaveVETRO As String = "&&&SV"
    Private Const chiaveCASSONETTO As String = "&&&SK"
    Private Const chiaveSOFFITTO As String = "&&&SM"


    ''' <summary>
    ''' per ogni sonda contiene true o false se non la deve visualizzare nel grafico
    ''' </summary>
    ''' <remarks></remarks>
    Public visibilityGraficoSonde As New List(Of Boolean)

    ''' <summary>
    ''' initForm must run after InitializeComponent because it configures controls that the designer
    ''' creates.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()
    End Sub

    ''' <summary>
    ''' One-time setup of the chart output file, the combos and the tree styling. It runs before any
    ''' category node is built, so the styles it sets are present when CreaNodoTipoStruttura picks
    ''' one.
    ''' </summary>
    Private Sub initForm()
        'metto la path di salvataggio del grafico html
        ChartJS_Sonda.NomeFile = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "RISULTATI_CHART_SONDE.html")

        CalendarSondeDal.NascondiAnno = True
        CalendarSondeAl.NascondiAnno = True

        cmbSondeTipo.Items.Clear()
        cmbSondeTipo.Items.Add("Sonda selezionata")
        cmbSondeTipo.Items.Add("Tutte le sonde della zona")
        ' Index 0 is single-probe mode. GraficoLungoSonda and ChartJS_Sonda_Redrawn branch on
        ' SelectedIndex = 0, so these two items must keep this order.
        cmbSondeTipo.SelectedIndex = 0

        cmbSondeAsse.Items.Clear()
        Archivi.Globale.FillComboWithEnum(cmbSondeAsse, E_TIPO_GRAFICO_SONDE.T_int)
        ' Starts on T_int, the first enum value.
        cmbSondeAsse.SelectedIndex = 0

        Archivi.helper.advTree_SistemaColori(cmbSonde.AdvTree, True, False, 3)
        cmbSonde.AdvTree.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.HighlightCells

        ' The extra style adds a thin light top border in the tree's 8-point font.
        Dim styleBordo As New DevComponents.DotNetBar.ElementStyle
        styleBordo.Name = "styleBordo"
        styleBordo.Font = New Font("Segoe UI", 8, FontStyle.Regular)
        styleBordo.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        styleBordo.BorderTopColor = Color.FromArgb(240, 240, 240)
        styleBordo.BorderTopWidth = 1
        cmbSonde.AdvTree.Styles.Add(styleBordo)

    End Sub

    ''' <summary>
    ''' Called at the end of Carica_Sonde. If the tree is empty it returns without selecting
    ''' anything.
    ''' </summary>
    Private Sub SelezionaPrimaSonda()
        'di default seleziona la prima sonda
        On Error Resume Next
        If cmbSonde.AdvTree.Nodes.Count = 0 Then Exit Sub
        ' Selection takes the first category that has a structure with a sonda, then walks
        ' structure and sonda through the first child only.
        For Each nodoTipo As DevComponents.AdvTree.Node In cmbSonde.AdvTree.Nodes
            If nodoTipo.Nodes.Count > 0 AndAlso nodoTipo.Nodes(0).Nodes.Count > 0 Then
                ' Category children are structure nodes and their children are probes, so
                ' Nodes(0).Nodes(0) is a probe node whose Tag holds a structure id.
                cmbSonde.AdvTree.SelectedNode = nodoTipo.Nodes(0).Nodes(0)
                cmbSonde.AdvTree.SelectedNode.ExpandAll()
                cmbSonde.AdvTree.SelectedNode.EnsureVisible()
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the probe tree from MotoreOrario.Sonde in three levels (category, structure, probe)
    ''' and then selects the first probe. Errors are resumed line by line, so a failing step leaves
    ''' that node out instead of stopping the load.
    ''' </summary>
    Public Sub Carica_Sonde()
        On Error Resume Next

        Dim trovato As Boolean


        ' BeginUpdate suspends repainting while nodes are disposed and rebuilt; EndUpdate below
        ' resumes it.
        cmbSonde.AdvTree.BeginUpdate()
        cmbSonde.AdvTree.ClearAndDisposeAllNodes()

        ' With no probes the tree stays empty and the combo is disabled further down.
        If MotoreOrario.Sonde.Count > 0 Then
            Dim nodoBase As DevComponents.AdvTree.Node

            ' All ten categories are created up front in this display order, and the empty ones
            ' are hidden after the probes are placed.
            nodoBase = CreaNodoTipoStruttura(chiavePARETE, My.Resources.Pareti, My.Resources.Resources.parete_16)
            cmbSonde.AdvTree.Nodes.Add(nodoBase)

            nodoBase = CreaNodoTipoStruttura(chiavePORTA, My.Resources.Porte, My.Resources.Resources.porta_16)
            cmbSonde.AdvTree.Nodes.Add(nodoBase)

            nodoBase = CreaNodoTipoStruttura(chiaveCASSONETTO, "Cassonetti", My.Resources.Resources.cassonetto_16)
            cmbSonde.AdvTree.Nodes.Add(nodoBase)

            nodoBase = CreaNodoTipoStruttura(chiavePAVIMENTO, My.Resources.Pavimenti, My.Resources.Resources.solaio_16)
            cmbSonde.AdvTree.Nodes.Add(nodoBase)

            nodoBase = CreaNodoTipoStruttura(chiaveSOFFITTO, My.Resources.Soffitti, My.Resources.Resources.soffitto_16)
            cmbSonde.AdvTree.Nodes.Add(nodoBase)

            nodoBase = CreaNodoTipoStruttura(chiaveCOPERTURA, My.Resources.Coperture, My.Resources.Resources.copertura_16)
            cmbSonde.AdvTree.Nodes.Add(nodoBase)

            nodoBase = CreaNodoTipoStruttura(chiaveVETRO, "Vetri", My.Resources.Resources.vetro_16)
            cmbSonde.AdvTree.Nodes.Add(nodoBase)

            nodoBase = CreaNodoTipoStruttura(chiaveFINESTRA, "Serramenti", My.Resources.Resources.finestr_16)
            cmbSonde.AdvTree.Nodes.Add(nodoBase)

            nodoBase = CreaNodoTipoStruttura(chiaveSTRUVSTERRENO, "Strutture verso terreno", My.Resources.Resources.parete_16)
            cmbSonde.AdvTree.Nodes.Add(nodoBase)

            nodoBase = CreaNodoTipoStruttura(chiavePONTE, "Ponti termici", My.Resources.Resources.ponte_vert_16)
            cmbSonde.AdvTree.Nodes.Add(nodoBase)

            Dim nodoStruttura As DevComponents.AdvTree.Node, nodoSonda As DevComponents.AdvTree.Node
            Dim idStruttura As Integer, struttura As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Structure

            ' Sonde is keyed by structure id; each key becomes one probe node.
            For Each idStruttura In MotoreOrario.Sonde.Keys
                'io aggiungo tutte le strutture con il grafico perchè tanto devo vederle in ordine di id per coerenza con le strutture delle zone
                visibilityGraficoSonde.Add(True)

                'creo la node della sonda
                nodoSonda = New DevComponents.AdvTree.Node()
                ' The "S" prefix keeps probe names apart from structure nodes, which are named by
                ' the bare id.
                nodoSonda.Name = "S" & idStruttura.ToString
                nodoSonda.Tag = idStruttura
                nodoSonda.Image = My.Resources.Resources.sonda_16

                'aggiungo l'idstruttura della sonda
                struttura = MotoreOrario.structures(idStruttura)
                ' Looks for a structure node already named with this id before creating one.
                nodoStruttura = cmbSonde.AdvTree.FindNodeByName(struttura.Id)
                If nodoStruttura Is Nothing Then
                    nodoStruttura = CreaNodoStruttura(struttura.Id, struttura.Name)

                    ' gb_Strutture is scanned from 1 to gb_numStrutture to find the project
                    ' structure with the same id, whose type decides the category.
                    For index As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numStrutture
                        If Archivi.ClGlobal.prog.IstanzaProprieta.gb_Strutture(index).id = struttura.Id Then
                            ' If no category matches, the error is resumed at Exit For, so the
                            ' structure node stays outside the tree and its probe is not listed.
                            nodoBase = GetNodoTipoStruttura(Archivi.ClGlobal.prog.IstanzaProprieta.gb_Strutture(index))
                            nodoBase.Nodes.Add(nodoStruttura)
                            Exit For
                        End If
                    Next
                End If

                'aggiungo il nodo sonda al nodo struttura
                nodoSonda.Text = String.Format("{0} [{1}]", struttura.Codice, struttura.Orientamento_From_Gamma)
                nodoStruttura.Nodes.Add(nodoSonda)

                struttura = Nothing
                trovato = True
            Next

            ' Categories that got no structure are hidden instead of removed, so
            ' GetNodoTipoStruttura can still find them by name.
            For Each itemTipo As DevComponents.AdvTree.Node In cmbSonde.AdvTree.Nodes
                itemTipo.Visible = itemTipo.HasChildNodes
            Next

        End If

        cmbSonde.AdvTree.EndUpdate()
        ' A 100-pixel base width stretched to fill the drop-down.
        cmbSonde.AdvTree.Columns(0).Width.Absolute = 100
        cmbSonde.AdvTree.Columns(0).StretchToFill = True
        cmbSonde.AdvTree.ExpandAll()
        cmbSonde.AdvTree.Refresh()

        ' The combo is usable only when at least one probe exists.
        cmbSonde.Enabled = MotoreOrario.Sonde.Count > 0

        SelezionaPrimaSonda()

    End Sub

    ''' <summary>
    ''' Structure nodes cannot be selected, so a selection in the tree always lands on a probe node
    ''' with a Tag.
    ''' </summary>
    Private Function CreaNodoStruttura(id As Integer, text As String) As DevComponents.AdvTree.Node
        On Error Resume Next

        Dim nodoStruttura As New DevComponents.AdvTree.Node()
        ' The integer id is converted to text, which is the name Carica_Sonde later searches for.
        nodoStruttura.Name = id
        nodoStruttura.Text = text
        nodoStruttura.Selectable = False

        CreaNodoStruttura = nodoStruttura

    End Function

    ''' <summary>
    ''' Category nodes cannot be selected either, and they use the tree style at index 3.
    ''' </summary>
    Private Function CreaNodoTipoStruttura(key As String, text As String, icona As Image) As DevComponents.AdvTree.Node
        On Error Resume Next

        Dim nodoItem As New DevComponents.AdvTree.Node()
        nodoItem.Name = key
        nodoItem.Text = text
        nodoItem.Image = icona
        nodoItem.Selectable = False
        nodoItem.Style = cmbSonde.AdvTree.Styles(3)

        CreaNodoTipoStruttura = nodoItem

    End Function

    ''' <summary>
    ''' Maps a project structure to its category node: first by Tipo, then by the opaque or
    ''' precalculated sub-type. Any unmatched combination falls through to Nothing.
    ''' </summary>
    Private Function GetNodoTipoStruttura(struttura As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE) As DevComponents.AdvTree.Node
        On Error Resume Next
        Select Case struttura.Tipo
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.porta
                Return cmbSonde.AdvTree.FindNodeByName(chiavePORTA)           'nodo generico porta
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                Select Case struttura.TipoOpaca
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                        Return cmbSonde.AdvTree.FindNodeByName(chiavePARETE)  'nodo generico parete
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                        Return cmbSonde.AdvTree.FindNodeByName(chiavePAVIMENTO)  'nodo generico pavimento
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_OPACA.copertura
                        Return cmbSonde.AdvTree.FindNodeByName(chiaveCOPERTURA)  'nodo generico copertura
                    ' Opaque doors share the door category with the porta type.
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                        Return cmbSonde.AdvTree.FindNodeByName(chiavePORTA)  'nodo generico porta
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_OPACA.cassonetto
                        Return cmbSonde.AdvTree.FindNodeByName(chiaveCASSONETTO)
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                        Return cmbSonde.AdvTree.FindNodeByName(chiaveSOFFITTO)
                    ' Transparent opaque elements go under "Vetri". The precalculated branch below
                    ' has no such case.
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                        Return cmbSonde.AdvTree.FindNodeByName(chiaveVETRO)
                End Select
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                Select Case struttura.TipoPrecalcolata
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                        Return cmbSonde.AdvTree.FindNodeByName(chiavePARETE)  'nodo generico parete
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                        Return cmbSonde.AdvTree.FindNodeByName(chiavePAVIMENTO)  'nodo generico pavimento
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.copertura
                        Return cmbSonde.AdvTree.FindNodeByName(chiaveCOPERTURA)  'nodo generico copertura
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                        Return cmbSonde.AdvTree.FindNodeByName(chiavePORTA)  'nodo generico porta
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.cassonetto
                        Return cmbSonde.AdvTree.FindNodeByName(chiaveCASSONETTO)
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.soffitto
                        Return cmbSonde.AdvTree.FindNodeByName(chiaveSOFFITTO)
                End Select
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.finestra
                Return cmbSonde.AdvTree.FindNodeByName(chiaveFINESTRA) 'finestra
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                Return cmbSonde.AdvTree.FindNodeByName(chiaveSTRUVSTERRENO)
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Ponte
                Return cmbSonde.AdvTree.FindNodeByName(chiavePONTE)
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Entry point for every redraw: it updates the range label, clears the chart and dispatches on
    ''' cmbSondeTipo.
    ''' </summary>
    Public Sub GraficoLungoSonda()
        On Error Resume Next

        If ready = False Then Exit Sub

        ' One day shows a single date; otherwise "Dal ... al ...", with day and month name only.
        If CalendarSondeDal.SelectionStart = CalendarSondeAl.SelectionStart Then
            LinkSondeDaA.Text = CalendarSondeDal.SelectionStart.ToString("dd MMMM")
        Else
            LinkSondeDaA.Text = $"Dal {CalendarSondeDal.SelectionStart.ToString("dd MMMM")} al {CalendarSondeAl.SelectionStart.ToString("dd MMMM")}"
        End If

        'Lo sfondo è bianco perchè i grafici sono cancellati
        ChartJS_Sonda.SvuotaGrafico()
        ' The chart is cleared before this check, so without a schedule the chart is left empty
        ' instead of stale.
        If MotoreOrario.schedule Is Nothing OrElse MotoreOrario.schedule.Length = 0 Then Exit Sub

        'scelgo quale grafico fare sulle sonde
        If cmbSondeTipo.SelectedIndex = 0 Then
            GraficoSonda()
        Else
            GraficoSonde()
        End If

    End Sub

    ''' <summary>
    ''' Sets both calendars to the same day, which gotoChart turns into hours 0 to 23 of that day.
    ''' No clamping to dateStart/dateEnd is done here.
    ''' </summary>
    Private Sub Zoom_GoToData(data As Date, ByRef dal As MonthCalendar, ByRef al As MonthCalendar)
        On Error Resume Next

        Dim oldready As Boolean = ready
        ready = False

        dal.TodayDate = data
        dal.SelectionStart = data
        dal.SelectionEnd = data

        al.TodayDate = data
        al.SelectionStart = data
        al.SelectionEnd = data

        ready = oldready
    End Sub

    ''' <summary>
    ''' Stretches the range to a Monday-based week around data. ready is held False so the calendar
    ''' changes do not each trigger a redraw.
    ''' </summary>
    Private Sub Zoom_GoToSettimana(data As DateTime, ByRef dal As MonthCalendar, ByRef al As MonthCalendar)
        On Error Resume Next

        Dim oldready As Boolean = ready
        ready = False

        Dim startWeekDate As DateTime = data
        ' Monday becomes 0, Tuesday 1 and so on up to Saturday 5, while Sunday becomes 6. Example:
        ' a Wednesday gives 2, so Dal moves back to the Monday.
        Dim wd As Integer = CInt(data.DayOfWeek())
        If wd = 0 Then
            wd = 6
        Else
            wd -= 1
        End If

        Dim index As Integer

        ' When data is already a Monday (wd = 0), Dal is left as it is.
        If wd > 0 Then
            startWeekDate = DateAdd(DateInterval.Day, -wd, startWeekDate)

            ' Clamping to dateStart keeps a week that crosses the start of the period from moving
            ' before it.
            If DateTime.Compare(startWeekDate, dateStart) < 0 Then startWeekDate = dateStart

            index = gotoChart(startWeekDate, False)
            ' A date outside the climate series sends Dal to dateStart instead.
            If index < 0 Or index >= MotoreOrario.climate.Length Then
                Zoom_GoStart(dal)
            Else
                dal.TodayDate = startWeekDate
                dal.SelectionStart = startWeekDate
                dal.SelectionEnd = startWeekDate
            End If
        End If

        ' Al is seven days after the start; for example a Wednesday start moves Dal back two days
        ' to Monday and Al to the following Monday, unless dateEnd is earlier.
        startWeekDate = DateAdd(DateInterval.Day, 7, startWeekDate)
        If DateTime.Compare(startWeekDate, dateEnd) > 0 Then startWeekDate = dateEnd

        index = gotoChart(startWeekDate, True)
        ' Al falls back to dateEnd when its last hour is outside the climate series.
        If index < 0 Or index >= MotoreOrario.climate.Length Then
            Zoom_GoLast(al)
        Else
            al.TodayDate = startWeekDate
            al.SelectionStart = startWeekDate
            al.SelectionEnd = startWeekDate
        End If

        ready = oldready
    End Sub

    ''' <summary>
    ''' converte la data in indice del climate
    ''' </summary>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function gotoChart(data As DateTime, fineGiorno As Boolean) As Integer
        On Error Resume Next
        ' The first climate record's date is hour 0. Each day adds 24, and fineGiorno moves to the
        ' day's last hour. For example, two days after the climate start gives 48 for the start of
        ' that day and 71 for its end.
        Dim refdate As New DateTime(MotoreOrario.climate(0).year, MotoreOrario.climate(0).month, MotoreOrario.climate(0).monthday)
        data = data.Date()
        ' A date before the climate start gives a negative index, which every caller rejects by
        ' its range check.
        Dim index As Integer = CInt(DateDiff(DateInterval.Day, refdate, data, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
        index *= 24
        If fineGiorno Then index += 23
        ' The calendar tooltips are refreshed here as a side effect of each conversion.
        ToolTip1.SetToolTip(CalendarSondeDal, CalendarSondeDal.SelectionStart.ToLongDateString())
        ToolTip1.SetToolTip(CalendarSondeAl, CalendarSondeAl.SelectionStart.ToLongDateString())
        Return index
    End Function

    ''' <summary>
    ''' Moves Dal to dateStart without triggering a redraw.
    ''' </summary>
    Private Sub Zoom_GoStart(ByRef dal As MonthCalendar)
        On Error Resume Next

        Dim oldready As Boolean = ready
        ready = False

        dal.TodayDate = dateStart
        dal.SelectionStart = dateStart
        dal.SelectionEnd = dateStart

        ready = oldready
    End Sub

    ''' <summary>
    ''' Moves Al to dateEnd without triggering a redraw.
    ''' </summary>
    Private Sub Zoom_GoLast(ByRef al As MonthCalendar)
        On Error Resume Next

        Dim oldready As Boolean = ready
        ready = False

        Dim index As Integer = MotoreOrario.climate.Length - 1

        al.TodayDate = dateEnd
        al.SelectionStart = dateEnd
        al.SelectionEnd = dateEnd

        ready = oldready
    End Sub

    ''' <summary>
    ''' Stretches the range to the calendar month of data, from day 1 to the month's last day,
    ''' clamped to dateStart/dateEnd and checked against the climate series.
    ''' </summary>
    Private Sub Zoom_GoToMese(data As DateTime, ByRef dal As MonthCalendar, ByRef al As MonthCalendar)
        On Error Resume Next

        Dim oldready As Boolean = ready
        ready = False

        Dim startmonth As New DateTime(data.Year, data.Month, 1)

        If DateTime.Compare(startmonth, dateStart) < 0 Then startmonth = dateStart

        Dim index As Integer = gotoChart(startmonth, False)
        If index < 0 Or index >= MotoreOrario.climate.Length Then
            Zoom_GoStart(dal)
        Else
            dal.TodayDate = startmonth
            dal.SelectionStart = startmonth
            dal.SelectionEnd = startmonth
        End If

        ' DaysInMonth handles month lengths and leap years, for example 29 for February of a leap
        ' year.
        startmonth = New DateTime(data.Year, data.Month, DateTime.DaysInMonth(startmonth.Year, startmonth.Month))

        If DateTime.Compare(startmonth, dateEnd) > 0 Then startmonth = dateEnd

        index = gotoChart(startmonth, True)
        If index < 0 Or index >= MotoreOrario.climate.Length Then
            Zoom_GoLast(al)
        Else
            al.TodayDate = startmonth
            al.SelectionStart = startmonth
            al.SelectionEnd = startmonth
        End If

        ready = oldready
    End Sub

    ''' <summary>
    ''' Resets the range to the whole period: Al to dateEnd and Dal to dateStart.
    ''' </summary>
    Private Sub ZoomTutto(ByRef dal As MonthCalendar, ByRef al As MonthCalendar)
        On Error Resume Next

        Zoom_GoLast(al)
        Zoom_GoStart(dal)
    End Sub

    ''' <summary>
    ''' grafico risultato contro tempo di tutte le sonde che sono visibili, ricostruisce le linee nel grafico sonde
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GraficoSonde()
        ' Builds one series per probe, keyed by "Name (Codice)". data receives hourly values,
        ' dataSemplificato receives daily Min/Max/Avg, and dataVisibility holds the per-probe flag
        ' passed to the chart.
        Dim data As Dictionary(Of String, List(Of Double)) = New Dictionary(Of String, List(Of Double))()
        Dim dataSemplificato As Dictionary(Of String, List(Of Tuple(Of Double, Double, Double))) = New Dictionary(Of String, List(Of Tuple(Of Double, Double, Double)))()
        Dim dataVisibility As Dictionary(Of String, Boolean) = New Dictionary(Of String, Boolean)()

        'imposto l'intervallo di date da visualizzare
        Dim indexStart As Integer = gotoChart(CalendarSondeDal.SelectionStart, False)
        Dim indexEnd As Integer = gotoChart(CalendarSondeAl.SelectionStart, True)
        Dim maxIndex As Integer = MotoreOrario.climate.Length - 1
        ' The division is floating, so the result is a count of days. For example, a range from
        ' the climate start to day 89 gives (89*24+23)/24 ≈ 89.96, which is above 62, so the
        ' daily-average series is used.
        Dim isSemplificato As Boolean = (indexEnd - indexStart) / 24 > 62

        ' When either end is outside the climate series the dictionaries stay empty, but the chart
        ' is still set with them below.
        If indexStart >= 0 AndAlso indexEnd >= 0 AndAlso indexStart <= maxIndex AndAlso indexEnd <= maxIndex Then
            'preparo i dati da visualizzare, li leggo una sonda alla volta
            Dim nomeSonda As String = String.Empty
            Dim aeli As Double = 0
            Dim newdata As List(Of Double) = Nothing
            Dim posSonda As Integer = 0

            For Each item As KeyValuePair(Of Integer, TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Probes) In MotoreOrario.Sonde
                ' The key must be unique per probe: Add throws on a repeated name, and the
                ' exception ends this method.
                nomeSonda = String.Format("{0} ({1})", MotoreOrario.structures(item.Key).Name, MotoreOrario.structures(item.Key).Codice)
                ' Visibility is matched by position in Sonde, and the guard skips probes beyond
                ' the list's length.
                If posSonda < visibilityGraficoSonde.Count Then dataVisibility(nomeSonda) = visibilityGraficoSonde(posSonda)
                posSonda += 1

                'MI SERVE PER TOGLIERE L'APPORTO INTERNO DALLA TS AL FINE DI FAR SCENDERE LA LINEA DEL GRAFICO SONDE
                aeli = MotoreOrario.structures(item.Key).Aeli
                ' A missing or negative Aeli becomes 1, so Fi_sol is never divided by zero or by a
                ' negative area.
                If aeli <= 0 Then aeli = 1

                If isSemplificato Then
                    dataSemplificato.Add(nomeSonda, New List(Of Tuple(Of Double, Double, Double))())
                    Dim dt As Date
                    Dim probes As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_MedieSonde = MotoreOrario.MediaGiornalieraSonde(item.Key)
                    ' Daily records are read in order; those before Dal are skipped and the loop
                    ' stops at the first one after Al's start date.
                    For i As Integer = 0 To probes.Count - 1
                        dt = probes.Data(i)
                        If DateTime.Compare(dt, CalendarSondeDal.SelectionStart) < 0 Then Continue For
                        If DateTime.Compare(dt, CalendarSondeAl.SelectionStart) > 0 Then Exit For

                        ' Each tuple is (Min, Max, Avg) of the chosen quantity for one day; Fi_sol
                        ' is scaled by 1/aeli, so Aeli 2 halves all three values.
                        Select Case cmbSondeAsse.SelectedIndex
                            Case E_TIPO_GRAFICO_SONDE.T_int
                                dataSemplificato(nomeSonda).Add(New Tuple(Of Double, Double, Double)(probes.T_int_r_mn(i).Min, probes.T_int_r_mn(i).Max, probes.T_int_r_mn(i).Avg))
                            Case E_TIPO_GRAFICO_SONDE.T_sup
                                dataSemplificato(nomeSonda).Add(New Tuple(Of Double, Double, Double)(probes.Teta_nodoEst(i).Min, probes.Teta_nodoEst(i).Max, probes.Teta_nodoEst(i).Avg))
                            Case E_TIPO_GRAFICO_SONDE.Irradianza
                                dataSemplificato(nomeSonda).Add(New Tuple(Of Double, Double, Double)(probes.IsoleliTot(i).Min, probes.IsoleliTot(i).Max, probes.IsoleliTot(i).Avg))
                            Case E_TIPO_GRAFICO_SONDE.Fi_sol
                                dataSemplificato(nomeSonda).Add(New Tuple(Of Double, Double, Double)(probes.Fi_sol_zi(i).Min / aeli, probes.Fi_sol_zi(i).Max / aeli, probes.Fi_sol_zi(i).Avg / aeli))
                        End Select

                    Next
                    probes = Nothing
                Else
                    Try
                        Select Case cmbSondeAsse.SelectedIndex
                            Case E_TIPO_GRAFICO_SONDE.T_int
                                ' The Passo filter is inclusive at both ends, so a single-day
                                ' range keeps steps 0 to 23 of that day.
                                newdata = item.Value.Where(Function(x) x.Passo >= indexStart AndAlso Not (x.Passo > indexEnd)).Select(Function(x) x.T_int_r_mn).ToList()
                            Case E_TIPO_GRAFICO_SONDE.T_sup
                                newdata = item.Value.Where(Function(x) x.Passo >= indexStart AndAlso Not (x.Passo > indexEnd)).Select(Function(x) x.Teta_nodoEst).ToList()
                            Case E_TIPO_GRAFICO_SONDE.Irradianza
                                newdata = item.Value.Where(Function(x) x.Passo >= indexStart AndAlso Not (x.Passo > indexEnd)).Select(Function(x) x.IsoleliTot).ToList()
                            Case E_TIPO_GRAFICO_SONDE.Fi_sol
                                newdata = item.Value.Where(Function(x) x.Passo >= indexStart AndAlso Not (x.Passo > indexEnd)).Select(Function(x) x.Fi_sol_zi / aeli).ToList()
                        End Select
                    Catch ex As Exception
                        Strumenti.LogWriter.Log.WriteException(ex)
                        newdata = New List(Of Double)
                    End Try

                    data.Add(nomeSonda, newdata)
                End If
            Next
        End If

        ' The title is the text of the chosen quantity.
        Dim titolo As String = cmbSondeAsse.Text

        If isSemplificato Then
            ChartJS_Sonda.SetGrafico_SondeSemplificato(titolo, CalendarSondeDal.SelectionStart, CalendarSondeAl.SelectionStart, dataSemplificato, cmbSondeAsse.SelectedIndex, dataVisibility)
        Else
            ChartJS_Sonda.SetGrafico_Sonde(titolo, CalendarSondeDal.SelectionStart, CalendarSondeAl.SelectionStart, data, cmbSondeAsse.SelectedIndex, dataVisibility)
        End If
        ' The same upload call is used for both chart forms.
        ChartJS_Sonda.CaricaGrafico(False, "", 0F)

        dataVisibility.Clear()
        dataVisibility = Nothing
        data.Clear()
        data = Nothing
        dataSemplificato.Clear()
        dataSemplificato = Nothing
    End Sub

    ''' <summary>
    ''' grafico classica temperatura o flusso contro temperatura
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GraficoSonda()

        ' Charts only the probe in IndiceSonda, so it does nothing until a probe has been
        ' selected.
        If IndiceSonda = -1 Then Exit Sub

        Dim idStruttura As Integer = IndiceSonda
        'Devo prendere le strutture che hanno la struttura corrispondente
        'con questa strategia mi sposto sull'indice della lista = indice del nodo
        Dim sonda As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Probes = MotoreOrario.Sonde(idStruttura)

        ' A missing probe returns before anything is drawn, so the chart cleared by
        ' GraficoLungoSonda stays empty.
        If sonda Is Nothing Then Exit Sub


        'MI SERVE PER TOGLIERE L'APPORTO INTERNO DALLA TS AL FINE DI FAR SCENDERE LA LINEA DEL GRAFICO SONDE
        Dim aeli = MotoreOrario.structures(idStruttura).Aeli
        ' Same guard as in GraficoSonde: a missing or negative Aeli becomes 1 before Fi_sol is
        ' divided.
        If aeli <= 0 Then aeli = 1

        Dim data As New List(Of Double)

        'imposto l'intervallo di date da visualizzare
        Dim indexStart As Integer = gotoChart(CalendarSondeDal.SelectionStart, False)
        Dim indexEnd As Integer = gotoChart(CalendarSondeAl.SelectionStart, True)
        Dim maxIndex As Integer = MotoreOrario.climate.Length - 1

        ' Outside the climate series an empty list is sent, so the chart shows the title with no
        ' line.
        If indexStart >= 0 AndAlso indexEnd >= 0 AndAlso indexStart <= maxIndex AndAlso indexEnd <= maxIndex Then

            'preparo i dati da visualizzare
            Try
                Select Case cmbSondeAsse.SelectedIndex
                    Case E_TIPO_GRAFICO_SONDE.T_int
                        ' Inclusive Passo range; each sample yields one value of the chosen
                        ' quantity.
                        data = sonda.Where(Function(x) x.Passo >= indexStart AndAlso Not (x.Passo > indexEnd)).Select(Function(x) x.T_int_r_mn).ToList()
                    Case E_TIPO_GRAFICO_SONDE.T_sup
                        data = sonda.Where(Function(x) x.Passo >= indexStart AndAlso Not (x.Passo > indexEnd)).Select(Function(x) x.Teta_nodoEst).ToList()
                    Case E_TIPO_GRAFICO_SONDE.Irradianza
                        data = sonda.Where(Function(x) x.Passo >= indexStart AndAlso Not (x.Passo > indexEnd)).Select(Function(x) x.IsoleliTot).ToList()
                    Case E_TIPO_GRAFICO_SONDE.Fi_sol
                        data = sonda.Where(Function(x) x.Passo >= indexStart AndAlso Not (x.Passo > indexEnd)).Select(Function(x) x.Fi_sol_zi / aeli).ToList()
                End Select
            Catch ex As Exception
                Strumenti.LogWriter.Log.WriteException(ex)
                data = New List(Of Double)
            End Try
        End If

        ' The title joins the quantity and the probe's node text.
        Dim titolo As String = cmbSondeAsse.Text & " - " & NomeSonda

        ChartJS_Sonda.SetGrafico_Sonda(titolo, CalendarSondeDal.SelectionStart, CalendarSondeAl.SelectionStart, data, cmbSondeAsse.SelectedIndex)
        ChartJS_Sonda.CaricaGrafico(False, "", 0F)

        data.Clear()
        data = Nothing
    End Sub

    ''' <summary>
    ''' The chart reports a zoom as two date-like values, which are turned into a calendar range
    ''' before a single redraw.
    ''' </summary>
    Private Sub ChartJS_Sonda_ZoomChanged(sender As Object, min As Object, max As Object) Handles ChartJS_Sonda.ZoomChanged
        On Error Resume Next
        If Not IsDate(min) Then Exit Sub
        If Not IsDate(max) Then Exit Sub


        Dim oldready As Boolean = ready
        ready = False

        Dim dMin As Date = CDate(min)
        Dim dMax As Date = CDate(max)
        ' The values may arrive in either order; they are swapped so dMin is the earlier one.
        If DateTime.Compare(dMin, dMax) > 0 Then
            dMin = CDate(max)
            dMax = CDate(min)
        End If
        Dim d As Date = dMin

        ' Both ends are clamped into dateStart/dateEnd.
        If DateTime.Compare(d, Me.dateStart) < 0 Then d = Me.dateStart
        If DateTime.Compare(d, Me.dateEnd) > 0 Then d = Me.dateEnd

        CalendarSondeDal.TodayDate = d
        CalendarSondeDal.SelectionStart = d
        CalendarSondeDal.SelectionEnd = d

        ' Al is the day after the zoom's max, so the selection covers the whole last day shown by
        ' the chart.
        d = dMax.AddDays(1)
        If DateTime.Compare(d, Me.dateStart) < 0 Then d = Me.dateStart
        If DateTime.Compare(d, Me.dateEnd) > 0 Then d = Me.dateEnd

        CalendarSondeAl.TodayDate = d
        CalendarSondeAl.SelectionStart = d
        CalendarSondeAl.SelectionEnd = d

        ' ready is restored before the redraw so that GraficoLungoSonda can run.
        ready = oldready
        GraficoLungoSonda()
    End Sub

    ''' <summary>
    ''' Each link first moves the calendars with ready held False and then redraws once.
    ''' </summary>
    Private Sub LinkSondeSettimana_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSondeSettimana.LinkClicked
        Zoom_GoToSettimana(CalendarSondeDal.SelectionStart, CalendarSondeDal, CalendarSondeAl)
        GraficoLungoSonda()
    End Sub

    Private Sub LinkSondeMese_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSondeMese.LinkClicked
        Zoom_GoToMese(CalendarSondeDal.SelectionStart, CalendarSondeDal, CalendarSondeAl)
        GraficoLungoSonda()
    End Sub

    Private Sub LinkSondeTutto_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSondeTutto.LinkClicked
        ZoomTutto(CalendarSondeDal, CalendarSondeAl)
        GraficoLungoSonda()
    End Sub

    ''' <summary>
    ''' Toggles the calendar panel, placed under the options panel and aligned with the range link.
    ''' </summary>
    Private Sub LinkSondeDaA_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSondeDaA.LinkClicked
        Panel4.Location = New Point(LinkSondeDaA.Left, PanelOpzioniSonde.Top + PanelOpzioniSonde.Height)
        Panel4.Visible = Not Panel4.Visible
    End Sub


    ''' <summary>
    ''' Drives redraws from user edits of either calendar; the ready check keeps programmatic moves
    ''' from redrawing.
    ''' </summary>
    Private Sub CalendarSondeDalAl_DateChanged(sender As System.Object, e As System.Windows.Forms.DateRangeEventArgs) Handles CalendarSondeAl.DateChanged, CalendarSondeDal.DateChanged
        If Not ready Then Exit Sub
        GraficoLungoSonda()
    End Sub

    ''' <summary>
    ''' Changing the quantity or the single/all mode redraws at once.
    ''' </summary>
    Private Sub cmbSondeAsse1_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbSondeAsse.SelectionChangeCommitted, cmbSondeTipo.SelectionChangeCommitted
        GraficoLungoSonda()
    End Sub

    ''' <summary>
    ''' Copies the chart's per-probe visibility back into visibilityGraficoSonde. This applies only
    ''' in all-probes mode, since index 0 returns above.
    ''' </summary>
    Private Sub ChartJS_Sonda_Redrawn(sender As Object, params As Object) Handles ChartJS_Sonda.Redrawn
        On Error Resume Next

        If params Is Nothing Then Exit Sub
        If cmbSondeTipo.SelectedIndex = 0 Then Exit Sub

        'Semplice(tipoGrafico | visibilitaSonda1 | visibilitàSonda2 | ... )
        'Classico(tipoGrafico | visibilitaSonda1 | visibilitàSonda2 | ... )

        Dim p() As String = params.ToString().Split("|"c)

        'se sono passati <=2 mesi allora fa l'intera linea ; se è più di due mesi allora legge il giornaliero
        Dim x As Short = CShort(IIf(DateDiff(DateInterval.DayOfYear, CalendarSondeDal.SelectionStart, CalendarSondeAl.SelectionStart) >= 62, 2, 1))

        ' Every x-th field from index 0 is read as a Boolean for probe i / x. For example, with x
        ' = 2 and six fields, fields 0, 2 and 4 go to probes 0, 1 and 2.
        Dim endd As Short = CShort(p.Length - 1)
        For i As Short = 0 To endd Step x
            visibilityGraficoSonde(CInt(i / x)) = CBool(p(i))
        Next

    End Sub

    ''' <summary>
    ''' Collapses the range to the day shown in Dal.
    ''' </summary>
    Private Sub LinkSondeGiorno_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSondeGiorno.LinkClicked
        Zoom_GoToData(CalendarSondeDal.SelectionStart, CalendarSondeDal, CalendarSondeAl)
        GraficoLungoSonda()
    End Sub

    ''' <summary>
    ''' The rectangle is drawn 2 pixels short of the size so its right and bottom edges stay inside
    ''' the panel.
    ''' </summary>
    Private Sub Panel4_Paint(sender As Object, e As PaintEventArgs) Handles Panel4.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel4.Width - 2, Panel4.Height - 2)
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Panel4.Visible = False
    End Sub

    ''' <summary>
    ''' Stores the selected probe's structure id and label for GraficoSonda.
    ''' </summary>
    Private Sub cmbSonde_SelectionChanged(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles cmbSonde.SelectionChanged
        On Error Resume Next
        If e.Node Is Nothing Then Exit Sub

        ' Redraws through GraficoLungoSonda, which checks ready and cmbSondeTipo.
        IndiceSonda = CInt(cmbSonde.AdvTree.SelectedNode.Tag)
        NomeSonda = cmbSonde.AdvTree.SelectedNode.Text
        GraficoLungoSonda()

    End Sub

    ''' <summary>
    ''' Only returns on a null node or a collapse; it changes nothing in either case.
    ''' </summary>
    Private Sub cmbSonde_SelectionChanging(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles cmbSonde.SelectionChanging
        On Error Resume Next
        If e.Node Is Nothing OrElse e.Action = DevComponents.AdvTree.eTreeAction.Collapse Then Exit Sub

    End Sub

    ''' <summary>
    ''' Same action as LinkSondeTutto: the whole period, then a redraw.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ZoomTutto(CalendarSondeDal, CalendarSondeAl)
        GraficoLungoSonda()
    End Sub

    ''' <summary>
    ''' The labels act as click targets for the controls beside them.
    ''' </summary>
    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        LinkLabel1_LinkClicked(LinkLabel1, Nothing)
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        LinkSondeDaA_LinkClicked(LinkSondeDaA, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the quantity list.
    ''' </summary>
    Private Sub Label7_Click(sender As Object, e As EventArgs) Handles Label7.Click
        cmbSondeAsse.DroppedDown = True

    End Sub

    ''' <summary>
    ''' Opens the probe tree drop-down.
    ''' </summary>
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        cmbSonde.ShowDropDown()
    End Sub
End Class
