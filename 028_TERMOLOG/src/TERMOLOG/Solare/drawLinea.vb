' Builds a straight segment as a composite shape in the inherited mShapes collection. One
' constructor draws a line with a given colour, width and dash style; the other draws a thin black
' line with a text label at its midpoint, aligned and rotated to follow the segment.
Imports Bralerex.XCAD2D.D2D.Entities

Namespace TERMOLOG.Solare
  Public Class drawLinea : Inherits Bralerex.XCAD2D.D2D.Entities.Shape
    Public Sub New(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal colore As System.Drawing.Color,
                   ByVal spessore As Single, ByVal solida As Boolean, Optional ByVal tipo As System.Drawing.Drawing2D.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid)
      ' Errors are swallowed: a failing statement is skipped and construction continues, so the
      ' shape may end up without its line instead of throwing.
      On Error Resume Next
      Dim bPen As System.Drawing.Pen
      bPen = New System.Drawing.Pen(colore, spessore)
      ' tipo only takes effect for non-solid lines; with solida True the pen stays solid whatever
      ' tipo holds.
      If solida = False Then
        bPen.DashStyle = tipo
      End If
      Dim fBrush As System.Drawing.SolidBrush
      fBrush = New System.Drawing.SolidBrush(colore)
      Dim myDesignPattern As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(bPen, bPen, bPen, fBrush, System.Drawing.Brushes.Navy, System.Drawing.Brushes.Silver)
      Dim pt1 As New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1, y1, myDesignPattern)
      Dim pt2 As New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2, y2, myDesignPattern)
      Dim Linea As New Bralerex.XCAD2D.D2D.Entities.D2DLine(pt1, pt2, myDesignPattern)
      Me.mShapes.Add(Linea)
    End Sub

    Public Sub New(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal Testo As String)
      On Error Resume Next
      Dim bPen As System.Drawing.Pen
      bPen = New System.Drawing.Pen(System.Drawing.Color.Black, 1)
      Dim myDesignPattern As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(bPen, bPen, bPen, System.Drawing.Brushes.Black, System.Drawing.Brushes.Black, System.Drawing.Brushes.Black)
      Dim pt1 As New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1, y1, myDesignPattern)
      Dim pt2 As New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2, y2, myDesignPattern)
      Dim Linea As New Bralerex.XCAD2D.D2D.Entities.D2DLine(pt1, pt2, myDesignPattern)
      Me.mShapes.Add(Linea)

      Dim bPenBlak As System.Drawing.Pen
      bPenBlak = New System.Drawing.Pen(System.Drawing.Color.White, 1)
      Dim myDesignPattern3 As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(bPenBlak, bPenBlak, bPenBlak, System.Drawing.Brushes.Black, System.Drawing.Brushes.Black, System.Drawing.Brushes.Black)
      Dim testoPt As Bralerex.XCAD2D.D2D.Entities.D2DPoint
      Dim Testo2D As Bralerex.XCAD2D.D2D.Entities.D2DText
      Dim stringFormat As New System.Drawing.StringFormat()
      testoPt = New Bralerex.XCAD2D.D2D.Entities.D2DPoint((x1 + x2) * 0.5, (y1 + y2) * 0.5, myDesignPattern3)
  
      ' Vertical and horizontal segments get an offset alignment so the label lies beside the
      ' line; any sloped segment is centred on the midpoint and relies on the rotation below.
      If (x1 - x2) = 0 Then
        If (y2 - y1) < 0 Then
          stringFormat.Alignment = StringAlignment.Near
        Else
          stringFormat.Alignment = StringAlignment.Far
        End If
        stringFormat.LineAlignment = StringAlignment.Center
      ElseIf (y1 - y2) = 0 Then
        stringFormat.Alignment = StringAlignment.Center
        If (x2 - x1) > 0 Then
          stringFormat.LineAlignment = StringAlignment.Near
        Else
          stringFormat.LineAlignment = StringAlignment.Far
        End If
      Else
        stringFormat.Alignment = StringAlignment.Center
        stringFormat.LineAlignment = StringAlignment.Center
      End If

      Testo2D = New Bralerex.XCAD2D.D2D.Entities.D2DText(Testo, New System.Drawing.Font("Arial", 10), testoPt, stringFormat, myDesignPattern3)
      Me.mShapes.Add(Testo2D)
      Dim AngleRad As Single
      Dim Angle As Single
  
      ' Atan of the slope gives an angle between -90 and 90 degrees, so a segment drawn right to
      ' left gets the same angle as its reverse and the label is never upside down. For example,
      ' (0,0) to (10,10) and (10,10) to (0,0) both give 45.
      If x2 - x1 <> 0 Then
        AngleRad = Math.Atan((y2 - y1) / (x2 - x1))
        Angle = AngleRad * 180 / Math.PI
      Else
        ' A vertical segment gets 90 or -90 from the sign of its rise; a zero-length segment gets
        ' Sign(0) = 0 and so is not rotated.
        Angle = 90 * Math.Sign(y2 - y1)
      End If
      ' The rotation pivots on the label's anchor at the midpoint, so the text turns in place;
      ' horizontal segments keep angle 0 and skip this.
      If Angle <> 0 Then
        Dim Rot As Bralerex.XCAD2D.D2D.Entities.RotationFromPoint
        Rot = New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(Angle, testoPt.X, testoPt.Y, Common.nmDesigner2DStatus.RotationPoint, 0)
        Testo2D.ApplyTransformation(Rot)
      End If
    End Sub

  End Class
End Namespace
