' Stand-in for DevComponents.DotNetBar.Controls.RangeSlider: two numeric boxes holding a range (low, high) between Minimum and Maximum.
Namespace DevComponents.DotNetBar.Controls
    Partial Public Class RangeSlider
        Inherits System.Windows.Forms.Control

        Public Event ValueChanged As EventHandler
        Public Property FocusCuesEnabled As Boolean
        Public Property RangeTooltipFormat As String
        Public Property Style As eDotNetBarStyle
        Public ReadOnly Property BackgroundStyle As New ElementStyle

        Private ReadOnly _low As New System.Windows.Forms.NumericUpDown With {.Dock = System.Windows.Forms.DockStyle.Left, .Width = 50}
        Private ReadOnly _high As New System.Windows.Forms.NumericUpDown With {.Dock = System.Windows.Forms.DockStyle.Right, .Width = 50}

        Public Sub New()
            Maximum = 100
            Controls.Add(_low)
            Controls.Add(_high)
            AddHandler _low.ValueChanged, AddressOf OnBoxChanged
            AddHandler _high.ValueChanged, AddressOf OnBoxChanged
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

        Public Property Value As RangeValue
            Get
                Return New RangeValue(CInt(_low.Value), CInt(_high.Value))
            End Get
            Set(v As RangeValue)
                _low.Value = Math.Max(_low.Minimum, Math.Min(_low.Maximum, v.Min))
                _high.Value = Math.Max(_high.Minimum, Math.Min(_high.Maximum, v.Max))
            End Set
        End Property

        Private Sub OnBoxChanged(sender As Object, e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub
    End Class
End Namespace
