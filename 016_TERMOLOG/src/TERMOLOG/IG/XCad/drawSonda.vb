' Draws a marker as one red text entity: the characters of Testo in a symbol font, anchored at
' (x1, y1), with a size that grows with Scala.
Imports Microsoft.VisualBasic.ApplicationServices
Imports Termolog.Archivi.ElementiGrafici
Imports System.Math

Namespace TERMOLOG.IG.XCad
Public Class drawSonda
    Inherits Bralerex.XCAD2D.D2D.Entities.Shape

    Public Property Grafica As Primitiva

    Public Sub Disegna(x1 As Single, y1 As Single, Scala As Single, Testo As String)
        On Error Resume Next

        Dim SP As XCAD2D.D2D.Entities.DesignPattern
        Dim HP As Single
        SP = New XCAD2D.D2D.Entities.DesignPattern(Pens.Red, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPen, Brushes.Red,
                         XCAD2D.D2D.Entities.DesignPattern.GetDefaultBrushSel, XCAD2D.D2D.Entities.DesignPattern.GetDefaultBrush)
        HP = 0.12 * Scala
        Dim D2DCentro = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1, y1, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
        ' The font is 0.12·Scala millimetres high, for example 6 mm at Scala 50. The entity copies
        ' the shape's Id as it stands now, so Id must be set before Disegna.
        Dim D2dtest As New Bralerex.XCAD2D.D2D.Entities.D2DText(Testo, New Font("Wingdings", HP, FontStyle.Regular, GraphicsUnit.Millimeter), D2DCentro, TERMOLOG.IG.Disegno.DrawDeformer.getFsCC(), SP)
        D2dtest.Id = Me.Id

        Me.mShapes.Add(D2dtest)

    End Sub

End Class
End Namespace
