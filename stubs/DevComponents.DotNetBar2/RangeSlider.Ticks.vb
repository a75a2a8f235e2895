' Stand-in for DevComponents.DotNetBar.Controls.RangeSlider (continued): the least width of the range (the other box
' moves to keep it), the step of the ticks (the boxes' increment), and the look of the range line and ticks (kept).
Namespace DevComponents.DotNetBar.Controls
    Partial Public Class RangeSlider
        Public Property RangeLineHeight As Integer
        Public Property RangeValueColor As System.Drawing.Color
        Public Property TicksPosition As eTicksPosition

        Private _minimumAbsoluteRange As Integer
        Private _tieniAttivo As Boolean
        Public Property MinimumAbsoluteRange As Integer
            Get
                Return _minimumAbsoluteRange
            End Get
            Set(value As Integer)
                _minimumAbsoluteRange = value
                If Not _tieniAttivo Then
                    _tieniAttivo = True
                    AddHandler _low.ValueChanged, AddressOf TieniRange
                    AddHandler _high.ValueChanged, AddressOf TieniRange
                End If
            End Set
        End Property

        Public Property TicksStep As Integer
            Get
                Return CInt(_low.Increment)
            End Get
            Set(value As Integer)
                _low.Increment = value
                _high.Increment = value
            End Set
        End Property

        ' The box the user moved stays; the other one makes room, as far as Minimum/Maximum allow.
        Private Sub TieniRange(sender As Object, e As EventArgs)
            RemoveHandler _low.ValueChanged, AddressOf TieniRange
            RemoveHandler _high.ValueChanged, AddressOf TieniRange
            If _high.Value - _low.Value < _minimumAbsoluteRange Then
                If sender Is _low Then
                    _high.Value = Math.Min(_high.Maximum, _low.Value + _minimumAbsoluteRange)
                Else
                    _low.Value = Math.Max(_low.Minimum, _high.Value - _minimumAbsoluteRange)
                End If
            End If
            AddHandler _low.ValueChanged, AddressOf TieniRange
            AddHandler _high.ValueChanged, AddressOf TieniRange
        End Sub
    End Class
End Namespace
