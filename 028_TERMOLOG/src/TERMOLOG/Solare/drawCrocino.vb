' Builds a cross-shaped marker as a composite shape: the constructor adds a horizontal and a
' vertical royal-blue line centred on (Ox, Oy) to the inherited mShapes collection, and optionally
' a text label at one end of the vertical arm.
Imports Bralerex.XCAD2D.D2D.Entities

Namespace TERMOLOG.Solare
  Public Class drawCrocino : Inherits Bralerex.XCAD2D.D2D.Entities.Shape
    Public Sub New(ByVal Ox As Single, ByVal Oy As Single, ByVal Lx As Single, ByVal Ly As Single, ByVal Testo As String)
      Dim bPen As System.Drawing.Pen
      bPen = New System.Drawing.Pen(System.Drawing.Color.RoyalBlue, 1)

      Dim myDesignPattern2 As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(bPen, bPen, bPen, System.Drawing.Brushes.Transparent, System.Drawing.Brushes.Blue, System.Drawing.Brushes.Silver)

      ' Lx and Ly are half-lengths: with Ox 10 and Lx 3, the horizontal arm runs from x 7 to x 13.
      Dim pt1 As New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Ox - Lx, Oy, myDesignPattern2)
      Dim pt2 As New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Ox + Lx, Oy, myDesignPattern2)
      Dim Linea As New Bralerex.XCAD2D.D2D.Entities.D2DLine(pt1, pt2, myDesignPattern2)
      Me.mShapes.Add(Linea)

      pt1 = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Ox, Oy - Ly, myDesignPattern2)
      pt2 = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Ox, Oy + Ly, myDesignPattern2)
      Linea = New Bralerex.XCAD2D.D2D.Entities.D2DLine(pt1, pt2, myDesignPattern2)
      Me.mShapes.Add(Linea)

      ' A Nothing label also skips this block, because VB compares Nothing as equal to an empty
      ' string.
      If Testo <> "" Then
        Dim bPenBlak As System.Drawing.Pen
        bPenBlak = New System.Drawing.Pen(System.Drawing.Color.White, 1)
        Dim myDesignPattern3 As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(bPenBlak, bPenBlak, bPenBlak, System.Drawing.Brushes.Black, System.Drawing.Brushes.Black, System.Drawing.Brushes.Black)
        Dim testoPt As Bralerex.XCAD2D.D2D.Entities.D2DPoint
        Dim Testo2D As Bralerex.XCAD2D.D2D.Entities.D2DText
        Dim stringFormat As New System.Drawing.StringFormat()

        testoPt = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Ox, Oy - Ly, myDesignPattern3)

        stringFormat = New System.Drawing.StringFormat()
        ' Far on both axes puts the text's right and bottom edges at the anchor (Ox, Oy - Ly), so
        ' the label sits beside the arm's end rather than over the cross.
        stringFormat.Alignment = System.Drawing.StringAlignment.Far
        stringFormat.LineAlignment = System.Drawing.StringAlignment.Far
        Testo2D = New Bralerex.XCAD2D.D2D.Entities.D2DText(Testo, New System.Drawing.Font("Arial", 10), testoPt, stringFormat, myDesignPattern3)
        Me.mShapes.Add(Testo2D)
      End If
    End Sub

  End Class
End Namespace
