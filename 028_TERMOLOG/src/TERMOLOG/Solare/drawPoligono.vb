' Draws a polygon outline with an optional label into the inherited mShapes collection through
' Disegna. Polygon coordinates are mapped to drawing coordinates using an origin and separate x
' and y scales. The label position comes from ParametriGeometrici built on the same polygon and is
' mapped exactly like the vertices.
Imports Bralerex.XCAD2D.D2D.Entities
Imports RensaTra.ProRensaTra
Imports TERMOLOG.Archivi.Geometria
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare
Public Class drawPoligono : Inherits Bralerex.XCAD2D.D2D.Entities.Shape

  ''' <summary>
  ''' Ox and Oy are taken ByRef but are only read here.
  ''' </summary>
  Public Sub Disegna(ByRef Ox As Single, ByRef Oy As Single, ByVal Scala As Single, ByVal ScalaY As Single,
                     ByVal Poligono As Archivi.Geometria.Poligono, ByVal Colore As System.Drawing.Color, ByVal ColoreSfondo As System.Drawing.Color,
                     ByVal Testo As String, Optional spessore As Single = 1, Optional stile As System.Drawing.Drawing2D.DashStyle = Drawing2D.DashStyle.Solid,
                     Optional ByVal alh As System.Drawing.StringAlignment = StringAlignment.Near,
                     Optional ByVal alv As System.Drawing.StringAlignment = StringAlignment.Near,
                     Optional ByVal PosTestoH As Integer = 1, Optional ByVal PosTestoV As Integer = 1)
    ' A failing statement is skipped and drawing continues, so bad input can leave a partial shape
    ' instead of raising an error.
    On Error Resume Next

    Dim bPen As System.Drawing.Pen
    bPen = New System.Drawing.Pen(Colore, spessore)
    bPen.DashStyle = stile
    Dim fBrush As System.Drawing.SolidBrush
    fBrush = New System.Drawing.SolidBrush(ColoreSfondo)
    Dim dPattern As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(bPen, bPen, bPen, fBrush, fBrush, fBrush)

    Dim GruppoPunti As New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
    Dim Linea As Bralerex.XCAD2D.D2D.Entities.D2DPolyLine

    Dim pg As New TERMOLOG.Solare.Geometria.ParametriGeometrici(Poligono)
    GruppoPunti = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
    ' y is subtracted, which flips the y axis. For example, Ox 100, Oy 200, Scala and ScalaY 2 map
    ' vertex (10, 5) to (120, 190). An empty polygon adds no points.
    For j As Integer = 0 To Poligono.Count - 1
      GruppoPunti.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Ox + Scala * Poligono(j).x, Oy - ScalaY * Poligono(j).y, dPattern))
    Next j
    Linea = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(GruppoPunti, dPattern)
    ' Closed joins the last vertex back to the first, so the polygon does not need to repeat its
    ' first point.
    Linea.Closed = True
    Me.mShapes.Add(Linea)

    If Testo <> "" Then
      ' Font size scales with Scala alone (Scala 2 gives 6); ScalaY does not affect it.
      Dim FT As New Font("arial", 3 * Scala, FontStyle.Regular)
      Dim dpText As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(New Pen(Color.Black, 1), New Pen(Color.Black, 1), New Pen(Color.Black, 1),
                                                                  Brushes.Black, Brushes.Black, Brushes.Black)

      Dim stringFormat As New System.Drawing.StringFormat()
      stringFormat.Alignment = alh
      stringFormat.LineAlignment = alv
      ' The anchor is the BaricentroGeometrico point mapped with the same origin and scales as the
      ' vertices; alh and alv decide how the text sits around it.
      Dim Text1 As New Bralerex.XCAD2D.D2D.Entities.D2DText(Testo, FT, New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Ox + Scala * pg.BaricentroGeometrico.X, Oy - ScalaY * pg.BaricentroGeometrico.Y, dPattern),
                                                            stringFormat, dpText)
      Me.mShapes.Add(Text1)
    End If
  End Sub
End Class
End Namespace
