Public Class DropShadow
    Private ShadowPens() As Pen
    Private Const Alpha As Single = 0.3F
    Private pColorePartenza As Color = CostantiColori.GRIGIO_SHADOW
    Public Sub New(backColor As Color, Optional ByVal ShadowSpread As Integer = 5)
        InitColori(backColor, ShadowSpread)
    End Sub
    'CreateShadow con colore black e grigio piu scuro o personalizzato
    Public Sub New(backColor As Color, ByVal colorePartenza As Color, Optional ByVal ShadowSpread As Integer = 5)
        pColorePartenza = colorePartenza
        InitColori(backColor, ShadowSpread)
    End Sub

    Private Sub InitColori(backColor As Color, ShadowSpread As Integer)
        On Error Resume Next
        If ShadowSpread <= 0 Then ShadowSpread = 1
        Dim Colors(ShadowSpread - 1) As Color
        Colors(0) = pColorePartenza
        ReDim ShadowPens(ShadowSpread - 1)
        ShadowPens(0) = New Pen(Colors(0), 1)
        If ShadowSpread > 1 Then
            For i As Integer = 1 To ShadowSpread - 1
                If i = ShadowSpread - 1 Then
                    Colors(i) = backColor
                Else
                    Colors(i) = CostantiColori.interPolateColor(Colors(0), backColor, 1 / (ShadowSpread - 1) * i, Colors(0).A)
                End If
                ShadowPens(i) = New Pen(Colors(i - 1), 1)
            Next
        End If
    End Sub
    Public Sub DrawShadow(ByRef g As Graphics, ByVal ctr As Control)
        On Error Resume Next
        DrawShadow(g, ctr, 0, 0)
    End Sub
    Public Sub DrawShadow(ByRef g As Graphics, ByVal ctr As Control, ByVal hOffset As Integer, ByVal vOffset As Integer)
        On Error Resume Next
        Dim shadowedRectangle As Rectangle
        For i As Integer = 1 To ShadowPens.Length - 1
            shadowedRectangle = New Rectangle(CInt((ctr.Bounds.X - i + hOffset)), CInt((ctr.Bounds.Y - i + vOffset)), CInt((ctr.Width + (i * 2) - hOffset)), CInt((ctr.Height + (i * 2) - vOffset)))
            g.DrawRectangle(ShadowPens(i - 1), shadowedRectangle)
        Next
    End Sub
End Class
