' Stand-in for Syncfusion.Windows.Forms.Diagram.Controls.Diagram: the control that draws its model's nodes in the order they were
' appended, marks the selected ones, and raises the EventSink's node events from the mouse (enter/leave on move, click on any button
' press, double-click).
Namespace Syncfusion.Windows.Forms.Diagram.Controls
    Public Class Diagram
        Inherits Syncfusion.Windows.Forms.ScrollControl
        Implements System.ComponentModel.ISupportInitialize

        Private _model As Model
        Private _hot As Node
        Private ReadOnly _controller As New DiagramController()
        Private ReadOnly _eventSink As New EventSink()
        Private ReadOnly _view As View

        Public Sub New()
            _view = New View(Me) With {.Controller = _controller}
            SetStyle(System.Windows.Forms.ControlStyles.AllPaintingInWmPaint Or System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer Or System.Windows.Forms.ControlStyles.ResizeRedraw Or System.Windows.Forms.ControlStyles.UserPaint, True)
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Binding As Binding
        Public Property EnableTouchMode As Boolean
        Public Property LayoutManager As Object
        Public Property ScrollVirtualBounds As System.Drawing.RectangleF
        Public Property SmartSizeBox As Boolean
        Public Property ShowRulers As Boolean
        Public Property ScrollGranularity As Single = 1
        Public Property DefaultContextMenuEnabled As Boolean = True
        Public ReadOnly Property HorizontalRuler As New Ruler()
        Public ReadOnly Property VerticalRuler As New Ruler()

        Public ReadOnly Property Controller As DiagramController
            Get
                Return _controller
            End Get
        End Property

        Public ReadOnly Property View As View
            Get
                Return _view
            End Get
        End Property

        Public ReadOnly Property EventSink As EventSink
            Get
                Return _eventSink
            End Get
        End Property

        Public Property Model As Model
            Get
                Return _model
            End Get
            Set(ByVal value As Model)
                If _model IsNot Nothing Then RemoveHandler _model.Changed, AddressOf Model_Changed
                _model = value
                If _model IsNot Nothing Then AddHandler _model.Changed, AddressOf Model_Changed
                Invalidate()
            End Set
        End Property

        Private Sub Model_Changed(ByVal sender As Object, ByVal e As EventArgs)
            _hot = Nothing
            If Not IsUpdating Then Invalidate()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Friend Sub DrawModel(ByVal g As System.Drawing.Graphics, ByVal withSelection As Boolean)
            If _model Is Nothing Then Return
            g.SmoothingMode = _model.RenderingStyle.SmoothingMode
            g.InterpolationMode = _model.RenderingStyle.InterpolationMode
            Using b As New System.Drawing.SolidBrush(_model.BackgroundStyle.Color)
                g.FillRectangle(b, New System.Drawing.RectangleF(0, 0, Math.Max(Width, _model.DocumentSize.Width), Math.Max(Height, _model.DocumentSize.Height)))
            End Using
            For Each n As Node In _model.Children
                If n.Visible Then n.Draw(g)
            Next
            If withSelection Then
                Using p As New System.Drawing.Pen(System.Drawing.Color.DodgerBlue) With {.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash}
                    For Each n As Node In _controller.SelectionList
                        Dim r As System.Drawing.RectangleF = n.BoundingRectangle
                        r.Inflate(3, 3)
                        g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                    Next
                End Using
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            If IsUpdating Then Return
            e.Graphics.Clear(BackColor)
            DrawModel(e.Graphics, True)
        End Sub

        ''' <summary>The topmost shown node under a point, or Nothing.</summary>
        Public Function GetNodeAtPoint(ByVal p As System.Drawing.PointF) As Node
            If _model Is Nothing Then Return Nothing
            For i As Integer = _model.Children.Count - 1 To 0 Step -1
                Dim n As Node = _model.Children(i)
                If n.Visible AndAlso n.HitTest(p) Then Return n
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim n As Node = GetNodeAtPoint(e.Location)
            If n IsNot _hot Then
                If _hot IsNot Nothing Then _eventSink.OnNodeMouseLeave(_hot)
                _hot = n
                If n IsNot Nothing Then _eventSink.OnNodeMouseEnter(n)
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            If _hot IsNot Nothing Then
                Dim n As Node = _hot
                _hot = Nothing
                _eventSink.OnNodeMouseLeave(n)
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
            Dim n As Node = GetNodeAtPoint(e.Location)
            If n IsNot Nothing Then
                _eventSink.OnNodeClick(n)
                Invalidate()
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim n As Node = GetNodeAtPoint(e.Location)
            If n IsNot Nothing Then _eventSink.OnNodeDoubleClick(n)
        End Sub
    End Class
End Namespace
