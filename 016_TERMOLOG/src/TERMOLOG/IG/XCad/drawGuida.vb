' Builds a shape holding one selectable line from (x1, y1) to (x2, y2), drawn with a pen made from
' the given colour and thickness, and gives the shape the caller's GUID as its Id.
Imports Microsoft.VisualBasic.ApplicationServices
Imports Termolog.Archivi.ElementiGrafici
Imports System.Math

Namespace TERMOLOG.IG.XCad

Public Class drawGuida
    Inherits Bralerex.XCAD2D.D2D.Entities.Shape

    Public Sub New(x1 As Single, y1 As Single, x2 As Single, y2 As Single, Testo As String, Colore As Color, Spessore As Single, GUID As String)
        On Error Resume Next

        Dim p As Pen = New Pen(Colore, Spessore)

        Dim SP As XCAD2D.D2D.Entities.DesignPattern
        SP = New XCAD2D.D2D.Entities.DesignPattern(p, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel, p, Brushes.Black,
                         Brushes.Black, Brushes.Black)

        Dim D2DP1 = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1, y1, SP)
        Dim D2DP2 = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2, y2, SP)
        Dim D2DL = New Bralerex.XCAD2D.D2D.Entities.D2DLine(D2DP1, D2DP2, SP)
        ' The line's width is set to a fixed 15 here, apart from the Spessore passed to the pen.
        D2DL.PenWidth = 15.0
        D2DL.Sensibile = True
        Me.mShapes.Add(D2DL)
        Me.Id = GUID
    End Sub

End Class
End Namespace
