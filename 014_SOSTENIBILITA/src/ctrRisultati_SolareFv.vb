' Sums the monthly photovoltaic figures of all panels in the project's post-calculation results.
' It shows them in summary labels and in a doughnut of covered versus uncovered building demand,
' with the percentage label centred on the chart. New_Load does the aggregation and drawing, and
' Fotografa saves the visible part as a PNG in the temp images folder. The control's height
' follows its children: CalcolaLayout sets the base height, the header toggle collapses it to the
' header, and the details button adds or removes the table's height.
Imports TERMOLOG.Strumenti

Public Class ctrRisultati_SolareFv

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()

    End Sub


#Region "INIT"

    Private Sub initForm()
        CalcolaLayout()

        Tooltip.Tooltip_CreaSuper(Chart3, "FOTOVOLTAICO", "Rappresenta l'energia prodotta dal pannello (colore verde) e l'energia richiesta dall'edificio ma non coperta dall'impianto fotovoltaico (colore grigio)", Nothing)

    End Sub

    Public Sub CalcolaLayout()

        ' Base height leaves out the details table, so it matches the layout with the details
        ' panel hidden.
        Me.Height = PanelMain.Height + CtrRisultati_DettagliERaccomandazioni1.Height + CtrRisultati_Titolo1.Height + CtrRisultati_Header1.Height

    End Sub

