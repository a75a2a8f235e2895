' Stand-in for DevComponents.DotNetBar.TextBoxItem (continued): the width of its box and the font of its watermark
Namespace DevComponents.DotNetBar
    Partial Public Class TextBoxItem
        Public Property WatermarkFont As System.Drawing.Font

        Public Property TextBoxWidth As Integer
            Get
                Return TextBox.Width
            End Get
            Set(value As Integer)
                TextBox.Width = value
            End Set
        End Property
    End Class
End Namespace
