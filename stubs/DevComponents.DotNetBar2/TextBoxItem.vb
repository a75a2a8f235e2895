' Stand-in for DevComponents.DotNetBar.TextBoxItem: a text box item of a bar; its TextBox holds the text.
Namespace DevComponents.DotNetBar
    Partial Public Class TextBoxItem
        Inherits BaseItem

        Public ReadOnly Property TextBox As New Controls.TextBoxX
        Public Event ButtonCustomClick As EventHandler
        Public Event KeyDown As System.Windows.Forms.KeyEventHandler

        Public Sub New()
            AddHandler TextBox.ButtonCustomClick, Sub(s, e) RaiseEvent ButtonCustomClick(Me, e)
            AddHandler TextBox.KeyDown, Sub(s, e) RaiseEvent KeyDown(Me, e)
        End Sub
        Public Property WatermarkColor As System.Drawing.Color
        Public Property WatermarkBehavior As eWatermarkBehavior

        Public ReadOnly Property ButtonCustom As Controls.InputButtonSettings
            Get
                Return TextBox.ButtonCustom
            End Get
        End Property

        Public Property ControlText As String
            Get
                Return TextBox.Text
            End Get
            Set(value As String)
                TextBox.Text = value
            End Set
        End Property

        Public Function Focus() As Boolean
            Return TextBox.Focus()
        End Function
    End Class
End Namespace
