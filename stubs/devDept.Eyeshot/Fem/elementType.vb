' Stand-in for devDept.Eyeshot.Fem.elementType: the kind of finite element a material's region is meshed with.
Namespace devDept.Eyeshot.Fem
    Public Enum elementType
        Tria3
        Tria6
        Quad4
        Quad8
    End Enum
End Namespace
