' Stand-in for Syncfusion.Windows.Forms.Tools.GroupBarItem: one section of a GroupBar: a header text and the control it shows (Client).
Namespace Syncfusion.Windows.Forms.Tools
    Public Class GroupBarItem
        Inherits System.ComponentModel.Component

        Public Property Text As String
        Public Property Client As System.Windows.Forms.Control
        Public Property Font As System.Drawing.Font
        Public Property BackColor As System.Drawing.Color
        ' A hidden item gets no header in its bar.
        Public Property Visible As Boolean = True
    End Class
End Namespace
