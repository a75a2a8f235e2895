' Stand-in for DevComponents.DotNetBar.SliderItem: a bar item that keeps a value between Minimum and Maximum, moved
' by Step with its decrease/increase buttons.
Namespace DevComponents.DotNetBar
    Public Class SliderItem
        Inherits BaseItem

        Public Property Minimum As Integer = 0
        Public Property Maximum As Integer = 100
        Public Property [Step] As Integer = 1
        Public Property LabelVisible As Boolean = True
        Public Property LabelPosition As eSliderLabelPosition
        Public Property TextColor As System.Drawing.Color
        Public Property Width As Integer

        Private pValue As Integer

        Public Event ValueChanged As EventHandler
        Public Event IncreaseButtonClick As EventHandler
        Public Event DecreaseButtonClick As EventHandler
        Public Event MouseUp As System.Windows.Forms.MouseEventHandler

        Public Property Value As Integer
            Get
                Return pValue
            End Get
            Set(v As Integer)
                v = Math.Max(Minimum, Math.Min(Maximum, v))
                If v = pValue Then Return
                pValue = v
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ' Moves the value by the given amount, as the slider's buttons do.
        Public Sub Increment(amount As Integer)
            Value = pValue + amount
            If amount > 0 Then
                RaiseEvent IncreaseButtonClick(Me, EventArgs.Empty)
            ElseIf amount < 0 Then
                RaiseEvent DecreaseButtonClick(Me, EventArgs.Empty)
            End If
            RaiseEvent MouseUp(Me, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
        End Sub
    End Class
End Namespace
