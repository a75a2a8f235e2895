' Builds a cross-hair marker as a composite shape in its constructor: two crossing segments
' centred on (Ox, Oy), then an optional ellipse and an optional text label, all added to mShapes.
' The marker is complete as soon as it is created.
Imports System.Drawing.Drawing2D
Imports Bralerex.XCAD2D.D2D


Namespace TERMOLOG.IG.XCad
Public Class drawCrocino

    Inherits Entities.Shape

    Public Sub New(Ox As Single, Oy As Single, Lx As Single, Ly As Single, ConCerchio As Boolean, Optional Testo As String = "", Optional Q45 As Boolean = False)
        Dim PenCrocino = New Pen(Drawing.Color.RoyalBlue, 1)
        PenCrocino.DashStyle = Drawing2D.DashStyle.Solid
        Dim aDp As New Entities.DesignPattern(PenCrocino, PenCrocino, PenCrocino, Brushes.Transparent, Brushes.Blue, Brushes.Silver)
        ' Q45 draws the two diagonals of the box Ox±Lx, Oy±Ly instead of the upright arms, with
        ' the pen width set to 2.
        If Q45 Then
            PenCrocino.Width = 2
            Dim p1 = New Entities.D2DPoint(Ox - Lx, Oy - Ly, aDp)
            Dim p2 = New Entities.D2DPoint(Ox + Lx, Oy + Ly, aDp)
            Dim al = New Entities.D2DLine(p1, p2, aDp)
            mShapes.Add(al)
            p1 = New Entities.D2DPoint(Ox - Lx, Oy + Ly, aDp)
            p2 = New Entities.D2DPoint(Ox + Lx, Oy - Ly, aDp)
            al = New Entities.D2DLine(p1, p2, aDp)
            mShapes.Add(al)

        Else
            ' Upright cross. For example, Ox=10, Oy=5, Lx=2, Ly=3 gives a horizontal arm
            ' (8,5)-(12,5) and a vertical arm (10,2)-(10,8).
            Dim p1 = New Entities.D2DPoint(Ox - Lx, Oy, aDp)
            Dim p2 = New Entities.D2DPoint(Ox + Lx, Oy, aDp)
            Dim al = New Entities.D2DLine(p1, p2, aDp)
            mShapes.Add(al)
            p1 = New Entities.D2DPoint(Ox, Oy - Ly, aDp)
            p2 = New Entities.D2DPoint(Ox, Oy + Ly, aDp)
            al = New Entities.D2DLine(p1, p2, aDp)
            mShapes.Add(al)
        End If

        If ConCerchio Then
            ' The ellipse shares the cross's centre and is sized at 1.5 times Lx and Ly.
            Dim d2D3 = New Entities.D2DEllipse(Ox, Oy, 1.5 * Lx, 1.5 * Ly, 20, aDp, True)
            mShapes.Add(d2D3)
        End If

        If Testo <> "" Then
            Dim dp As Pen = New Pen(Drawing.Color.White, 1)

            Dim aDpF = New Entities.DesignPattern(dp, dp, dp, Brushes.Black, Brushes.Black, Brushes.Black)
            Dim fsx As New Drawing.StringFormat
            ' The label is anchored at the Oy-Ly end of the vertical arm. Far alignment on both
            ' axes makes the text end at that point horizontally and vertically.
            Dim apoint = New Entities.D2DPoint(Ox, Oy - Ly, aDpF)

            fsx = New Drawing.StringFormat
            fsx.Alignment = StringAlignment.Far
            fsx.LineAlignment = StringAlignment.Far

            Dim d2Dx As New Entities.D2DText(Testo, New Drawing.Font("Arial", 10), apoint, fsx, aDpF)
            mShapes.Add(d2Dx)

        End If
    End Sub

End Class
End Namespace
