' Shows the energy results of a whole building or a single unit as a chart. New_Load first runs
' initForm, which fills the unit combo while StoCaricando is set, then points the HTML chart at a
' file in the temp folder and calls Mostra. Mostra stores the selected entry's identifier in
' GUID_EI_Grafici, then Mostra_Grafico_2013 reads the calculation results from XML in the temp
' folder, builds four seven-value series and passes them, with the two legal limits, to the
' ChartJS control. A combo change or a chart resize redraws it, while the hidden Syncfusion chart
' keeps a paint handler that draws dashed limit lines.
Imports TERMOLOG.Strumenti.Chart

Public Class ctrRisultati_GraficiEnergie

    ''' <summary>
    ''' Set while initForm fills the combo, so the SelectedIndexChanged that this raises neither
    ''' calls Mostra nor draws a chart from a half-loaded state.
    ''' </summary>
    Private StoCaricando As Boolean

    ''' <summary>
    ''' Y-axis values at which ChartAreaPaint draws the dashed limit lines.
    ''' </summary>
    Private pLimiteACS As Single
    Private pLimiteGLOB As Single
    ''' <summary>
    ''' Identifier of the unit picked in the combo, written by getGUID; Mostra_Grafico_2013 uses it
    ''' to load the calculation problems and to name the unit in messages.
    ''' </summary>
    Private GUID_EI_Grafici As String = ""
    Private fileRisultatiGRAFICO_perEI As String = ""

    Friend WithEvents ChartJS_Energie As TERMOLOG.Strumenti.Chart.ctrChartJS

    Public Sub New()

        ' Must run first, because PanelGrafici, which receives the chart control, is created here.
        Me.InitializeComponent()

        Me.ChartJS_Energie = New Termolog.Strumenti.Chart.ctrChartJS()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_GraficiEnergie))
        resources.ApplyResources(Me.ChartJS_Energie, "ChartJS_Energie")
        Me.ChartJS_Energie.BackColor = System.Drawing.Color.White
        Me.ChartJS_Energie.Bordo = False
        Me.ChartJS_Energie.Name = "ChartJS_Energie"
        Me.PanelGrafici.Controls.Add(Me.ChartJS_Energie)

    End Sub

    ''' <summary>
    ''' Draws two dashed horizontal limit lines over the Syncfusion chart, turning chart values into
    ''' screen points through GetPointByValue.
    ''' </summary>
    Private Sub ChartControl_GraficiEnergieIndici_ChartAreaPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChartControl_GraficiEnergieIndici.ChartAreaPaint
        On Error Resume Next

        Dim b As New SolidBrush(Color.FromArgb(&H81, &H73, &H1B))
        Dim PO As Syncfusion.Windows.Forms.Chart.ChartPoint
        Dim PO1 As Syncfusion.Windows.Forms.Chart.ChartPoint
        Dim p0 As Point
        Dim p1 As Point
        Dim p2 As Point
        Dim p3 As Point
        Dim pen1 As Pen
        Dim sf As New StringFormat
        sf.LineAlignment = StringAlignment.Center
        Dim fnt As New Font("Tahoma", 10)

        'ACS
        PO = New Syncfusion.Windows.Forms.Chart.ChartPoint(6, pLimiteACS)
        ' The segment runs from the screen midpoint of x=6 and x=7 (x=6.5) to the midpoint of x=7
        ' and x=8 (x=7.5), at height pLimiteACS; the label sits at its right end, vertically
        ' centred by sf.
        p0 = Me.ChartControl_GraficiEnergieIndici.ChartArea.GetPointByValue(PO)
        PO1 = New Syncfusion.Windows.Forms.Chart.ChartPoint(7, pLimiteACS)
        p1 = Me.ChartControl_GraficiEnergieIndici.ChartArea.GetPointByValue(PO1)

        PO = New Syncfusion.Windows.Forms.Chart.ChartPoint(7, pLimiteACS)
        p2 = Me.ChartControl_GraficiEnergieIndici.ChartArea.GetPointByValue(PO)
        PO1 = New Syncfusion.Windows.Forms.Chart.ChartPoint(8, pLimiteACS)
        p3 = Me.ChartControl_GraficiEnergieIndici.ChartArea.GetPointByValue(PO1)

        pen1 = New Pen(Color.Black, 2)
        pen1.DashStyle = Drawing2D.DashStyle.Dash
        e.Graphics.DrawLine(pen1, CSng((p0.X + p1.X) * 0.5), p0.Y, CSng((p2.X + p3.X) * 0.5), p2.Y)
        e.Graphics.DrawString(TERMOLOG.Archivi.md_VerificheDiLegge.LIMITE_QrW_Minima.ToString("0") & " %", fnt, Brushes.Black, (p2.X + p3.X) * 0.5, p2.Y, sf)

        'GLOB
        PO = New Syncfusion.Windows.Forms.Chart.ChartPoint(9, pLimiteGLOB)
        p0 = Me.ChartControl_GraficiEnergieIndici.ChartArea.GetPointByValue(PO)
        PO1 = New Syncfusion.Windows.Forms.Chart.ChartPoint(10, pLimiteGLOB)
        p1 = Me.ChartControl_GraficiEnergieIndici.ChartArea.GetPointByValue(PO1)

        PO = New Syncfusion.Windows.Forms.Chart.ChartPoint(10, pLimiteGLOB)
        p2 = Me.ChartControl_GraficiEnergieIndici.ChartArea.GetPointByValue(PO)

        ' The right end uses the axis maximum in place of a fixed value, so with a maximum of 12
        ' the line spans x=9.5 to x=11.
        PO1 = New Syncfusion.Windows.Forms.Chart.ChartPoint(ChartControl_GraficiEnergieIndici.PrimaryXAxis.Range.Max, pLimiteGLOB)
        p3 = Me.ChartControl_GraficiEnergieIndici.ChartArea.GetPointByValue(PO1)

        pen1.Dispose()
        pen1 = New Pen(Color.Black, 2)
        pen1.DashStyle = Drawing2D.DashStyle.Dash
        e.Graphics.DrawLine(pen1, CSng((p0.X + p1.X) * 0.5), p0.Y, CSng((p2.X + p3.X) * 0.5), p2.Y)
        e.Graphics.DrawString(TERMOLOG.Archivi.md_VerificheDiLegge.LIMITE_QrGL_Minima.ToString("0") & " %", fnt, Brushes.Black, (p2.X + p3.X) * 0.5, p2.Y, sf)

        pen1.Dispose()
        fnt.Dispose()
        sf.Dispose()
        b.Dispose()

    End Sub

    Private Sub cmbUI_Grafici_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI_Grafici.SelectedIndexChanged
        On Error Resume Next

        ' Skips the redraw while initForm is still setting up the combo.
        If Me.StoCaricando Then Exit Sub

        Me.Mostra()

    End Sub

    Private Sub ChartJS_Energie_Resize(sender As Object, e As EventArgs) Handles ChartJS_Energie.Resize
        ' Redraws only when the chart already holds content, so resizing an empty control loads
        ' nothing.
        If Not ChartJS_Energie.IsVuoto Then Mostra_Grafico_2013()
    End Sub

    Private Sub getGUID()
        On Error Resume Next

        ' A combo entry is either a unit, which supplies its GUID directly, or a generic element
        ' whose InfoAggiuntiva carries the identifier.
        If TypeOf (Me.cmbUI_Grafici.SelectedItem) Is TERMOLOG.Archivi.Edificio.UnitàImmobiliare Then
            GUID_EI_Grafici = DirectCast(Me.cmbUI_Grafici.SelectedItem, TERMOLOG.Archivi.Edificio.UnitàImmobiliare).GUID
        Else
            GUID_EI_Grafici = DirectCast(Me.cmbUI_Grafici.SelectedItem, TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End If

    End Sub

    Public Sub initForm()
        On Error Resume Next

        StoCaricando = True

        ' Fills the combo and selects the first entry; the flag set above keeps this from
        ' triggering a draw.
        Call Archivi.ClGlobal.edificio.CaricaInCombo_Certificazione_Riscaldamento_2013(Archivi.ClGlobal.prog, Me.cmbUI_Grafici, False)
        Me.cmbUI_Grafici.SelectedIndex = 0
        ' Hides the unit-choice pane when the building says the choice is not needed, or when the
        ' project is SuperBonus.
        Me.SplitContainerGRAFICO.Panel1Collapsed = Archivi.ClGlobal.edificio.Nascondo_Scelta_UI_Certificazione_Riscaldamento(Me.cmbUI_Grafici) OrElse Archivi.ClGlobal.prog.SuperBonus

        Me.ChartControl_GraficiEnergieIndici.Series.Clear()
        Me.ChartJS_Energie.SvuotaGrafico()

        Me.StoCaricando = False

    End Sub

    Public Sub New_Load()

        Call Me.initForm()

        On Error Resume Next

        ' The HTML chart is written to this fixed file name in the temp folder.
        ChartJS_Energie.NomeFile = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "RISULTATI_CHART_ENERGIE.html")

        Me.ChartJS_Energie.Visible = True
        Me.ChartControl_GraficiEnergieIndici.Visible = False

        Call Mostra()

    End Sub

    Private Sub Mostra()
        On Error Resume Next

        Call Me.getGUID()

        Call Mostra_Grafico_2013()

    End Sub

    Private Sub Mostra_Grafico_2013()
        On Error Resume Next

        ' Also reached from the Resize handler, so the loading flag is checked here too.
        If Me.StoCaricando Then Exit Sub

        Me.ChartJS_Energie.SvuotaGrafico()

        Dim e = New Strumenti.clGestioneProblematicheCalcolo
        ' Only the severe-calculation-error flag is kept from these problems; it decides below
        ' whether the chart can be drawn.
        Call e.CaricaDaXML(Archivi.ClGlobal.folderTemp, GUID_EI_Grafici, False)
        If e Is Nothing Then
            Call MsgBox(My.Resources.E_necessario_effettuare_il_cal & ctrRisultati_Legge90.NomeUI(GUID_EI_Grafici) & My.Resources._per_poterne_visualizzare_il_g, vbInformation, "TERMOLOG")
            Exit Sub
        End If
        Dim haErrCalcoloGravi As Boolean = False
        If e.HaErrori Then
            If e.HaErroriGraviDiCalcolo Then haErrCalcoloGravi = True
        End If
        e = Nothing

        'CALCOLO ABITAZIONE
        Dim SottoEI As String = ""
        ' Centralized heating or SuperBonus reads the whole building's output; otherwise the combo
        ' index selects the unit, so the combo order must match UnitàImmobiliari (index 2 gives
        ' the third unit).
        If Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento OrElse Archivi.ClGlobal.prog.SuperBonus Then
            SottoEI = Archivi.ClGlobal.edificio.GUID
        Else
            SottoEI = Archivi.ClGlobal.edificio.UnitàImmobiliari.Item(Me.cmbUI_Grafici.SelectedIndex).GUID
        End If
        Dim cp As Archivi.ClGlobal.E_COSA_CALCOLO
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cp)
        Dim c As New Archivi.clCertificazione_OUTPUT("", Archivi.ClGlobal.folderTemp, SottoEI, False, False, False, False, "", cp, False)
        ' Shows a message and no chart when the calculation had severe errors or its output XML
        ' fails to load.
        If haErrCalcoloGravi OrElse Not c.CaricaDaXML() Then
            Dim SOTTO As String = ctrRisultati_Legge90.NomeUI(GUID_EI_Grafici)
            MsgBox(My.Resources.I_grafici_delle_energie_e_degl & SOTTO & My.Resources._non_sono_disponibili_perché_a, vbInformation + vbOKOnly, My.Resources.Attenzione)
        Else

            ' All four lists share seven positions in the order H, C, W, V, L, T, global, and each
            ' value is divided by 3.6; -1 fills positions a series does not supply (Q0 has only
            ' the first three).
            Dim Q0 As New List(Of Double)
            Q0.Add(c.Qhnd / 3.6)
            Q0.Add(c.Qcnd / 3.6)
            Q0.Add(c.Qhw / 3.6)
            Q0.Add(-1)
            Q0.Add(-1)
            Q0.Add(-1)
            Q0.Add(-1)

            Dim F_nren As New List(Of Double)
            F_nren.Add(-1)
            F_nren.Add(-1)
            F_nren.Add(-1)
            ' For V, L and T this series is also divided by 1.95, so Qp_V_nren = 39 gives 39 /
            ' 1.95 / 3.6 ≈ 5.56.
            F_nren.Add(c.Qp_V_nren / 1.95 / 3.6)
            F_nren.Add(c.Qp_L_nren / 1.95 / 3.6)
            F_nren.Add(c.Qp_T_nren / 1.95 / 3.6)
            F_nren.Add(-1)

            Dim F_ren As New List(Of Double)
            F_ren.Add(c.Qp_H_ren / 3.6)
            F_ren.Add(c.Qp_C_ren / 3.6)
            F_ren.Add(c.Qp_W_ren / 3.6)
            F_ren.Add(c.Qp_V_ren / 3.6)
            F_ren.Add(c.Qp_L_ren / 3.6)
            F_ren.Add(c.Qp_T_ren / 3.6)
            F_ren.Add(c.Qp_gl_ren / 3.6)

            Dim F_nrenT As New List(Of Double)
            F_nrenT.Add(c.Qp_H_nren / 3.6)
            F_nrenT.Add(c.Qp_C_nren / 3.6)
            F_nrenT.Add(c.Qp_W_nren / 3.6)
            F_nrenT.Add(c.Qp_V_nren / 3.6)
            F_nrenT.Add(c.Qp_L_nren / 3.6)
            F_nrenT.Add(c.Qp_T_nren / 3.6)
            F_nrenT.Add(c.Qp_gl_nren / 3.6)

            ' Lets pending window messages run before the chart is built.
            Call Application.DoEvents()
            ' The two limits passed here are the same values ChartAreaPaint prints as percentage
            ' labels.
            ChartJS_Energie.SetGrafico_RisultatiEnergie(Q0, F_nren, F_ren, F_nrenT, Archivi.md_VerificheDiLegge.LIMITE_QrW_Minima, Archivi.md_VerificheDiLegge.LIMITE_QrGL_Minima)
            ChartJS_Energie.CaricaGrafico(False, "", 0)

            Q0 = Nothing
            Q0 = Nothing
            F_ren = Nothing
            F_nrenT = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Draws a silver line along the panel's bottom edge; sender is read late-bound for its height
    ''' and width.
    ''' </summary>
    Private Sub PanelUI_GraficiEnergie_Paint(sender As Object, e As Windows.Forms.PaintEventArgs) Handles PanelUI_GraficiEnergie.Paint
        ' Disegna una linea nella parte bottom del pannello
        e.Graphics.DrawLine(Pens.Silver, 0, sender.height - 1, sender.width - 1, sender.height - 1)
    End Sub

End Class
