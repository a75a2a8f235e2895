' Hosts the results view of the hourly calculation engine held in MotoreOrario. It exposes grids
' and charts that belong to nested child controls and maps zone and probe selection to tree node
' names. Chart zoom links, the chart's own zoom, and the two calendars CalendarDal and CalendarAl
' all feed a single redraw through GraficoLungo. The Ready flag holds back that redraw while the
' calendars are changed in code. pOldZona and the "A" value in cmbZone.Tag let a rejected zone
' choice be reverted without re-entering the handler, and the engine's TipoDiCalcolo decides which
' tabs are shown.
Imports Syncfusion.Drawing
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016

Imports DevComponents.AdvTree
Imports RensaTra.Controlli
Partial Public Class ctrMotoreOrario_Calcolo
    Inherits System.Windows.Forms.UserControl


#Region "Proprieta'"


    ''' <summary>
    ''' The engine's TipoDiCalcolo decides which tabs visualizza_Nascondi_TAB shows and whether
    ''' verificaTipoCalcoloPerFirma allows the energy-signature control to be created.
    ''' </summary>
    Public WithEvents MotoreOrario As clEN_ISO_DIS_52016

    ''' <summary>
    ''' Reads the nested energy-balance control directly, so ctrMotH_BilancioEnergie1 must already
    ''' exist when this is called.
    ''' </summary>
    Public ReadOnly Property GrigliaEnergie As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            GrigliaEnergie = Me.ctrMotH_BilancioEnergie1.gridEnergie
        End Get

    End Property
    ''' <summary>
    ''' The three chart properties return Nothing when the calibration control is absent, so callers
    ''' must test the result before using it.
    ''' </summary>
    Public ReadOnly Property Chart_comb1() As Strumenti.Chart.ctrChartJS
        Get
            If Me.ctrMotoreOrario_Calibra1 Is Nothing Then Return Nothing
            Chart_comb1 = Me.ctrMotoreOrario_Calibra1.Chartcomb1
        End Get
    End Property

    Public ReadOnly Property Chart_comb2() As Strumenti.Chart.ctrChartJS
        Get
            If Me.ctrMotoreOrario_Calibra1 Is Nothing Then Return Nothing
            Chart_comb2 = Me.ctrMotoreOrario_Calibra1.chartComb2
        End Get
    End Property

    Public ReadOnly Property Chart_comb3() As Strumenti.Chart.ctrChartJS
        Get
            If Me.ctrMotoreOrario_Calibra1 Is Nothing Then Return Nothing
            Chart_comb3 = Me.ctrMotoreOrario_Calibra1.ChartComb3
        End Get
    End Property

    ''' <summary>
    ''' Unlike the chart properties, the grid properties read ctrMotoreOrario_Calibra1 without a
    ''' check, so they need the calibration control to exist.
    ''' </summary>
    Public ReadOnly Property GrigliaCalibrazioneModello As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            GrigliaCalibrazioneModello = Me.ctrMotoreOrario_Calibra1.gridDiagnosi
        End Get
    End Property
    Public ReadOnly Property GrigliaCombu1 As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            GrigliaCombu1 = Me.ctrMotoreOrario_Calibra1.gridComb1
        End Get
    End Property

    Public ReadOnly Property GrigliaCombu2 As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            GrigliaCombu2 = Me.ctrMotoreOrario_Calibra1.gridComb2
        End Get
    End Property

    Public ReadOnly Property GrigliaCombu3 As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            GrigliaCombu3 = Me.ctrMotoreOrario_Calibra1.gridComb3
        End Get
    End Property


    ''' <summary>
    ''' Visibility here means the page is a member of TabPages, not TabVisible as for the other
    ''' tabs. The setter inserts the page at position 1 (second tab) only when it is missing, so
    ''' repeated True sets never duplicate it. It removes the page only when present.
    ''' </summary>
    Public Property CalibrazioneModello_Visibile() As Boolean
        Get
            CalibrazioneModello_Visibile = Me.TabControlAdv1.TabPages.Contains(Me.TabPageCalibrazione)
        End Get
        Set(value As Boolean)
            If value = True Then
                If Not Me.TabControlAdv1.TabPages.Contains(Me.TabPageCalibrazione) Then Me.TabControlAdv1.TabPages.Insert(1, Me.TabPageCalibrazione)
            Else
                If Me.TabControlAdv1.TabPages.Contains(Me.TabPageCalibrazione) Then Me.TabControlAdv1.TabPages.Remove(Me.TabPageCalibrazione)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the text of the second cell of the selected zone node, or "" when nothing is
    ''' selected. If that cell does not exist, On Error Resume Next leaves the result at its default
    ''' of Nothing rather than "".
    ''' </summary>
    Public ReadOnly Property getLastCalcolo() As String
        Get
            On Error Resume Next
            If Me.cmbZone.AdvTree.SelectedNode Is Nothing Then
                getLastCalcolo = ""
            Else
                getLastCalcolo = Me.cmbZone.AdvTree.SelectedNode.Cells(1).Text
            End If
        End Get
    End Property


    ''' <summary>
    ''' The getter gives the selected node's name, or "". The setter selects a node only if one with
    ''' that name exists, so an unknown name leaves the current selection. If the tree reports the
    ''' change as eTreeAction.Code, cmbZone_SelectionChanged ignores it.
    ''' </summary>
    Public Property UltimaZona() As String
        Get
            On Error Resume Next
            If Me.cmbZone.SelectedNode Is Nothing = False Then
                UltimaZona = Me.cmbZone.SelectedNode.Name
            Else
                UltimaZona = ""
            End If
        End Get
        Set(value As String)
            On Error Resume Next
            Dim tmpNode As Node
            tmpNode = Me.cmbZone.AdvTree.FindNodeByName(value)
            If Not tmpNode Is Nothing Then
                Me.cmbZone.AdvTree.SelectedNode = tmpNode
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same contract as UltimaZona but for the probe tree. It returns "" and ignores sets while the
    ''' probe chart control does not exist.
    ''' </summary>
    Public Property UltimaSonda() As String
        Get
            On Error Resume Next
            If Me.ctrMotoreOrario_GraficoSonda Is Nothing Then Return ""
            If Me.ctrMotoreOrario_GraficoSonda.cmbSonde.SelectedNode Is Nothing = False Then
                UltimaSonda = Me.ctrMotoreOrario_GraficoSonda.cmbSonde.SelectedNode.Name
            Else
                UltimaSonda = ""
            End If
        End Get
        Set(value As String)
            On Error Resume Next
            If Me.ctrMotoreOrario_GraficoSonda Is Nothing Then Exit Property
            Dim tmpNode As Node
            tmpNode = Me.ctrMotoreOrario_GraficoSonda.cmbSonde.AdvTree.FindNodeByName(value)
            If Not tmpNode Is Nothing Then
                Me.ctrMotoreOrario_GraficoSonda.cmbSonde.AdvTree.SelectedNode = tmpNode
            End If
        End Set
    End Property

    ''' <summary>
    ''' Yields 0 while the probe chart control has not been created.
    ''' </summary>
    Public ReadOnly Property idSonda() As Integer
        Get
            If Not Me.ctrMotoreOrario_GraficoSonda Is Nothing Then
                Return Me.ctrMotoreOrario_GraficoSonda.idSonda
            Else
                Return 0
            End If
        End Get
    End Property


