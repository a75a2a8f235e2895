' Stand-in for Syncfusion.Windows.Forms.Diagram.NodeMouseEventHandler: a handler of the diagram's node mouse events.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Delegate Sub NodeMouseEventHandler(ByVal evtArgs As NodeMouseEventArgs)
End Namespace
