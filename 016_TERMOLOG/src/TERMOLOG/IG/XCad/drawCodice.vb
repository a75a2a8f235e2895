' Places a text label along the segment from (x1, y1) to (x2, y2). The segment's direction gives a
' rotation angle, Allineamento picks an anchor point and a string format, and the text is added to
' mShapes at that anchor shifted by dxCodice and dyCodice, then rotated about it. Grafica must be
' set before Disegna, since its line and selection state are read first. Nothing is added when
' Testo is empty.
Imports Bralerex.XCAD2D.D2D.Entities
Imports TERMOLOG.IG.Disegno

Namespace TERMOLOG.IG.XCad
Public Class drawCodice
    Inherits Bralerex.XCAD2D.D2D.Entities.Shape
    Public Property Grafica As TERMOLOG.Archivi.ElementiGrafici.Primitiva
    Public Sub Disegna(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal scala As Single, ByVal Testo As String)
        ' On Error Resume Next skips any failing statement, such as reading Grafica while it is
        ' Nothing, and execution continues with the next line.
        On Error Resume Next
        Dim bar As Pen = Grafica.Linea
        ' Below Scala 100 (Scala*3 < 300), the pen is rebuilt at width 1 in Grafica's line colour.
        If scala * 3 < 300 Then
            bar = New Pen(Grafica.Linea.Color, 1)
        End If
        Dim DrawPattern As Bralerex.XCAD2D.D2D.Entities.DesignPattern = New Bralerex.XCAD2D.D2D.Entities.DesignPattern(bar, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel, Grafica.Linea, Grafica.BrushInterno, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)
        Me.Selected = Grafica.Selezionata
        If Testo <> "" Then
            Dim dx As Single
            Dim dy As Single
            dx = x2 - x1 : dy = y2 - y1

            Dim angolo As Single
            ' The angle is in degrees, and |dy| < 0.0001 counts as horizontal. For example,
            ' (0,0)-(3,3) gives 45, (0,0)-(-3,3) gives -45, (0,0)-(-3,0) gives 180, a vertical
            ' segment gives 90 or -90 by the sign of dy, and a zero-length one gives 0.
            If dx <> 0 Then
                If Math.Abs(dy) < 0.0001 Then
                    If dx < 0 Then angolo = 180
                Else
                    angolo = System.Math.Atan(dy / dx) * 180 / System.Math.PI
                End If
            Else
                angolo = 90 * System.Math.Sign(dy)
            End If

            Dim dxX As Single
            Dim dxY As Single
            Dim fsFrm As Drawing.StringFormat
            ' Top cases anchor at the start end and Bottom cases at the far end, while Middle
            ' cases and the default anchor at a midpoint. Left variants use the s-suffixed
            ' coordinates and Right variants the d-suffixed ones, and any other value centres the
            ' text on the segment with getFsCC.
            Select Case Allineamento
                Case System.Drawing.ContentAlignment.TopCenter
                    dxX = x1 : dxY = y1 : fsFrm = DrawDeformer.getfsLC
                Case System.Drawing.ContentAlignment.TopLeft
                    dxX = x1s : dxY = y1s : fsFrm = DrawDeformer.getfsLN
                Case System.Drawing.ContentAlignment.TopRight
                    dxX = x1d : dxY = y1d : fsFrm = DrawDeformer.getfsLN
                Case System.Drawing.ContentAlignment.BottomCenter
                    dxX = x2 : dxY = y2 : fsFrm = DrawDeformer.getfsRC
                Case System.Drawing.ContentAlignment.BottomLeft
                    dxX = x2s : dxY = y2s : fsFrm = DrawDeformer.getfsRF
                Case System.Drawing.ContentAlignment.BottomRight
                    dxX = x2d : dxY = y2d : fsFrm = DrawDeformer.getfsRF
                Case System.Drawing.ContentAlignment.MiddleLeft
                    dxX = (x1s + x2s) / 2 : dxY = (y1s + y2s) / 2 : fsFrm = DrawDeformer.getFsCF
                Case System.Drawing.ContentAlignment.MiddleRight
                    dxX = (x1d + x2d) / 2 : dxY = (y1d + y2d) / 2 : fsFrm = DrawDeformer.getFsCF
                Case Else
                    dxX = (x1 + x2) / 2 : dxY = (y1 + y2) / 2 : fsFrm = DrawDeformer.getFsCC
            End Select


            Dim ps As Bralerex.XCAD2D.D2D.Entities.D2DPoint
            ' The anchor is shifted by dxCodice and dyCodice, and the rotation below turns the
            ' text about this shifted point rather than about the segment.
            ps = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(dxCodice + dxX, dyCodice + dxY, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
            Dim d2D As Bralerex.XCAD2D.D2D.Entities.D2DText
            d2D = New Bralerex.XCAD2D.D2D.Entities.D2DText(Testo, DrawDeformer.GetFontNomi(scala), ps, fsFrm, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
            d2D.Bordo = Bordo
            d2D.Id = MyBase.Id
            Me.mShapes.Add(d2D)
            ' Rotation is skipped at angle 0, so text on a rightward horizontal segment stays
            ' exactly as placed.
            If angolo <> 0 Then
                Dim rot As Bralerex.XCAD2D.D2D.Entities.RotationFromPoint
                rot = New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(angolo, ps.X, ps.Y, Common.nmDesigner2DStatus.Rotation, 0)
                d2D.ApplyTransformation(rot)
            End If
        End If
    End Sub

End Class
End Namespace
