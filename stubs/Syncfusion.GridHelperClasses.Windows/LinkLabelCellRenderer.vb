' Stand-in for Syncfusion.GridHelperClasses.LinkLabelCellRenderer: draws the cells of type "LinkLabelCell"; holds their link colours.
Namespace Syncfusion.GridHelperClasses
    Public Class LinkLabelCellRenderer
        Public Property ActiveLinkColor As System.Drawing.Color = System.Drawing.Color.Red
        Public Property VisitedLinkColor As System.Drawing.Color = System.Drawing.Color.Purple
        Public Property LinkColor As System.Drawing.Color = System.Drawing.Color.Blue
    End Class
End Namespace
