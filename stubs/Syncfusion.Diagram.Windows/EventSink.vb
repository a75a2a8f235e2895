' Stand-in for Syncfusion.Windows.Forms.Diagram.EventSink: the diagram's node events (the control raises them from the mouse).
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class EventSink
        Public Event NodeMouseEnter As NodeMouseEventHandler
        Public Event NodeMouseLeave As NodeMouseEventHandler
        Public Event NodeClick As NodeMouseEventHandler
        Public Event NodeDoubleClick As NodeMouseEventHandler

        Friend Sub OnNodeMouseEnter(ByVal n As Node)
            RaiseEvent NodeMouseEnter(New NodeMouseEventArgs(n))
        End Sub

        Friend Sub OnNodeMouseLeave(ByVal n As Node)
            RaiseEvent NodeMouseLeave(New NodeMouseEventArgs(n))
        End Sub

        Friend Sub OnNodeClick(ByVal n As Node)
            RaiseEvent NodeClick(New NodeMouseEventArgs(n))
        End Sub

        Friend Sub OnNodeDoubleClick(ByVal n As Node)
            RaiseEvent NodeDoubleClick(New NodeMouseEventArgs(n))
        End Sub
    End Class
End Namespace
