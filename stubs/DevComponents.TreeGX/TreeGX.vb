' Stand-in for DevComponents.Tree.TreeGX: a scrolling control that lays out its nodes as a diagram (each node's children in a column to its
' right, the node centred on them), draws boxes, text and connectors through its node renderer, zooms, selects a node on click and raises
' the node mouse events.
Namespace DevComponents.Tree
    Public Class TreeGX
        Inherits System.Windows.Forms.ScrollableControl
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly _nodes As New NodeCollection()
        Private ReadOnly _styles As New ElementStyleCollection()
        Private ReadOnly _defaultRenderer As New Display.NodeSystemRenderer()
        Private _zoom As Single = 1
        Private _updating As Integer
        Private _treeSize As System.Drawing.Size
        Private _hot As Node

        Public Event NodeClick As EventHandler(Of TreeGXNodeMouseEventArgs)
        Public Event NodeMouseEnter As EventHandler(Of TreeGXNodeMouseEventArgs)
        Public Event NodeMouseLeave As EventHandler(Of TreeGXNodeMouseEventArgs)

        Public Sub New()
            SetStyle(System.Windows.Forms.ControlStyles.AllPaintingInWmPaint Or System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer Or System.Windows.Forms.ControlStyles.ResizeRedraw Or System.Windows.Forms.ControlStyles.UserPaint, True)
            BackColor = System.Drawing.Color.White
            AutoScroll = True
        End Sub

        Public ReadOnly Property Nodes As NodeCollection
            Get
                Return _nodes
            End Get
        End Property

        Public ReadOnly Property Styles As ElementStyleCollection
            Get
                Return _styles
            End Get
        End Property

        Public Property SelectedNode As Node
        Public Property NodeStyle As ElementStyle
        Public Property NodesConnector As NodeConnector
        Public Property RootConnector As NodeConnector
        Public Property NodeRenderer As Display.NodeSystemRenderer
        Public Property RenderMode As eNodeRenderMode
        Public Property LayoutType As eNodeLayout
        Public Property NodeHorizontalSpacing As Integer = 16
        Public Property NodeVerticalSpacing As Integer = 8
        Public Property SelectionBoxSize As Integer = 1
        Public Property SelectionBoxBorderColor As System.Drawing.Color = System.Drawing.Color.Red
        Public Property SuspendPaint As Boolean
        Public Property PathSeparator As String = "\"
        Public Property LicenseKey As String
        Public Property ColorSchemeStyle As eColorSchemeStyle
        Public Property CommandBackColorGradientAngle As Integer
        Public Property CommandMouseOverBackColor2SchemePart As eColorSchemePart
        Public Property CommandMouseOverBackColorGradientAngle As Integer
        Public Property ExpandBorderColorSchemePart As eColorSchemePart
        Public Property ExpandButtonType As eExpandButtonType
        Public Property ExpandLineColorSchemePart As eColorSchemePart

        Public Property Zoom As Single
            Get
                Return _zoom
            End Get
            Set(ByVal value As Single)
                _zoom = Math.Max(0.05F, value)
                RecalcLayout()
            End Set
        End Property

        ''' <summary>The size of the laid-out tree, before zoom.</summary>
        Public ReadOnly Property TreeSize As System.Drawing.Size
            Get
                RecalcLayout()
                Return _treeSize
            End Get
        End Property

        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            If _updating > 0 Then _updating -= 1
            If _updating = 0 Then RecalcLayout()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Private Function Renderer() As Display.NodeSystemRenderer
            If RenderMode = eNodeRenderMode.Custom AndAlso NodeRenderer IsNot Nothing Then Return NodeRenderer
            Return _defaultRenderer
        End Function

        Private Function StyleOf(ByVal n As Node) As ElementStyle
            Return If(n.Style, NodeStyle)
        End Function

        Private Sub RecalcLayout()
            Using bmp As New System.Drawing.Bitmap(1, 1), g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                Dim y As Integer = 0
                Dim w As Integer = 0
                For Each n As Node In _nodes
                    Dim h As Integer = LayoutNode(g, n, 0, y, w)
                    y += h + NodeVerticalSpacing
                Next
                _treeSize = New System.Drawing.Size(w, Math.Max(0, y - NodeVerticalSpacing))
            End Using
            AutoScrollMinSize = New System.Drawing.Size(CInt(_treeSize.Width * _zoom), CInt(_treeSize.Height * _zoom))
            Invalidate()
        End Sub

        ' Places n at x with its subtree starting at top; returns the subtree height and widens right to the rightmost edge.
        Private Function LayoutNode(ByVal g As System.Drawing.Graphics, ByVal n As Node, ByVal x As Integer, ByVal top As Integer, ByRef right As Integer) As Integer
            Dim st As ElementStyle = StyleOf(n)
            Dim f As System.Drawing.Font = If(st Is Nothing OrElse st.Font Is Nothing, Me.Font, st.Font)
            Dim sz As System.Drawing.SizeF = g.MeasureString(If(n.Text, ""), f)
            Dim nw As Integer = CInt(Math.Ceiling(sz.Width)) + If(st Is Nothing, 4, st.PaddingLeft + st.PaddingRight)
            Dim nh As Integer = CInt(Math.Ceiling(sz.Height)) + If(st Is Nothing, 4, st.PaddingTop + st.PaddingBottom)
            right = Math.Max(right, x + nw)
            Dim childrenHeight As Integer = 0
            If n.Expanded AndAlso n.Nodes.Count > 0 Then
                Dim cy As Integer = top
                For Each c As Node In n.Nodes
                    cy += LayoutNode(g, c, x + nw + NodeHorizontalSpacing, cy, right) + NodeVerticalSpacing
                Next
                childrenHeight = cy - top - NodeVerticalSpacing
            End If
            Dim h As Integer = Math.Max(nh, childrenHeight)
            n.Bounds = New System.Drawing.Rectangle(x, top + (h - nh) \ 2, nw, nh)
            Return h
        End Function

        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            If SuspendPaint OrElse _updating > 0 Then Return
            Dim g As System.Drawing.Graphics = e.Graphics
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            g.ScaleTransform(_zoom, _zoom)
            For Each n As Node In _nodes
                PaintNode(g, n)
            Next
        End Sub

        Private Sub PaintNode(ByVal g As System.Drawing.Graphics, ByVal n As Node)
            Dim r As Display.NodeSystemRenderer = Renderer()
            If n.Expanded Then
                For Each c As Node In n.Nodes
                    r.DrawConnector(New Display.ConnectorRendererEventArgs(g, n, c, NodesConnector))
                Next
            End If
            Dim st As ElementStyle = StyleOf(n)
            r.DrawNodeBackground(New Display.NodeRendererEventArgs(g, n, n.Bounds, st))
            Dim cell As System.Drawing.Rectangle = n.Bounds
            If st IsNot Nothing Then cell = New System.Drawing.Rectangle(cell.Left + st.PaddingLeft, cell.Top + st.PaddingTop, cell.Width - st.PaddingLeft - st.PaddingRight, cell.Height - st.PaddingTop - st.PaddingBottom)
            r.DrawCellText(New Display.NodeCellRendererEventArgs(g, n, cell, st))
            If n Is SelectedNode Then
                Using p As New System.Drawing.Pen(SelectionBoxBorderColor, SelectionBoxSize)
                    g.DrawRectangle(p, n.Bounds)
                End Using
            End If
            If n.Expanded Then
                For Each c As Node In n.Nodes
                    PaintNode(g, c)
                Next
            End If
        End Sub

        ''' <summary>The node under a point of the control, or Nothing.</summary>
        Public Function GetNodeAt(ByVal x As Integer, ByVal y As Integer) As Node
            Dim p As New System.Drawing.Point(CInt((x - AutoScrollPosition.X) / _zoom), CInt((y - AutoScrollPosition.Y) / _zoom))
            Return FindAt(_nodes, p)
        End Function

        Private Shared Function FindAt(ByVal list As NodeCollection, ByVal p As System.Drawing.Point) As Node
            For Each n As Node In list
                If n.Bounds.Contains(p) Then Return n
                If n.Expanded Then
                    Dim c As Node = FindAt(n.Nodes, p)
                    If c IsNot Nothing Then Return c
                End If
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                Dim n As Node = GetNodeAt(e.X, e.Y)
                SelectedNode = If(n IsNot Nothing AndAlso n.Selectable, n, Nothing)
                Invalidate()
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim n As Node = GetNodeAt(e.X, e.Y)
            If n IsNot Nothing Then RaiseEvent NodeClick(Me, New TreeGXNodeMouseEventArgs(n, e.Button, e.Clicks, e.X, e.Y))
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim n As Node = GetNodeAt(e.X, e.Y)
            If n IsNot _hot Then
                If _hot IsNot Nothing Then RaiseEvent NodeMouseLeave(Me, New TreeGXNodeMouseEventArgs(_hot, e.Button, 0, e.X, e.Y))
                _hot = n
                If n IsNot Nothing Then RaiseEvent NodeMouseEnter(Me, New TreeGXNodeMouseEventArgs(n, e.Button, 0, e.X, e.Y))
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            If _hot IsNot Nothing Then
                RaiseEvent NodeMouseLeave(Me, New TreeGXNodeMouseEventArgs(_hot, System.Windows.Forms.MouseButtons.None, 0, 0, 0))
                _hot = Nothing
            End If
        End Sub
    End Class
End Namespace
