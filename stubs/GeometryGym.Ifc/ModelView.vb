' Stand-in for GeometryGym.Ifc.ModelView: the model view definition named in the file header.
Namespace GeometryGym.Ifc
    Public Enum ModelView
        Ifc4DesignTransfer
    End Enum
End Namespace
