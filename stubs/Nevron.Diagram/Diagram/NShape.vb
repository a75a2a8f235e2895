' Stand-in for Nevron.Diagram.NShape: a 2D box or a 1D line across its bounds (from the bounds' location to the opposite corner), with ports, text, style and Tag; a 1D shape's plugs connect to ports of other shapes.
Namespace Nevron.Diagram
    Public Class NShape
        Inherits NDiagramElement
        Private ReadOnly mShapeType As ShapeType
        Private ReadOnly mPlugged As New List(Of NDynamicPort)
        Public Property Bounds As RectangleF
        Public Property Text As String
        Public Property Tag As Object
        <Xml.Serialization.XmlIgnore> Public Property Style As New GraphicsCore.NStyle
        <Xml.Serialization.XmlIgnore> Public ReadOnly Property Ports As New NPortCollection

        Public Sub New()
            Me.New(ShapeType.Shape2D, RectangleF.Empty)
        End Sub

        ''' <summary>A 2D shape gets a port at its centre, a 1D shape one at each end.</summary>
        Public Sub New(kind As ShapeType, bounds As RectangleF)
            mShapeType = kind
            Me.Bounds = bounds
            If kind = ShapeType.Shape1D Then
                Ports.Nodes.Add(New NDynamicPort(Me, 0, 0))
                Ports.Nodes.Add(New NDynamicPort(Me, 1, 1))
            Else
                Ports.Nodes.Add(New NDynamicPort(Me, 0.5F, 0.5F))
            End If
        End Sub

        Public ReadOnly Property ShapeType As ShapeType
            Get
                Return mShapeType
            End Get
        End Property

        ''' <summary>Plugs this (1D) shape into a port of another shape.</summary>
        Public Sub Connect(port As NDynamicPort)
            mPlugged.Add(port)
            port.Plugs.Add(Me)
        End Sub

        ''' <summary>The shapes whose ports this shape's plugs are in.</summary>
        Public Function GetShapesConnectedToPlugs() As Dom.NNodeList
            Return NodeList(mPlugged.Select(Function(p) p.Shape))
        End Function

        ''' <summary>The shapes plugged into this shape's ports.</summary>
        Public Function GetShapesConnectedToInwardPorts() As Dom.NNodeList
            Return NodeList(Ports.Nodes.Cast(Of NDynamicPort)().SelectMany(Function(p) p.Plugs))
        End Function

        Private Shared Function NodeList(shapes As IEnumerable(Of NShape)) As Dom.NNodeList
            Dim list As New Dom.NNodeList()
            list.AddRange(shapes.Distinct().ToArray())
            Return list
        End Function
    End Class
End Namespace
