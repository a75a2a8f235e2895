' Lists the plant's radiators in a combo box and charts the selected one's output against supply
' temperature for several temperature drops. New_Load calls Mostra, which fills the list and draws
' the chart for the first entry, and committing another selection redraws it. When Confronta is
' set and the scenario supply temperature differs by at least one degree, the scenario point is
' also marked and a label gives the percentage change. On Error Resume Next in both routines makes
' failing statements be skipped silently.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Impianti
    Public Class ctrEfficienzaRadiatori

        Private Sub Mostra()
            On Error Resume Next

            Dim m As New clRadiatore
            Dim tmp As String
            Dim dic As New Dictionary(Of String, clRadiatore)

            ' Only radiators are kept, one per distinct Qn/n pair, and the first one met wins;
            ' e.g. Qn 1200 and n 1.3 give the key "1,200.0-1.3000" under an English culture.
            For Each oggetto As clClasseBase In impi.collOggetti
                If Not oggetto.isRadiatore Then
                    Continue For
                End If

                m = CType(oggetto, clRadiatore)

                tmp = m.Qn.ToString("N1")
                tmp = tmp & "-"
                tmp = tmp & m.n.ToString("N4")

                If Not dic.ContainsKey(tmp) Then
                    dic.Add(tmp, m)
                End If
            Next

            cmbRad.BeginUpdate()
            cmbRad.Items.Clear()

            For Each ele In dic
                cmbRad.Items.Add(ele.Value)
            Next

            cmbRad.DisplayMember = "Text"
            ' An item must be selected before drawing, because graficoEfficienzaRadiatore reads
            ' SelectedItem.
            If cmbRad.Items.Count > 0 Then cmbRad.SelectedIndex = 0

            cmbRad.EndUpdate()

            If cmbRad.Items.Count > 0 Then
                graficoEfficienzaRadiatore()
            Else
                LabelX1.Visible = False
            End If
        End Sub

        Public Sub graficoEfficienzaRadiatore()

            On Error Resume Next

            CtrGraficoRisultati2.PuntiDiLavoro = New List(Of PuntoDiLavoro)

            Dim delta As Single
            Dim tf As Single = 20
            Dim rad As clRadiatore = cmbRad.SelectedItem
            Dim w As Single, d As Single
            Dim corr As Boolean = True

            ' corr is never changed, so L is 50.
            Dim L As Single = IIf(corr, 50, 60)

            Dim tmi As Single, tma As Single

            ' With a comparison the range spans both supply temperatures plus 5 degrees each side;
            ' otherwise it is ±10 around the current one with the lower end capped at 45 and the
            ' upper at 90, so TMandata 70 gives 60 to 80 and 85 gives 45 to 90.
            If Me.Confronta AndAlso Math.Abs((impi.TMandata - impi.Scenario_TMandata)) >= 1 Then
                If impi.Scenario_TMandata < impi.TMandata Then
                    tmi = impi.Scenario_TMandata - 5
                    tma = impi.TMandata + 5
                Else
                    tmi = impi.TMandata - 5
                    tma = impi.Scenario_TMandata + 5
                End If
            Else
                tmi = impi.TMandata - 10
                tma = impi.TMandata + 10
                If tmi > 45 Then tmi = 45
                If tma > 90 Then tma = 90
            End If

            Dim puntoLavoro As PuntoDiLavoro
            Dim deltaC5 As Single = 5
            Dim x As Single
            Dim ris As Risultato

            ' One curve is built for each temperature drop of 5, 10, 15 and 20, and the curve
            ' within 0.1 of the plant's DeltaT is drawn thicker.
            Do
                puntoLavoro = New PuntoDiLavoro
                If Math.Abs(deltaC5 - impi.DeltaT) < 0.1 Then puntoLavoro.Width = 3
                puntoLavoro.Risultati = New List(Of Risultato)
                CtrGraficoRisultati2.PuntiDiLavoro.Add(puntoLavoro)

                For x = tmi To tma Step 5
                    delta = x - deltaC5
                    ' For x 70 and drop 10 the return is 60, the mean 65, and (65 - 20) / 50 = 0.9
                    ' is raised to n and scaled by the coefficient and Qn.
                    w = rad.GetCoefficienti(0, 0, 0, 0) * rad.Qn * (((x + delta) / 2 - tf) / L) ^ rad.n
                    ris = New Risultato(x, deltaC5, w)
                    puntoLavoro.Risultati.Add(ris)
                Next
                deltaC5 += 5
            Loop While deltaC5 <= 20

            'evidiezo nel grafico il punto di lavoro attuale nel grafico
            delta = impi.TMandata - impi.DeltaT
            ' The current working point applies the same formula to the plant's supply temperature
            ' and drop.
            d = rad.GetCoefficienti(0, 0, 0, 0) * rad.Qn * (((impi.TMandata + delta) / 2 - tf) / L) ^ rad.n
            CtrGraficoRisultati2.puntodilavoroY = d
            CtrGraficoRisultati2.puntodilavoroX = impi.TMandata


            ' w keeps the current output so it can be compared with the scenario output t.
            w = d

            ' The scenario is shown only when its supply temperature and drop are positive.
            If Confronta AndAlso impi.Scenario_TMandata > 0 AndAlso impi.Scenario_DeltaT > 0 AndAlso Math.Abs(impi.TMandata - impi.Scenario_TMandata) >= 1 Then
                delta = impi.Scenario_TMandata - impi.Scenario_DeltaT
                d = rad.GetCoefficienti(0, 0, 0, 0) * rad.Qn * (((impi.Scenario_TMandata + delta) / 2 - tf) / L) ^ rad.n

                Dim t As Single = d

                'evidiezo nel grafico il punto di lavoro dello scenario nel grafico
                CtrGraficoRisultati2.puntodilavoroY2 = d
                CtrGraficoRisultati2.puntodilavoroX2 = impi.Scenario_TMandata

                LabelX1.Visible = True

                Dim testo As String
                If w > t Then testo = "diminuisce" Else testo = "aumenta"
                Dim perc As Single
                ' The change is relative to the current output: w 1000 and t 800 give 20% with
                ' "diminuisce"; equal values give 0% with "aumenta".
                perc = 100 * Math.Abs(1 - (t / w))

                LabelX1.Text = String.Format("La potenza del singolo elemento {0} del <b>{3}</b>%: " & _
                                             "da <b>{1}</b> a <b>{2}</b> W/m²", testo, w.ToString("N0"), t.ToString("N0"), perc.ToString("N1"))

            Else
                LabelX1.Visible = False
            End If

            CtrGraficoRisultati2.Chart1.Legends(0).Alignment = System.Drawing.StringAlignment.Center
            CtrGraficoRisultati2.TipoDiGrafico = ctrGraficoRisultati.E_GRAFICO.watt
            ' The chart is drawn only after the working points and watt mode are set.
            CtrGraficoRisultati2.New_Load()
        End Sub


        Private _Confronta As Boolean = True
        Public Property Confronta() As Boolean
            Get
                Return _Confronta
            End Get
            Set(value As Boolean)
                _Confronta = value
            End Set
        End Property

        Private Sub cmbRad_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRad.SelectionChangeCommitted
            Me.graficoEfficienzaRadiatore()
        End Sub

        Public Sub New_Load()
            Mostra()
            ' Hides the chart when no radiator was found.
            CtrGraficoRisultati2.Visible = (cmbRad.Items.Count > 0)
        End Sub
    End Class
End Namespace
