' Stand-in for devDept.Eyeshot's display mode settings (Model.Shaded, Model.Rendered): kept as set, nothing is drawn with them.
Namespace devDept.Eyeshot
    Public Class DisplayModeSettings
        Public Property ShowEdges As Boolean = True
        Public Property ShowInternalWires As Boolean
        Public Property EdgeColor As System.Drawing.Color = System.Drawing.Color.Black
        Public Property EdgeThickness As Single = 1
        Public Property EdgeColorMethod As edgeColorMethodType
        Public Property SilhouettesDrawingMode As silhouettesDrawingType
        Public Property ShadowMode As devDept.Graphics.shadowType
        Public Property RealisticShadowQuality As devDept.Graphics.realisticShadowQualityType
        Public Property PlanarReflections As Boolean
        Public Property PlanarReflectionsIntensity As Single
        Public Property EnvironmentMapping As Boolean
        Public Property DashedHiddenLines As Boolean
        Public Property SilhouetteThickness As Single = 1
    End Class
End Namespace
