' Draws the temperature profile across a stack of layers onto a GDI+ Graphics. Each Strato in
' Strati carries the temperature at its starting face and a thickness in millimetres. Disegna
' joins these as a polyline: one axis is thickness times Scala, and the other maps the range
' TMax..TMin onto H canvas units. While drawing, Disegna writes each layer's box and end
' temperatures back into its Strato, so those fields hold values only after a call. The two
' private helpers draw the coloured arrow labels at the first and last faces, horizontal or
' vertical to match the layout.
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi.Draw.DrawTemperatura

Namespace Draw

Public Class DrawTemperatura

	''' <summary>
	''' One layer: Temperatura is the value at its starting face and SpessoreInmm its thickness; the
	''' coordinate and T1/T2 fields are outputs filled in by Disegna.
	''' </summary>
	Public Class Strato

		Public Sub New(T As Single, Spessore As Single)

			Temperatura = T
			SpessoreInmm = Spessore

		End Sub

		Public Property Temperatura As Single

		Public Property SpessoreInmm As Single  'In Millimetri

		''' <summary>
		''' Drawn box of the layer, set by Disegna; in the vertical layout x spans the scaled
		''' thickness and y spans H, in the horizontal layout the reverse.
		''' </summary>
		Public Property x1 As Single
		Public Property y1 As Single
		Public Property x2 As Single
		Public Property y2 As Single

		Public Property Nome As String

		''' <summary>
		''' Temperatures at the layer's two faces as drawn: T2 is the next layer's Temperatura, or
		''' TMin for the last layer.
		''' </summary>
		Public Property T1 As Single
		Public Property T2 As Single

	End Class

	'*************************************Strato

	Public Property Colore As Color
	''' <summary>
	''' Pen width of the temperature line, not a layer thickness.
	''' </summary>
	Public Property Spessore As Single
	Public Property TipoLinea As Drawing2D.DashStyle

	''' <summary>
	''' Layers in drawing order; index 0 starts at the origin side and the last one runs down to
	''' TMin.
	''' </summary>
	Public Property Strati As New List(Of Strato)

	''' <summary>
	''' Temperatura Max aria
	''' </summary>
	Public Property TMax As Single
	''' <summary>
	''' Temperatura min (Esterna)
	''' </summary>
	Public Property TMin As Single

	Public Property TicOnT As Single

	Public Sub New()

		Colore = Color.RoyalBlue
		Spessore = 2
		TicOnT = 1

	End Sub

	''' <summary>
	''' Disegna il valore della Temperatura con un segno che punta la parete
	''' </summary>
	''' <param name="Canvas"></param>
	''' <param name="Valore"></param>
	''' <param name="Destra"></param>
	''' <param name="Ox"></param>
	''' <param name="Oy"></param>
	Private Sub disegnaValore(ByVal Canvas As Drawing.Graphics, ByVal Valore As String, ByVal Destra As Boolean, ByVal Ox As Single, ByVal Oy As Single)
		' Any failure skips to the next statement; if CDbl cannot parse the text, Valore keeps its
		' original text, degree sign included, and that is what gets drawn.
		On Error Resume Next

		Dim x, y As Single
		Dim b, d, f As Single
		Dim Punti(4) As PointF

		Valore = Format(CDbl(Replace(Valore, "°", "")), "0.0")

		' Arrow geometry: b is the body width, d the length of the point and f the height, giving
		' a 21 by 15 pentagon centred vertically on Oy.
		b = 15
		d = 6
		f = 15

		x = Ox
		y = Oy - f / 2

		' With Destra the body sits left of Ox and the point aims right: x = Ox - 26, so the tip
		' at x + b + d lands at Ox - 5, leaving a 5-unit gap from the marked point.
		If Destra = True Then
			x -= (b + d + 5)

			Punti(0).X = x
			Punti(0).Y = y

			Punti(1).X = x + b
			Punti(1).Y = y

			Punti(2).X = x + b + d
			Punti(2).Y = y + f / 2

			Punti(3).X = x + b
			Punti(3).Y = y + f

			Punti(4).X = x
			Punti(4).Y = y + f

		Else
			' Mirror case: the body lies right of Ox and the point aims left, with the tip at Ox +
			' 5.
			x += (b + d + 5)

			Punti(0).X = x
			Punti(0).Y = y

			Punti(1).X = x - b
			Punti(1).Y = y

			Punti(2).X = x - b - d
			Punti(2).Y = y + f / 2

			Punti(3).X = x - b
			Punti(3).Y = y + f

			Punti(4).X = x
			Punti(4).Y = y + f

		End If

		' Right-pointing labels (the first face in Disegna) are red, left-pointing ones (the last
		' face) blue.
		If Destra = False Then
			Canvas.FillPolygon(Brushes.Blue, Punti)
		Else
			Canvas.FillPolygon(Brushes.Red, Punti)
		End If

		Canvas.DrawPolygon(Pens.Silver, Punti)

		Dim Stringa As New StringFormat
		Stringa.Alignment = StringAlignment.Center
		Stringa.LineAlignment = StringAlignment.Center

		Dim Carattere As New Font("tahoma", 6)
		' Text is centred on the rectangular body, half a body width from x on the side away from
		' the point.
		If Destra Then
			Canvas.DrawString(Valore, Carattere, Brushes.White, x + b / 2, y + f / 2, Stringa)
		Else
			Canvas.DrawString(Valore, Carattere, Brushes.White, x - b / 2, y + f / 2, Stringa)
		End If

		Carattere.Dispose()
		Stringa.Dispose()

	End Sub

	''' <summary>
	''' Disegna il valore della Temperatura con un segno che punta la parete
	''' </summary>
	''' <param name="Canvas"></param>
	''' <param name="Valore"></param>
	''' <param name="Sopra"></param>
	''' <param name="Ox"></param>
	''' <param name="Oy"></param>
	Private Sub disegnaValoreVerticale(ByVal Canvas As Drawing.Graphics, ByVal Valore As String, ByVal Sopra As Boolean, ByVal Ox As Single, ByVal Oy As Single, ByVal massimo As Boolean)
		On Error Resume Next

		Dim x, y As Single
		Dim b, d, f As Single
		Dim Punti(4) As PointF

		Valore = Valore.Replace("°", "")
		Valore = Format(CDbl(Valore), "0.0")

		' Here b is the length of the point, d the body length and f the body width, so Punti(0)
		' at (Ox, Oy) is the tip itself.
		b = 6
		d = 15
		f = 15

		x = Ox
		y = Oy

		' Sopra puts the body above the tip, so the point aims down at the origin; otherwise the
		' body sits below and the point aims up.
		If Sopra = True Then


			Punti(0).X = x
			Punti(0).Y = y

			Punti(1).X = x - f / 2
			Punti(1).Y = y - b

			Punti(2).X = x - f / 2
			Punti(2).Y = y - b - d

			Punti(3).X = x + f / 2
			Punti(3).Y = y - b - d

			Punti(4).X = x + f / 2
			Punti(4).Y = y - b

		Else

			Punti(0).X = x
			Punti(0).Y = y

			Punti(1).X = x + f / 2
			Punti(1).Y = y + b

			Punti(2).X = x + f / 2
			Punti(2).Y = y + b + d

			Punti(3).X = x - f / 2
			Punti(3).Y = y + b + d

			Punti(4).X = x - f / 2
			Punti(4).Y = y + b

		End If

		' Colour follows massimo, not the side: red for the end Disegna judges warmer, blue
		' otherwise.
		If massimo = False Then
			Canvas.FillPolygon(Brushes.Blue, Punti)
		Else
			Canvas.FillPolygon(Brushes.Red, Punti)
		End If

		Canvas.DrawPolygon(Pens.Silver, Punti)

		Dim Stringa As New StringFormat
		Stringa.Alignment = StringAlignment.Center
		Stringa.LineAlignment = StringAlignment.Center
		' Text flows vertically so the value fits along the 15-unit body.
		Stringa.FormatFlags = StringFormatFlags.DirectionVertical


		Dim Carattere As New Font("tahoma", 6)
		If Sopra = True Then
			Canvas.DrawString(Valore, Carattere, Brushes.White, x, y - b - d / 2, Stringa)
		Else
			Canvas.DrawString(Valore, Carattere, Brushes.White, x, y + b + d / 2, Stringa)
		End If

		Carattere.Dispose()
		Stringa.Dispose()

	End Sub

	''' <summary>
	''' Inverte l'ordine di inserimento degli Strati
	''' </summary>
	Public Sub InvertiStrati()
		' Reverses in place, so on the next Disegna the first and last layers, which get the
		' labels and the TMax/TMin ends, swap roles.
		Strati.Reverse()
	End Sub


	''' <summary>
	''' Disegna l'andamento della Temperatura nella parete
	''' </summary>
	''' <param name="Contesto">Graphics su cui disegnare</param>
	''' <param name="Ox0">Origine Ox del disegno</param>
	''' <param name="Oy0">Origine Oy del disegno</param>
	''' <param name="H">Altezza in centimetri verticale</param>
	''' <param name="Scala">Fattore di scala degli spessori</param>
	''' <remarks></remarks>
	Public Sub Disegna(ByVal Contesto As Drawing.Graphics, ByVal Ox0 As Single, ByVal Oy0 As Single, ByVal H As Single, ByVal Scala As Single, ByVal orizzontale As Boolean)
		' Errors are skipped statement by statement, so a bad value leaves a partial drawing
		' rather than throwing.
		On Error Resume Next


		' Nothing is drawn without layers; a zero Scala would also make b below divide by zero.
		If Strati.Count = 0 Or Scala = 0 Then Exit Sub

		Contesto.SmoothingMode = SmoothingMode.HighQuality

		Dim A As New Drawing.Pen(Colore, Spessore)
		A.DashStyle = TipoLinea

		Dim P1, P2 As Drawing.Point
		Dim x, y, m, dt As Single
		Dim i As Integer
		' b * Scala equals H / 30, so the end ticks are H / 30 long whatever Scala is.
		Dim b As Single = H / 30 / Scala


		x = Ox0
		y = Oy0

		If orizzontale = False Then
			' m converts degrees to canvas units: TMax 20, TMin 0 and H 300 give m = 15, so a
			' first face at 18° sits 30 units below Oy0. Equal limits give m = 0 and a flat line.
			If (TMax - TMin) <> 0 Then
				m = H / (TMax - TMin)
			Else
				m = 0
			End If


			' Tick at the first face, pointing away from the layers; Point takes integers, so the
			' Single coordinates are rounded.
			P1 = New Point(Ox0, Oy0 + (TMax - Strati(0).Temperatura) * m)
			P2 = New Point(Ox0 - b * Scala, Oy0 + (TMax - Strati(0).Temperatura) * m)
			Contesto.DrawLine(A, P1, P2)

			y += (TMax - Strati(0).Temperatura) * m
			disegnaValore(Contesto, Strati(0).Temperatura & "°", True, x, y)

			Dim spessoreStrato As Single

			' Each layer but the last runs to the next layer's Temperatura: the segment spans its
			' scaled thickness across and m * dt down, so 18° to 10° with m = 15 drops 120 units.
			For i = 0 To Strati.Count - 2
				Strati(i).x1 = x
				Strati(i).x2 = x + Strati(i).SpessoreInmm * Scala
				Strati(i).y1 = y
				Strati(i).y2 = y + H
				Strati(i).T1 = Strati(i).Temperatura
				Strati(i).T2 = Strati(i + 1).Temperatura

				spessoreStrato = Strati(i).SpessoreInmm * Scala
				dt = Strati(i).Temperatura - Strati(i + 1).Temperatura

				P1 = New Point(x, y)
				P2 = New Point(x + spessoreStrato, y + m * dt)
				Contesto.DrawLine(A, P1, P2)
				y += m * dt
				x += Strati(i).SpessoreInmm * Scala
			Next

			'Ultimo Strato

			Strati(Strati.Count - 1).x1 = x
			' The last layer is recorded like the others but ends at TMin.
			Strati(Strati.Count - 1).x2 = x + Strati(Strati.Count - 1).SpessoreInmm * Scala
			Strati(Strati.Count - 1).y1 = y
			Strati(Strati.Count - 1).y2 = y + H
			Strati(Strati.Count - 1).T1 = Strati(Strati.Count - 1).Temperatura
			Strati(Strati.Count - 1).T2 = TMin

			dt = Strati(Strati.Count - 1).Temperatura - TMin

			P1 = New Point(x, y)
			P2 = New Point(x + Strati(Strati.Count - 1).SpessoreInmm * Scala, y + m * dt)

			x += Strati(Strati.Count - 1).SpessoreInmm * Scala

			' Oy0 + H - (T - TMin) * m equals Oy0 + (TMax - T) * m, so the closing tick sits at
			' the last layer's starting level and points away from the stack.
			P1 = New Point(x, Oy0 + H - (Strati(Strati.Count - 1).Temperatura - TMin) * m)
			P2 = New Point(x + b * Scala, Oy0 + H - (Strati(Strati.Count - 1).Temperatura - TMin) * m)
			Contesto.DrawLine(A, P1, P2)

			' The label for the last face is drawn at the running x, y with its point aiming back
			' at the stack.
			disegnaValore(Contesto, Strati(Strati.Count - 1).Temperatura.ToString("0.0") & "°", False, x, y)

		Else
			If (TMax - TMin) <> 0 Then
				m = H / (TMax - TMin)
			Else
				m = 0
			End If

			' The horizontal layout swaps axes: temperature runs along x from Ox0 and thickness
			' runs down along y; the first tick rises H / 60 above Oy0.
			P1 = New Point(Ox0 + (TMax - Strati(0).Temperatura) * m, Oy0 - b * Scala / 2)
			P2 = New Point(Ox0 + (TMax - Strati(0).Temperatura) * m, Oy0)
			Contesto.DrawLine(A, P1, P2)

			x += (TMax - Strati(0).Temperatura) * m
			' The first label is red when the first layer is warmer than the last.
			disegnaValoreVerticale(Contesto, Strati(0).Temperatura & "°", True, x, y, Strati(0).Temperatura > Strati(Strati.Count - 1).Temperatura)

			' Same walk as the vertical case, with the roles of x and y exchanged.
			For i = 0 To Strati.Count - 2
				Strati(i).x1 = x
				Strati(i).x2 = x + H
				Strati(i).y1 = y
				Strati(i).y2 = y + Strati(i).SpessoreInmm * Scala
				Strati(i).T1 = Strati(i).Temperatura
				Strati(i).T2 = Strati(i + 1).Temperatura

				dt = Strati(i).Temperatura - Strati(i + 1).Temperatura

				P1 = New Point(x, y)
				P2 = New Point(x + m * dt, y + Strati(i).SpessoreInmm * Scala)
				Contesto.DrawLine(A, P1, P2)

				x += m * dt
				y += Strati(i).SpessoreInmm * Scala

			Next

			'Ultimo Strato

			Strati(Strati.Count - 1).x1 = x
			Strati(Strati.Count - 1).x2 = x + H
			Strati(Strati.Count - 1).y1 = y
			Strati(Strati.Count - 1).y2 = y + Strati(Strati.Count - 1).SpessoreInmm * Scala
			Strati(Strati.Count - 1).T1 = Strati(Strati.Count - 1).Temperatura
			Strati(Strati.Count - 1).T2 = TMin

			y += Strati(Strati.Count - 1).SpessoreInmm * Scala

			P1 = New Point(Ox0 + H - (Strati(Strati.Count - 1).Temperatura - TMin) * m, y)
			P2 = New Point(Ox0 + H - (Strati(Strati.Count - 1).Temperatura - TMin) * m, y + b * Scala / 2)
			Contesto.DrawLine(A, P1, P2)

			' The last label is red only when the last layer is warmer than the first; equal
			' temperatures make both labels blue.
			disegnaValoreVerticale(Contesto, Strati(Strati.Count - 1).Temperatura.ToString("0.0") & "°", False, x, y, Strati(0).Temperatura < Strati(Strati.Count - 1).Temperatura)

		End If


		A.Dispose()


	End Sub

End Class

End Namespace
