' Stand-in for devDept.Eyeshot.Entities.Entity (continued): whether picking may select it, and where its line weight comes from.
Namespace devDept.Eyeshot.Entities
    Partial Public MustInherit Class Entity
        Public Property Selectable As Boolean = True
        Public Property LineWeightMethod As colorMethodType = colorMethodType.byLayer

        ''' <summary>The points the entity is made of (its bounding points here).</summary>
        Public ReadOnly Property Vertices As devDept.Geometry.Point3D()
            Get
                Return PuntiDiControllo().ToArray()
            End Get
        End Property
    End Class
End Namespace
