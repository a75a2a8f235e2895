''' <summary>
''' User control that shows the green-roof results. New_Load reads the post-intervention results
''' from frmMain.ilProgetto, fills the labels and a doughnut chart, and sets the title. The
''' control's height is built from its child controls. The header's Toggle event collapses the
''' control to the header, keeping the expanded height in Tag so it can be restored. Fotografa saves
''' the upper part as a PNG, and a recommendations request is passed on to the parent ctrRisultati.
''' </summary>
Public Class ctrRisultati_TettoVerde

    Public Sub New()
        MyBase.New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo questa chiamata
        initform()
    End Sub

    Private Sub initform()
        CalcolaLayout()
    End Sub

    Sub CalcolaLayout()
        ' The four child controls are stacked, so the full height is the sum of their heights.
        Me.Height = CtrRisultati_Header1.Height + _
                    CtrRisultati_DettagliERaccomandazioni1.Height + _
                    PanelMain.Height + _
                    CtrRisultati_Titolo1.Height
    End Sub

    Sub New_Load()
        ' Any failing statement is skipped and the rest still runs, so the panel can end up only
        ' partly filled.
        On Error Resume Next
        Dim rp As ProgettoSostenibilita.clSostenibilita_Risultati

        CtrRisultati_Header1.New_Load()

        rp = frmMain.ilProgetto.RisultatiPost

        Chart3.Series.Clear()

        ' The chart series were already cleared above, so with no roofs the chart stays empty and
        ' only the title changes.
        If rp.TettiVerdi.Count = 0 Then
            CtrRisultati_Titolo1.Titolo = "Nessun tetto verde presente"
        Else

            Dim isUrbanoAgricolo As Boolean = frmMain.ilProgetto.Sostenibilita_TipoIntervento = enuSostenibilita_TipoIntervento.InterventoUrbanistico
            Dim supTot As Single = rp.supVerde
            Dim peso As Single = 0
            Dim spessore As Single = 0
            Dim ro As Single = 0

            Dim serie As System.Windows.Forms.DataVisualization.Charting.Series
            serie = New System.Windows.Forms.DataVisualization.Charting.Series
            serie.ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            serie.BorderWidth = 1
            ' The doughnut uses the pre-intervention (RisultatiAnte) covered and green areas,
            ' while the labels below use the post-intervention values.
            serie.Points.AddXY(1, frmMain.ilProgetto.RisultatiAnte.supCop)
            serie.Points.AddXY(2, frmMain.ilProgetto.RisultatiAnte.supVerde)
            serie.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
            Chart3.Series.Add(serie)

            If rp.TettiVerdi.Count > 0 Then
                For i = 0 To rp.TettiVerdi.Count - 1
                    peso += rp.TettiVerdi(i).Peso
                    spessore += rp.TettiVerdi(i).Spessore
                    ro += rp.TettiVerdi(i).Ro
                Next
                ' Weight and Ro are totals, but thickness is averaged: roofs 10 and 20 thick give
                ' 15.
                spessore = spessore / rp.TettiVerdi.Count  'media degli spessori dei substrati
            End If

            If rp.TettiVerdi.Count > 1 Then
                CtrRisultati_Titolo1.Titolo = "Realizzazione di tetto giardino"
            Else
                ' Reached only with exactly one roof. Tipo 0 is intensive and any other value is
                ' extensive.
                CtrRisultati_Titolo1.Titolo = String.Format("Tetto giardino {0} con substrato in {1}", IIf(rp.TettiVerdi(0).Tipo = 0, "intensivo", "estensivo"), rp.TettiVerdi(0).substrato)
            End If

            lblSup.Text = supTot.ToString("N2")
            lblPeso.Text = peso.ToString("N0")
            lblSpes.Text = spessore.ToString("N2")
            ' The water figure is 1.4 times the total green area: 100 gives 140.
            lblAcqua.Text = (1.4 * supTot).ToString("N0")
            lblPesoTerra.Text = ro.ToString("N0")
            lblAtot.Text = rp.supCop.ToString("N2")
            ' Green share of the pre-intervention areas: supCop 300 and supVerde 100 give 25 %.
            lblPerc.Text = CInt(100 * frmMain.ilProgetto.RisultatiAnte.supVerde / (frmMain.ilProgetto.RisultatiAnte.supCop + frmMain.ilProgetto.RisultatiAnte.supVerde)).ToString("N0") & " %"
            ' Centres the percentage label in the middle of the doughnut.
            lblPerc.Left = Chart3.Left + Chart3.Width / 2 - lblPerc.Width / 2
            lblPerc.Top = Chart3.Top + Chart3.Height / 2 - lblPerc.Height / 2
        End If

    End Sub

    Sub Fotografa()


        Dim fn As String = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "immagini\ris_tettoverde.png")

        On Error Resume Next

        lblPerc.SendToBack() 'non so perchè ma me lo stampa due volte.

        ' The capture leaves out the bottom details panel.
        Dim rectangle As Rectangle = New Rectangle(0, 0, Me.DisplayRectangle.Width, Me.DisplayRectangle.Height - CtrRisultati_DettagliERaccomandazioni1.Height)
        Dim bitmap As Bitmap = New Bitmap(Me.Width, rectangle.Height)

        Me.DrawToBitmap(bitmap, rectangle)

        bitmap.Save(fn, Imaging.ImageFormat.Png)
        bitmap.Dispose()

        lblPerc.BringToFront()

    End Sub

    Public Property Aperto() As Boolean
        Get
            ' The control counts as open when it is more than 10 pixels taller than the header.
            ' The Toggle handler uses the same threshold.
            Return Me.Height > CtrRisultati_Header1.Height + 10
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                ' The open height leaves out the title and details controls, unlike CalcolaLayout.
                Me.Height = CtrRisultati_Header1.Height + PanelMain.Height
            Else
                Me.Height = CtrRisultati_Header1.Height
            End If
        End Set
    End Property


    Private Sub CtrRisultati_Header1_Toggle(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrRisultati_Header1.Toggle
        On Error Resume Next
        Dim l As Single
        If Me.Height > CtrRisultati_Header1.Height + 10 Then
            ' Tag keeps the expanded height for the next toggle.
            Me.Tag = Me.Height
            Me.Height = CtrRisultati_Header1.Height
        Else
            l = CSng(Me.Tag)
            ' If Tag was never set, CSng gives 0 and the height stays unchanged.
            If l > 0 Then Me.Height = l
        End If
    End Sub

    Private Sub CtrRisultati_DettagliERaccomandazioni1_Raccomandazioni(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Raccomandazioni
        ' The parent must be a ctrRisultati, otherwise DirectCast throws.
        DirectCast(Me.Parent, ctrRisultati).MostraRaccomandazioni(Me)
    End Sub

End Class
