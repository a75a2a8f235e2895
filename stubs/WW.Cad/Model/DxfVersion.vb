' Stand-in for WW.Cad.Model.DxfVersion: the AutoCAD file version a model is written as.
Namespace WW.Cad.Model
    Public Enum DxfVersion
        Dxf12 = 5
        Dxf13 = 8
        Dxf14 = 10
        Dxf15 = 13
        Dxf18 = 16
        Dxf21 = 19
        Dxf24 = 22
        Dxf27 = 25
        AutoCad2000 = Dxf15
        AutoCad2010 = Dxf24
    End Enum
End Namespace
