' Stand-in for Syncfusion.Windows.Forms.Grid.GridBorder: one side of a cell's border (style, colour, weight).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridBorder
        Public ReadOnly Property Style As GridBorderStyle
        Public ReadOnly Property Color As System.Drawing.Color
        Public ReadOnly Property Weight As GridBorderWeight

        Public Sub New(style As GridBorderStyle, Optional color As System.Drawing.Color = Nothing, Optional weight As GridBorderWeight = GridBorderWeight.Thin)
            Me.Style = style
            Me.Color = color
            Me.Weight = weight
        End Sub

        ' The border as text: "Standard" for the grid's default border, else style, colour and weight (named by 021's results window).
        Public ReadOnly Property Info As String
            Get
                If Style = GridBorderStyle.Standard Then Return "Standard"
                Return String.Format("{0}, {1}, {2}", Style, Color.Name, Weight)
            End Get
        End Property
    End Class
End Namespace
