' Stand-in for WW.Cad.Model.Entities.EntityColor: an AutoCAD colour index (ACI), ByLayer/ByBlock, or a true RGB colour.
Namespace WW.Cad.Model.Entities
    Public Class EntityColor
        ''' <summary>0 ByBlock, 1..255 palette, 256 ByLayer; -1 when Rgb holds the colour.</summary>
        Public ReadOnly Property ColorIndex As Short
        Public ReadOnly Property Rgb As Integer

        Private Sub New(index As Short, rgbValue As Integer)
            ColorIndex = index
            Rgb = rgbValue
        End Sub

        Public Shared Function CreateFromColorIndex(index As Short) As EntityColor
            Return New EntityColor(index, 0)
        End Function

        Public Shared Function CreateFromRgb(r As Byte, g As Byte, b As Byte) As EntityColor
            Return New EntityColor(-1, (CInt(r) << 16) Or (CInt(g) << 8) Or b)
        End Function

        Public Shared Function CreateFrom(c As System.Drawing.Color) As EntityColor
            Return CreateFromRgb(c.R, c.G, c.B)
        End Function

        Public ReadOnly Property IsByLayer As Boolean
            Get
                Return ColorIndex = 256
            End Get
        End Property

        Public ReadOnly Property IsByBlock As Boolean
            Get
                Return ColorIndex = 0
            End Get
        End Property

        Public Function ToSystemDrawingColor() As System.Drawing.Color
            Return ToColor()
        End Function

        ''' <summary>The screen colour; index 7 is white here (drawings on white show it black).</summary>
        Public Function ToColor() As System.Drawing.Color
            If ColorIndex = -1 Then Return System.Drawing.Color.FromArgb((Rgb >> 16) And 255, (Rgb >> 8) And 255, Rgb And 255)
            Dim i As Integer = ColorIndex
            Select Case i
                Case 1 : Return System.Drawing.Color.FromArgb(255, 0, 0)
                Case 2 : Return System.Drawing.Color.FromArgb(255, 255, 0)
                Case 3 : Return System.Drawing.Color.FromArgb(0, 255, 0)
                Case 4 : Return System.Drawing.Color.FromArgb(0, 255, 255)
                Case 5 : Return System.Drawing.Color.FromArgb(0, 0, 255)
                Case 6 : Return System.Drawing.Color.FromArgb(255, 0, 255)
                Case 8 : Return System.Drawing.Color.FromArgb(128, 128, 128)
                Case 9 : Return System.Drawing.Color.FromArgb(192, 192, 192)
                Case 10 To 249
                    Dim hue = ((i - 10) \ 10) * 15.0, k = (i - 10) Mod 10
                    Dim light = {1.0, 0.65, 0.5, 0.3, 0.15}(k \ 2)
                    Dim sat = If(k Mod 2 = 0, 1.0, 0.5)
                    Dim f = Function(n As Double) As Integer
                                Dim kk = (n + hue / 60.0) Mod 6
                                Dim v = 1.0 - sat * System.Math.Max(0.0, System.Math.Min(System.Math.Min(kk, 4 - kk), 1.0))
                                Return CInt(255 * light * v)
                            End Function
                    Return System.Drawing.Color.FromArgb(f(5), f(3), f(1))
                Case 250 To 255
                    Dim v = CInt(51 + (i - 250) * 40.8)
                    Return System.Drawing.Color.FromArgb(v, v, v)
                Case Else
                    Return System.Drawing.Color.White
            End Select
        End Function
    End Class
End Namespace