#End Region

#Region "Eventi"

    ''' <summary>
    ''' Re-lays out the calibration view on every resize, passing the current visibility of the
    ''' three combustion grids so resizing does not change which grids are shown.
    ''' </summary>
    Private Sub ctrMotoreOrario_Calcolo_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        If Me.ctrMotoreOrario_Calibra1 Is Nothing = False Then
            Me.ctrMotoreOrario_Calibra1.SistemaCalibrazione(True, Me.ctrMotoreOrario_Calibra1.gridComb1.Visible, Me.ctrMotoreOrario_Calibra1.gridComb2.Visible, Me.ctrMotoreOrario_Calibra1.gridComb3.Visible)
        End If
    End Sub

#End Region

#Region "Zoom  grafici"
    ''' <summary>
    ''' Resets both calendars to the whole period, then redraws once.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ZoomTutto(Me.CalendarDal, Me.CalendarAl)
        Call GraficoLungo()
    End Sub
    ''' <summary>
    ''' Both statistics controls pass the chosen day as a boxed Date in sender, not themselves.
    ''' DirectCast unboxes it, and any other sender type throws.
    ''' </summary>
    Private Sub ctrMotoreOrario_StatP1_GotoGraph(sender As Object, e As EventArgs) Handles ctrMotoreOrario_StatP1.GotoGraph, ctrMotoreOrario_StatT1.GotoGraph
        Dim data As Date = DirectCast(sender, Date)
        Call GoToData_NelGrafico(data, Me.CalendarDal, Me.CalendarAl)
    End Sub

    ''' <summary>
    ''' One handler serves three links and tells them apart by sender identity. The hottest and
    ''' coldest day dates are kept in each link's Tag. If a Tag is not a date, CDate fails and On
    ''' Error Resume Next still runs GraficoLungo with the calendars unchanged.
    ''' </summary>
    Private Sub LinkGiorno_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkGiorno.LinkClicked, LinkGgFreddo.LinkClicked, LinkGgCaldo.LinkClicked
        On Error Resume Next
        Select Case True
            Case sender Is Me.LinkGiorno
                '  con la data del select
                Call Zoom_GoToData(Me.CalendarDal.SelectionStart, Me.CalendarDal, Me.CalendarAl)
                Call GraficoLungo()
            Case sender Is Me.LinkGgCaldo
                '  con la data del node  caldo
                Call Zoom_GoToData(CDate(Me.LinkGgCaldo.Tag), Me.CalendarDal, Me.CalendarAl)
                Call GraficoLungo()
            Case sender Is Me.LinkGgFreddo
                '  Giorno piu piu freddo
                Call Zoom_GoToData(CDate(Me.LinkGgFreddo.Tag), Me.CalendarDal, Me.CalendarAl)
                Call GraficoLungo()
        End Select
    End Sub

    ''' <summary>
    ''' Zooms to the week containing the start of the CalendarDal selection.
    ''' </summary>
    Private Sub LinkSettimana_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSettimana.LinkClicked
        On Error Resume Next
        Select Case True
            Case sender Is Me.LinkSettimana
                '  con la data del select
                Call Zoom_GoToSettimana(Me.CalendarDal.SelectionStart, Me.CalendarDal, Me.CalendarAl)
                Call GraficoLungo()
        End Select
    End Sub

    ''' <summary>
    ''' Same dispatch as the day links, at month scale. The hottest and coldest month dates come
    ''' from the links' Tag values.
    ''' </summary>
    Private Sub LinkMese_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkMese.LinkClicked, LinkMeseFreddo.LinkClicked, LinkMeseCaldo.LinkClicked
        On Error Resume Next
        Select Case True
            Case sender Is Me.LinkMese
                Call Zoom_GoToMese(Me.CalendarDal.SelectionStart, Me.CalendarDal, Me.CalendarAl)
                Call GraficoLungo()
            Case sender Is Me.LinkMeseCaldo
                Call Zoom_GoToMese(CDate(Me.LinkMeseCaldo.Tag), Me.CalendarDal, Me.CalendarAl)
                Call GraficoLungo()
            Case sender Is Me.LinkMeseFreddo
                Call Zoom_GoToMese(CDate(Me.LinkMeseFreddo.Tag), Me.CalendarDal, Me.CalendarAl)
                Call GraficoLungo()
        End Select
    End Sub

    Private Sub LinkTutto_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkTutto.LinkClicked
        On Error Resume Next
        Select Case True
            Case sender Is Me.LinkTutto
                Call ZoomTutto(Me.CalendarDal, Me.CalendarAl)
                Call GraficoLungo()
        End Select
    End Sub

    ''' <summary>
    ''' PanelTop.Top + Height + 1 places the navigation panel one pixel below PanelTop. LinkDaA.Left
    ''' is relative to PanelTop, so adding PanelTop.Left aligns the panel under the link. Each click
    ''' repositions the panel and toggles its visibility.
    ''' </summary>
    Private Sub LinkDaA_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkDaA.LinkClicked
        On Error Resume Next
        Select Case True
            Case sender Is Me.LinkDaA
                Me.PanelChartNavigate.Top = Me.PanelTop.Top + Me.PanelTop.Height + 1
                Me.PanelChartNavigate.Left = Me.PanelTop.Left + Me.LinkDaA.Left
                Me.PanelChartNavigate.Visible = Not Me.PanelChartNavigate.Visible
        End Select
    End Sub

    ''' <summary>
    ''' Calendar changes made while Ready is False, as in the chart zoom handler, do not trigger a
    ''' redraw.
    ''' </summary>
    Private Sub CalendarDalAl_DateChanged(sender As Object, e As System.Windows.Forms.DateRangeEventArgs) Handles CalendarAl.DateChanged, CalendarDal.DateChanged
        If Me.Ready Then Call GraficoLungo()
    End Sub

    ''' <summary>
    ''' Copies the chart's zoom range back into the calendars. Non-date bounds are ignored, and
    ''' reversed bounds are swapped. Both ends are clamped to dateStart..dateEnd.
    ''' </summary>
    Private Sub ChartJS_Diagrammi_ZoomChanged(sender As Object, min As Object, max As Object) Handles ChartJS_Diagrammi.ZoomChanged
        On Error Resume Next
        If IsDate(min) = False OrElse IsDate(max) = False Then Exit Sub
        Dim mIrdy As Boolean = Me.Ready
        Me.Ready = False ' serve per evitare doppio refresh
        Dim dataDal As Date = CDate(min)
        Dim dataAl As Date = CDate(max)
        If dataDal > dataAl Then
            dataDal = CDate(max)
            dataAl = CDate(min)
        End If
        ' The lower bound becomes the single selected day of CalendarDal. For example, a zoom from
        ' 3 Mar 10:00 keeps 3 Mar 10:00 unless that is before dateStart.
        Dim selData As Date = dataDal
        If selData < dateStart Then selData = dateStart
        If selData > dateEnd Then selData = dateEnd
        Me.CalendarDal.TodayDate = selData
        Me.CalendarDal.SelectionStart = selData
        Me.CalendarDal.SelectionEnd = selData
        ' CalendarAl receives the day after the upper bound. For example, a zoom of 3 Mar to 5 Mar
        ' sets Dal to 3 Mar and Al to 6 Mar. If 6 Mar is past dateEnd, Al is clamped to dateEnd.
        selData = dataAl.AddDays(1)
        If selData < dateStart Then selData = dateStart
        If selData > dateEnd Then selData = dateEnd
        Me.CalendarAl.TodayDate = selData
        Me.CalendarAl.SelectionStart = selData
        Me.CalendarAl.SelectionEnd = selData
        ' Ready is restored to its earlier value, not forced True, and the redraw below runs once
        ' for all six calendar assignments.
        Me.Ready = mIrdy
        Call GraficoLungo()
    End Sub

    ''' <summary>
    ''' params is a pipe-separated list of boolean flags sent by the chart after a redraw. It is
    ''' read in order: first the series of the series group chosen in cmbAsse1, then those of
    ''' cmbAsse2. Combo index maps to visibilityGrafico slots as 0→0–3, 1→4, 2→5–6, 3→7, 4→8–9. Any
    ''' other index reads nothing and does not advance idx.
    ''' </summary>
    Private Sub ChartJS_Diagrammi_Redrawn(sender As Object, params As Object) Handles ChartJS_Diagrammi.Redrawn
        On Error Resume Next
        If params Is Nothing Then Exit Sub
        Dim tmp As String()
        tmp = params.ToString().Split("|"c)
        Dim idx As Int16
        idx = 0
        Dim delta As Int16
        ' DateDiff with DayOfYear counts whole days. For ranges over 62 days the flags are read
        ' two entries apart. For example, 1 Jan to 1 Apr is 90 days, so delta is 2, and axis 1 on
        ' index 0 reads tmp(0), tmp(2), tmp(4) and tmp(6). A 10-day range reads tmp(0) to tmp(3).
        delta = IIf(DateDiff(DateInterval.DayOfYear, Me.CalendarDal.SelectionStart, Me.CalendarAl.SelectionStart) > 62, 2, 1)
        Select Case Me.cmbAsse1.SelectedIndex
            Case 0
                Me.visibilityGrafico(0) = CBool(tmp(idx))
                idx += delta
                Me.visibilityGrafico(1) = CBool(tmp(idx))
                idx += delta
                Me.visibilityGrafico(2) = CBool(tmp(idx))
                idx += delta
                Me.visibilityGrafico(3) = CBool(tmp(idx))
                idx += delta
            Case 1
                Me.visibilityGrafico(4) = CBool(tmp(idx))
                idx += delta
            Case 2
                Me.visibilityGrafico(5) = CBool(tmp(idx))
                idx += delta
                Me.visibilityGrafico(6) = CBool(tmp(idx))
                idx += delta
            Case 3
                Me.visibilityGrafico(7) = CBool(tmp(idx))
                idx += delta
            Case 4
                Me.visibilityGrafico(8) = CBool(tmp(idx))
                idx += delta
                Me.visibilityGrafico(9) = CBool(tmp(idx))
                idx += delta
        End Select
        ' Axis 2 continues from the idx where axis 1 stopped. If both combos have the same index,
        ' the same slots are overwritten by the later flags. A short flag list makes the missing
        ' reads fail silently under On Error Resume Next.
        Select Case Me.cmbAsse2.SelectedIndex
            Case 0
                Me.visibilityGrafico(0) = CBool(tmp(idx))
                idx += delta
                Me.visibilityGrafico(1) = CBool(tmp(idx))
                idx += delta
                Me.visibilityGrafico(2) = CBool(tmp(idx))
                idx += delta
                Me.visibilityGrafico(3) = CBool(tmp(idx))
                idx += delta
            Case 1
                Me.visibilityGrafico(4) = CBool(tmp(idx))
                idx += delta
            Case 2
                Me.visibilityGrafico(5) = CBool(tmp(idx))
                idx += delta
                Me.visibilityGrafico(6) = CBool(tmp(idx))
                idx += delta
            Case 3
                Me.visibilityGrafico(7) = CBool(tmp(idx))
                idx += delta
            Case 4
                Me.visibilityGrafico(8) = CBool(tmp(idx))
                idx += delta
                Me.visibilityGrafico(9) = CBool(tmp(idx))
                idx += delta
        End Select
    End Sub
#End Region


    ''' <summary>
    ''' Every tab change refreshes the charts. On the energy-signature tab the check must run first,
    ''' because for non-static calculations it raises creaControlloFirma, which is expected to set
    ''' ctrFirma1 before caricaControlloFirma adds it.
    ''' </summary>
    Private Sub TabControlAdv1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlAdv1.SelectedIndexChanged
        On Error Resume Next
        RefreshGrafici()
        If Me.TabControlAdv1.SelectedTab Is Me.TabPageFirmaEnergetica Then
            verificaTipoCalcoloPerFirma(False)
            caricaControlloFirma()
        End If
    End Sub

    ''' <summary>
    ''' Either axis selection redraws the long chart.
    ''' </summary>
    Private Sub cmbAsse1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbAsse1.SelectionChangeCommitted, cmbAsse2.SelectionChangeCommitted
        Call GraficoLungo()
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles btnCalendarioChiudi.Click
        Me.PanelChartNavigate.Visible = False
    End Sub

    ''' <summary>
    ''' Remembers the zone selected before a user-driven change so a rejected choice can be
    ''' reverted. Code-driven changes are skipped so the revert itself does not overwrite pOldZona.
    ''' With no previous selection, the error is skipped and pOldZona keeps its old value.
    ''' </summary>
    Private Sub cmbZone_SelectionChanging(sender As Object, e As AdvTreeNodeCancelEventArgs) Handles cmbZone.SelectionChanging
        On Error Resume Next
        If e.Node Is Nothing OrElse e.Action = eTreeAction.Code Then Exit Sub
        pOldZona = Me.cmbZone.SelectedNode.Name

    End Sub

    ''' <summary>
    ''' Tag "A" marks the revert below, so the reselection of pOldZona it causes exits here without
    ''' validating again.
    ''' </summary>
    Private Sub cmbZone_SelectionChanged(sender As Object, e As AdvTreeNodeEventArgs) Handles cmbZone.SelectionChanged
        On Error Resume Next
        If e.Node Is Nothing Then Exit Sub
        If Me.cmbZone.Tag = "A" Then Exit Sub 'fase di ripristino 
        If e.Node Is Nothing OrElse e.Action = eTreeAction.Code Then Exit Sub

        ' A node name without "_" is a zone and is checked with an empty room. For example, "Z1"
        ' is checked as ("Z1", ""), while "Z1_L3" is checked as ("Z1", "L3"). Parts after a second
        ' underscore are not used.
        If e.Node.Name.Split("_"c).Length = 1 Then
            If clEN_ISO_DIS_52016.EsisteCalcoloZona(e.Node.Name, "") = False Then
                MsgBox("La zona climatizzata selezionata non è stata calcolata.", vbExclamation, My.Resources.Attenzione)
                ' An uncalculated node is painted with the "stylered" style, and selection goes
                ' back to the previous zone, with Tag set around the change.
                e.Node.Style = Me.cmbZone.AdvTree.Styles("stylered")
                Me.cmbZone.Tag = "A"
                Me.cmbZone.SelectedNode = Me.cmbZone.AdvTree.FindNodeByName(pOldZona)
                Me.cmbZone.Tag = ""
                Exit Sub
            End If
        Else
            If clEN_ISO_DIS_52016.EsisteCalcoloZona(e.Node.Name.Split("_"c)(0), e.Node.Name.Split("_"c)(1)) = False Then
                MsgBox("Il locale selezionato non è stato calcolato.", vbExclamation, My.Resources.Attenzione)
                e.Node.Style = Me.cmbZone.AdvTree.Styles("stylered")
                Me.cmbZone.Tag = "A"
                Me.cmbZone.SelectedNode = Me.cmbZone.AdvTree.FindNodeByName(pOldZona)
                Me.cmbZone.Tag = ""
                Exit Sub
            End If
        End If
        ' A valid node gets the normal style back, in case an earlier attempt marked it red.
        ' DoEvents processes pending UI messages before the zone is loaded and the charts
        ' refreshed.
        e.Node.Style = Me.cmbZone.AdvTree.Styles("stylenorm")
        System.Windows.Forms.Application.DoEvents()
        Call MostraZona(e.Node.Name)
        RefreshGrafici()

        ' The signature view is reloaded only if its control has already been created.
        If Not IsNothing(ctrFirma1) Then RaiseEvent ricaricaFirma()
    End Sub

    ''' <summary>
    ''' Subtracting 2 keeps the right and bottom edges of the silver border inside the panel's
    ''' client area.
    ''' </summary>
    Private Sub PanelChartNavigate_Paint(sender As Object, e As PaintEventArgs) Handles PanelChartNavigate.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.PanelChartNavigate.Width - 2, Me.PanelChartNavigate.Height - 2)
    End Sub

    ''' <summary>
    ''' The labels forward clicks to the link handlers, passing the link as sender because those
    ''' handlers dispatch on sender identity.
    ''' </summary>
    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        Call LinkLabel1_LinkClicked(Me.LinkLabel1, Nothing)
    End Sub
    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        Call LinkDaA_LinkClicked(Me.LinkDaA, Nothing)
    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click
        Me.cmbZone.ShowDropDown()
    End Sub


    ''' <summary>
    ''' Tab visibility uses TabVisible here. The signature tab is hidden in certification-only mode.
    ''' A static calculation also hides the signature, statistics and energy tabs. A partial
    ''' calculation shows the temperature tab, and the two hourly modes keep the defaults set above.
    ''' Suspend and Resume layout wrap the changes so they are applied together.
    ''' </summary>
    Public Sub visualizza_Nascondi_TAB()
        On Error Resume Next
        Me.TabControlAdv1.SuspendLayout()
        Me.TabPageFirmaEnergetica.TabVisible = Not TERMOLOG.Archivi.ClGlobal.prog.SoloCERTIFICAZIONE
        Me.TabPageStat.TabVisible = True
        Me.TabPageEnergie.TabVisible = True
        Me.TabPageAdvSonda.TabVisible = True
        'Parziale solo temperature
        Select Case MotoreOrario.TipoDiCalcolo
            Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.E_PARZIALE
                TabPageTemperature.TabVisible = True
            Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.STATICO
                TabPageFirmaEnergetica.TabVisible = False
                TabPageStat.TabVisible = False
                TabPageEnergie.TabVisible = False
            Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.ORARIO_12_mesi
            Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.ORARIO_4_rappresentativi


        End Select
        Me.TabControlAdv1.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Uses the UI culture's month name. The abbreviated form is its first three characters, so
    ''' mese is expected in 1–12.
    ''' </summary>
    Private Function MonthName(ByVal mese As Integer, Optional abbreviato As Boolean = False) As String
        If abbreviato Then
            Return System.Threading.Thread.CurrentThread.CurrentUICulture.DateTimeFormat.GetMonthName(mese).Substring(0, 3)
        Else
            Return System.Threading.Thread.CurrentThread.CurrentUICulture.DateTimeFormat.GetMonthName(mese)
        End If
    End Function

    ''' <summary>
    ''' Returns whether the current calculation type supports the energy signature, and False when
    ''' there is no engine. For a static calculation it clears the tab page and drops ctrFirma1,
    ''' warning only if that tab is open. Otherwise it raises the creation and reload events unless
    ''' NonCreareControllo asks for a check only.
    ''' </summary>
    Public Function verificaTipoCalcoloPerFirma(Optional NonCreareControllo As Boolean = False) As Boolean
        If IsNothing(MotoreOrario) = True Then Return False
        If MotoreOrario.TipoDiCalcolo = clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.STATICO Then
            Me.TabPageFirmaEnergetica.Controls.Clear()
            ctrFirma1 = Nothing
            If Me.TabControlAdv1.SelectedTab Is Me.TabPageFirmaEnergetica Then
                MsgBox(My.Resources.String33, vbInformation, My.Resources.Attenzione)
            End If
            Return False
        Else
            If NonCreareControllo = False Then
                RaiseEvent creaControlloFirma(Me, New EventArgs())
                RaiseEvent ricaricaFirma()
            End If
            Return True
        End If
    End Function


    ''' <summary>
    ''' Adds the signature control to its tab once, then DoEvents lets it lay out before the caller
    ''' continues.
    ''' </summary>
    Public Sub caricaControlloFirma()
        If Not IsNothing(ctrFirma1) Then
            If Me.TabPageFirmaEnergetica.Controls.Contains(ctrFirma1) = False Then
                Me.TabPageFirmaEnergetica.Controls.Add(Me.ctrFirma1)
            End If
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Select Case True takes the first matching tab. Cases without a body do not fall through in
    ''' Visual Basic, so the diagram, calibration and probe tabs reach Return False. Printing is
    ''' offered for statistics, temperatures, signature and energies.
    ''' </summary>
    Public Function HasStampa() As Boolean
        On Error Resume Next
        Select Case True
            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageDiagrammi

            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageCalibrazione
            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageStat
                Return True
            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageTemperature
                Return True
            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageAdvSonda
            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageFirmaEnergetica
                Return True
            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageEnergie
                Return True
            Case Else
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Export follows the same pattern as HasStampa but leaves out the signature tab, so only
    ''' statistics, temperatures and energies return True.
    ''' </summary>
    Public Function HasEsporta() As Boolean
        On Error Resume Next
        Select Case True
            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageDiagrammi
            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageCalibrazione
            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageStat
                Return True
            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageTemperature
                Return True
            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageAdvSonda
            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageFirmaEnergetica
            Case Me.TabControlAdv1.SelectedTab Is Me.TabPageEnergie
                Return True
            Case Else
        End Select
        Return False
    End Function

End Class
