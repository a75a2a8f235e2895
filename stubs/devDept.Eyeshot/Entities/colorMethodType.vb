' Stand-in for devDept.Eyeshot.Entities.colorMethodType: where an entity takes its colour from.
Namespace devDept.Eyeshot.Entities
    Public Enum colorMethodType
        byLayer
        byEntity
        byParent
    End Enum
End Namespace
