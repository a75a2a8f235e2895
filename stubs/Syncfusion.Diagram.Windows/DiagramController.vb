' Stand-in for Syncfusion.Windows.Forms.Diagram.DiagramController: what the user may do on the diagram, and the selected nodes.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class DiagramController
        Private ReadOnly _selection As New System.Collections.Generic.List(Of Node)

        Public Property Constraint As Constraints
        Public Property DefaultConnectorTool As ConnectorTool
        Public Property PasteOffset As System.Drawing.SizeF
        Public Property InPlaceEditing As Boolean = True

        Public ReadOnly Property SelectionList As System.Collections.Generic.List(Of Node)
            Get
                Return _selection
            End Get
        End Property
    End Class
End Namespace
