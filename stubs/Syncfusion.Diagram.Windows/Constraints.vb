' Stand-in for Syncfusion.Windows.Forms.Diagram.Constraints: what the controller lets the user do.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Enum Constraints
        None
        [Default]
    End Enum
End Namespace
