' Stand-in for DevComponents.Editors.DoubleInput: a text box holding a Double; Value reads/writes the text (DisplayFormat), kept at least MinValue; the designers' BeginInit/EndInit do nothing.
Namespace DevComponents.Editors
    Public Class DoubleInput
        Inherits System.Windows.Forms.TextBox
        Implements System.ComponentModel.ISupportInitialize

        Public ReadOnly Property BackgroundStyle As New DevComponents.DotNetBar.ElementStyle
        Public ReadOnly Property ButtonFreeText As New DevComponents.DotNetBar.Controls.InputButtonSettings(Me, New System.Windows.Forms.Button)
        Public Property DisplayFormat As String = ""
        Public Property Increment As Double = 1
        Public Property MinValue As Double = Double.MinValue
        Public Property AutoSelectAll As Boolean
        Public Property DisabledBackColor As System.Drawing.Color
        Public Property WatermarkText As String = ""
        Public Property WatermarkFont As System.Drawing.Font
        Public Property WatermarkBehavior As DevComponents.DotNetBar.eWatermarkBehavior

        Public Property Value As Double
            Get
                Dim v As Double
                If Not Double.TryParse(Text, v) Then Return Math.Max(0, MinValue)
                Return Math.Max(v, MinValue)
            End Get
            Set(value As Double)
                Text = Math.Max(value, MinValue).ToString(DisplayFormat)
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
