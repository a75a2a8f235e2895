' Stand-in for devDept.Eyeshot.DisplayModeSettingsRendered: the Rendered display mode's settings, as the designer gives
' them (edges shown, edge colour method, colour and thickness, silhouettes, shadows ...); kept as set.
Namespace devDept.Eyeshot
    Public Class DisplayModeSettingsRendered
        Inherits DisplayModeSettings

        Public Sub New(showEdges As Boolean, edgeColorMethod As edgeColorMethodType, edgeColor As System.Drawing.Color, edgeThickness As Single, silhouetteThickness As Single, silhouettesDrawingMode As silhouettesDrawingType, ParamArray settings As Object())
            Me.ShowEdges = showEdges
            Me.EdgeColorMethod = edgeColorMethod
            Me.EdgeColor = edgeColor
            Me.EdgeThickness = edgeThickness
            Me.SilhouetteThickness = silhouetteThickness
            Me.SilhouettesDrawingMode = silhouettesDrawingMode
        End Sub
    End Class
End Namespace
