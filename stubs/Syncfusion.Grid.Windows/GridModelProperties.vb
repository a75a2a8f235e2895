' Stand-in for Syncfusion.Windows.Forms.Grid.GridModelProperties: the grid-wide settings of a model.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridModelProperties
        Public Property RowHeaders As Boolean = True
        Public Property ColHeaders As Boolean = True
        Public Property Buttons3D As Boolean
        Public Property GridLineColor As System.Drawing.Color = System.Drawing.Color.Silver
        Public Property FixedLinesColor As System.Drawing.Color
        Public Property BackgroundColor As System.Drawing.Color
        Public Property PrintFrame As Boolean = True
        Public Property PrintHorzLines As Boolean = True
        Public Property PrintVertLines As Boolean = True
        Public Property ForceImmediateRepaint As Boolean = True
        Public Property MarkColHeader As Boolean = True
        Public Property MarkRowHeader As Boolean = True
    End Class
End Namespace
