' Stand-in for WW.Cad.Model.Tables.ArrowsTextFitType: what leaves the extension lines first when a dimension is short (DXF DIMATFIT).
Namespace WW.Cad.Model.Tables
    Public Enum ArrowsTextFitType
        Both = 0
        Arrows = 1
        Text = 2
        BestFit = 3
    End Enum
End Namespace