#End Region

    Public Sub New_Load()
        On Error Resume Next

        Dim i As Integer

        ' With no panels the labels and chart keep their previous contents; this guard also
        ' protects the PannelliFv(0) access below.
        If frmMain.ilProgetto.RisultatiPost.PannelliFv.Count = 0 Then
            Exit Sub
        End If

        CtrRisultati_Header1.New_Load()

        ' Totals over every panel and all 12 months: ettot is production, eut is usable energy, rd
        ' is demand, acc is storable energy and accumulato is stored energy.
        Dim ettot As Single, eut As Single, rd As Single
        Dim acc As Single, accumulato As Single

        Dim copSup As Single
        Dim potenza As Single
        For i = 0 To frmMain.ilProgetto.RisultatiPost.PannelliFv.Count - 1

            With frmMain.ilProgetto.RisultatiPost.PannelliFv(i)

                copSup += .SuperficieDisponibile
                potenza += .Potenza

                Dim mese As Integer
                For mese = 0 To 11

                    'totale energia
                    ettot += .Energia(mese)

                    'determino energia utile
                    'LA RIDUZIONE è GIA CONSIDERATA NEL CALCOLO DEL CARICO
                    If .EnergiaRichiesta(mese) > .Energia(mese) Then
                        ' Usable energy per month is the smaller of production and demand; for
                        ' example, 300 produced against 200 requested adds 200, so surplus never
                        ' counts as coverage.
                        eut += .Energia(mese)
                    Else
                        eut += .EnergiaRichiesta(mese)
                    End If


                    'energia richiesta dall'edificio
                    rd += .EnergiaRichiesta(mese)

                    'energia accumulabile
                    acc += .EnergiaAccumulabile(mese)

                    accumulato += .EnergiaAccumulata(mese)

                Next

            End With

        Next


        ' The title comes from the first panel only.
        CtrRisultati_Titolo1.Titolo = frmMain.ilProgetto.RisultatiPost.PannelliFv(0).DescrizioneVeloce


        Dim totCop As Single = 0

        ' Coverage is usable energy over demand, for example 1500 / 2000 = 0.75; with zero demand
        ' it stays 0, which avoids dividing by zero.
        If rd > 0 Then
            totCop = eut / rd
        End If


        ' Keeps the ratio at most 1, so neither doughnut slice can become negative.
        If totCop > 1 Then
            totCop = 1
        End If

        Dim ser As DataVisualization.Charting.Series
        ser = New DataVisualization.Charting.Series
        ser.ChartType = DataVisualization.Charting.SeriesChartType.Doughnut

        ser.BorderWidth = 1
        ' The slices are covered and uncovered demand (1500 green and 500 silver for the example
        ' above), and together they always add up to rd.
        ser.Points.AddXY(1, rd * totCop)
        ser.Points.AddXY(2, rd * (1 - totCop))
        ser.Points(0).Color = Color.FromArgb(148, 193, 31)
        ser.Points(1).Color = Color.Silver
        ser.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"

        Chart3.Series.Clear()
        Chart3.Series.Add(ser)

        ' Converted to a percentage for the labels; CInt below rounds it to a whole number.
        totCop = totCop * 100.0

        ' The displayed usable energy is capped at total production.
        If eut > ettot Then
            eut = ettot
        End If

        lblCarico.Text = rd.ToString("N2")
        lblPot.Text = potenza.ToString("N2")
        lblArea.Text = copSup.ToString("N2")
        lblEtot.Text = ettot.ToString("N2")
        lblCons.Text = eut.ToString("N2")
        lblaccumulata.Text = accumulato.ToString("N2")
        lblaccumulabile.Text = acc.ToString("N2")
        lblCopertura.Text = CInt(totCop).ToString("N0")
        lblPerc.Text = lblCopertura.Text & " %"

        ' Centres the percentage label on the chart so it sits inside the doughnut hole.
        lblPerc.Top = Chart3.Top + Chart3.Height / 2 - lblPerc.Height / 2
        lblPerc.Left = Chart3.Left + Chart3.Width / 2 - lblPerc.Width / 2


    End Sub

    Public Sub Fotografa()


        Dim percorso As String = System.IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "immagini\ris_solarefv.png")
        ' From here on, any failure in capturing or saving the image is silently skipped.
        On Error Resume Next
        ' The label is pushed behind other controls for the capture and brought back to the front
        ' at the end.
        lblPerc.SendToBack()

        Dim sourceX As Integer = 0
        Dim sourceY As Integer = 0

        Dim sourceRectangle As Rectangle
        ' The capture height excludes the bottom details/recommendations bar.
        sourceRectangle = New Rectangle(sourceX, sourceY, Me.DisplayRectangle.Width, Me.DisplayRectangle.Height - CtrRisultati_DettagliERaccomandazioni1.Height)

        Dim myImage As New Bitmap(Me.Width, sourceRectangle.Height)

        Me.DrawToBitmap(myImage, sourceRectangle)


        myImage.Save(percorso, System.Drawing.Imaging.ImageFormat.Png)
        myImage.Dispose()


        lblPerc.BringToFront()
    End Sub


    Public Sub Reset()
        CtrTabella_Fotovoltaico1.Reset()
    End Sub

    Private Sub CtrRisultati_Header1_Toggle(sender As Object, e As EventArgs) Handles CtrRisultati_Header1.Toggle
        On Error Resume Next

        ' A height more than 10 above the header's counts as expanded; the full height is stored
        ' in Tag before collapsing.
        If Me.Height > CtrRisultati_Header1.Height + 10 Then
            'se i dettagli sono visibili li tolgo e salvo la posizione
            Me.Tag = Me.Height
            Me.Height = CtrRisultati_Header1.Height
        Else

            Dim h As Single
            ' If Tag was never set, the conversion yields 0 and the height is left unchanged.
            h = CType(Me.Tag, Single)

            If h > 0 Then
                Me.Height = h
            End If
        End If
    End Sub

    Private Sub CtrRisultati_DettagliERaccomandazioni1_Racc_Click(sender As Object, e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Raccomandazioni
        On Error Resume Next
        ' The parent must be a ctrRisultati; if it is not, the cast error is skipped.
        DirectCast(Parent, ctrRisultati).MostraRaccomandazioni(Me)

    End Sub

    Private Sub CtrRisultati_DettagliERaccomandazioni1_Click(sender As Object, e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Dettagli
        Dim VecchioPanelVis As Boolean


        ' Layout is suspended so the visibility and height changes are applied together.
        Me.SuspendLayout()

        VecchioPanelVis = PanelDettagli.Visible

        PanelDettagli.Visible = Not PanelDettagli.Visible

        ' The table is loaded only when the details panel is being opened, before its height is
        ' added and it is scrolled into view.
        If Not VecchioPanelVis Then
            CtrTabella_Fotovoltaico1.New_Load()
            Me.Height = PanelMain.Height + CtrRisultati_DettagliERaccomandazioni1.Height + CtrRisultati_Titolo1.Height + CtrRisultati_Header1.Height + CtrTabella_Fotovoltaico1.Height
            Me.ScrollControlIntoView(CtrTabella_Fotovoltaico1)
        Else
            Me.Height = PanelMain.Height + CtrRisultati_DettagliERaccomandazioni1.Height + CtrRisultati_Titolo1.Height + CtrRisultati_Header1.Height
        End If

        Me.ResumeLayout()
        Me.Parent.Refresh()
    End Sub

End Class
