' Holds a serpentine panel as two polylines of 2D points, supply (PuntiMandata) and return
' (PuntiRitorno), together with a colour, a thickness and a selected flag, and serializes them to
' XML through IXmlSerializable. ReadXml and WriteXml must agree on element order, and the return
' points are reversed on read and written back in reverse, so a round trip keeps the list order.
' The geometry helpers all read both lists. hitTest finds the segment under a point, and
' TraslaSegmento uses the index it returns to move that segment. Most methods use On Error Resume
' Next, so a failing statement is skipped and execution continues with the next one.
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Xml
Imports System.Xml.Serialization
Imports WW.Math.Geometry
Imports WW.Math
Imports System.Drawing.Drawing2D.GraphicsPath
Imports System.Web.Services.Description
Imports WW.Drawing

''' <summary>
''' The constructor creates both lists empty and ReadXml replaces them, so after either one the
''' lists are non-null.
''' </summary>
<Serializable()>
Public Class clPannelloSerpentina
	Implements System.Xml.Serialization.IXmlSerializable

	Public Property Colore As Color
	Public Property Spessore As Single
	Public Property Selezionato As Boolean
	''' <summary>
	''' Consecutive points form the segments used by hitTest, GetIntersection and Spezza; index 0 is
	''' the end that PuntoSuINOUT tests.
	''' </summary>
	Public Property PuntiMandata As List(Of WW.Math.Point2D)  'i punti rappresentativi ui di mandata o di ritorno
	''' <summary>
	''' Index 0 is the end that PuntoSuINOUT tests; GetTubi and GetTubiN walk this list from last to
	''' first so that it follows on from the supply line.
	''' </summary>
	Public Property PuntiRitorno As List(Of WW.Math.Point2D)  'i punti rappresentativi ui di mandata o di ritorno

	'array PuntiMandata usato per la individuazione dei punti sulla serpentina
	Public Sub New()
		PuntiMandata = New List(Of WW.Math.Point2D)
		PuntiRitorno = New List(Of WW.Math.Point2D)
		Colore = Color.Black
		Spessore = 1
	End Sub

	''' <summary>
	''' Reads optional blocks in the fixed order Serpentina1, Serpentina2, Selezionato, s, a. A
	''' missing block leaves its default: an empty list, False, thickness 1 or black. Example: if
	''' Serpentina2 holds P1, P2, P3, PuntiRitorno becomes P3, P2, P1.
	''' </summary>
	Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml

		'---------------------------------------- Serpentina

		'-------------------------

		'  <Serpentina1>  mandata
		'	   <p>11</p>
		'	   <x>0</x>
		'	   <y>1</y>
		'	....................
		'---------------
		' </Serpentina1> 

		'  <Serpentina2>  ritorno
		'	   <p>2</p>
		'	   <x>0</x>
		'	   <y>-1</y>
		'-----------------
		' </Serpentina2> 


		'---------------------------------------- Serpentina

		On Error Resume Next

		Dim x As Double, y As Double

		PuntiMandata = New List(Of WW.Math.Point2D)

		If reader.Name = "Serpentina1" Then

			reader.ReadStartElement("Serpentina1")
			' The element string is converted implicitly to Integer, and it alone sets how many
			' x/y pairs are consumed, so it must match the pairs that follow.
			Dim nrPunti As Integer = reader.ReadElementString("p")
			For i = 1 To nrPunti
				' Val parses with a dot as decimal separator whatever the culture, matching Str in
				' WriteXml; Val also ignores the leading space that Str writes for positive
				' numbers.
				x = Val(reader.ReadElementString("x"))
				y = Val(reader.ReadElementString("y"))
				PuntiMandata.Add(New WW.Math.Point2D(x, y))
			Next

			reader.ReadEndElement()
		End If


		PuntiRitorno = New List(Of WW.Math.Point2D)

		If reader.Name = "Serpentina2" Then

			reader.ReadStartElement("Serpentina2")
			Dim nrPunti As Integer = reader.ReadElementString("p")
			For i = 1 To nrPunti
				x = Val(reader.ReadElementString("x"))
				y = Val(reader.ReadElementString("y"))
				' Inserting at 0 reverses the XML order, and WriteXml undoes this by writing from
				' the last index down.
				PuntiRitorno.Insert(0, New WW.Math.Point2D(x, y))
			Next

			reader.ReadEndElement()
		End If


		' WriteXml writes this element only when it is True, so its absence means False.
		If reader.Name = "Selezionato" Then
			Selezionato = reader.ReadElementString()
		Else
			Selezionato = False
		End If

		If reader.Name = "s" Then
			Spessore = reader.ReadElementString()
		Else
			Spessore = 1
		End If



		' Only "a" is checked by name; the next three reads take whatever elements follow, which
		' WriteXml writes as r, g, b in that order.
		If reader.Name = "a" Then
			Dim A As Integer = reader.ReadElementString()
			Dim R As Integer = reader.ReadElementString()
			Dim G As Integer = reader.ReadElementString()
			Dim B As Integer = reader.ReadElementString()
			Colore = Color.FromArgb(A, R, G, B)
		Else
			Colore = Color.Black
		End If


	End Sub


	''' <summary>
	''' Writes elements in the same order ReadXml expects. Point blocks are skipped when their list
	''' is empty, and Selezionato is written only when True; thickness and the four ARGB bytes are
	''' always written.
	''' </summary>
	Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml


		On Error Resume Next


		If PuntiMandata.Count > 0 Then

			writer.WriteStartElement("Serpentina1")
			writer.WriteElementString("p", Str(PuntiMandata.Count))
			For i = 0 To PuntiMandata.Count - 1
				writer.WriteElementString("x", Str(PuntiMandata(i).X))
				writer.WriteElementString("y", Str(PuntiMandata(i).Y))
			Next
			writer.WriteEndElement()

		End If

		If PuntiRitorno.Count > 0 Then

			writer.WriteStartElement("Serpentina2")
			writer.WriteElementString("p", Str(PuntiRitorno.Count))
			' Writing backwards restores, after ReadXml's inserts at index 0, the in-memory order.
			For i = PuntiRitorno.Count - 1 To 0 Step -1
				writer.WriteElementString("x", Str(PuntiRitorno(i).X))
				writer.WriteElementString("y", Str(PuntiRitorno(i).Y))
			Next
			writer.WriteEndElement()

		End If

		If Selezionato Then
			writer.WriteElementString("Selezionato", Selezionato)
		End If

		writer.WriteElementString("s", Spessore.ToString)

		writer.WriteElementString("a", Colore.A.ToString)
		writer.WriteElementString("r", Colore.R.ToString)
		writer.WriteElementString("g", Colore.G.ToString)
		writer.WriteElementString("b", Colore.B.ToString)

	End Sub

	''' <summary>
	''' Returning Nothing is permitted by IXmlSerializable; no schema is supplied.
	''' </summary>
	Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema

		Return Nothing

	End Function

	''' <summary>
	''' Builds one continuous path: supply points in order, then return points from last to first,
	''' with Y negated when ribaltay is True. Example: supply (0,0),(1,0) and return (0,1),(1,1)
	''' give (0,0),(1,0),(1,1),(0,1); with ribaltay the Y values become 0, 0, -1, -1.
	''' </summary>
	Public Function GetTubi(Optional ribaltay As Boolean = False) As List(Of PointF)

		'ritorna mandata + ritorno

		Dim ryy As Double = IIf(ribaltay, -1, 1)

		Dim r As New List(Of PointF)

		Dim px As Single, py As Single

		For ii = 0 To PuntiMandata.Count - 1
			px = PuntiMandata(ii).X
			py = PuntiMandata(ii).Y * ryy
			r.Add(New PointF(px, py))
		Next

		For i = PuntiRitorno.Count - 1 To 0 Step -1
			px = PuntiRitorno(i).X
			py = PuntiRitorno(i).Y * ryy
			r.Add(New PointF(px, py))
		Next

		GetTubi = r

	End Function

	''' <summary>
	''' Same path as GetTubi, but returned as Point2D; coordinates pass through the Single variables
	''' px and py, so they carry only Single precision.
	''' </summary>
	Public Function GetTubiN(Optional ribaltay As Boolean = False) As List(Of WW.Math.Point2D)

		'ritorna mandata + ritorno

		Dim ryy As Double = IIf(ribaltay, -1, 1)

		Dim r As New List(Of WW.Math.Point2D)

		Dim px As Single, py As Single

		For ii = 0 To PuntiMandata.Count - 1
			px = PuntiMandata(ii).X
			py = PuntiMandata(ii).Y * ryy
			r.Add(New WW.Math.Point2D(px, py))
		Next

		For i = PuntiRitorno.Count - 1 To 0 Step -1
			px = PuntiRitorno(i).X
			py = PuntiRitorno(i).Y * ryy
			r.Add(New WW.Math.Point2D(px, py))
		Next

		GetTubiN = r

	End Function

	''' <summary>
	''' Returns endpoint pairs, one pair per segment, with Y always negated. A list with n points
	''' adds 2*(n-1) entries, so a list with fewer than two points adds none; return segments are
	''' emitted from the last one back, with each pair's endpoints swapped.
	''' </summary>
	Public Function GetTubi2() As List(Of PointF)

		'ritorna un insieme di segmenti da mandata a ritorno (già rifleessi)
		Dim r As New List(Of PointF)


		For ii = 0 To PuntiMandata.Count - 2
			r.Add(New PointF(PuntiMandata(ii).X, -PuntiMandata(ii).Y))
			r.Add(New PointF(PuntiMandata(ii + 1).X, -PuntiMandata(ii + 1).Y))
		Next

		For i = PuntiRitorno.Count - 2 To 0 Step -1
			r.Add(New PointF(PuntiRitorno(i + 1).X, -PuntiRitorno(i + 1).Y))
			r.Add(New PointF(PuntiRitorno(i).X, -PuntiRitorno(i).Y))
		Next

		GetTubi2 = r


	End Function

	''' <summary>
	''' Shifts every point of both lists by (dx, dy); the old values go through Single temporaries
	''' before the sum is taken.
	''' </summary>
	Public Sub Trasla(dx As Double, dy As Double)
		On Error Resume Next

		Dim tmpx As Single, tmpy As Single

		For i = 0 To PuntiMandata.Count - 1
			tmpx = PuntiMandata(i).X
			tmpy = PuntiMandata(i).Y
			PuntiMandata(i) = New WW.Math.Point2D(tmpx + dx, tmpy + dy)
		Next


		For i = 0 To PuntiRitorno.Count - 1
			tmpx = PuntiRitorno(i).X
			tmpy = PuntiRitorno(i).Y
			PuntiRitorno(i) = New WW.Math.Point2D(tmpx + dx, tmpy + dy)
		Next

	End Sub

	''' <summary>
	''' Finds the extremes over both lists in model units, then maps them as oxz + x*scala and oyz -
	''' y*scala. Because Y is flipped, the returned miny is the larger screen value when scala is
	''' positive. Example: miny 0, maxy 2, oyz 100, scala 10 give miny 100, maxy 80. With both lists
	''' empty the extremes keep Single.MaxValue and Single.MinValue before the mapping. No return
	''' value is assigned.
	''' </summary>
	Public Function GetBoundingBox(ByRef minx As Single, ByRef maxx As Single, ByRef miny As Single, ByRef maxy As Single, oxz As Single, oyz As Single, scala As Single)
		On Error Resume Next

		minx = Single.MaxValue
		miny = Single.MaxValue
		maxx = Single.MinValue
		maxy = Single.MinValue

		If PuntiMandata.Count > 0 Then
			For Each ps In PuntiMandata
				minx = Math.Min(ps.X, minx)
				maxx = Math.Max(ps.X, maxx)
				miny = Math.Min(ps.Y, miny)
				maxy = Math.Max(ps.Y, maxy)
			Next
		End If


		If PuntiRitorno.Count > 0 Then
			For Each ps In PuntiRitorno
				minx = Math.Min(ps.X, minx)
				maxx = Math.Max(ps.X, maxx)
				miny = Math.Min(ps.Y, miny)
				maxy = Math.Max(ps.Y, maxy)
			Next
		End If

		minx = oxz + minx * scala
		maxx = oxz + maxx * scala
		miny = oyz - miny * scala
		maxy = oyz - maxy * scala

	End Function

	''' <summary>
	''' Compares (x, y) only with the first point of each list, within prec on each axis separately
	''' (a square window, strict). Supply is tested first; the mandata argument is set only when a
	''' match is found.
	''' </summary>
	Public Function PuntoSuINOUT(x As Single, y As Single, prec As Single, ByRef mandata As Boolean) As Boolean
		On Error Resume Next

		Dim p As New WW.Math.Point2D(x, y)

		If PuntiMandata.Count > 0 AndAlso Math.Abs(PuntiMandata(0).X - p.X) < prec AndAlso Math.Abs(PuntiMandata(0).Y - p.Y) < prec Then
			mandata = True
			PuntoSuINOUT = True
			Exit Function
		End If

		If PuntiRitorno.Count > 0 AndAlso Math.Abs(PuntiRitorno(0).X - p.X) < prec AndAlso Math.Abs(PuntiRitorno(0).Y - p.Y) < prec Then
			mandata = False
			PuntoSuINOUT = True
			Exit Function
		End If

		PuntoSuINOUT = False

	End Function

	''' <summary>
	''' Uses a fixed tolerance of 0.005. Supply segments are scanned before return segments, and the
	''' first segment closer than the tolerance wins, which may not be the nearest one. On a hit,
	''' xref/yref get the closest point on that segment and idSeg gets the index of its first point;
	''' on a miss, xref/yref keep the input and idSeg is -1.
	''' </summary>
	Public Function hitTest(x As Single, y As Single, ByRef xref As Single, ByRef yref As Single, Optional ByRef idSeg As Integer = -1, Optional ByRef mandata As Boolean = False) As Boolean
		On Error Resume Next

		Dim prec As Single = 0.005

		xref = x
		yref = y

		idSeg = -1
		mandata = False

		Dim x1 As Single, y1 As Single, x2 As Single, y2 As Single

		For i = 0 To PuntiMandata.Count - 2
			x1 = PuntiMandata(i).X
			y1 = PuntiMandata(i).Y
			x2 = PuntiMandata(i + 1).X
			y2 = PuntiMandata(i + 1).Y
			Dim sg As New WW.Math.Geometry.Segment2D(x1, y1, x2, y2)
			Dim distanza As Double = sg.GetDistance(New Point2D(x, y))
			If distanza < prec Then
				Dim p As Point2D = sg.GetClosestPoint(New Point2D(x, y))
				xref = p.X : yref = p.Y
				idSeg = i
				mandata = True
				hitTest = True
				Exit Function
			End If
		Next

		For i = 0 To PuntiRitorno.Count - 2
			x1 = PuntiRitorno(i).X
			y1 = PuntiRitorno(i).Y
			x2 = PuntiRitorno(i + 1).X
			y2 = PuntiRitorno(i + 1).Y
			Dim sg As New WW.Math.Geometry.Segment2D(x1, y1, x2, y2)
			Dim distanza As Double = sg.GetDistance(New Point2D(x, y))
			If distanza < prec Then
				Dim p As Point2D = sg.GetClosestPoint(New Point2D(x, y))
				xref = p.X : yref = p.Y
				' For a return segment, mandata keeps the False set at the start.
				idSeg = i
				hitTest = True
				Exit Function
			End If
		Next

		hitTest = False
	End Function

	''' <summary>
	''' Builds a Line2D from (xa, ya) with direction (xb-xa, yb-ya) and tests it against every
	''' segment of both lists. It keeps the intersection nearest to (xa, ya); when nothing
	''' intersects, retPs stays at its default value.
	''' </summary>
	Public Function GetIntersection(xa As Single, ya As Single, xb As Single, yb As Single, ByRef trovato As Boolean) As Point2D
		On Error Resume Next

		'interseca una linea (xa-yb) --> (xb-yb) 
		'con la pannelloserpentina
		'e ritorna il punto ps piu vicino a (xav-yb) nel caso di più segmenti intersecati
		'NB: ritorna punto2d.zero nel caso di errore o mancata intersezione

		Dim x1 As Single, y1 As Single, x2 As Single, y2 As Single

		Dim minDist As Double = Double.MaxValue
		Dim gp As WW.Math.Point2D

		Dim curDist As Double
		Dim retPs As Point2D

		Dim l As New Line2D(xa, ya, xb - xa, yb - ya) 'sarebbe la spezzata

		trovato = False

		For i = 0 To PuntiMandata.Count - 2
			x1 = PuntiMandata(i).X
			y1 = PuntiMandata(i).Y
			x2 = PuntiMandata(i + 1).X
			y2 = PuntiMandata(i + 1).Y
			Dim sg As New WW.Math.Geometry.Segment2D(x1, y1, x2, y2)
			If Line2D.Intersects(l, sg) Then
				gp = Line2D.GetIntersection(l, sg).Value
				curDist = Math.Sqrt((xa - gp.X) ^ 2 + (ya - gp.Y) ^ 2)
				If minDist > curDist Then
					minDist = curDist
					retPs = New Point2D(gp.X, gp.Y)
				End If
			End If
		Next

		For i = 0 To PuntiRitorno.Count - 2
			x1 = PuntiRitorno(i).X
			y1 = PuntiRitorno(i).Y
			x2 = PuntiRitorno(i + 1).X
			y2 = PuntiRitorno(i + 1).Y
			Dim sg As New WW.Math.Geometry.Segment2D(x1, y1, x2, y2)
			If Line2D.Intersects(l, sg) Then
				gp = Line2D.GetIntersection(l, sg).Value
				curDist = Math.Sqrt((xa - gp.X) ^ 2 + (ya - gp.Y) ^ 2)
				If minDist > curDist Then
					minDist = curDist
					retPs = New Point2D(gp.X, gp.Y)
				End If
			End If
		Next

		' minDist drops below Double.MaxValue only once an intersection has been recorded.
		trovato = minDist <> Double.MaxValue

		GetIntersection = retPs

	End Function

	''' <summary>
	''' Compares only the stored vertices, not points along the segments. Because the test is
	''' strict, a tie keeps the earlier point, and supply points come first. With both lists empty,
	''' the default Point2D is returned.
	''' </summary>
	Public Function GetClosestPoint(x As Single, y As Single) As Point2D
		On Error Resume Next
		'data una serpentina, ritorna il punti di serp piu vicino a (x,y)

		Dim minDist As Double = Double.MaxValue
		Dim curdist As Double

		Dim retp As Point2D

		For i = 0 To PuntiMandata.Count - 1
			curdist = Math.Sqrt((x - PuntiMandata(i).X) ^ 2 + (y - PuntiMandata(i).Y) ^ 2)
			If minDist > curdist Then
				minDist = curdist
				retp = New WW.Math.Point2D(PuntiMandata(i).X, PuntiMandata(i).Y)
			End If
		Next

		For i = 0 To PuntiRitorno.Count - 1
			curdist = Math.Sqrt((x - PuntiRitorno(i).X) ^ 2 + (y - PuntiRitorno(i).Y) ^ 2)
			If minDist > curdist Then
				minDist = curdist
				retp = New WW.Math.Point2D(PuntiRitorno(i).X, PuntiRitorno(i).Y)
			End If
		Next

		GetClosestPoint = retp


	End Function


	''' <summary>
	''' Hit-tests (x, y) and moves both endpoints of the segment found by (deltax, deltay), so the
	''' neighbouring segments stretch to follow. On a miss, nothing changes and False is returned.
	''' </summary>
	Public Function TraslaSegmento(x As Single, y As Single, ByRef deltax As Single, ByRef deltay As Single) As Boolean
		On Error Resume Next

		Dim xold As Single = x
		Dim yold As Single = y
		Dim iseg As Integer

		Dim tmpx As Single, tmpy As Single

		Dim mand As Boolean
		Dim xfin As Single = 0, yfin As Single = 0


		If hitTest(xold, yold, xfin, yfin, iseg, mand) Then


			If mand Then
				tmpx = PuntiMandata(iseg).X
				tmpy = PuntiMandata(iseg).Y
				PuntiMandata(iseg) = New WW.Math.Point2D(tmpx + deltax, tmpy + deltay)

				tmpx = PuntiMandata(iseg + 1).X
				tmpy = PuntiMandata(iseg + 1).Y
				PuntiMandata(iseg + 1) = New WW.Math.Point2D(tmpx + deltax, tmpy + deltay)
			Else
				tmpx = PuntiRitorno(iseg).X
				tmpy = PuntiRitorno(iseg).Y
				PuntiRitorno(iseg) = New WW.Math.Point2D(tmpx + deltax, tmpy + deltay)

				tmpx = PuntiRitorno(iseg + 1).X
				tmpy = PuntiRitorno(iseg + 1).Y
				PuntiRitorno(iseg + 1) = New WW.Math.Point2D(tmpx + deltax, tmpy + deltay)
			End If

			TraslaSegmento = True
		Else
			TraslaSegmento = False
		End If

	End Function

	''' <summary>
	''' Works on PuntiMandata only and inserts one point after index i of the first matching
	''' segment. For a near-vertical segment, the new point is (x1, y); for a near-horizontal one,
	''' it is (x, y1); otherwise (x, y) is inserted when it lies in the segment's bounding box.
	''' Example: segment (0,0)-(0,2) with Spezza(0.3, 1) inserts (0, 1).
	''' </summary>
	Public Function Spezza(x As Double, y As Double) As Boolean
		On Error Resume Next

		Dim prec As Single = 0.001

		Dim x1 As Single, y1 As Single, x2 As Single, y2 As Single

		Dim spezzato As Boolean

		For i = 0 To PuntiMandata.Count - 2

			x1 = PuntiMandata(i).X
			y1 = PuntiMandata(i).Y
			x2 = PuntiMandata(i + 1).X
			y2 = PuntiMandata(i + 1).Y

			If (Math.Abs(x2 - x1) < prec) Then
				If (y >= y1 And y <= y2) Or (y >= y2 And y <= y1) Then
					If Not spezzato Then
						spezzato = True
					End If
					PuntiMandata.Insert(i + 1, New WW.Math.Point2D(x1, y))
					Spezza = True
					Exit Function
				End If
			Else
				If (Math.Abs(y2 - y1) < prec) Then
					If (x >= x1 And x <= x2) Or (x >= x2 And x <= x1) Then
						If Not spezzato Then
							spezzato = True
						End If
						PuntiMandata.Insert(i + 1, New WW.Math.Point2D(x, y1))
						Spezza = True
						Exit Function
					End If
				Else
					If (x >= x1 And x <= x2) Or (x >= x2 And x <= x1) Then
						If (y >= y1 And y <= y2) Or (y >= y2 And y <= y1) Then
							If Not spezzato Then
								spezzato = True
							End If
							PuntiMandata.Insert(i + 1, New WW.Math.Point2D(x, y))
							Spezza = True
							Exit Function
						End If
					End If
				End If
			End If
		Next

		Spezza = False

	End Function


End Class
