' Stand-in for WW.Cad.Model.Entities.TextVerticalAlignment: DXF TEXT group 73.
Namespace WW.Cad.Model.Entities
    Public Enum TextVerticalAlignment
        Baseline = 0
        Bottom = 1
        Middle = 2
        Top = 3
    End Enum
End Namespace
