' Stand-in for Syncfusion.Windows.Forms.Diagram.Layer: a named layer nodes can belong to.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class Layer
        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Property Name As String
        Public Property Visible As Boolean = True
    End Class
End Namespace
