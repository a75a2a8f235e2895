' Summarises the project's solar thermal results. New_Load reads every entry of
' frmMain.ilProgetto.RisultatiPost.PannelliTh, combines them into totals or maxima, and fills a
' doughnut chart and the labels from those figures. The control's height is always rebuilt from
' its child sections, at construction, when the details table is toggled, and when the header
' collapses or restores it, with Tag holding the height to restore. Fotografa saves the control,
' minus its bottom strip, as a PNG in the temporary folder, and the recommendations event is
' forwarded to the parent ctrRisultati.
Imports System.IO
Imports System.Drawing.Imaging
Imports TERMOLOG.Archivi

Public Class ctrRisultati_SolareTh

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        initform()

    End Sub
    Private Sub initform()
        CalcolaLayout()

        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Me.Chart3, "SOLARE TERMICO", "Rappresenta l'energia prodotta dal pannello (colore verde) e l'energia richiesta dall'edificio ma non coperta dall'impianto (colore grigio)", Nothing)
    End Sub

    '--------------------------------------------------------------------------------------
    ' da Chiamare OBBLIGATORIAMENTE all'apertura di una scheda / PROGETTO
    '--------------------------------------------------------------------------------------
    Public Sub CalcolaLayout()

        ' The height leaves out the details table, matching the collapsed-details height used in
        ' SymbolBox2_Click.
        Me.Height = CtrRisultati_Header1.Height + CtrRisultati_DettagliERaccomandazioni1.Height + CtrRisultati_Titolo1.Height + PanelMain.Height
    End Sub

    Public Sub New_Load()
        ' A failing line is skipped and the next one runs, so an error can leave some labels with
        ' old values.
        On Error Resume Next

        ' With no panels the chart and labels are left untouched.
        If frmMain.ilProgetto.RisultatiPost.PannelliTh.Count = 0 Then
            Exit Sub
        End If

        CtrRisultati_Header1.New_Load()
        CtrRisultati_Titolo1.Titolo = frmMain.ilProgetto.RisultatiPost.PannelliTh(0).DescrizioneVeloce

        Dim accumulo As Single
        Dim fabbisogno As Single
        Dim Energia As Single
        Dim EnergiaSol As Single
        Dim Area As Single
        Dim potenzascambio As Single
        Dim portata As Single
        Dim distanzaA As Single
        Dim DistanzaE As Single

        '--------------------------------------------------
        ' Totalizzazion Area/Energia
        '--------------------------------------------------
        For i = 0 To frmMain.ilProgetto.RisultatiPost.PannelliTh.Count - 1
            ' Area, fabbisogno and the monthly energies are summed over all panels, while storage,
            ' exchanger power, flow and distances take the largest value of any panel; panels with
            ' VolAccumulo 300 and 200 and areas 4 and 6 give 300 and 10.
            With frmMain.ilProgetto.RisultatiPost.PannelliTh.Item(i)
                Area += .SuperficieDisponibile
                accumulo = Math.Max(accumulo, .VolAccumulo)
                fabbisogno += .fabbisogno
                potenzascambio = Math.Max(.potenzascambiatore, potenzascambio)
                portata = Math.Max(.portata, portata)
                distanzaA = Math.Max(.distanzaAnnuale, distanzaA)
                DistanzaE = Math.Max(.distanzaEstiva, DistanzaE)
                For j = 0 To 11
                    Energia += .Energia(j)
                    EnergiaSol += .EnergiaSol(j)
                Next
            End With
        Next

        ' Both maxima are divided by 860.4 before display, so 8604 becomes 10.
        potenzascambio = potenzascambio / 860.4
        portata = portata / 860.4

        '--------------------------------------------------
        ' Calcolo % copertura
        '--------------------------------------------------
        Dim copertura As Single
        ' A total energy of zero or less leaves copertura at 0, so there is no division by zero
        ' and the chart shows only the grey slice.
        If Energia > 0 Then
            copertura = EnergiaSol / Energia
        End If

        '--------------------------------------------------
        ' Chart
        '--------------------------------------------------
        If copertura > 1 Then
            copertura = 1
        End If
        Dim component As New System.Windows.Forms.DataVisualization.Charting.Series
        component.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        component.BorderWidth = 1
        ' The two slices always add up to Energia, covered first and uncovered second.
        component.Points.AddXY(1, Energia * copertura)
        component.Points.AddXY(2, Energia * (1.0 - copertura))
        component.Points(0).Color = Color.FromArgb(148, 193, 31) 'verde lime per energia coperta (valore arbritrario)
        component.Points(1).Color = Color.Silver
        component.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Chart3.Series.Clear()
        Chart3.Series.Add(component)

        If fabbisogno > Energia Then
            fabbisogno = Energia
        End If
        ' The chart has already used the 0 to 1 fraction, so it is scaled only now; 0.734 becomes
        ' 73.4 and is shown by CInt as 73.
        copertura = copertura * 100

        '--------------------------------------------------
        ' Label
        '--------------------------------------------------
        lblEtot.Text = Energia.ToString("N2")
        lblArea.Text = Area.ToString("N2")
        lblaccumulata.Text = accumulo.ToString("N0")
        If distanzaA > 0 Then
            lblDistanzaFile.Text = distanzaA.ToString("N2")
        Else
            lblDistanzaFile.Text = "-"
        End If
        lblCopertura.Text = CInt(copertura).ToString("N0")
        lblScamb.Text = potenzascambio.ToString("N2")
        lblPortata.Text = portata.ToString("N2")

        ' The percentage reuses the label text and is centred over the doughnut hole.
        lblPerc.Text = lblCopertura.Text & "%"
        lblPerc.Top = Chart3.Top + Chart3.Height / 2 - lblPerc.Height / 2
        lblPerc.Left = Chart3.Left + Chart3.Width / 2 - lblPerc.Width / 2


    End Sub

    Public Sub Reset()
        CtrTabella_SolareTermico1.Reset()
    End Sub
    Public Sub Fotografa()
        ' The path is built before the error handler, so a failure here is not suppressed.
        Dim NomeFile As String = IO.Path.Combine(ClGlobal.folderTemp, "immagini\ris_solareth.png")
        On Error Resume Next
        lblPerc.SendToBack()

        Dim sourceX As Integer = 0
        Dim sourceY As Integer = 0
        ' The source rectangle starts at the top-left corner and stops above the
        ' details-and-recommendations strip.
        Dim rectangleSource = New System.Drawing.Rectangle(sourceX, sourceY, DisplayRectangle.Width, DisplayRectangle.Height - CtrRisultati_DettagliERaccomandazioni1.Height)

        Dim bmp = New Bitmap(Width, rectangleSource.Height)
        DrawToBitmap(bmp, rectangleSource)
        bmp.Save(NomeFile, ImageFormat.Png)
        bmp.Dispose()

        ' Restores the label order changed before the capture.
        lblPerc.BringToFront()
    End Sub
    Private Sub btnRaccomanda_Click(sender As Object, e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Raccomandazioni
        On Error Resume Next
        ' If Parent is not a ctrRisultati, the cast and the call both fail and are skipped, so
        ' nothing happens.
        Dim risultati As ctrRisultati = CType(Parent, ctrRisultati)
        risultati.MostraRaccomandazioni(Me)
    End Sub


    Private Sub SymbolBox2_Click(sender As Object, e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Dettagli

        ' Suspending layout avoids relayout between the visibility change and the new height.
        Me.SuspendLayout()

        Dim ereditavisibile As Boolean = PanelDettagli.Visible
        PanelDettagli.Visible = Not PanelDettagli.Visible
        ' The details table is loaded only when the panel is being shown, and its height is added
        ' to the control's.
        If Not ereditavisibile Then
            ' diventa visibile
            CtrTabella_SolareTermico1.New_Load()
            Me.Height = CtrRisultati_Header1.Height + CtrRisultati_DettagliERaccomandazioni1.Height + CtrRisultati_Titolo1.Height + PanelMain.Height + CtrTabella_SolareTermico1.Height
            Me.ScrollControlIntoView(CtrTabella_SolareTermico1)
        Else
            Me.Height = CtrRisultati_Header1.Height + CtrRisultati_DettagliERaccomandazioni1.Height + CtrRisultati_Titolo1.Height + PanelMain.Height
        End If
        Me.ResumeLayout()
        Me.Parent.Refresh()
    End Sub

    Private Sub CtrRisultati_Header1_Toggle(sender As Object, e As EventArgs) Handles CtrRisultati_Header1.Toggle

        On Error Resume Next
        ' Anything more than 10 pixels taller than the header counts as expanded; the current
        ' height is saved in Tag and the control shrinks to the header.
        If Me.Height > CtrRisultati_Header1.Height + 10 Then
            Me.Tag = Me.Height
            Me.Height = CtrRisultati_Header1.Height
        Else
            ' If the control was never collapsed, Tag is Nothing and converts to 0, so the height
            ' stays unchanged.
            Dim altezza As Single = Me.Tag
            If altezza > 0 Then
                Me.Height = altezza
            End If

        End If

    End Sub

End Class
