' Stand-in for Syncfusion.Windows.Forms.Grid.GridBaseStyle: a named base style of a grid and its settings.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridBaseStyle
        Public Property Name As String
        Public ReadOnly Property StyleInfo As New GridStyleInfo

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class
End Namespace
