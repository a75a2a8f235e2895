' Stand-in for Syncfusion.Windows.Forms.Diagram.AlignmentType: how the model aligns its nodes.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Enum AlignmentType
        Left
        Center
        Right
    End Enum
End Namespace
