' Draws a thermal bridge model into an Eyeshot viewport and overlays numbered labels for one
' selected item. Disegna_PonteTermico turns each polygon into a thin extruded mesh, colored by the
' current display mode, and adds grey outline segments. The label routines share the fields
' pListaLettere and pListaPunti3D. Each one clears the previous labels through
' Disegna_EliminaLettereEAccessori, fills both lists and adds them to the viewport in one batch
' before Update. CalcolaFont derives a size from the bridge's bounding box, and that size sets
' every offset distance. Because every routine uses On Error Resume Next, a failing statement is
' skipped and drawing carries on.
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Translators
Imports devDept.Graphics
Imports TERMOLOG.Strumenti

Partial Public Class ctrDisegno
	Inherits UserControl


	''' <summary>
	''' Layer names that tag entities. Everything on pLettere is what
	''' Disegna_EliminaLettereEAccessori removes, so label routines must put their points on that
	''' layer.
	''' </summary>
	Private Const pContorni As String = "Contorni"
	Private Const pMateriali As String = "Materiali"
	Private Const pLettere As String = "Lettere"


	''' <summary>
	''' Works in two passes. The first pass finds the lambda and mu ranges across all polygons,
	''' which the color scales need. The second pass builds outlines and meshes, then adds all
	''' meshes before all outlines.
	''' </summary>
	Public Sub Disegna_PonteTermico()

		On Error Resume Next


		If ViewportLayout1.Materials.Count = 0 Then
			' The default material is added only when the collection is empty, so repeated redraws
			' do not add it again.
			ViewportLayout1.Materials.Add("A", New devDept.Graphics.Material(Color.FromArgb(255, 25, 25), Color.LightCoral, Color.FromArgb(255, 31, 31), 0.05F, 0.0F, Nothing, Nothing))
		End If

		Dim x1, x2, y1, y2 As Double

		Dim lListaEntita As New List(Of Entity)
		Dim lListaMesh As New List(Of Entity)

		Dim lPointList As List(Of devDept.Geometry.Point2D)
		Dim lMesh As Mesh


		Dim ltr As Single

		Dim ltrNum As Single

		' Starting at the opposite extremes means the first polygon sets both bounds.
		Dim ltryMax As Single = Single.MinValue
		Dim ltryMin As Single = Single.MaxValue
		Dim ltrmMax As Single = Single.MinValue
		Dim ltrmMin As Single = Single.MaxValue

		Dim ltrm As Single

		Dim lSemitrasparenza As Single
		' Converts the transparency percentage into an alpha value: 0 gives 255 (opaque), 40 gives
		' 153, and 100 gives 0.
		lSemitrasparenza = 255 * (100.0 - Me.Semitrasparenza) / 100


		'cerco il max min
		For i As Integer = 0 To Globale.ilPonte.Poligoni.Count - 1
			ltryMax = Math.Max(Globale.ilPonte.Poligoni(i).Materiale.Lambda, ltryMax)
			ltryMin = Math.Min(Globale.ilPonte.Poligoni(i).Materiale.Lambda, ltryMin)

			' When MuU is zero, 200/DeltaU serves as the equivalent value; for example, DeltaU 4
			' gives 50. The coloriMu case uses the same rule, so its values fall inside this
			' range.
			If Globale.ilPonte.Poligoni(i).Materiale.MuU <> 0 Then
				ltrmMax = Math.Max(Globale.ilPonte.Poligoni(i).Materiale.MuU, ltrmMax)
				ltrmMin = Math.Min(Globale.ilPonte.Poligoni(i).Materiale.MuU, ltrmMin)
			Else
				ltrm = 200 / Globale.ilPonte.Poligoni(i).Materiale.DeltaU
				ltrmMax = Math.Max(ltrm, ltrmMax)
				ltrmMin = Math.Min(ltrm, ltrmMin)
			End If
		Next
		For i As Integer = 0 To Globale.ilPonte.Poligoni.Count - 1

			lPointList = New List(Of devDept.Geometry.Point2D)
			' A clone of the first point is appended for now, so the loop up to Count-2 also draws
			' the closing edge. With 4 vertices there are temporarily 5, and jj 0..3 yields edges
			' 0-1, 1-2, 2-3 and 3-0. The clone is removed again after the loop, so the stored
			' polygon is left unchanged.
			Globale.ilPonte.Poligoni(i).Punti.Add(Globale.ilPonte.Poligoni(i).Punti(0).Clone)

			Dim cx As Double = 0
			Dim cy As Double = 0

			For jj As Integer = 0 To Globale.ilPonte.Poligoni(i).Punti.Count - 2


				x1 = Globale.ilPonte.Poligoni(i).Punti(jj).x
				y1 = Globale.ilPonte.Poligoni(i).Punti(jj).y
				x2 = Globale.ilPonte.Poligoni(i).Punti(jj + 1).x
				y2 = Globale.ilPonte.Poligoni(i).Punti(jj + 1).y

				lPointList.Add(New devDept.Geometry.Point2D(x1, y1))

				Dim lLine As New Line(x1, y1, x2, y2)
				lLine.ColorMethod = colorMethodType.byEntity
				lLine.Color = Color.FromArgb(lSemitrasparenza, 120, 120, 120)
				' Picking key with the form "L|GUID of the edge's start point|edge index".
				lLine.EntityData = $"L|{Globale.ilPonte.Poligoni(i).Punti(jj).GUID}|{jj.ToString}"
				lLine.LayerName = pContorni
				lLine.LineWeight = 0.75
				lLine.LineWeightMethod = colorMethodType.byEntity

				lListaEntita.Add(lLine)

				' Only start points are summed, so the clone is not counted twice. After it is
				' removed, dividing by Count gives the plain vertex average.
				cx += x1
				cy += y1
			Next

			Globale.ilPonte.Poligoni(i).Punti.RemoveAt(Globale.ilPonte.Poligoni(i).Punti.Count - 1)
			' Repeats the first point so the LinearPath, and with it the Region, is closed.
			lPointList.Add(lPointList(0).Clone)

			cx /= Globale.ilPonte.Poligoni(i).Punti.Count
			cy /= Globale.ilPonte.Poligoni(i).Punti.Count


			Dim lRegion As devDept.Eyeshot.Entities.Region = New devDept.Eyeshot.Entities.Region(New LinearPath(devDept.Geometry.Plane.XY, lPointList.ToArray))

			' The region is extruded 0.01 along Z. The label points and leaders drawn later use Z
			' values of 0.01 or above, which places them at or over this top face.
			lMesh = lRegion.ExtrudeAsMesh(0.01, 0.1, Mesh.natureType.Plain)

			' Picking key with the form "P|polygon GUID|polygon index".
			lMesh.EntityData = $"P|{Globale.ilPonte.Poligoni(i).GUID}|{i.ToString}"

			lMesh.ColorMethod = colorMethodType.byEntity


			lMesh.LayerName = pMateriali
			Select Case Visualizza

				Case E_COSA_VISUALIZZO.coloriReali

					' A nonzero ColoreFill is read as a packed ARGB color, and its alpha is then
					' replaced by the transparency. A zero value gives light grey.
					If Globale.ilPonte.Poligoni(i).Materiale.ColoreFill Then
						lMesh.Color = Color.FromArgb(Globale.ilPonte.Poligoni(i).Materiale.ColoreFill)
						lMesh.Color = System.Drawing.Color.FromArgb(lSemitrasparenza, lMesh.Color.R, lMesh.Color.G, lMesh.Color.B)
					Else
						lMesh.Color = System.Drawing.Color.FromArgb(lSemitrasparenza, 240, 240, 240)
					End If

				Case E_COSA_VISUALIZZO.coloriLambda

					If ltryMax > ltryMin Then
						' Maps the highest lambda to 0 and the lowest to 1. For a range of
						' 0.04..2.0, lambda 0.04 gives 1.96/1.96 = 1 and lambda 2.0 gives 0. A
						' single-valued range gives 0.
						ltr = (ltryMax - (Globale.ilPonte.Poligoni(i).Materiale.Lambda)) / (ltryMax - ltryMin)
					Else
						ltr = 0
					End If

					lMesh.Color = CostantiColori.interPolateColor(cColLambdaL, cColLambdaH, ltr, lSemitrasparenza)

				Case E_COSA_VISUALIZZO.coloriMu

					' A nonzero MuU is used directly, otherwise 200/DeltaU, which mirrors the
					' first pass.
					If Globale.ilPonte.Poligoni(i).Materiale.MuU Then
						ltrNum = Globale.ilPonte.Poligoni(i).Materiale.MuU
					Else
						ltrNum = 200 / Globale.ilPonte.Poligoni(i).Materiale.DeltaU
					End If

					If ltrmMax > ltrmMin Then
						ltr = (ltrmMax - ltrNum) / (ltrmMax - ltrmMin)
					Else
						ltr = 0
					End If

					lMesh.Color = CostantiColori.interPolateColor(cColMuL, cColMuH, ltr, lSemitrasparenza)

				Case E_COSA_VISUALIZZO.nonassegnati

					' A polygon with no material, or with lambda ≤ 0, shows as silver; one with
					' lambda > 0 shows as white. The transparency alpha is not applied in this
					' mode.
					If Not Globale.ilPonte.Poligoni(i).Materiale Is Nothing Then
						If Globale.ilPonte.Poligoni(i).Materiale.Lambda > 0 Then
							lMesh.Color = Color.White
						Else
							lMesh.Color = Color.Silver
						End If
					Else
						lMesh.Color = Color.Silver
					End If

				Case E_COSA_VISUALIZZO.wireframe

					' A transparent fill leaves only the outlines visible.
					lMesh.Color = Color.Transparent

			End Select

			lListaMesh.Add(lMesh)

		Next

		If lListaMesh.Count > 0 Then
			ViewportLayout1.Entities.AddRange(lListaMesh, 1)
		End If

		If lListaEntita.Count > 0 Then
			ViewportLayout1.Entities.AddRange(lListaEntita, 2)
		End If


	End Sub

	''' <summary>
	''' Numbers the vertices of polygon id. The polygon is fetched twice, giving one copy to offset
	''' outward by half the font height and one to keep as is. Vertex i of each copy is then paired
	''' to get an outward leader direction for label i.
	''' </summary>
	Public Sub Disegna_Lettere(ByVal id As Integer)

		On Error Resume Next

		Disegna_EliminaLettereEAccessori()

		Dim lFontH As Single = CalcolaFont()

		Dim lFont As Single = lFontH

		ViewportLayout1.Layers("Lettere").Visible = True

		pListaLettere = New List(Of LeaderAndText)
		pListaPunti3D = New List(Of devDept.Eyeshot.Entities.Point)

		Dim x, y As Single
		Dim txt As String

		'APPOGGIO i valori della forma originale e dell' offset
		Dim lPolAppoggio As WW.Math.Geometry.Polygon2D = Globale.ilPonte.Poligoni(id).getPoligono(True, False, 4)
		Dim lPolOriginale As WW.Math.Geometry.Polygon2D = Globale.ilPonte.Poligoni(id).getPoligono(True, False, 4)

		lPolAppoggio.Outset(lFontH / 2)


		For i As Integer = 0 To lPolAppoggio.Count - 1

			txt = (i + 1).ToString

			x = lPolAppoggio(i).X
			y = lPolAppoggio(i).Y

			Dim p As New devDept.Eyeshot.Entities.Point(lPolOriginale(i).X, lPolOriginale(i).Y, 0.01, 6)
			p.LayerName = pLettere
			p.EntityData = i.ToString
			p.Color = Color.Gray
			p.ColorMethod = colorMethodType.byEntity
			pListaPunti3D.Add(p)

			' The outward direction is scaled to length 20. The quadrant then picks the text
			' anchor, so the text lies away from the shape. For example, v = (14,14) gives
			' BottomLeft, and text grows up and to the right. A direction with a zero component
			' falls through to TopRight.
			Dim v As New devDept.Geometry.Vector2D(lPolAppoggio(i).X - lPolOriginale(i).X, lPolAppoggio(i).Y - lPolOriginale(i).Y)
			v.Normalize()
			v *= 20

			Dim l As New LeaderAndText(lPolOriginale(i).X, lPolOriginale(i).Y, 0.011, txt, fText, Color.Black, v)	'ora è in CM
			' Picking key with the form "polygon GUID|vertex index".
			l.LabelData = $"{Globale.ilPonte.Poligoni(id).GUID}|{i.ToString}"
			l.Selectable = True

			If v.X > 0 AndAlso v.Y > 0 Then
				l.Alignment = ContentAlignment.BottomLeft
			ElseIf v.X > 0 AndAlso v.Y < 0 Then
				l.Alignment = ContentAlignment.TopLeft
			ElseIf v.X < 0 AndAlso v.Y > 0 Then
				l.Alignment = ContentAlignment.BottomRight
			Else
				l.Alignment = ContentAlignment.TopRight
			End If

			pListaLettere.Add(l)

		Next

		ViewportLayout1.ActiveViewport.Labels.AddRange(pListaLettere)			'Aggiungo l'array delle lettere

		ViewportLayout1.Entities.AddRange(pListaPunti3D)

		ViewportLayout1.Update()

	End Sub

	''' <summary>
	''' Labels the points of one measurement segment. A numeric segment exits at once, before
	''' anything is cleared, so the labels already shown stay. The code needs at least two points on
	''' LineaDiCalcolo.
	''' </summary>
	Public Sub Disegna_SegmentoMisura(ByVal id As Integer)
		On Error Resume Next

		Dim sm As PonteTermicoFEM_SegmentoDiMisura

		sm = Globale.ilPonte.SegmentiDiMisura.Item(id)

		If sm.Numerico Then Exit Sub

		Disegna_EliminaLettereEAccessori()

		Dim txt As String

		Dim lista As New List(Of PonteTermicoFEM_Punto)

		Dim vv0, vv1 As WW.Math.Vector2D
		Dim vv2 As devDept.Geometry.Vector2D

		Dim t As devDept.Eyeshot.Entities.Text

		Dim lFontH As Single = CalcolaFont()
		Dim lFont As Single = lFontH

		For i As Integer = 0 To sm.LineaDiCalcolo.Punti.Count - 1
			' Each label point is offset by lFont away from the line. End points go outward along
			' the end segment. An inner point goes along the sum of the unit vectors away from its
			' two neighbours. For points (0,0),(1,0),(1,1), point 1 moves along (0.707,-0.707),
			' outside the corner.
			If i = 0 Then
				vv0 = New WW.Math.Vector2D(sm.LineaDiCalcolo.Punti(0).x - sm.LineaDiCalcolo.Punti(0 + 1).x, sm.LineaDiCalcolo.Punti(0).y - sm.LineaDiCalcolo.Punti(0 + 1).y)
				vv0.Normalize()

				lista.Add(New PonteTermicoFEM_Punto(sm.LineaDiCalcolo.Punti(i).x + vv0.X * lFont, sm.LineaDiCalcolo.Punti(i).y + vv0.Y * lFont))
			ElseIf i = sm.LineaDiCalcolo.Punti.Count - 1 Then
				vv0 = New WW.Math.Vector2D(sm.LineaDiCalcolo.Punti(sm.LineaDiCalcolo.Punti.Count - 1).x - sm.LineaDiCalcolo.Punti(sm.LineaDiCalcolo.Punti.Count - 1 - 1).x, sm.LineaDiCalcolo.Punti(sm.LineaDiCalcolo.Punti.Count - 1).y - sm.LineaDiCalcolo.Punti(sm.LineaDiCalcolo.Punti.Count - 1 - 1).y)
				vv0.Normalize()

				lista.Add(New PonteTermicoFEM_Punto(sm.LineaDiCalcolo.Punti(i).x + vv0.X * lFont, sm.LineaDiCalcolo.Punti(i).y + vv0.Y * lFont))
			Else
				vv0 = New WW.Math.Vector2D(sm.LineaDiCalcolo.Punti(i).x - sm.LineaDiCalcolo.Punti(i - 1).x, sm.LineaDiCalcolo.Punti(i).y - sm.LineaDiCalcolo.Punti(i - 1).y)
				vv0.Normalize()
				vv1 = New WW.Math.Vector2D(sm.LineaDiCalcolo.Punti(i).x - sm.LineaDiCalcolo.Punti(i + 1).x, sm.LineaDiCalcolo.Punti(i).y - sm.LineaDiCalcolo.Punti(i + 1).y)
				vv1.Normalize()

				vv0 += vv1
				vv0.Normalize()

				lista.Add(New PonteTermicoFEM_Punto(sm.LineaDiCalcolo.Punti(i).x + vv0.X * lFont, sm.LineaDiCalcolo.Punti(i).y + vv0.Y * lFont))
			End If
			Dim p As New devDept.Eyeshot.Entities.Point(sm.LineaDiCalcolo.Punti(i).x, sm.LineaDiCalcolo.Punti(i).y, 0.1, 3)
			p.EntityData = i.ToString
			p.LayerName = pLettere
			pListaPunti3D.Add(p)

		Next


		For i As Integer = 0 To lista.Count - 1

			txt = (i + 1).ToString

			t = New devDept.Eyeshot.Entities.Text(lista.Item(i).x, lista.Item(i).y, 0.1, txt, lFontH)
			t.LayerName = pLettere
			t.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleCenter
			t.EntityData = i.ToString

			' The leader points from the line point toward its offset label position.
			Dim vv As New devDept.Geometry.Vector2D(lista.Item(i).x - sm.LineaDiCalcolo.Punti(i).x, lista.Item(i).y - sm.LineaDiCalcolo.Punti(i).y)
			vv.Normalize()
			vv *= 20

			Dim l As New LeaderAndText(lista.Item(i).x, lista.Item(i).y, 0.1, txt, fText, Color.Black, vv)	'ora è in CM
			l.LabelData = $"{sm.GUID}|{i.ToString}"
			l.Selectable = True

			If vv.X > 0 AndAlso vv.Y > 0 Then
				l.Alignment = ContentAlignment.BottomLeft
			ElseIf vv.X > 0 AndAlso vv.Y < 0 Then
				l.Alignment = ContentAlignment.TopLeft
			ElseIf vv.X < 0 AndAlso vv.Y > 0 Then
				l.Alignment = ContentAlignment.BottomRight
			Else
				l.Alignment = ContentAlignment.TopRight
			End If

			pListaLettere.Add(l)

		Next


		' vv0 runs from B toward A with length lFont. "A" sits on PuntoA itself. "B" is placed at
		' PuntoB minus vv0, one font height beyond B and away from A.
		vv0 = New WW.Math.Vector2D(sm.PuntoA.x - sm.PuntoB.x, sm.PuntoA.y - sm.PuntoB.y)
		vv0.Normalize()
		vv0 *= lFont

		vv2 = New devDept.Geometry.Vector2D(1, 1)

		Dim l1 As New LeaderAndText(sm.PuntoA.x, sm.PuntoA.y, 0.1, "A", fText, Color.Black, vv2)	'ora è in CM
		l1.LabelData = sm.GUID
		l1.Selectable = True

		If vv2.X > 0 AndAlso vv2.Y > 0 Then
			l1.Alignment = ContentAlignment.BottomLeft
		ElseIf vv2.X > 0 AndAlso vv2.Y < 0 Then
			l1.Alignment = ContentAlignment.TopLeft
		ElseIf vv2.X < 0 AndAlso vv2.Y > 0 Then
			l1.Alignment = ContentAlignment.BottomRight
		Else
			l1.Alignment = ContentAlignment.TopRight
		End If

		' The quadrant result is replaced here, so both end letters are centered on their anchor.
		l1.Alignment = ContentAlignment.MiddleCenter
		pListaLettere.Add(l1)

		vv0 *= -1
		l1 = New LeaderAndText(sm.PuntoB.x + vv0.X, sm.PuntoB.y + vv0.Y, 0.1, "B", fText, Color.Black, vv2)	'ora è in CM
		l1.LabelData = sm.GUID
		l1.Selectable = True

		If vv2.X > 0 AndAlso vv2.Y > 0 Then
			l1.Alignment = ContentAlignment.BottomLeft
		ElseIf vv2.X > 0 AndAlso vv2.Y < 0 Then
			l1.Alignment = ContentAlignment.TopLeft
		ElseIf vv2.X < 0 AndAlso vv2.Y > 0 Then
			l1.Alignment = ContentAlignment.BottomRight
		Else
			l1.Alignment = ContentAlignment.TopRight
		End If

		l1.Alignment = ContentAlignment.MiddleCenter
		pListaLettere.Add(l1)


		ViewportLayout1.ActiveViewport.Labels.AddRange(pListaLettere)			'Aggiungo l'array delle lettere
		ViewportLayout1.Entities.AddRange(pListaPunti3D)
		ViewportLayout1.Update()

	End Sub

	''' <summary>
	''' Marks the two ends of one boundary condition with points "1" and "2" and labels "A" and "B".
	''' Each letter is set a tenth of the font size beyond its end, away from the other end. The
	''' temperature label goes at the midpoint.
	''' </summary>
	Public Sub Disegna_CondizioneSelezionata(ByVal id As Integer)
		On Error Resume Next

		Dim cc As PonteTermicoFEM_CondizioneAlContorno = Globale.ilPonte.CondizioniAlContorno.Item(id)

		Disegna_EliminaLettereEAccessori()

		Dim x, y As Single
		Dim txt As String

		Dim lista As New List(Of PonteTermicoFEM_Punto)

		Dim vv0 As WW.Math.Vector2D

		Dim t As LeaderAndText

		Dim lFontH As Single = CalcolaFont()
		Dim lFontL As Single = lFontH / 10

		txt = "1"
		Dim p As New devDept.Eyeshot.Entities.Point(cc.PuntoA.x, cc.PuntoA.y, 0.1, 6)
		p.LayerName = pLettere
		p.EntityData = txt
		pListaPunti3D.Add(p)

		txt = "2"
		p = New devDept.Eyeshot.Entities.Point(cc.PuntoB.x, cc.PuntoB.y, 0.1, 6)
		p.LayerName = pLettere
		p.EntityData = txt
		pListaPunti3D.Add(p)


		vv0 = New WW.Math.Vector2D(cc.PuntoA.x - cc.PuntoB.x, cc.PuntoA.y - cc.PuntoB.y)
		vv0.Normalize()
		vv0 *= lFontL

		Dim vv2 As New devDept.Geometry.Vector2D(1, 1)

		Dim l1 As New LeaderAndText(cc.PuntoA.x + vv0.X, cc.PuntoA.y + vv0.Y, 0.1, "A", fText, Color.Black, vv2)	'ora è in CM
		l1.LabelData = cc.GUID
		l1.Selectable = True
		l1.Alignment = ContentAlignment.MiddleCenter
		pListaLettere.Add(l1)

		vv0 *= -1
		l1 = New LeaderAndText(cc.PuntoB.x + vv0.X, cc.PuntoB.y + vv0.Y, 0.1, "B", fText, Color.Black, vv2)	'ora è in CM
		l1.LabelData = cc.GUID
		l1.Selectable = True
		l1.Alignment = ContentAlignment.MiddleCenter
		pListaLettere.Add(l1)


		' Moves the midpoint 0.001 at right angles to A→B, to the right of the direction of
		' travel. For A(0,0) and B(1,0), the test point is (0.5,-0.001). PuntoInterno then tells
		' whether that side lies outside the bridge.
		vv0.Normalize()
		vv0 *= 0.001
		x = (cc.PuntoA.x + cc.PuntoB.x) / 2
		y = (cc.PuntoA.y + cc.PuntoB.y) / 2
		x = x + vv0.Y
		y = y + -vv0.X

		Dim esterno As Boolean = Not Globale.ilPonte.PuntoInterno(New WW.Math.Point2D(x, y))
		vv0.Normalize()
		vv0 *= lFontH
		' The temperature is shown with two decimals, formatted in the current culture.
		Dim l As New LeaderAndText(x, y, 0.1, $"T = {cc.Temperatura.ToString("N2")} °C", fText, Color.Black, vv2)	'ora è in CM
		l.FillColor = Color.White
		If esterno Then
			l.Alignment = ContentAlignment.BottomCenter
		Else
			l.Alignment = ContentAlignment.TopCenter
		End If
		l.LabelData = cc.GUID
		l.Selectable = True
		' The final alignment is always MiddleCenter, whatever the inside/outside test chose.
		l.Alignment = ContentAlignment.MiddleCenter
		pListaLettere.Add(l)

		ViewportLayout1.ActiveViewport.Labels.AddRange(pListaLettere)			'Aggiungo l'array delle lettere
		ViewportLayout1.Entities.AddRange(pListaPunti3D)
		ViewportLayout1.Update()

	End Sub

	''' <summary>
	''' Resets the overlay state used by every label routine. It removes each entity on the pLettere
	''' layer and clears all labels of the active viewport, not only those created here. It then
	''' starts new shared lists.
	''' </summary>
	Private Sub Disegna_EliminaLettereEAccessori()
		On Error Resume Next

		Dim toBeRemoved As New List(Of Entity)
		' Matches are collected first and removed afterwards, so the entity collection is not
		' changed while it is being scanned.
		For i As Integer = ViewportLayout1.Entities.Count - 1 To 0 Step -1
			If ViewportLayout1.Entities(i).LayerName = pLettere Then
				toBeRemoved.Add(ViewportLayout1.Entities(i))
			End If
		Next
		If toBeRemoved.Count > 0 Then
			For i As Integer = 0 To toBeRemoved.Count - 1
				ViewportLayout1.Entities.Remove(toBeRemoved(i))
			Next
		End If


		ViewportLayout1.ActiveViewport.Labels.Clear()


		ViewportLayout1.Layers("Lettere").Visible = True
		pListaLettere = New List(Of LeaderAndText)
		pListaPunti3D = New List(Of devDept.Eyeshot.Entities.Point)

	End Sub

	''' <summary>
	''' Derives a text size from the bridge's bounding box. A side longer than 10 is treated as 5. A
	''' shape stretched more than 3:1 uses the longer side /50, otherwise the shorter side /40. For
	''' 4×1 the ratio is 4, giving 0.08. For 2×1.5 the result is 1.5/40 = 0.0375. For 20×3 the width
	''' becomes 5, so the result is 3/40 = 0.075.
	''' </summary>
	Private Shared Function CalcolaFont() As Single

		On Error Resume Next

		Dim R As RectangleF = Globale.ilPonte.getBoundingBox

		If Math.Abs(R.Width) > 10 Then R.Width = 5
		If Math.Abs(R.Height) > 10 Then R.Height = 5

		If Math.Abs(R.Width) > 0 AndAlso Math.Abs(R.Height) > 0 Then

			Dim lRapporto As Single = Math.Abs(R.Width / R.Height)

			If lRapporto > 3 OrElse 1 / lRapporto > 3 Then
				Return (Math.Max(Math.Abs(R.Width), Math.Abs(R.Height))) / 50.0
			Else
				Return (Math.Min(Math.Abs(R.Width), Math.Abs(R.Height))) / 40.0
			End If

		Else
			' A box with a zero side, where the ratio would be undefined, falls back to a fixed
			' 0.04.
			Return 0.04
		End If

	End Function


End Class
