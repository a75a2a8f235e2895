' A user control showing a sustainability project's building energy results. It draws three
' doughnut charts and three value labels for heating, cooling and hot water, plus
' percentage-change labels. Its data is read from frmMain.ilProgetto: RisultatiPost always, and
' RisultatiAnte only in the INTERVENTO_EDIFICIO case. The control's height is always the sum of
' the header, the chart panel and the details bar, plus CtrTabella1 when the details table is
' shown. New_Load fills the control, Fotografa saves its upper part as a PNG, and the header
' toggle collapses or restores it.
Imports System.Drawing.Imaging

Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti
Imports TERMOLOG.IG

Public Class ctrRisultati_Edificio


    Public Sub New()

        ' On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.Height = CtrRisultati_Header1.Height + TableLayoutPanel3.Height + CtrRisultati_DettagliERaccomandazioni1.Height

        ' Only NUOVO_EDIFICIO gets the green-only tooltip text; every other intervention type also
        ' mentions the grey pre-intervention segment.
        If frmMain.ilProgetto.Sostenibilita_TipoIntervento = ProgettoSostenibilita.clSostenibilita.TIPO_INTERVENTI_SOSTENIBILITA.NUOVO_EDIFICIO Then
            Tooltip.Tooltip_CreaSuper(Chart1, "INVERNO", "Fabbisogno di energia dell'edificio: in colore verde il fabbisogno dell'edificio al nuovo", Nothing)
            Tooltip.Tooltip_CreaSuper(Chart2, "ESTATE", "Fabbisogno di energia dell'edificio: in colore verde il fabbisogno dell'edificio al nuovo", Nothing)
            Tooltip.Tooltip_CreaSuper(Chart3, "ACS", "Fabbisogno di energia dell'edificio: in colore verde il fabbisogno dell'edificio al nuovo", Nothing)
        Else
            Tooltip.Tooltip_CreaSuper(Chart1, "INVERNO", "Fabbisogno di energia dell'edificio: in colore verde il fabbisogno dell'edificio al nuovo, in grigio il fabbisogno prima dell'intervento", Nothing)
            Tooltip.Tooltip_CreaSuper(Chart2, "ESTATE", "Fabbisogno di energia dell'edificio: in colore verde il fabbisogno dell'edificio al nuovo, in grigio il fabbisogno prima dell'intervento", Nothing)
            Tooltip.Tooltip_CreaSuper(Chart3, "ACS", "Fabbisogno di energia dell'edificio: in colore verde il fabbisogno dell'edificio al nuovo, in grigio il fabbisogno prima dell'intervento", Nothing)

        End If

    End Sub

    Public Sub CalcolaLayout()

        ' Uses the formula without the details table, so CtrTabella1's height is left out even if
        ' the table is currently visible.
        Me.Height = CtrRisultati_Header1.Height + TableLayoutPanel3.Height + CtrRisultati_DettagliERaccomandazioni1.Height

    End Sub

    Public Sub New_Load()

        ' On Error Resume Next
        CtrRisultati_Header1.New_Load()
        CtrTabella1.New_Load()

        Dim risPost As ProgettoSostenibilita.clSostenibilita_Risultati = frmMain.ilProgetto.RisultatiPost
        ' Only INTERVENTO_EDIFICIO adds the pre-intervention comparison; every other type takes
        ' the single-value branches below.
        Dim bInterventoEdificio As Boolean = frmMain.ilProgetto.Sostenibilita_TipoIntervento = ProgettoSostenibilita.clSostenibilita.TIPO_INTERVENTI_SOSTENIBILITA.INTERVENTO_EDIFICIO

        Dim s As New DataVisualization.Charting.Series
        s.ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
        s.BorderWidth = 1
        If bInterventoEdificio Then
            ' The first point equals the other two combined, so it always takes half the ring. For
            ' example, with ante 120 and post 80 the points are 200, 120 and 80, so ante fills 30%
            ' of the ring and post fills 20%.
            s.Points.AddXY(1, frmMain.ilProgetto.RisultatiAnte.Ephnd + risPost.Ephnd)
            s.Points.AddXY(2, frmMain.ilProgetto.RisultatiAnte.Ephnd)
            s.Points.AddXY(3, risPost.Ephnd)
            ' Index 1 is the pre-intervention point (grey) and index 2 is the post-intervention
            ' point (green). Index 0, the filler half, keeps the series default colour.
            s.Points(1).Color = Color.Silver
            s.Points(2).Color = Color.FromArgb(148, 193, 31)
        Else
            ' There is no comparison here, so two equal points split the ring in halves, with only
            ' the second one coloured green.
            s.Points.AddXY(1, risPost.Ephnd)
            s.Points.AddXY(2, risPost.Ephnd)
            s.Points(1).Color = Color.FromArgb(148, 193, 31)
        End If
        s.CustomProperties = "DoughnutRadius=25"
        Chart1.Series.Clear()
        Chart1.Series.Add(s)

        ' A plot height of 210% makes the plot area extend beyond the chart area, so only part of
        ' the ring lies inside the chart.
        Chart1.ChartAreas(0).InnerPlotPosition = New DataVisualization.Charting.ElementPosition(0, 0, 100, 210)

        s = New DataVisualization.Charting.Series
        s.ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
        s.BorderWidth = 1
        If bInterventoEdificio Then
            s.Points.AddXY(1, frmMain.ilProgetto.RisultatiAnte.Epcnd + risPost.Epcnd)
            s.Points.AddXY(2, frmMain.ilProgetto.RisultatiAnte.Epcnd)
            s.Points.AddXY(3, risPost.Epcnd)
            s.Points(1).Color = Color.Silver
            s.Points(2).Color = Color.FromArgb(148, 193, 31)
        Else
            s.Points.AddXY(1, risPost.Epcnd)
            s.Points.AddXY(2, risPost.Epcnd)
            s.Points(1).Color = Color.FromArgb(148, 193, 31)
        End If
        s.CustomProperties = "DoughnutRadius=25"
        Chart2.Series.Clear()
        Chart2.Series.Add(s)

        Chart2.ChartAreas(0).InnerPlotPosition = New DataVisualization.Charting.ElementPosition(0, 0, 100, 210)

        s = New DataVisualization.Charting.Series
        s.ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
        s.BorderWidth = 1
        If bInterventoEdificio Then
            s.Points.AddXY(1, frmMain.ilProgetto.RisultatiAnte.QwndT + risPost.QwndT)
            s.Points.AddXY(2, frmMain.ilProgetto.RisultatiAnte.QwndT)
            s.Points.AddXY(3, risPost.QwndT)
            s.Points(1).Color = Color.Silver
            s.Points(2).Color = Color.FromArgb(148, 193, 31)
        Else
            s.Points.AddXY(1, risPost.QwndT)
            s.Points.AddXY(2, risPost.QwndT)
            s.Points(1).Color = Color.FromArgb(148, 193, 31)
        End If
        s.CustomProperties = "DoughnutRadius=25"
        Chart3.Series.Clear()
        Chart3.Series.Add(s)
        Chart3.ChartAreas(0).InnerPlotPosition = New DataVisualization.Charting.ElementPosition(0, 0, 100, 210)

        lblH.Text = risPost.Ephnd.ToString("N2")
        lblC.Text = risPost.Epcnd.ToString("N2")

        ' The hot-water label and its delta use LitriACS, while Chart3 plots QwndT.
        lblW.Text = risPost.LitriACS.ToString("N2")

        ' The variable is reused for all three deltas. A zero pre-intervention value yields 0%
        ' instead of dividing by zero. Example: ante 150, post 90 gives 100*(90-150)/150 = -40,
        ' shown as "-40%".
        Dim deltaPercento As Single
        If frmMain.ilProgetto.RisultatiAnte.Ephnd <> 0 Then
            deltaPercento = 100.0 * (risPost.Ephnd - frmMain.ilProgetto.RisultatiAnte.Ephnd) / (frmMain.ilProgetto.RisultatiAnte.Ephnd)
        Else
            deltaPercento = 0
        End If
        ' The delta text is computed in every case, but it is shown only for building
        ' interventions.
        lblDeltaH.Visible = bInterventoEdificio
        lblDeltaH.Text = CInt(deltaPercento).ToString("N0") & "%"

        lblDeltaw.Visible = bInterventoEdificio
        If frmMain.ilProgetto.RisultatiAnte.LitriACS <> 0 Then
            deltaPercento = 100.0 * (risPost.LitriACS - frmMain.ilProgetto.RisultatiAnte.LitriACS) / (frmMain.ilProgetto.RisultatiAnte.LitriACS)
        Else
            deltaPercento = 0
        End If
        lblDeltaw.Text = CInt(deltaPercento).ToString("N0") & "%"

        lblDeltaC.Visible = bInterventoEdificio
        If frmMain.ilProgetto.RisultatiAnte.Epcnd <> 0 Then
            deltaPercento = 100.0 * (risPost.Epcnd - frmMain.ilProgetto.RisultatiAnte.Epcnd) / (frmMain.ilProgetto.RisultatiAnte.Epcnd)
        Else
            deltaPercento = 0
        End If
        lblDeltaC.Text = CInt(deltaPercento).ToString("N0") & "%"

        ' Centres each delta label horizontally inside its parent, after its text, and so its
        ' width, has been set.
        lblDeltaH.Left = lblDeltaH.Parent.Width / 2 - lblDeltaH.Width / 2
        lblDeltaw.Left = lblDeltaw.Parent.Width / 2 - lblDeltaw.Width / 2
        lblDeltaC.Left = lblDeltaC.Parent.Width / 2 - lblDeltaC.Width / 2

        Me.Height = CtrRisultati_Header1.Height + TableLayoutPanel3.Height + CtrRisultati_DettagliERaccomandazioni1.Height

    End Sub

    Public Sub Fotografa()

        ' The file is always written to the same name under folderTemp, so each call overwrites
        ' the previous image.
        Dim nomeFile As String = IO.Path.Combine(folderTemp, "immagini\ris_edificio.png")

        ' On Error Resume Next

        lblDeltaH.SendToBack()
        lblDeltaC.SendToBack()
        lblDeltaw.SendToBack()

        Dim xSource As Integer = 0
        Dim ySource As Integer = 0

        ' The source height excludes the details bar, so only the header and the charts are
        ' captured.
        Dim src As Rectangle = New Rectangle(xSource, ySource, Me.DisplayRectangle.Width, Me.DisplayRectangle.Height - CtrRisultati_DettagliERaccomandazioni1.Height)
        Using myBitmap As New Bitmap(Me.Width, src.Height)
            Me.DrawToBitmap(myBitmap, src)
            myBitmap.Save(nomeFile, ImageFormat.Png)
        End Using

        lblDeltaH.BringToFront()
        lblDeltaC.BringToFront()
        lblDeltaw.BringToFront()

    End Sub

    ''' <summary>
    ''' A height above the header plus 10 pixels counts as expanded. Collapsing stores the current
    ''' height in Tag so it can be restored later.
    ''' </summary>
    Private Sub CtrRisultati_Header1_Toggle(sender As Object, e As EventArgs) Handles CtrRisultati_Header1.Toggle

        ' On Error Resume Next
        If Me.Height > CtrRisultati_Header1.Height + 10 Then
            Me.Tag = Me.Height
            Me.Height = CtrRisultati_Header1.Height
        Else
            ' If Tag was never set it converts to 0, and the height is left unchanged.
            Dim prevHeight As Single = CType(Me.Tag, Single)
            If prevHeight > 0 Then Me.Height = prevHeight
        End If

    End Sub

    Private Sub btnRaccomanda_Click(sender As Object, e As System.EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Raccomandazioni
        ' The parent is cast directly to ctrRisultati, so this control must be hosted inside one.
        CType(Me.Parent, ctrRisultati).MostraRaccomandazioni(Me)
    End Sub

    ''' <summary>
    ''' Toggles the details table. Showing it reloads its data, grows the control by the table's
    ''' height and scrolls it into view. Hiding it returns to the base height. SuspendLayout and
    ''' ResumeLayout bracket the changes, and the parent is refreshed afterwards so its layout
    ''' reflects the new height.
    ''' </summary>
    Private Sub SymbolBox2_Click(sender As Object, e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Dettagli
        Me.SuspendLayout()
        Dim v As Boolean = CtrTabella1.Visible
        CtrTabella1.Visible = Not CtrTabella1.Visible
        If Not v Then
            CtrTabella1.New_Load()
            Me.Height = CtrRisultati_Header1.Height + TableLayoutPanel3.Height + CtrRisultati_DettagliERaccomandazioni1.Height + CtrTabella1.Height
            Me.ScrollControlIntoView(CtrTabella1)
        Else
            Me.Height = CtrRisultati_Header1.Height + TableLayoutPanel3.Height + CtrRisultati_DettagliERaccomandazioni1.Height
        End If
        Me.ResumeLayout()
        Me.Parent.Refresh()

    End Sub

End Class
