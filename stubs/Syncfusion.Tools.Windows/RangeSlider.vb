' Stand-in for Syncfusion.Windows.Forms.Tools.RangeSlider: two numeric boxes holding the chosen range (SliderMin, SliderMax) between Minimum and Maximum.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class RangeSlider
        Inherits System.Windows.Forms.Control

        Private ReadOnly _low As New System.Windows.Forms.NumericUpDown With {.Dock = System.Windows.Forms.DockStyle.Left, .Width = 90}
        Private ReadOnly _high As New System.Windows.Forms.NumericUpDown With {.Dock = System.Windows.Forms.DockStyle.Right, .Width = 90}

        Public Event ValueChanged As System.EventHandler

        Public Property BeforeTouchSize As System.Drawing.Size
        Public Property HighlightedThumbColor As System.Drawing.Color
        Public Property PushedThumbColor As System.Drawing.Color
        Public Property TickColor As System.Drawing.Color
        Public Property LabelOrientation As System.Windows.Forms.Orientation
        Public Property ShowLabels As Boolean
        Public Property ThemeName As String

        Public Sub New()
            Maximum = 100
            Controls.Add(_low)
            Controls.Add(_high)
            AddHandler _low.ValueChanged, Sub(s, e) RaiseEvent ValueChanged(Me, e)
            AddHandler _high.ValueChanged, Sub(s, e) RaiseEvent ValueChanged(Me, e)
        End Sub

        Public Property Minimum As Integer
            Get
                Return CInt(_low.Minimum)
            End Get
            Set(value As Integer)
                _low.Minimum = value
                _high.Minimum = value
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return CInt(_high.Maximum)
            End Get
            Set(value As Integer)
                _low.Maximum = value
                _high.Maximum = value
            End Set
        End Property

        Public Property SliderMin As Integer
            Get
                Return CInt(_low.Value)
            End Get
            Set(value As Integer)
                _low.Value = Math.Max(_low.Minimum, Math.Min(_low.Maximum, value))
            End Set
        End Property

        Public Property SliderMax As Integer
            Get
                Return CInt(_high.Value)
            End Get
            Set(value As Integer)
                _high.Value = Math.Max(_high.Minimum, Math.Min(_high.Maximum, value))
            End Set
        End Property

        ' The step of the boxes' arrows.
        Public Property TickFrequency As Integer
            Get
                Return CInt(_low.Increment)
            End Get
            Set(value As Integer)
                _low.Increment = value
                _high.Increment = value
            End Set
        End Property
    End Class
End Namespace
