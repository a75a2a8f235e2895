' Geometry helpers for gbXML import that compare and test 3D polygons, pick the two outermost XY
' vertices of a polygon on either side of a direction, convert lengths to metres, and derive a
' surface's area and compass direction from its PolyLoop vertices. The area routine reads raw
' coordinates and scales the result by a squared unit factor. It maps the horizontal part of the
' plane normal to one of eight sectors, measured from a north that is rotated by the building's
' orientation angle. The Converti overloads parse a typed value and divide it by a unit factor.
Imports System.Drawing
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports WW.Math
Imports WW.Math.Geometry
Imports TERMOLOG.IG.GB_XML

Namespace TERMOLOG.IG
Partial Public Class Helper_gbXML

  ''' <summary>
  ''' Two polygons count as twins when they have the same vertex count and every vertex matches
  ''' exactly in X and Y, in the same order; Z is ignored, so two outlines at different heights with
  ''' the same footprint compare equal.
  ''' </summary>
  Private Shared Function èGemello(list1 As Polygon3D, list2 As Polygon3D) As Boolean
    If Not list1.Count = list2.Count Then Return False
    For i = 0 To list1.Count - 1
      If list1(i).X <> list2(i).X OrElse list1(i).Y <> list2(i).Y Then Return False
    Next
    Return True
  End Function

  ''' <summary>
  ''' Horizontal means at least three vertices and every Z exactly equal to the first one, with no
  ''' tolerance.
  ''' </summary>
  Private Shared Function èOrizzontale(listapt As Polygon3D) As Boolean

    If listapt.Count < 3 Then Return False

    Dim ris As Boolean = True
    Dim prevZ As Double = listapt.Item(0).Z
    For i As Integer = 1 To listapt.Count - 1
      If listapt.Item(i).Z <> prevZ Then Return False
    Next
    Return True
  End Function

  ''' <summary>
  ''' Returns two points multiplied by conv: first the vertex farthest in XY from the centroid on
  ''' the side where the cross product with versore has negative Z, then the farthest vertex on the
  ''' other side; a side with no vertex keeps its initial Point2D.
  ''' </summary>
  Private Shared Function gbXML_EstraiImpronta(conv As Double, poligono3D As Polygon3D, versore As Vector3D) As List(Of PointF)
    Dim c As Point3D = poligono3D.GetCentroid()
    ' Starting both maxima at Single.MinValue makes the first vertex on each side always win.
    Dim distMin As Single = Single.MinValue
    Dim distMax As Single = Single.MinValue
    Dim VectAllC2 As Vector2D, dist As Single
    Dim ptDx As New Point2D, ptSx As New Point2D
    For i As Integer = 0 To poligono3D.Count - 1
      VectAllC2 = New Vector2D(poligono3D.Item(i).X - c.X, poligono3D.Item(i).Y - c.Y)
      dist = VectAllC2.GetLength * conv

      'se dalla parte della direzione sinistra
      If Vector3D.CrossProduct(New Vector3D(VectAllC2.X, VectAllC2.Y, 0), versore).Z < 0 Then
        ' The cross product's Z is VectAllC2.X*versore.Y minus VectAllC2.Y*versore.X, so versore.Z
        ' has no effect; an offset of (1,0) with versore (0,1,0) gives 1, and that vertex goes to
        ' ptSx.
        If distMin < dist Then
          distMin = dist
          ptDx = New Point2D(poligono3D(i).X, poligono3D(i).Y)
        End If
      Else
        If distMax < dist Then
          distMax = dist
          ptSx = New Point2D(poligono3D(i).X, poligono3D(i).Y)
        End If
      End If

    Next

    Dim Lista As New List(Of PointF)
    ' Coordinates are kept unscaled and multiplied by conv only here.
    Lista.Add(New PointF(ptDx.X * conv, ptDx.Y * conv))
    Lista.Add(New PointF(ptSx.X * conv, ptSx.Y * conv))
    Return Lista

  End Function

  ''' <summary>
  ''' With no unit specified the caller's conv is applied; otherwise conv is ignored and v is
  ''' converted to metres, e.g. 12 Inches gives 12 × 0.0254 = 0.3048.
  ''' </summary>
  Public Shared Function gbXML_ConvertiValoreLineare(conv As Double, v As Double, unita As GB_XML.lengthUnitEnum, unitaSpecificata As Boolean) As Double

    Dim X As Double
    If unitaSpecificata = False Then
      Return v * conv
    End If

    ' A unit not listed here leaves X at 0, so the result is 0.
    Select Case unita

      Case lengthUnitEnum.Centimeters
        X = 0.01

      Case lengthUnitEnum.Feet
        X = 0.3048
      Case lengthUnitEnum.Inches
        X = 0.0254
      Case lengthUnitEnum.Kilometers
        X = 1000
      Case lengthUnitEnum.Meters
        X = 1
      Case lengthUnitEnum.Miles
        X = 1609.34
      Case lengthUnitEnum.Millimeters
        X = 0.001
      Case lengthUnitEnum.Yards
        X = 0.9144
    End Select
    X = X * v
    Return X

  End Function

  ''' <summary>
  ''' Returns the area of the last PolyLoop in A.Items, because each loop overwrites SBSC, and
  ''' writes a compass label to direzione; with no PolyLoop it returns 0 and direzione stays "-".
  ''' </summary>
  Public Shared Function gbXML_CalcolaAreaEDirezione(ByVal A As GB_XML.PlanarGeometry, ByRef direzione As String) As Double
    ' Any failing line is skipped, so an unparsable coordinate leaves that component at 0.
    On Error Resume Next
    Dim i1 As Integer
    Dim pline As TERMOLOG.IG.GB_XML.PolyLoop
    Dim pint As TERMOLOG.IG.GB_XML.CartesianPoint
    Dim coord As TERMOLOG.IG.GB_XML.Coordinate
    Dim dx As Double, dy As Double, dz As Double, SBSC As Double
    Dim vp As Vector3D, oldVp As Vector3D, vTot As Vector3D, vp0 As Vector3D
    Dim Polygon As New Polygon3D
    Dim plane As Plane3D
    Dim conv As Double = 1

    direzione = "-"

    ' These are the same metre factors as in gbXML_ConvertiValoreLineare; an unlisted unit keeps
    ' conv at 1.
    If A.unitSpecified Then
      Select Case A.unit
        Case lengthUnitEnum.Centimeters
          conv = 0.01

        Case lengthUnitEnum.Feet
          conv = 0.3048
        Case lengthUnitEnum.Inches
          conv = 0.0254
        Case lengthUnitEnum.Kilometers
          conv = 1000
        Case lengthUnitEnum.Meters
          conv = 1
        Case lengthUnitEnum.Miles
          conv = 1609.34
        Case lengthUnitEnum.Millimeters
          conv = 0.001
        Case lengthUnitEnum.Yards
          conv = 0.9144
      End Select

    End If
    Dim vx As Vector2D
    Dim pianoCreato As Boolean

    For i1 = 0 To A.Items.Count() - 1
      Select Case True
        Case TypeOf A.Items(i1) Is TERMOLOG.IG.GB_XML.PolyLoop
          pline = A.Items(i1)

          Polygon = New Polygon3D
          vTot = New Vector3D(0, 0, 0)
          oldVp = New Vector3D
          For i = 0 To pline.Items.Count - 1
            Select Case True
              Case TypeOf pline.Items(i) Is TERMOLOG.IG.GB_XML.CartesianPoint
                pint = pline.Items(i)
                dx = 0
                dy = 0
                dz = 0
                ' Only the first three coordinates are read, as X, Y and Z; missing ones stay 0.
                For i2 = 0 To pint.Items.Count - 1
                  coord = pint.Items(i2)
                  Select Case i2

                    Case 0
                      dx = Convert.ToDouble(coord.Value)
                    Case 1
                      dy = Convert.ToDouble(coord.Value)
                    Case 2
                      dz = Convert.ToDouble(coord.Value)
                  End Select
                Next
              Case Else
            End Select
            vp = New Vector3D(dx, dy, dz)

            Polygon.Add(vp)

            If i > 0 Then

              ' Summing cross products of consecutive vertices, plus the closing pair below, gives
              ' twice the vector area; for the square (0,0,0),(1,0,0),(1,1,0),(0,1,0) vTot ends as
              ' (0,0,2).
              vTot += Vector3D.CrossProduct(oldVp, vp)
            Else
              vp0 = New Vector3D(dx, dy, dz)
            End If
            oldVp = vp
          Next
          'chiudo
          vTot += Vector3D.CrossProduct(vp, vp0)

          plane = Polygon.GetPlane
          ' Projecting onto the plane normal and halving gives the signed area, magnitude 1 for
          ' that square, with the sign set by the normal's direction.
          SBSC = Vector3D.DotProduct(plane.Normal, vTot)
          SBSC /= 2
          ' Length factor squared because the value is an area; in centimetres that square becomes
          ' 0.0001.
          SBSC *= conv * conv
          pianoCreato = True
          ' Only the horizontal part of the normal drives the direction.
          vx = New Vector2D(plane.Normal.X, plane.Normal.Y)

        Case Else

      End Select
    Next

    direzione = "-"
    If pianoCreato Then
      Dim vyPrd As New Vector2D(0, 1)
      Dim alfa As Single, alfa0 As Single, alfa1 As Single

      ' A positive orientation angle rotates north counterclockwise; 90 degrees turns (0,1) into
      ' (-1,0).
      If ClGlobal.edificio.AngoloOrientamento > 0 Then
        Dim rad As Single = ClGlobal.edificio.AngoloOrientamento * Math.PI / 180.0
        Dim x0 As Single = 0.0F
        Dim y0 As Single = 1.0F
        Dim x As Single = x0 * Math.Cos(rad) - y0 * Math.Sin(rad)
        Dim y As Single = x0 * Math.Sin(rad) + y0 * Math.Cos(rad)
        vyPrd = New Vector2D(x, y)
      End If

      alfa = WW.Math.Vector2D.GetAngle(vx, vyPrd) * 180 / Math.PI

      ' Each sector is 45° wide, centred on its direction; an angle on a shared boundary takes
      ' the later test. An angle of 70° falls in E.
      alfa0 = -22.5
      alfa1 = 22.5
      If alfa > 0 Then
        If alfa >= alfa0 And alfa <= alfa1 Then direzione = "N"
        alfa0 += 45
        alfa1 += 45
        If alfa >= alfa0 And alfa <= alfa1 Then direzione = "NE"
        alfa0 += 45
        alfa1 += 45
        If alfa >= alfa0 And alfa <= alfa1 Then direzione = "E"
        alfa0 += 45
        alfa1 += 45
        If alfa >= alfa0 And alfa <= alfa1 Then direzione = "SE"
        alfa0 += 45
        alfa1 += 45
        If alfa >= alfa0 And alfa <= alfa1 Then direzione = "S"
      ElseIf alfa < 0 Then
        ' A negative angle is mirrored before testing: -90 stays -90 and falls in W, -170 becomes
        ' -10 and falls in S, -10 becomes -170 and falls in N.
        alfa += 180
        alfa = -alfa

        If alfa >= alfa0 And alfa <= alfa1 Then direzione = "S"
        alfa0 -= 45
        alfa1 -= 45
        If alfa >= alfa0 And alfa <= alfa1 Then direzione = "SW"
        alfa0 -= 45
        alfa1 -= 45
        If alfa >= alfa0 And alfa <= alfa1 Then direzione = "W"
        alfa0 -= 45
        alfa1 -= 45
        If alfa >= alfa0 And alfa <= alfa1 Then direzione = "NW"
        alfa0 -= 45
        alfa1 -= 45
        If alfa >= alfa0 And alfa <= alfa1 Then direzione = "N"
      Else
        ' An angle of exactly 0 is N.
        direzione = "N"
      End If
    End If
    Return SBSC

  End Function

  ''' <summary>
  ''' Parses Value and divides by the factor from gbXML_UmConvertiL when a unit is given; if parsing
  ''' throws, the assignment is skipped and X stays 0.
  ''' </summary>
  Public Shared Function Converti(ByVal A As TERMOLOG.IG.GB_XML.Elevation) As Double
    On Error Resume Next
    Dim X As Double = Convert.ToDouble(A.Value)
    Dim F As Double = 1
    If A.unitSpecified Then F = gbXML_UmConvertiL(A.unit)
    X /= F
    Return X
  End Function
  ''' <summary>
  ''' Same pattern as the Elevation overload, using the area factor.
  ''' </summary>
  Public Shared Function Converti(ByVal A As TERMOLOG.IG.GB_XML.Area) As Double
    On Error Resume Next
    Dim X As Double = Convert.ToDouble(A.Value)
    Dim F As Double = 1
    If A.unitSpecified Then F = gbXML_UmConvertiA(A.unit)
    X /= F
    Return X
  End Function
  ''' <summary>
  ''' Same pattern, using the length factor.
  ''' </summary>
  Public Shared Function Converti(ByVal A As TERMOLOG.IG.GB_XML.Length) As Double
    On Error Resume Next

    Dim X As Double = Convert.ToDouble(A.Value)
    Dim F As Double = 1
    If A.unitSpecified Then F = gbXML_UmConvertiL(A.unit)
    X /= F
    Return X

  End Function
  ''' <summary>
  ''' Same pattern, using the volume factor.
  ''' </summary>
  Public Shared Function Converti(ByVal A As TERMOLOG.IG.GB_XML.Volume) As Double
    On Error Resume Next
    Dim X As Double = Convert.ToDouble(A.Value)
    Dim F As Double = 1
    If A.unitSpecified Then F = gbXML_UmConvertiV(A.unit)
    X /= F
    Return X
  End Function

End Class
End Namespace
