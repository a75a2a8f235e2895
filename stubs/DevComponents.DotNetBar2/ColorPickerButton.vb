' Stand-in for DevComponents.DotNetBar.ColorPickerButton: a button that opens the colour dialog and keeps the colour picked.
Namespace DevComponents.DotNetBar
    Public Class ColorPickerButton
        Inherits ButtonX

        Private _color As System.Drawing.Color

        Public Event SelectedColorChanged As EventHandler

        Public Property AutoExpandOnClick As Boolean
        Public Property FadeEffect As Boolean
        Public Property ThemeAware As Boolean
        Public Property SelectedColorImageRectangle As System.Drawing.Rectangle

        Public Property SelectedColor As System.Drawing.Color
            Get
                Return _color
            End Get
            Set(value As System.Drawing.Color)
                If value = _color Then Return
                _color = value
                BackColor = If(value.IsEmpty, System.Drawing.SystemColors.Control, System.Drawing.Color.FromArgb(255, value))
                RaiseEvent SelectedColorChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Using d As New System.Windows.Forms.ColorDialog With {.Color = SelectedColor}
                If d.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then SelectedColor = d.Color
            End Using
        End Sub
    End Class
End Namespace
