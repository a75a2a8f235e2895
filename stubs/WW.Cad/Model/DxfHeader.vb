' Stand-in for WW.Cad.Model.DxfHeader: the header variables kept from a DXF file.
Namespace WW.Cad.Model
    Public Class DxfHeader
        Public Property InsUnits As DrawingUnits = DrawingUnits.Unitless
        Public Property AcadVersion As String = "AC1009"
    End Class
End Namespace
