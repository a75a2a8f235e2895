' Stand-in for Syncfusion.Windows.Forms.Diagram.Model: the diagram's document. It keeps its nodes in a list in the order they were
' appended (found by index or by name), its layers, and the page and drawing settings; EndUpdate tells the control to repaint.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class Model
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly _children As New System.Collections.Generic.List(Of Node)
        Private _updating As Integer

        Friend Event Changed As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Layers As New System.Collections.Generic.List(Of Layer)
        Public ReadOnly Property BackgroundStyle As New FillStyle()
        Public ReadOnly Property LineStyle As New LineStyle()
        Public ReadOnly Property ShadowStyle As New ShadowStyle()
        Public ReadOnly Property RenderingStyle As New RenderingStyle()
        Public ReadOnly Property DocumentScale As New PageScale()
        Public Property DocumentSize As New PageSize(827, 1169)
        Public Property LogicalSize As System.Drawing.SizeF
        Public Property MinimumSize As System.Drawing.SizeF
        Public Property Padding As System.Windows.Forms.Padding
        Public Property AlignmentType As AlignmentType
        Public Property SizeToContent As Boolean
        Public Property BoundaryConstraintsEnabled As Boolean = True
        Public Property LineBridgingEnabled As Boolean
        Public Property LineRoutingEnabled As Boolean

        Public ReadOnly Property ChildCount As Integer
            Get
                Return _children.Count
            End Get
        End Property

        Friend ReadOnly Property Children As System.Collections.Generic.List(Of Node)
            Get
                Return _children
            End Get
        End Property

        ''' <summary>Adds a node at the end and returns its index.</summary>
        Public Function AppendChild(ByVal child As Node) As Integer
            child.Root = Me
            _children.Add(child)
            OnChanged()
            Return _children.Count - 1
        End Function

        Public Function GetChild(ByVal index As Integer) As Node
            Return _children(index)
        End Function

        ''' <summary>The first node with that name, or Nothing.</summary>
        Public Function GetChildByName(ByVal name As String) As Node
            For Each n As Node In _children
                If n.Name = name Then Return n
            Next
            Return Nothing
        End Function

        ''' <summary>The index of a node, or -1 when it is not in the model.</summary>
        Public Function GetChildIndex(ByVal child As Node) As Integer
            If child Is Nothing Then Return -1
            Return _children.IndexOf(child)
        End Function

        Public Sub Clear()
            For Each n As Node In _children
                n.Root = Nothing
            Next
            _children.Clear()
            OnChanged()
        End Sub

        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            If _updating > 0 Then _updating -= 1
            OnChanged()
        End Sub

        Private Sub OnChanged()
            If _updating = 0 Then RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
