' Stand-in for DevComponents.DotNetBar.Rendering.LinearGradientColorTable: a colour or a two-colour gradient of a colour table.
Namespace DevComponents.DotNetBar.Rendering
    Public Class LinearGradientColorTable
        Public Property Start As System.Drawing.Color
        Public Property [End] As System.Drawing.Color
        Public Property GradientAngle As Integer = 90

        Public Sub New()
        End Sub

        Public Sub New(color As System.Drawing.Color)
            Me.New(color, color)
        End Sub

        Public Sub New(start As System.Drawing.Color, [end] As System.Drawing.Color)
            Me.Start = start
            Me.End = [end]
        End Sub
    End Class
End Namespace
