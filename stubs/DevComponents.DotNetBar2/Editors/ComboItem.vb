' Stand-in for DevComponents.Editors.ComboItem: an entry of a ComboBoxEx; the combo shows its Text.
Namespace DevComponents.Editors
    Public Class ComboItem
        Inherits System.ComponentModel.Component

        Public Property Text As String = ""
        Public Property Value As Object
        Public Property Tag As Object
        Public Property FontSize As Single
        Public Property ForeColor As System.Drawing.Color
        Public Property FontStyle As System.Drawing.FontStyle
        Public Property FontName As String = ""
        Public Property TextLineAlignment As System.Drawing.StringAlignment
        Public Property BackColor As System.Drawing.Color

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class
End Namespace
