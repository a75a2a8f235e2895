' Stand-in for Syncfusion.Windows.Forms.Diagram.ConnectionPointSize: how large a port is drawn.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Enum ConnectionPointSize
        XXSmall
        XSmall
        Small
        Medium
        Large
    End Enum
End Namespace
