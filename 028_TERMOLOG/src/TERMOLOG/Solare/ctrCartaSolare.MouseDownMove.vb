' Handles mouse input on the sun chart surface D2DF: screen positions are turned into chart
' coordinates snapped to a grid, the right or middle button pans the view, and a finished drag
' moves one vertex of an obstacle. Mouse down stores the snapped point and a pixel anchor, and
' switches to drag mode when shapes are selected. Mouse move uses that anchor to pan and,
' depending on Modo, shows a coordinate readout, a crosshair and a rubber-band line from the last
' polygon point. Mouse up pushes an Undo state before changing the vertex, then redraws. All three
' handlers use On Error Resume Next, so a failing statement is skipped and execution continues.
Imports Bralerex.XCAD2D.Primitive
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Designer
Imports TERMOLOG.Archivi
Imports Bralerex.XCAD2D.D2D
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Archivi.Geometria

Namespace TERMOLOG.Solare
Partial Public Class ctrCartaSolare
	Inherits System.Windows.Forms.UserControl

#Region "Variabili private"

#End Region

#Region "eventi X-CAD2D"


	''' <summary>
	''' The deformed shape ID is split on "|": the first part picks the kind of shape, and only
	''' "OST" acts; the second indexes Ostacoli.Ostacoli. For example, "OST|3" splits into "OST" and
	''' "3".
	''' </summary>
	Private Sub D2DF_eActionDoneMouseUp(piAction As BaseAction) Handles D2DF.eActionDoneMouseUp
		On Error Resume Next
		Dim lAzione As DrawingAction = piAction
		Dim lParametri() As String
		Dim x As New List(Of String)
		Dim y As New List(Of String)
		lParametri = Split(lAzione.CurrendDeformingShapeID, "|")
		Select Case lParametri(0)
			Case "ARM"

			Case "OST"
				'se l'azione è stata portata a termine
				If lAzione.BaseShapes.Count = 1 Then
					'verifico che l'ostacolo non sia bloccato, nel qual caso chiedo conferma
					If Ostacoli.Ostacoli(lParametri(1)).Bloccato = True Then
						' If the user refuses to edit a locked obstacle, p_SkipDrag is set and the
						' chart is redrawn with the polygon unchanged.
						If MsgBox(My.Resources.Attenzione_questo_oggetto_è_bl, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione0) = MsgBoxResult.No Then
							Me.p_SkipDrag = True

							Me.Disegna(D2DF)
							Exit Sub
						End If
					End If

					'aggiorno la funzione Undo
					Undo_Push()

					'aggiorno la posizione dell'ostacolo
					Ostacoli.Ostacoli(lParametri(1)).Poligono.Item(lAzione.DeformingPointNumber).x += lAzione.Transformation.DeltaX / p_Scala
					' The screen delta is divided by the scale of each axis, and Y is subtracted
					' because chart Y runs opposite to screen Y. For example, DeltaY 20 with
					' p_Scala 2 and p_Scalay 1 lowers y by 10.
					Ostacoli.Ostacoli(lParametri(1)).Poligono.Item(lAzione.DeformingPointNumber).y -= lAzione.Transformation.DeltaY / (p_Scala * p_Scalay)
					'controllo che l'ostacolo non scenda sotto 45 gradi
					If Ostacoli.Ostacoli(lParametri(1)).Poligono.Item(lAzione.DeformingPointNumber).y < -45 Then
						Ostacoli.Ostacoli(lParametri(1)).Poligono.Item(lAzione.DeformingPointNumber).y = -45
					End If

					p_SkipDrag = True
					' A repaint happens only when the drag moved more than 0.01 on either axis;
					' the vertex is updated either way.
					If System.Math.Abs(lAzione.Transformation.DeltaX) > 0.01 Or System.Math.Abs(lAzione.Transformation.DeltaY) > 0.01 Then Me.Disegna(D2DF)

				End If
			Case Else

		End Select
	End Sub


	Private Sub D2DF_eMouseDown(sender As System.Object, e As D2DMouseEventArgs) Handles D2DF.eMouseDown
		On Error Resume Next

		'metto il focus sul controllo
		Me.D2DF.Focus()
		Dim lx As Single
		Dim ly As Single

		' Removes the origin and the pan offset, then divides by the scale. For example, RealX
		' 150, p_Ox 50, p_DeltaX 0 and p_Scala 2 give lx 50.
		lx = ((e.RealX - p_Ox - p_DeltaX) / p_Scala)
		ly = ((e.RealY - p_Oy - p_DeltaY) / (p_Scala * p_Scalay))
		' Snaps to the nearest grid step: lx 7.3 with p_gridx 5 gives CInt(1.46) = 1, so lx = 5. A
		' zero grid makes CInt overflow, the line is skipped, and the unsnapped value is kept.
		lx = CInt(lx / p_gridx) * p_gridx
		ly = CInt(ly / p_gridy) * p_gridy
		p_MDown = New PointF(lx, ly)
		' These pixel coordinates are the pan anchor that eMouseMove measures against.
		Me.p_xmid = e.X
		Me.p_ymid = e.Y
		Select Case Me.Modo
			Case E_STATI.E_NORMAL, E_STATI.E_SELEZIONE
				If e.Button = Windows.Forms.MouseButtons.Left Then
					If Me.D2DF.GetSelectedShape IsNot Nothing Then
						' Any nonzero selection count enters drag mode.
						If Me.D2DF.GetSelectedShape.Count Then
							Me.Modo_Cambia(E_STATI.E_DRAG, True)

						End If
					End If
				Else
				End If
			Case E_STATI.E_DRAG
			Case E_STATI.E_PAN
			Case E_STATI.E_ZOOMWINDOW
			Case E_STATI.E_INSERTOSTACOLO
		End Select
	End Sub

	Private Sub D2DF_eMouseMove(sender As System.Object, e As D2DMouseEventArgs) Handles D2DF.eMouseMove
		' in caso di inserimento poligono
		' sfrutto un evento mentre ho premuto ortogonale
		On Error Resume Next
		If Me.pOrtoChecked And (Me.Modo = E_STATI.E_INSERTOSTACOLO) Then
			If Me.p_Poligono.Count > 0 Then

			End If

		End If

		Dim lx As Single
		Dim ly As Single

		lx = ((e.RealX - p_Ox - p_DeltaX) / p_Scala)
		ly = ((e.RealY - p_Oy - p_DeltaY) / (p_Scala * p_Scalay))
		lx = CInt(lx / p_gridx) * p_gridx
		ly = CInt(ly / p_gridy) * p_gridy
		Select Case e.Button
			Case MouseButtons.Right, MouseButtons.Middle
				D2DF.CursoreCorrente = Cursors.SizeAll
				' The pan shift is the pixel distance from the previous anchor, added to p_DeltaX
				' and p_DeltaY. When either anchor coordinate is zero, the shift is skipped, but
				' the anchor is still updated.
				If Me.p_xmid <> 0 And Me.p_ymid <> 0 Then
					Me.p_DeltaX += e.X - Me.p_xmid
					Me.p_DeltaY += e.Y - Me.p_ymid
					Disegna(Me.D2DF)
				End If
				p_xmid = e.X
				p_ymid = e.Y

			Case Else
				Select Case Me.Modo
					Case E_STATI.E_NORMAL, E_STATI.E_SELEZIONE
					Case E_STATI.E_DRAG
						' The readout shows x to one decimal and y as -(ly - 45). For example, ly
						' -20 is shown as "y: 65".
						showMousePos(p_Ox + Me.p_DeltaX + lx * p_Scala, p_Oy + Me.p_DeltaY + ly * (p_Scala * p_Scalay), "x: " + Format(lx, "0.0") + " ; y: " + CStr(-CDbl(Format(ly - 45, "0.0"))))
						showCrossLine(p_Ox + Me.p_DeltaX + lx * p_Scala, p_Oy + Me.p_DeltaY + ly * (p_Scala * p_Scalay))
					Case E_STATI.E_QUOTA
						showMousePos(p_Ox + Me.p_DeltaX + lx * p_Scala, p_Oy + Me.p_DeltaY + ly * (p_Scala * p_Scalay), "x: " + Format(lx, "0.0") + " ; y: " + CStr(-CDbl(Format(ly - 45, "0.0"))))
						showCrossLine(p_Ox + Me.p_DeltaX + lx * p_Scala, p_Oy + Me.p_DeltaY + ly * (p_Scala * p_Scalay))

					Case E_STATI.E_PAN

					Case E_STATI.E_ZOOMWINDOW

					Case E_STATI.E_INSERTOSTACOLO
						showMousePos(p_Ox + Me.p_DeltaX + lx * p_Scala, p_Oy + Me.p_DeltaY + ly * (p_Scala * p_Scalay), "x: " + Format(lx, "0.0") + " ; y: " + CStr(-CDbl(Format(ly - 45, "0.0"))))
						showCrossLine(p_Ox + Me.p_DeltaX + lx * p_Scala, p_Oy + Me.p_DeltaY + ly * (p_Scala * p_Scalay))

						If Not p_Poligono Is Nothing Then
							If p_Poligono.Count > 0 Then
								p_TestoPos.BaseShapes.Lines(4).LeftPoint.Y = p_Oy + Me.p_DeltaY - p_Poligono(p_Poligono.Count - 1).Y * (p_Scala * p_Scalay)
								p_TestoPos.BaseShapes.Lines(4).RightPoint.Y = p_Oy + Me.p_DeltaY + ly * (p_Scala * p_Scalay)
								p_TestoPos.BaseShapes.Lines(4).LeftPoint.X = p_Ox + Me.p_DeltaX + p_Poligono(p_Poligono.Count - 1).X * p_Scala
								p_TestoPos.BaseShapes.Lines(4).RightPoint.X = (p_Ox + Me.p_DeltaX + lx * p_Scala)
							End If
						End If
					Case E_STATI.E_SPOSTA_SFONDO
						Me.D2DF.CursoreCorrente = Cursors.Cross
					Case E_STATI.E_INSERTOSTACOLO_EDIFICIO
						showMousePos(p_Ox + Me.p_DeltaX + lx * p_Scala, p_Oy + Me.p_DeltaY + ly * (p_Scala * p_Scalay), "x: " + Format(lx, "0.0") + " ; y: " + CStr(-CDbl(Format(ly - 45, "0.0"))))
						' In this mode the crosshair follows the raw mouse position, while the
						' readout uses the snapped position.
						showCrossLine(e.RealX, e.RealY)

						If Not p_Poligono Is Nothing Then
							If p_Poligono.Count > 0 Then
								p_TestoPos.BaseShapes.Lines(4).LeftPoint.Y = p_Oy + Me.p_DeltaY - p_Poligono(p_Poligono.Count - 1).Y * (p_Scala * p_Scalay)
								p_TestoPos.BaseShapes.Lines(4).RightPoint.Y = p_Oy + Me.p_DeltaY + ly * (p_Scala * p_Scalay)
								p_TestoPos.BaseShapes.Lines(4).LeftPoint.X = p_Ox + Me.p_DeltaX + p_Poligono(p_Poligono.Count - 1).X * p_Scala
								p_TestoPos.BaseShapes.Lines(4).RightPoint.X = (p_Ox + Me.p_DeltaX + lx * p_Scala)
							End If
						End If
					Case E_STATI.E_INSERTOSTACOLO_RETTANGOLO, E_STATI.E_CALLOUT
						showMousePos(p_Ox + Me.p_DeltaX + lx * p_Scala, p_Oy + Me.p_DeltaY + ly * (p_Scala * p_Scalay), "x: " + Format(lx, "0.0") + " ; y: " + CStr(-CDbl(Format(ly - 45, "0.0"))))
						showCrossLine(p_Ox + Me.p_DeltaX + lx * p_Scala, p_Oy + Me.p_DeltaY + ly * (p_Scala * p_Scalay))

						If Not p_Poligono Is Nothing Then
							If p_Poligono.Count > 0 Then
								' Lines(4) is touched only when p_TestoPos has more than four
								' lines.
								If p_TestoPos.BaseShapes.Lines.Count > 4 Then
									p_TestoPos.BaseShapes.Lines(4).LeftPoint.Y = p_Oy + Me.p_DeltaY - p_Poligono(p_Poligono.Count - 1).Y * (p_Scala * p_Scalay)
									p_TestoPos.BaseShapes.Lines(4).RightPoint.Y = p_Oy + Me.p_DeltaY + ly * (p_Scala * p_Scalay)
									p_TestoPos.BaseShapes.Lines(4).LeftPoint.X = p_Ox + Me.p_DeltaX + p_Poligono(p_Poligono.Count - 1).X * p_Scala
									p_TestoPos.BaseShapes.Lines(4).RightPoint.X = (p_Ox + Me.p_DeltaX + lx * p_Scala)
								End If
							End If
						End If
				End Select
		End Select
	End Sub
#End Region


End Class
End Namespace
