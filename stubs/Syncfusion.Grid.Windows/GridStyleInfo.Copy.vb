' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo (continued): a style made from another cell's (its text and look)
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridStyleInfo
        Public Sub New()
        End Sub

        Public Sub New(style As GridStyleInfo)
            Text = style.Text
            _valore = style._valore
            CellType = style.CellType
            HorizontalAlignment = style.HorizontalAlignment
            VerticalAlignment = style.VerticalAlignment
            TextColor = style.TextColor
            BackColor = style.BackColor
            Interior = style.Interior
            Tag = style.Tag
            Format = style.Format
            _font = style._font
        End Sub
    End Class
End Namespace
