' Stand-in for Syncfusion.Windows.Forms.Tools.DoubleTextBox: a text box whose DoubleValue is the number its text holds.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class DoubleTextBox
        Inherits System.Windows.Forms.TextBox

        Public Property ThemeName As String
        Public Property BeforeTouchSize As System.Drawing.Size

        Public Property DoubleValue As Double
            Get
                Dim v As Double
                Double.TryParse(Text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, v)
                Return v
            End Get
            Set(value As Double)
                Text = value.ToString(System.Globalization.CultureInfo.CurrentCulture)
            End Set
        End Property
    End Class
End Namespace
