' Stand-in for WW.Cad.Drawing.GraphicsConfig: background colour and whether colours too close to it are swapped for a visible one.
Namespace WW.Cad.Drawing
    Public Class GraphicsConfig
        Public Property BackColor As System.Drawing.Color = System.Drawing.Color.Black
        Public Property CorrectColorForBackgroundColor As Boolean

        Public Shared ReadOnly Property WhiteBackgroundCorrectForBackColor As GraphicsConfig
            Get
                Return New GraphicsConfig With {.BackColor = System.Drawing.Color.White, .CorrectColorForBackgroundColor = True}
            End Get
        End Property

        Public Shared ReadOnly Property WhiteBackground As GraphicsConfig
            Get
                Return New GraphicsConfig With {.BackColor = System.Drawing.Color.White}
            End Get
        End Property

        Public Shared ReadOnly Property BlackBackgroundCorrectForBackColor As GraphicsConfig
            Get
                Return New GraphicsConfig With {.BackColor = System.Drawing.Color.Black, .CorrectColorForBackgroundColor = True}
            End Get
        End Property

        ''' <summary>The colour drawn for an entity colour on this background.</summary>
        Public Function GetDrawColor(c As WW.Cad.Model.Entities.EntityColor) As System.Drawing.Color
            Dim col = c.ToColor()
            If CorrectColorForBackgroundColor Then
                Dim d = System.Math.Abs(CInt(col.R) - BackColor.R) + System.Math.Abs(CInt(col.G) - BackColor.G) + System.Math.Abs(CInt(col.B) - BackColor.B)
                If d < 96 Then Return If(BackColor.GetBrightness() > 0.5, System.Drawing.Color.Black, System.Drawing.Color.White)
            End If
            Return col
        End Function
    End Class
End Namespace
