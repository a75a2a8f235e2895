' Stand-in for WW.Cad.Drawing.IShape4D: a drawn shape (such as a font glyph) that can be given as polylines.
Namespace WW.Cad.Drawing
    Public Interface IShape4D
        Function GetPolylines() As IList(Of WW.Math.Geometry.Polyline4D)
        ReadOnly Property IsFilled As Boolean
    End Interface
End Namespace
