' Stands in for Charting.ElementPosition: where an element sits, in percent of its container (Auto when not set).
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class ElementPosition
        Private _x, _y, _w, _h As Single
        Friend Auto As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(x As Single, y As Single, width As Single, height As Single)
            _x = x : _y = y : _w = width : _h = height : Auto = False
        End Sub

        Public Property X As Single
            Get
                Return _x
            End Get
            Set(value As Single)
                _x = value : Auto = False
            End Set
        End Property
        Public Property Y As Single
            Get
                Return _y
            End Get
            Set(value As Single)
                _y = value : Auto = False
            End Set
        End Property
        Public Property Width As Single
            Get
                Return _w
            End Get
            Set(value As Single)
                _w = value : Auto = False
            End Set
        End Property
        Public Property Height As Single
            Get
                Return _h
            End Get
            Set(value As Single)
                _h = value : Auto = False
            End Set
        End Property

        ' The rectangle inside a container, in the container's pixels.
        Friend Function ToRectangle(container As RectangleF) As RectangleF
            Return New RectangleF(container.X + container.Width * _x / 100.0F, container.Y + container.Height * _y / 100.0F,
                                  container.Width * _w / 100.0F, container.Height * _h / 100.0F)
        End Function
    End Class
End Namespace
