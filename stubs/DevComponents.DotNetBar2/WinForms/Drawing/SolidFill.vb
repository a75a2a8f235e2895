' Stand-in for DevComponents.WinForms.Drawing.SolidFill: a one-colour fill.
Namespace DevComponents.WinForms.Drawing
    Public Class SolidFill
        Public Property Color As System.Drawing.Color

        Public Sub New(color As System.Drawing.Color)
            Me.Color = color
        End Sub
    End Class
End Namespace
