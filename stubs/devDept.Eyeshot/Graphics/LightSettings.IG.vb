' Stand-in for devDept.Graphics.LightSettings (continued): whether the light casts shadows and stays fixed to the scene.
Namespace devDept.Graphics
    Partial Public Class LightSettings
        Public Property YieldShadow As Boolean
        Public Property Stationary As Boolean
    End Class
End Namespace
