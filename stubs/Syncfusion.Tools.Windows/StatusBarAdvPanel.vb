' Stand-in for Syncfusion.Windows.Forms.Tools.StatusBarAdvPanel: a text panel of a StatusBarAdv.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class StatusBarAdvPanel
        Inherits System.Windows.Forms.Label
        Public Property Border3DStyle As System.Windows.Forms.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Public Sub New()
            TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        End Sub
    End Class
End Namespace
