' Stand-in for Syncfusion.Windows.Forms.Tools.ToolTipInfo: the header and body text a SuperToolTip shows.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class ToolTipInfo
        Public ReadOnly Property Header As New ToolTipItem
        Public ReadOnly Property Body As New ToolTipItem
        Public ReadOnly Property Footer As New ToolTipItem
        Public Property BorderColor As System.Drawing.Color
        Public Property Separator As Boolean
        Public Property BackColor As System.Drawing.Color
    End Class
End Namespace
