' Stand-in for devDept.Eyeshot.Entities.Entity (continued): whether picking may select it, and where its line weight comes from.
Namespace devDept.Eyeshot.Entities
    Partial Public MustInherit Class Entity
        Public Property Selectable As Boolean = True
        Public Property LineWeightMethod As colorMethodType = colorMethodType.byLayer
    End Class
End Namespace
