''' <summary>
''' Summarises the relamping results of the current project. New_Load totals the post-intervention
''' lighting entries flagged for relamping, compares their annual energy with the matching
''' pre-intervention entries, and fills the labels and a doughnut chart, exiting early when no entry
''' is flagged. CalcolaLayout and Aperto size the control from the heights of its child controls,
''' expanded or collapsed to the header. Fotografa saves the upper part of the control as a PNG in
''' the temporary images folder. Recommendation requests from the details child are passed on to the
''' parent ctrRisultati.
''' </summary>
Public Class ctrRisultati_Illuminazione
#Region "Variabili/Eventi"

#End Region

#Region "New"
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Call initform()
    End Sub

    Private Sub initform()
        Call CalcolaLayout()
    End Sub

    Public Sub CalcolaLayout()


        ' Full height is the sum of the four stacked child controls.
        Me.Height = CtrRisultati_Header1.Height + CtrRisultati_DettagliERaccomandazioni1.Height + PanelMain.Height + CtrRisultati_Titolo1.Height


    End Sub

    Public Sub New_Load()
        ' Any runtime error below skips to the next statement, so a failing step leaves its labels
        ' or chart unchanged instead of raising.
        On Error Resume Next
        Call CtrRisultati_Header1.New_Load()

        With frmMain.ilProgetto.RisultatiPost
            Dim numeroLampadeTot As Integer
            Dim potenzaLampada As Single
            Dim Potenza As Single
            Dim EnergiaAnnuaLe As Single
            Chart3.Series.Clear()

            CtrRisultati_Titolo1.Titolo = ""

            ' The title keeps the description of the last flagged entry. For 10 lamps of 36 W and
            ' 5 of 58 W, the count is 15, Potenza is 650 W (shown as 0.65 after the /1000 below)
            ' and the lamp power is the maximum, 58.
            For n As Integer = 0 To .Illuminazione.Count - 1
                If .Illuminazione(n).relamping Then
                    numeroLampadeTot += .Illuminazione(n).numero
                    Potenza += .Illuminazione(n).Potenza * .Illuminazione(n).numero
                    potenzaLampada = System.Math.Max(potenzaLampada, .Illuminazione(n).Potenza)
                    EnergiaAnnuaLe += .Illuminazione(n).EnergiaAnnuale
                    CtrRisultati_Titolo1.Titolo = "Relamping " & .Illuminazione(n).DescrizioneVeloce
                End If
            Next
            ' An empty title means no entry was flagged, so the chart stays cleared and the labels
            ' keep their previous text.
            If CtrRisultati_Titolo1.Titolo = "" Then
                Exit Sub
            End If
            Dim isFabbrica As Boolean = (frmMain.ilProgetto.Sostenibilita_TipoIntervento = 1)

            Dim EnergiaAnnuaLeANTE As Single
            With frmMain.ilProgetto.RisultatiAnte
                For n As Integer = 0 To .Illuminazione.Count - 1
                    If .Illuminazione(n).relamping Then
                        EnergiaAnnuaLeANTE += .Illuminazione(n).EnergiaAnnuale
                    End If
                Next
            End With


            Dim MySeriesChart As New System.Windows.Forms.DataVisualization.Charting.Series


            MySeriesChart.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
            MySeriesChart.BorderWidth = 1
            ' The first point is the post-intervention energy and the second is the
            ' pre-intervention energy.
            MySeriesChart.Points.AddXY(1.0, CDbl(EnergiaAnnuaLe))
            MySeriesChart.Points.AddXY(2.0, CDbl(EnergiaAnnuaLeANTE))
            MySeriesChart.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
            Chart3.Series.Add(MySeriesChart)

            lblNumLampade.Text = numeroLampadeTot.ToString("N0")
            lblPotLampada.Text = potenzaLampada.ToString("N2")
            Potenza /= 1000
            lblPotTot.Text = Potenza.ToString("N2")
            ' The saving is relative to the pre-intervention energy: 600 after and 1000 before
            ' gives 100 × (1 − 0.6) = 40 %.
            lblPerc.Text = CInt(100.0 * (1 - EnergiaAnnuaLe / EnergiaAnnuaLeANTE)).ToString("N0") & " %"
        End With

        ' Centres the percentage label over the chart, inside the doughnut hole.
        lblPerc.Left = Chart3.Left + Chart3.Width / 2 - lblPerc.Width / 2
        lblPerc.Top = Chart3.Top + Chart3.Height / 2 - lblPerc.Height / 2
    End Sub
#End Region

#Region "Salvataggio"
    Public Sub Fotografa()

        Dim cFileImmagine As String = System.IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "immagini\ris_relamping.png")
        On Error Resume Next
        ' The label is brought back to the front once the image is saved.
        lblPerc.SendToBack()
        Dim X As Integer = 0
        Dim Y As Integer = 0
        ' The capture leaves out a strip at the bottom equal to the height of the details and
        ' recommendations control.
        Dim Dimensioni As New Rectangle(X, Y, Me.DisplayRectangle.Width, Me.DisplayRectangle.Height - CtrRisultati_DettagliERaccomandazioni1.Height)
        Dim ImmagineRiassunto As New Bitmap(Me.Width, Dimensioni.Height)
        Me.DrawToBitmap(ImmagineRiassunto, Dimensioni)
        ImmagineRiassunto.Save(cFileImmagine, System.Drawing.Imaging.ImageFormat.Png)
        ImmagineRiassunto.Dispose()
        lblPerc.BringToFront()
    End Sub
#End Region


#Region "Funzioni"

    Public Property Aperto() As Boolean
        Get
            ' Counts as open only when the control is more than 10 pixels taller than the header.
            Return Me.Height > CtrRisultati_Header1.Height + 10
        End Get
        Set(value As Boolean)
            If value Then
                Me.Height = CtrRisultati_Header1.Height + PanelMain.Height
            Else
                Me.Height = CtrRisultati_Header1.Height
            End If
        End Set
    End Property

    Private Sub CtrRisultati_DettagliERaccomandazioni1_Raccomandazioni(sender As Object, e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Raccomandazioni
        ' DirectCast needs the parent to be a ctrRisultati and otherwise throws
        ' InvalidCastException.
        DirectCast(Me.Parent, ctrRisultati).MostraRaccomandazioni(Me)
    End Sub
#End Region

End Class
