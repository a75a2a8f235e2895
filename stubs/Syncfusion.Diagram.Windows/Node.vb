' Stand-in for Syncfusion.Windows.Forms.Diagram.Node: a node of the diagram model, with its name, styles, layers and ports. Port 0 is the
' central port; ports added later follow it.
Namespace Syncfusion.Windows.Forms.Diagram
    Public MustInherit Class Node
        Private ReadOnly _ports As PortCollection
        Protected Bounds As System.Drawing.RectangleF

        Protected Sub New()
            _ports = New PortCollection(Me)
            _ports.Add(New ConnectionPoint() With {.Position = Position.Center, .Visible = False})
        End Sub

        Public Property Name As String = ""
        Public Property ToolTipText As String
        Public Property EnableCentralPort As Boolean
        Public ReadOnly Property LineStyle As New LineStyle()
        Public ReadOnly Property EditStyle As New EditStyle()
        Public ReadOnly Property ShadowStyle As New ShadowStyle()
        Public ReadOnly Property Layers As New System.Collections.Generic.List(Of Layer)

        ''' <summary>The model the node was appended to, or Nothing.</summary>
        Public Property Root As Model

        Public ReadOnly Property Ports As PortCollection
            Get
                Return _ports
            End Get
        End Property

        Public ReadOnly Property CentralPort As ConnectionPoint
            Get
                Return _ports(0)
            End Get
        End Property

        Public Overridable ReadOnly Property BoundingRectangle As System.Drawing.RectangleF
            Get
                Return Bounds
            End Get
        End Property

        ''' <summary>The centre of the node; setting it moves the node.</summary>
        Public Overridable Property PinPoint As System.Drawing.PointF
            Get
                Dim r As System.Drawing.RectangleF = BoundingRectangle
                Return New System.Drawing.PointF(r.Left + r.Width / 2, r.Top + r.Height / 2)
            End Get
            Set(ByVal value As System.Drawing.PointF)
                Bounds = New System.Drawing.RectangleF(value.X - Bounds.Width / 2, value.Y - Bounds.Height / 2, Bounds.Width, Bounds.Height)
            End Set
        End Property

        ''' <summary>The size of the node; setting it keeps the centre where it is.</summary>
        Public Overridable Property Size As System.Drawing.SizeF
            Get
                Return BoundingRectangle.Size
            End Get
            Set(ByVal value As System.Drawing.SizeF)
                Dim c As System.Drawing.PointF = PinPoint
                Bounds = New System.Drawing.RectangleF(c.X - value.Width / 2, c.Y - value.Height / 2, value.Width, value.Height)
            End Set
        End Property

        ''' <summary>True when the layers the node belongs to are all shown (a node in no layer is shown).</summary>
        Public ReadOnly Property Visible As Boolean
            Get
                For Each l As Layer In Layers
                    If Not l.Visible Then Return False
                Next
                Return True
            End Get
        End Property

        Public Overridable Function HitTest(ByVal p As System.Drawing.PointF) As Boolean
            Dim r As System.Drawing.RectangleF = BoundingRectangle
            r.Inflate(2, 2)
            Return r.Contains(p)
        End Function

        Public MustOverride Sub Draw(ByVal g As System.Drawing.Graphics)

        Protected Function CreatePen() As System.Drawing.Pen
            Dim p As New System.Drawing.Pen(LineStyle.LineColor, Math.Max(1.0F, LineStyle.LineWidth))
            If LineStyle.DashPattern IsNot Nothing AndAlso LineStyle.DashPattern.Length > 0 Then p.DashPattern = LineStyle.DashPattern
            Return p
        End Function

        Friend Shared Function ToPixels(ByVal value As Single, ByVal units As MeasureUnits) As Single
            Select Case units
                Case MeasureUnits.Point : Return value * 96.0F / 72.0F
                Case MeasureUnits.Inch : Return value * 96.0F
                Case MeasureUnits.Millimeter : Return value * 96.0F / 25.4F
                Case Else : Return value
            End Select
        End Function
    End Class
End Namespace
