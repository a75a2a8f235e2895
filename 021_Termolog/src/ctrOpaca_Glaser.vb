' Draws the Glaser check of an opaque structure on a picture box: first the structure's
' cross-section, then the temperature profile and the vapour and saturation pressure profiles
' across its layers for the month picked in the combo. Each profile gets a scale and a legend
' entry. Values come from VerificaDiGlaser, read by month index 0 to 11 and by interface index 0
' to Materiali.Count. Geometry comes from the shared DisegnoOpaca, whose Disegna must run first
' because it sets the box and scale the overlays reuse. Toggles and month changes only raise
' Calcola; drawing happens on Paint or through New_Load.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Public Class ctrOpaca_Glaser
    ''' <summary>
    ''' The only outward signal of the control, raised when either toggle or the month changes; the
    ''' control does not redraw itself in response.
    ''' </summary>
    Public Event Calcola(ByVal sender As System.Object, ByVal e As System.EventArgs)
	Public Property condizioniAlContorno As Glaser.CondizioniAlContorno
	''' <summary>
	''' Created in the constructor; its per-month, per-interface temperatures and pressures are read
	''' on every draw.
	''' </summary>
	Public Property VerificaDiGlaser As Glaser.VerificaGlaser
	''' <summary>
	''' Must be assigned by the host before drawing; a Nothing value here makes the drawing stop
	''' silently under On Error Resume Next.
	''' </summary>
	Public Property DisegnoOpaca As Draw.DrawOpaca
	Public Property Struttura As Archivi.Elementi.Opaca 'del calcolo selezionato
	Sub New()

		' Chiamata richiesta da Progettazione Windows Form.
		InitializeComponent()

		' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
		VerificaDiGlaser = New Glaser.VerificaGlaser

		' Both toggles start on, so the first paint shows the temperature and pressure profiles
		' together.
		btnGlaserP.Checked = True
		btnGlaserT.Checked = True
		' The twelve month names are added in calendar order, so SelectedIndex doubles as the
		' month index 0 to 11 passed to VerificaDiGlaser.
		With cmbToolMese
			.BeginUpdate()
			.Items.Clear()
			.Items.Add(My.Resources.Gennaio)
			.Items.Add(My.Resources.Febbraio)
			.Items.Add(My.Resources.Marzo)
			.Items.Add(My.Resources.Aprile)
			.Items.Add(My.Resources.Maggio)
			.Items.Add(My.Resources.Giugno)
			.Items.Add(My.Resources.Luglio)
			.Items.Add(My.Resources.Agosto)
			.Items.Add(My.Resources.Settembre)
			.Items.Add(My.Resources.Ottobre)
			.Items.Add(My.Resources.Novembre)
			.Items.Add(My.Resources.Dicembre)
			.EndUpdate()
		End With
		' Selecting the first item raises SelectedIndexChanged and so Calcola, while the control
		' is still being constructed.
		cmbToolMese.SelectedIndex = 0
	End Sub
	''' <summary>
	''' Shared by both toggles: any change of either one is forwarded as Calcola.
	''' </summary>
	Private Sub btnGlaserT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGlaserT.CheckedChanged, btnGlaserP.CheckedChanged
		RaiseEvent Calcola(Me, e)
	End Sub
	Private Sub cmbToolMese_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbToolMese.SelectedIndexChanged
		RaiseEvent Calcola(Me, e)
	End Sub
	Private Sub PicGlaser_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicGlaser.MouseDown
	End Sub
	''' <summary>
	''' Releasing the mouse clears the highlighted layer; errors, such as DisegnoOpaca not yet
	''' assigned, are ignored.
	''' </summary>
	Private Sub PicGlaser_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicGlaser.MouseUp
		On Error Resume Next
		DisegnoOpaca.EvidenzaStratoNumero = 0
	End Sub
	Private Sub PicGlaser_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PicGlaser.Paint
		Calcolo_VerificaGlaser(e.Graphics)
	End Sub
	''' <summary>
	''' Draws at once on a temporary Graphics without waiting for a Paint; the next Paint redraws
	''' everything through the same method.
	''' </summary>
	Public Sub New_Load()
		Using g As Graphics = PicGlaser.CreateGraphics
			Calcolo_VerificaGlaser(g)
		End Using
	End Sub
	''' <summary>
	''' Any failing statement is skipped and execution continues, so a missing DisegnoOpaca or bad
	''' data yields a partial drawing rather than an exception.
	''' </summary>
	Private Sub Calcolo_VerificaGlaser(ByVal canvas As Graphics)
		On Error Resume Next
		' Nothing is drawn for a missing or zero-thickness structure; the canvas is not even
		' cleared in that case.
		If Struttura Is Nothing OrElse Struttura.Spessore = 0 Then Exit Sub
		Dim iCombo As Integer = cmbToolMese.SelectedIndex
		Dim ScalaPlot As Single

		canvas.Clear(Color.White)

		DisegnoOpaca.Tipo = Struttura.Tipo
		DisegnoOpaca.Orientamento = Struttura.Orientamento
		DisegnoOpaca.Materiali = Struttura.Materiali

		DisegnoOpaca.DrawFreccia = True
		DisegnoOpaca.Ghost = True
		DisegnoOpaca.NoFill = True
		DisegnoOpaca.Legenda = False
		DisegnoOpaca.Dx = 0
		DisegnoOpaca.dy = 0
		DisegnoOpaca.ScalaAgg = 1

		' Must come before the overlays: it computes BoxDisegno and ScalaPlot, which the profiles
		' and gauges below use to line up with the drawn layers.
		DisegnoOpaca.Disegna(canvas, PicGlaser.Bounds, 0.6, False, False)


		ScalaPlot = DisegnoOpaca.ScalaPlot

		Dim X As Single = 5
		' Legend entries start at the bottom-left corner, 25 pixels above the bottom edge.
		Dim Y As Single = PicGlaser.ClientRectangle.Height - 25
		Dim TemperaturaInterna As Single = Single.MinValue
		Dim TemperaturaEsterna As Single = Single.MaxValue
		' Extremes are taken over all twelve months at the inner face (index 0) and outer face
		' (index Count), so the axis does not move when another month is selected.
		For k = 0 To 11
			TemperaturaInterna = Math.Max(VerificaDiGlaser.TemperaturaStrato(k, 0), TemperaturaInterna)
			TemperaturaEsterna = Math.Min(VerificaDiGlaser.TemperaturaStrato(k, DisegnoOpaca.Materiali.Count), TemperaturaEsterna)
		Next
		' Int floors, so the maximum goes to the nearest multiple of 5 and the minimum to a
		' multiple at least half a step lower: 19.3 gives 20, 17.4 gives 15, and a minimum of -2.4
		' gives Int(-0.98)*5 = -5.
		TemperaturaInterna = Int((TemperaturaInterna / 5) + 0.5) * 5
		TemperaturaEsterna = Int((TemperaturaEsterna / 5) - 0.5) * 5

		Dim PressioneVapInt As Single = Single.MinValue
		Dim PressioneVapEst As Single = Single.MaxValue
		For k = 0 To 11
			PressioneVapInt = Math.Max(VerificaDiGlaser.PressioneSaturazioneStrato(k, 0), PressioneVapInt)
			PressioneVapInt = Math.Max(VerificaDiGlaser.PressioneVaporeStrato(k, 0), PressioneVapInt)
			PressioneVapEst = Math.Min(VerificaDiGlaser.PressioneSaturazioneStrato(k, DisegnoOpaca.Materiali.Count), PressioneVapEst)
			PressioneVapEst = Math.Min(VerificaDiGlaser.PressioneVaporeStrato(k, DisegnoOpaca.Materiali.Count), PressioneVapEst)
		Next
		' Same rounding with a 250 Pa step: a maximum of 2337 gives Int(9.848)*250 = 2250, and a
		' minimum of 517 gives Int(1.568)*250 = 250.
		PressioneVapInt = Int((PressioneVapInt / 250) + 0.5) * 250
		PressioneVapEst = Int((PressioneVapEst / 250) - 0.5) * 250

		' The temperature profile is drawn when btnGlaserP is checked.
		If btnGlaserP.Checked Then
			Dim strati As Draw.DrawTemperatura.Strato
			Dim Disegno_TemperaturaGlaser As New Draw.DrawTemperatura
			Dim StrutValue As drawGauge
			Dim Space As Single
			Dim Sposta As Single

			Disegno_TemperaturaGlaser.TMax = TemperaturaInterna
			Disegno_TemperaturaGlaser.TMin = TemperaturaEsterna
			' An inverted range is collapsed to a single value rather than widened.
			If Disegno_TemperaturaGlaser.TMax < Disegno_TemperaturaGlaser.TMin Then Disegno_TemperaturaGlaser.TMax = Disegno_TemperaturaGlaser.TMin

			' Horizontal walls, simple soil and abstract structures list layers from the last
			' material back to the first. With two materials the entries carry temperatures T(2),
			' T(2), T(1) and T(0), and only the two material entries get thickness and a name.
			If (Struttura.Tipo.ToLower = "Parete".ToLower And Struttura.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE) Or (Struttura.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.SuoloSemplice) Or (Struttura.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.Astratta) Then
				strati = New Draw.DrawTemperatura.Strato(VerificaDiGlaser.TemperaturaStrato(iCombo, DisegnoOpaca.Materiali.Count), 0)
				strati.SpessoreInmm = 0
				Disegno_TemperaturaGlaser.Strati.Add(strati)
				For K = DisegnoOpaca.Materiali.Count - 1 To 0 Step -1
					strati = New Draw.DrawTemperatura.Strato(VerificaDiGlaser.TemperaturaStrato(iCombo, K + 1), DisegnoOpaca.Materiali.Item(K).Spessore)
					strati.SpessoreInmm = DisegnoOpaca.Materiali.Item(K).Spessore
					Disegno_TemperaturaGlaser.Strati.Add(strati)
					' The index is Count-1 rather than K because the leading zero-thickness point
					' shifts every material entry by one.
					Disegno_TemperaturaGlaser.Strati.Item(Disegno_TemperaturaGlaser.Strati.Count - 1).Nome = DisegnoOpaca.Materiali.Item(K).Nome & vbCrLf & "s=" & CStr(DisegnoOpaca.Materiali.Item(K).Spessore) & " mm"
				Next
				strati = New Draw.DrawTemperatura.Strato(VerificaDiGlaser.TemperaturaStrato(iCombo, 0), 0)
				strati.SpessoreInmm = 0
				Disegno_TemperaturaGlaser.Strati.Add(strati)
			Else
				Dim falsa As Draw.DrawTemperatura.Strato
				' Layers go in material order, each entry carrying the temperature at its own
				' inner interface K. A final zero-thickness entry supplies the interface at Count,
				' giving Count+1 entries.
				For K = 0 To DisegnoOpaca.Materiali.Count - 1
					strati = New Draw.DrawTemperatura.Strato(VerificaDiGlaser.TemperaturaStrato(iCombo, K), DisegnoOpaca.Materiali.Item(K).Spessore)
					strati.SpessoreInmm = DisegnoOpaca.Materiali.Item(K).Spessore
					Disegno_TemperaturaGlaser.Strati.Add(strati)
					' Indexing by K relies on the list starting empty, so entry K is the one just
					' added.
					Disegno_TemperaturaGlaser.Strati.Item(K).Nome = DisegnoOpaca.Materiali.Item(K).Nome & vbCrLf & "s=" & CStr(DisegnoOpaca.Materiali.Item(K).Spessore) & " mm"
				Next
				falsa = New Draw.DrawTemperatura.Strato(VerificaDiGlaser.TemperaturaStrato(iCombo, DisegnoOpaca.Materiali.Count), 0)
				falsa.SpessoreInmm = 0
				Disegno_TemperaturaGlaser.Strati.Add(falsa)
			End If

			' Vertical elements, and inclined walls or roofs, get the profile along the box
			' height; all others get it along the width. In both cases 10% is kept free at each
			' end, so a 200-pixel box leaves a 160-pixel plot starting 20 pixels in.
			If DisegnoOpaca.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE Or (DisegnoOpaca.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA And (DisegnoOpaca.Tipo.ToLower = "Parete".ToLower Or DisegnoOpaca.Tipo.ToLower = "Copertura".ToLower)) Then
				Sposta = DisegnoOpaca.BoxDisegno.Height * 0.1
				Disegno_TemperaturaGlaser.Disegna(canvas, DisegnoOpaca.BoxDisegno.Left, DisegnoOpaca.BoxDisegno.Top + Sposta, DisegnoOpaca.BoxDisegno.Height - (2 * Sposta), ScalaPlot, False)
			Else
				Sposta = DisegnoOpaca.BoxDisegno.Width * 0.1
				Disegno_TemperaturaGlaser.Disegna(canvas, DisegnoOpaca.BoxDisegno.Left + Sposta, DisegnoOpaca.BoxDisegno.Top, DisegnoOpaca.BoxDisegno.Width - (2 * Sposta), ScalaPlot, True)
			End If


			StrutValue = New drawGauge
			StrutValue.Max = TemperaturaInterna
			StrutValue.Min = TemperaturaEsterna
			If StrutValue.Max < StrutValue.Min Then StrutValue.Max = StrutValue.Min
			StrutValue.Passo = 5
			StrutValue.PassoPiccolo = 1
			StrutValue.FontTesti = Programma.fontNuovoPiccolo7
			StrutValue.Colore = Color.FromArgb(64, 64, 64)
			' The temperature scale is drawn only when the pressure profile is hidden, so the two
			' scales never share the same margin. The demo version draws no scale.
			If Not (btnGlaserP.Checked And btnGlaserT.Checked) Then
				If DisegnoOpaca.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE Or (DisegnoOpaca.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA And (DisegnoOpaca.Tipo.ToLower = "Parete".ToLower Or DisegnoOpaca.Tipo.ToLower = "Copertura".ToLower)) Then
					Space = 7
					' The vertical scale is placed halfway into the left margin, 7 pixels further
					' left, and aligned with the profile's 10% offset.
					If Not Programma.VersioneDEMO Then StrutValue.Disegna(canvas, DisegnoOpaca.BoxDisegno.Left / 2 - 7, DisegnoOpaca.BoxDisegno.Top + Sposta, Space, DisegnoOpaca.BoxDisegno.Height - (2 * Sposta), ScalaPlot, True)
				Else
					Space = 7
					If Not Programma.VersioneDEMO Then StrutValue.DisegnaOrizzontale(canvas, DisegnoOpaca.BoxDisegno.Left + Sposta, DisegnoOpaca.BoxDisegno.Top - Sposta - 14, DisegnoOpaca.BoxDisegno.Width - (2 * Sposta), Space, ScalaPlot, False)
				End If
			End If

			' Legend entry for temperature: a 20-pixel royal blue line with its label to the
			' right, vertically centred on Y.
			Dim format As New System.Drawing.StringFormat
			format.LineAlignment = StringAlignment.Center
			'Porta Temperature
			canvas.DrawString(My.Resources.Temperatura_C, StrutValue.FontTesti, Brushes.RoyalBlue, X + 20, Y, format)
			Using Tpen As New Pen(Color.RoyalBlue, 2)
				canvas.DrawLine(Tpen, X, Y, X + 20, Y)
			End Using
			format.Dispose()
		End If

		' The pressure profiles are drawn when btnGlaserT is checked.
		If btnGlaserT.Checked Then
			Dim Strato As Draw.DrawPressione.Strato
			Dim Disegno_Pressione As New Draw.DrawPressione
			Dim StrutValue As drawGauge
			Dim Space As Single
			Dim Sposta As Single


			' Vapour and saturation curves share one range, so both are plotted on the same scale.
			Disegno_Pressione.PVapMin = PressioneVapEst
			Disegno_Pressione.PSatMin = PressioneVapEst
			Disegno_Pressione.PSatMax = PressioneVapInt
			Disegno_Pressione.PVapMax = PressioneVapInt


			' Unlike the temperature case, an inverted pressure range is widened to 500 Pa so the
			' plot keeps a nonzero span.
			If Disegno_Pressione.PSatMax < Disegno_Pressione.PSatMin Then Disegno_Pressione.PSatMax = Disegno_Pressione.PSatMin + 500
			If Disegno_Pressione.PVapMax < Disegno_Pressione.PVapMin Then Disegno_Pressione.PVapMax = Disegno_Pressione.PVapMin + 500

			Dim Delta As Single = Disegno_Pressione.TMax - Disegno_Pressione.TMin

			' In this order a zero-thickness point is added at each end, so the list has
			' Count+2 entries.
			If (Struttura.Tipo.ToLower = "Parete".ToLower And Struttura.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE) Or (Struttura.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.SuoloSemplice) Or (Struttura.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.Astratta) Then
				Strato = New Draw.DrawPressione.Strato
				' Each entry carries both pressures at the same interface, in the same reversed
				' order used for the temperature profile.
				Strato.PressioneVapore = VerificaDiGlaser.PressioneVaporeStrato(iCombo, DisegnoOpaca.Materiali.Count)
				Strato.PressioneSaturazione = VerificaDiGlaser.PressioneSaturazioneStrato(iCombo, DisegnoOpaca.Materiali.Count)


				Strato.SpessoreInmm = 0
				Disegno_Pressione.Strati.Add(Strato)
				For K = DisegnoOpaca.Materiali.Count - 1 To 0 Step -1
					Strato = New Draw.DrawPressione.Strato
					Strato.PressioneVapore = VerificaDiGlaser.PressioneVaporeStrato(iCombo, K + 1)
					Strato.PressioneSaturazione = VerificaDiGlaser.PressioneSaturazioneStrato(iCombo, K + 1)

					Strato.SpessoreInmm = DisegnoOpaca.Materiali.Item(K).Spessore
					Disegno_Pressione.Strati.Add(Strato)
					Disegno_Pressione.Strati.Item(Disegno_Pressione.Strati.Count - 1).Nome = DisegnoOpaca.Materiali.Item(K).Nome & vbCrLf & "s=" & CStr(DisegnoOpaca.Materiali.Item(K).Spessore) & " mm"
				Next
				Strato = New Draw.DrawPressione.Strato
				Strato.PressioneVapore = VerificaDiGlaser.PressioneVaporeStrato(iCombo, 0)
				Strato.PressioneSaturazione = VerificaDiGlaser.PressioneSaturazioneStrato(iCombo, 0)
				Strato.SpessoreInmm = 0
				Disegno_Pressione.Strati.Add(Strato)

			Else
				' Same order as the temperature profile: one entry per material at its interface
				' K, then a zero-thickness entry at interface Count.
				For K = 0 To DisegnoOpaca.Materiali.Count - 1
					Strato = New Draw.DrawPressione.Strato
					Strato.PressioneVapore = VerificaDiGlaser.PressioneVaporeStrato(iCombo, K)
					Strato.PressioneSaturazione = VerificaDiGlaser.PressioneSaturazioneStrato(iCombo, K)
					Strato.SpessoreInmm = DisegnoOpaca.Materiali.Item(K).Spessore
					Disegno_Pressione.Strati.Add(Strato)
					Disegno_Pressione.Strati.Item(K).Nome = DisegnoOpaca.Materiali.Item(K).Nome & vbCrLf & "s=" & CStr(DisegnoOpaca.Materiali.Item(K).Spessore) & " mm"
				Next
				Dim falsa = New Draw.DrawPressione.Strato

				falsa.PressioneVapore = VerificaDiGlaser.PressioneVaporeStrato(iCombo, DisegnoOpaca.Materiali.Count)
				falsa.PressioneSaturazione = VerificaDiGlaser.PressioneSaturazioneStrato(iCombo, DisegnoOpaca.Materiali.Count)

				falsa.SpessoreInmm = 0
				Disegno_Pressione.Strati.Add(falsa)

			End If


			' The layout choice and 10% margins match the temperature profile, so both profiles
			' overlay the same span of the drawing.
			If DisegnoOpaca.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE Or (DisegnoOpaca.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA And (DisegnoOpaca.Tipo.ToLower = "Parete".ToLower Or DisegnoOpaca.Tipo.ToLower = "Copertura".ToLower)) Then
				Sposta = DisegnoOpaca.BoxDisegno.Height * 0.1
				Disegno_Pressione.Disegna(canvas, DisegnoOpaca.BoxDisegno.Left, DisegnoOpaca.BoxDisegno.Top + Sposta, DisegnoOpaca.BoxDisegno.Height - (2 * Sposta), ScalaPlot, False)
			Else
				Sposta = DisegnoOpaca.BoxDisegno.Width * 0.1
				Disegno_Pressione.Disegna(canvas, DisegnoOpaca.BoxDisegno.Left + Sposta, DisegnoOpaca.BoxDisegno.Top, DisegnoOpaca.BoxDisegno.Width - (2 * Sposta), ScalaPlot, True)
			End If


			' The pressure scale uses 500 Pa major and 100 Pa minor steps with thousand
			' separators, and is drawn whenever this profile is shown, outside the demo version.
			StrutValue = New drawGauge
			StrutValue.Max = PressioneVapInt
			StrutValue.Min = PressioneVapEst
			If StrutValue.Max < StrutValue.Min Then StrutValue.Max = StrutValue.Min + 500
			StrutValue.Passo = 500
			StrutValue.PassoPiccolo = 100
			StrutValue.FontTesti = Programma.fontNuovoPiccolo7
			StrutValue.FormatoTesto = "#,##0"
			StrutValue.Colore = Color.FromArgb(64, 64, 64)
			If DisegnoOpaca.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE Or (DisegnoOpaca.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA And (DisegnoOpaca.Tipo.ToLower = "Parete".ToLower Or DisegnoOpaca.Tipo.ToLower = "Copertura".ToLower)) Then
				Space = 7
				If Not Programma.VersioneDEMO Then StrutValue.Disegna(canvas, DisegnoOpaca.BoxDisegno.Left / 2 - 7, DisegnoOpaca.BoxDisegno.Top + Sposta, Space, DisegnoOpaca.BoxDisegno.Height - (2 * Sposta), ScalaPlot, True)
			Else
				Space = 7
				If Not Programma.VersioneDEMO Then StrutValue.DisegnaOrizzontale(canvas, DisegnoOpaca.BoxDisegno.Left + Sposta, DisegnoOpaca.BoxDisegno.Top - Sposta - 14, DisegnoOpaca.BoxDisegno.Width - (2 * Sposta), Space, ScalaPlot, False)
			End If


			' When the temperature legend is also present, the pressure entries move 10 pixels
			' down to sit below it.
			If btnGlaserP.Checked And btnGlaserT.Checked Then Y += 10
			Dim format As New System.Drawing.StringFormat
			format.LineAlignment = StringAlignment.Center
			' Vapour pressure is marked with a green line and saturation pressure, 10 pixels
			' lower, with a red line.
			canvas.DrawString(My.Resources.Pressione_di_vapore_Pa, StrutValue.FontTesti, Brushes.RoyalBlue, X + 20, Y, format)
			Using Gpen As New Pen(Color.Green, 2)
				canvas.DrawLine(Gpen, X, Y, X + 20, Y)
			End Using

			Y += 10
			canvas.DrawString(My.Resources.Pressione_di_saturazione_Pa, StrutValue.FontTesti, Brushes.RoyalBlue, X + 20, Y, format)
			Dim Bpen As New Pen(Color.Red, 2)
			canvas.DrawLine(Bpen, X, Y, X + 20, Y)
			Bpen.Dispose()
			format.Dispose()
		End If
	End Sub

End Class
