' Stand-in for WW.Cad.Model.Color: a true RGB colour of the CAD model.
Namespace WW.Cad.Model
    Public Structure Color
        Public ReadOnly Property Rgb As Integer

        Public Sub New(rgb As Integer)
            Me.Rgb = rgb And &HFFFFFF
        End Sub

        Public Shared Function CreateFromRgb(r As Byte, g As Byte, b As Byte) As Color
            Return New Color((CInt(r) << 16) Or (CInt(g) << 8) Or b)
        End Function

        Public Function ToSystemDrawingColor() As System.Drawing.Color
            Return System.Drawing.Color.FromArgb((Rgb >> 16) And 255, (Rgb >> 8) And 255, Rgb And 255)
        End Function

        Public Shared Widening Operator CType(c As System.Drawing.Color) As Color
            Return CreateFromRgb(c.R, c.G, c.B)
        End Operator
    End Structure
End Namespace
