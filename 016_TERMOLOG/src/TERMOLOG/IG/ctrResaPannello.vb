' A user control that charts a panel's specific output in W/m² against the pipe spacings listed in
' its Passi string, and marks the specific output the panel must supply. The caller sets Pannello
' and then calls New_Load. New_Load first recomputes the wattage of every panel in the global
' plant collection. It then takes the heat given off by supply lines and by the densified zone
' away from the panel's Watt and divides the rest by the remaining area to get the required value.
' Finally it calls clCalcoliImpianto.calcola_Q_verso_Alto once per spacing to plot the curve.
Imports TERMOLOG.Archivi
Imports System.Windows.Forms.DataVisualization.Charting

Namespace TERMOLOG.IG
Public Class ctrResaPannello
    Public Property Modificato As Boolean
    Public Property Passi As List(Of Double)
    Public Property Area As Double
    Public Property Carico As Double
    ''' <summary>
    ''' Must be set before New_Load runs; New_Load overwrites its PassoDiCalcolo on every
    ''' calculation and also writes its Wadd.
    ''' </summary>
    Public Property Pannello As clPannello

    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub

    Private Sub Chart1_MouseMove(sender As Object, e As MouseEventArgs) Handles Chart1.MouseMove
        On Error Resume Next
        Return

    End Sub

    Private Sub InitForm()
        ' With On Error Resume Next, any exception in this method or in New_Load just moves on to
        ' the next statement, so a failed step leaves values at zero or unchanged instead of
        ' stopping.
        On Error Resume Next

        Chart1.Series.Clear()

    End Sub

    Public Sub New_Load()
        On Error Resume Next
        Dim qg As Double
        Dim qg_Tot As Double
        Dim AreaTot As Single
        Dim AreaInf As Double
        Dim Qg_add As Double

        ' Spacings are read from the Pannello the caller set. UBound
        ' gives the last index, so a list of 5 entries gives 4.
        Dim myVars() As String = Split(Pannello.Passi, ";")
        ' The loop that draws the chart runs from this upper bound down to 0, so spacings are
        ' evaluated from the last entry to the first.
        Dim numPassi As Integer = UBound(myVars)

        Dim L_Bordo As Double
        Dim Q_Tot As Double
        Dim Q_add_tot As Double
        Dim WattCalcDes As Double
        Dim WattFiltroMaggior As Double

        ' Example: with Maggiorazione 10, Percentuale 50 and a room load of 1000 W, a panel gets
        ' Watt = 1000 × 1.1 × 0.5 = 550.
        For i As Int16 = 0 To ClGlobal.impi.collOggetti.Count - 1
            If ClGlobal.impi.collOggetti(i).isPannello Then
                ' Each panel is updated through a local variable, so Pannello keeps the value the
                ' caller set.
                Dim pan As clPannello = ClGlobal.impi.collOggetti(i)
                Dim maggiorazione As Double = pan.Maggiorazione / 100
                Dim percento As Double = pan.Percentuale / 100
                Dim Loc As clLocaleImpianti = ClGlobal.impi.collLocali.Find(pan.GUID_Locale)
                ' Reset to 0 for each panel before the room call; the next lines scale it by the
                ' same factor as Watt to give WattVentilazione.
                WattFiltroMaggior = 0
                pan.Watt = clCalcoliImpianto.daLocaleAWatt(Loc, WattFiltroMaggior) * (1 + maggiorazione) * percento
                pan.WattVentilazione = WattFiltroMaggior * ((1 + maggiorazione) * percento)
                ' Every panel's drawing instance takes the plant-wide temperature difference and
                ' supply temperature before any output is calculated.
                pan.istanzaDisegno.DeltaTemp = ClGlobal.impi.DeltaT
                pan.istanzaDisegno.Tf = ClGlobal.impi.TMandata
            End If
        Next

        If Pannello.CollAdduzioni.Count > 0 Then

            For i As Integer = 0 To Pannello.CollAdduzioni.Count - 1
                ' The edge length is the share Passo/100 of the line's calculation length; for
                ' example, Passo 20 on a 5 m line gives 1.0, and the output per unit times that
                ' length is added to the total.
                L_Bordo = Pannello.CollAdduzioni(i).Passo / 100 * Pannello.CollAdduzioni(i).istanzaCalcolo.LunghezzaDiCalcolo
                Pannello.PassoDiCalcolo = Pannello.CollAdduzioni(i).Passo
                q_Tot = clCalcoliImpianto.calcola_Q_verso_Alto(Pannello, 0, qg_Tot, 0, L_Bordo)
                Q_add_tot += q_Tot * (L_Bordo)
            Next

            ' Wadd holds only the supply-line total; the densified-zone output below is added to
            ' Q_add_tot afterwards.
            Pannello.Wadd = Q_add_tot

        End If


        If Pannello.Infittisci Then
            Pannello.PassoDiCalcolo = Pannello.PassoInf
            q_Tot = clCalcoliImpianto.calcola_Q_verso_Alto(Pannello, 0, qg_Tot, 0, Pannello.AreaInf)
            Q_add_tot += q_Tot * Pannello.AreaInf
            ' AreaInf is kept so the densified area is taken out of the area the rest of the load
            ' is spread over.
            AreaInf = Pannello.AreaInf
        End If


        Chart1.Series.Clear()
        Dim perc As Single = Pannello.Percentuale / 100
        ' Example: AreaUtileLocale 40, Percentuale 50, two panels in the room and AreaInf 4 give
        ' 40 × 0.5 − 4 = 16. A lone panel with a GUID uses the whole area, 40 − 4 = 36.
        If Pannello.DisegnoComePannello Then
            AreaTot = Pannello.AreaPannello
            AreaInf = 0
        Else
            If Pannello.GUID <> "" Then
                If ClGlobal.impi.collOggetti.ContaPannelli(Pannello.GUID_Locale) > 1 Then
                    AreaTot = Pannello.AreaUtileLocale * perc - AreaInf
                Else
                    AreaTot = Pannello.AreaUtileLocale - AreaInf
                End If
            Else
                AreaTot = Pannello.AreaUtileLocale * perc - AreaInf
            End If
        End If

        ' Example: Watt 1600, Q_add_tot 400 and AreaTot 16 give 75 W/m². When AreaTot is 0, Qg_add
        ' stays 0.
        If AreaTot <> 0 Then Qg_add = (Pannello.Watt - Q_add_tot) / AreaTot

        Dim qg_rich_max As Double = Double.MinValue
        Dim qg_rich_min As Double = Double.MaxValue
        Dim xPasso_max As Double = Double.MinValue
        Dim xPasso_min As Double = Double.MaxValue

        Dim prova As New Series
        prova.ChartType = DataVisualization.Charting.SeriesChartType.Line
        prova.BorderWidth = 3

        prova.Name = My.Resources.Resa_del_pannello

        ' Rounding to whole W/m² happens before Qg_add is compared with the rounded qg of each
        ' spacing and shown in the label.
        Qg_add = Math.Round(Qg_add, 0)
        qg_rich_max = Math.Max(qg_rich_max, Qg_add)
        qg_rich_min = Math.Min(qg_rich_min, Qg_add)

        Chart1.Annotations.Clear()
        ' Annotations were just cleared, so the vertical marker can be added only once: at the
        ' first spacing, in this reverse order, whose output exceeds Qg_add. The horizontal line
        ' and the text are added after the loop, so they do not block that check.
        For i As Int16 = numPassi To 0 Step -1

            If myVars(i) = 0 Then Continue For

            ' Commas are turned into dots because Val reads only a dot as the decimal separator.
            xPasso_max = Math.Max(xPasso_max, Val(Replace(myVars(i), ",", ".")))
            xPasso_min = Math.Min(xPasso_min, Val(Replace(myVars(i), ",", ".")))

            ' calcola_Q_verso_Alto reads the spacing from the panel, so it is set before each
            ' call; after the loop it keeps the last positive spacing processed.
            Pannello.PassoDiCalcolo = Val(Replace(myVars(i), ",", "."))


            If Pannello.PassoDiCalcolo > 0 Then

                ' WattCalcDes is never assigned, so 0 is passed here; AreaInf is the value chosen
                ' in the area step above.
                qg = clCalcoliImpianto.calcola_Q_verso_Alto(Pannello, WattCalcDes, qg_Tot, AreaInf, 0)


                qg = Math.Round(qg, 0)

                prova.Points.AddXY(Val(Replace(myVars(i), ",", ".")), qg)
                prova.Points(prova.Points.Count - 1).MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                prova.Points(prova.Points.Count - 1).MarkerBorderWidth = 4
                prova.Points(prova.Points.Count - 1).MarkerColor = Color.White
                prova.Points(prova.Points.Count - 1).MarkerBorderColor = Color.RoyalBlue
                prova.Points(prova.Points.Count - 1).MarkerSize = 10
                prova.Points(prova.Points.Count - 1).ToolTip = String.Format(My.Resources.Qg_0_W_m_Passo_1_cm, qg.ToString("N2"), myVars(i))
                If qg > Qg_add AndAlso Me.Chart1.Annotations.Count = 0 Then
                    ' We add a line the the chart 

                    Dim qgAdd_VerticalLine As New VerticalLineAnnotation()
                    qgAdd_VerticalLine.X = Val(Replace(myVars(i), ",", "."))
                    qgAdd_VerticalLine.Y = Val(Replace(myVars(i), ",", "."))
                    qgAdd_VerticalLine.IsInfinitive = True
                    qgAdd_VerticalLine.AxisX = Chart1.ChartAreas(0).AxisX
                    qgAdd_VerticalLine.AxisY = Chart1.ChartAreas(0).AxisY
                    qgAdd_VerticalLine.ClipToChartArea = Chart1.ChartAreas(0).Name
                    qgAdd_VerticalLine.LineWidth = 2
                    qgAdd_VerticalLine.Height = qg * 1.2
                    qgAdd_VerticalLine.LineDashStyle = ChartDashStyle.Dot
                    qgAdd_VerticalLine.LineColor = Color.RoyalBlue
                    qgAdd_VerticalLine.ToolTip = String.Format(My.Resources.Qg_0_W_m_Passo_di_progetto_1_c, qg.ToString("N2"), myVars(i))
                    Me.Chart1.Annotations.Add(qgAdd_VerticalLine)

                End If
                qg_rich_max = Math.Max(qg_rich_max, qg)
                qg_rich_min = Math.Min(qg_rich_min, qg)
            End If

        Next


        ' Red dashed line at the required output Qg_add, drawn across the whole plot.
        Dim qgAdd_HorizontalLine As New HorizontalLineAnnotation()
        qgAdd_HorizontalLine.X = Qg_add
        qgAdd_HorizontalLine.Y = Qg_add
        qgAdd_HorizontalLine.IsInfinitive = True
        qgAdd_HorizontalLine.AxisX = Chart1.ChartAreas(0).AxisX
        qgAdd_HorizontalLine.AxisY = Chart1.ChartAreas(0).AxisY
        qgAdd_HorizontalLine.ClipToChartArea = Chart1.ChartAreas(0).Name
        qgAdd_HorizontalLine.LineWidth = 2
        qgAdd_HorizontalLine.LineDashStyle = ChartDashStyle.Dash
        qgAdd_HorizontalLine.LineColor = Color.Red
        qgAdd_HorizontalLine.Name = "Qr"
        qgAdd_HorizontalLine.ToolTip = My.Resources.Potenza_specifica_richiesta_al
        Me.Chart1.Annotations.Add(qgAdd_HorizontalLine)

        ' We create the TextAnnotation object.
        Dim ann As New TextAnnotation()
        ann.Width = 15
        ann.Height = 6
        ann.AxisX = Chart1.ChartAreas(0).AxisX
        ann.AxisY = Chart1.ChartAreas(0).AxisY
        ann.ClipToChartArea = Chart1.ChartAreas(0).Name
        ann.LineWidth = 2
        ann.X = 0
        ann.Y = Qg_add
        ann.Text = "Qr = " & Qg_add.ToString("N") & " W/m²"
        ann.LineDashStyle = ChartDashStyle.Solid
        ann.LineColor = Color.Red
        ' We add the TextAnnotation to the chart.
        Me.Chart1.Annotations.Add(ann)

        Chart1.Series.Add(prova)
        Chart1.Cursor = Cursors.Cross

        Chart1.ChartAreas(0).BorderWidth = 1
        Chart1.ChartAreas(0).BorderColor = Color.Silver
        Chart1.ChartAreas(0).BorderDashStyle = ChartDashStyle.Solid

        Chart1.ChartAreas(0).AxisX.MinorGrid.Enabled = 0
        ' The X axis runs from 0 to 5 past the largest spacing plotted, with a tick every 5.
        Chart1.ChartAreas(0).AxisX.Maximum = xPasso_max + 5
        Chart1.ChartAreas(0).AxisX.Minimum = 0
        Chart1.ChartAreas(0).AxisX.Interval = 5
        Chart1.ChartAreas(0).AxisX.LineColor = Color.Silver
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Silver

        Chart1.ChartAreas(0).IsSameFontSizeForAllAxes = True
        Chart1.ChartAreas(0).AxisX.TitleFont = Me.Font

        Chart1.ChartAreas(0).AxisY.MinorGrid.Enabled = 0
        ' Only the Y interval is fixed at 25; the Y limits are left to the chart.
        Chart1.ChartAreas(0).AxisY.Interval = 25
        Chart1.ChartAreas(0).AxisY.LineColor = Color.Silver
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Silver
        Chart1.ChartAreas(0).AxisY.TitleFont = Me.Font


    End Sub

    Private Sub Mostra()

    End Sub


    Private Sub Registra()

    End Sub


    Private Sub Chart1_Click(sender As Object, e As EventArgs) Handles Chart1.Click

    End Sub
End Class
End Namespace
