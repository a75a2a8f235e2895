' Stands in for Syncfusion.Windows.Forms.Chart.MinMaxInfo: an axis range (min, max, interval between labels).
Namespace Syncfusion.Windows.Forms.Chart
    Public Class MinMaxInfo
        Private _min, _max, _interval As Double
        ''' <summary>True once a caller set a value: the axis then keeps this range instead of fitting the data.</summary>
        Friend IsSet As Boolean

        Public Sub New()
        End Sub

        Public Sub New(min As Double, max As Double, interval As Double)
            _min = min : _max = max : _interval = interval
            IsSet = True
        End Sub

        Public Property Min As Double
            Get
                Return _min
            End Get
            Set(value As Double)
                _min = value : IsSet = True
            End Set
        End Property

        Public Property Max As Double
            Get
                Return _max
            End Get
            Set(value As Double)
                _max = value : IsSet = True
            End Set
        End Property

        Public Property Interval As Double
            Get
                Return _interval
            End Get
            Set(value As Double)
                _interval = value : IsSet = True
            End Set
        End Property
    End Class
End Namespace
