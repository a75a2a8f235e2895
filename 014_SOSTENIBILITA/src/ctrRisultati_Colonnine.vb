' Shows the results for charging points. New_Load totals energy, recharges and recharge time over
' the project's post-results points, fills three labels and draws a doughnut of average recharge
' hours against a 24-hour day. The panel's height is the sum of its stacked child controls, and
' the header toggle saves and restores that height through Tag. Fotografa saves the panel to a PNG
' without the bottom details strip.
Imports TERMOLOG.Archivi

Public Class ctrRisultati_Colonnine
    Public Sub New()

        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call initForm()
    End Sub
    Private Sub initForm()
        Call CalcolaLayout()
    End Sub
    Public Sub CalcolaLayout()
        Me.Height = Me.CtrRisultati_Header1.Height + Me.CtrRisultati_Titolo1.Height + Me.PanelMain.Height + Me.CtrRisultati_DettagliERaccomandazioni1.Height
    End Sub
    Public Sub New_Load()
        On Error Resume Next

        Me.CtrRisultati_Header1.New_Load()
        Me.Chart1.Series.Clear()

        ' With no points, only the title changes, so the chart stays empty and the labels keep
        ' their old text. This check also keeps the average below from dividing by zero.
        If frmMain.ilProgetto.RisultatiPost.Colonnine.Count = 0 Then
            Me.CtrRisultati_Titolo1.Titolo = "Nessuna colonnina di ricarica presente"
        Else

            With frmMain.ilProgetto.RisultatiPost

                Dim pMigliorata As Boolean = frmMain.ilProgetto.Sostenibilita_TipoIntervento = 1

                Dim pEnergiaAnnuale As Single
                Dim pTR, pMRic As Single
                For Each p As ProgettoSostenibilita.clSostenibilita_Colonnina In .Colonnine
                    pEnergiaAnnuale += p.EnergiaAnnuale
                    pMRic += p.NumMedioRicariche
                    pTR += p.TRicarica
                Next
                ' Only the time is averaged. For example, points with 2, 4 and 6 hours give (2 + 4
                ' + 6) / 3 = 4.
                pTR = pTR / .Colonnine.Count
                ' The title uses the first point's description only.
                Me.CtrRisultati_Titolo1.Titolo = "Colonnine di ricarica: " & .Colonnine(0).DescrizioneVeloce


                Me.lblEnergia.Text = pEnergiaAnnuale.ToString("N2")
                Me.lblRicariche.Text = pMRic.ToString("N1")
                ' Energy and recharges are totals over every point; the time is the average per point.
                Me.lblTmedio.Text = pTR.ToString("N1")

                Dim Series1 As New DataVisualization.Charting.Series
                Series1.ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                Series1.BorderWidth = 1
                ' This is the grey remainder of the day. Math.Max stops the slice from going
                ' negative when the average is more than 24 hours.
                Series1.Points.AddXY(1, Math.Max(0, 24 - pTR))
                ' The ring share of the green slice is pTR / 24; for example 6 hours fills
                ' 6 / 24 = 25%, and 24 hours or more fill the ring.
                Series1.Points.AddXY(2, pTR)
                Series1.Points(0).Color = Color.Silver
                Series1.Points(1).Color = Color.FromArgb(148, 193, 31)
                Series1.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
                Me.Chart1.Series.Add(Series1)

            End With
        End If

    End Sub
    Public Sub Fotografa()
        Dim percorso As String = System.IO.Path.Combine(ClGlobal.folderTemp, "immagini\ris_col.png")

        On Error Resume Next
        ' The picture box stays behind the other controls while the capture runs and is brought
        ' back to the front afterwards.
        Me.PictureBox1.SendToBack()

        Dim X As Integer = 0
        Dim Y As Integer = 0
        ' The rectangle starts at the top and leaves out the height of the details and
        ' recommendations strip at the bottom.
        Dim pRect As New Rectangle(X, Y, Me.DisplayRectangle.Width, Me.DisplayRectangle.Height - Me.CtrRisultati_DettagliERaccomandazioni1.Height)

        Dim img As New Bitmap(Me.Width, pRect.Height)
        Me.DrawToBitmap(img, pRect)
        img.Save(percorso, System.Drawing.Imaging.ImageFormat.Png)
        img.Dispose()

        Me.PictureBox1.BringToFront()
    End Sub

    Private Sub SymbolBox2_Click(sender As Object, e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Dettagli
        On Error Resume Next
        Dim pMostra As Boolean
        ' Each click flips the table's visibility. The table is reloaded either way, and the
        ' height is then recomputed with or without the table.
        pMostra = Not Me.CtrTabella_Colonnina1.Visible
        Me.CtrTabella_Colonnina1.Visible = pMostra
        Me.CtrTabella_Colonnina1.New_Load()

        If pMostra Then
            Me.Height = Me.CtrRisultati_Header1.Height + Me.CtrRisultati_Titolo1.Height + Me.PanelMain.Height + Me.CtrTabella_Colonnina1.Height + Me.CtrRisultati_DettagliERaccomandazioni1.Height
            Me.ScrollControlIntoView(Me.CtrTabella_Colonnina1)
        Else
            Me.Height = Me.CtrRisultati_Header1.Height + Me.CtrRisultati_Titolo1.Height + Me.PanelMain.Height + Me.CtrRisultati_DettagliERaccomandazioni1.Height

        End If

    End Sub

    Private Sub CtrRisultati_Header1_Toggle(sender As Object, e As EventArgs) Handles CtrRisultati_Header1.Toggle
        On Error Resume Next

        ' A height more than 10 pixels above the header counts as expanded.
        If Me.Height > CtrRisultati_Header1.Height + 10 Then
            Me.Tag = Me.Height
            Me.Height = CtrRisultati_Header1.Height
        Else
            ' If nothing was saved, an empty Tag converts to 0, so the height stays the same.
            Dim Altezza As Single = Me.Tag
            If Altezza > 0 Then
                Me.Height = Altezza
            End If
        End If

    End Sub

    Private Sub CtrRisultati_DettagliERaccomandazioni1_Raccomandazioni(sender As Object, e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Raccomandazioni
        ' This needs the control to sit directly inside a ctrRisultati.
        CType(Me.Parent, ctrRisultati).MostraRaccomandazioni(Me)
    End Sub
End Class
