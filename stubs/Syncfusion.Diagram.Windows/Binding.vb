' Stand-in for Syncfusion.Windows.Forms.Diagram.Binding: the data binding of a diagram (which fields give ids, parents and labels).
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class Binding
        Public Property DefaultConnector As Object
        Public Property DefaultNode As Object
        Public Property Diagram As Object
        Public Property Id As String
        Public Property ParentId As String
        Public Property Label As System.Collections.Generic.List(Of String)
    End Class
End Namespace
