' Stand-in for Syncfusion.Windows.Forms.Diagram.View: how the diagram control shows its model (background, grid, page border, zoom,
' selection) and the export of the drawing to any Graphics.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class View
        Private ReadOnly _diagram As Controls.Diagram

        Friend Sub New(ByVal diagram As Controls.Diagram)
            _diagram = diagram
        End Sub

        Public Property ClientRectangle As System.Drawing.Rectangle
        Public Property Controller As DiagramController
        Public Property ScrollVirtualBounds As System.Drawing.RectangleF
        Public Property ZoomType As ZoomType
        Public Property BackgroundColor As System.Drawing.Color = System.Drawing.Color.White
        Public ReadOnly Property Grid As New ViewGrid()
        Public ReadOnly Property PageBorderStyle As New PageBorderStyle()
        Public ReadOnly Property HandleRenderer As New HandleRenderer()
        Public Property Magnification As Single = 100

        Public ReadOnly Property SelectionList As System.Collections.Generic.List(Of Node)
            Get
                Return If(Controller, _diagram.Controller).SelectionList
            End Get
        End Property

        Public Sub ZoomToActual()
            Magnification = 100
            _diagram.Invalidate()
        End Sub

        ''' <summary>Draws the model (background and nodes, without selection marks) on g.</summary>
        Public Sub ExportDiagramToGraphics(ByVal g As System.Drawing.Graphics)
            _diagram.DrawModel(g, False)
        End Sub
    End Class
End Namespace
