' Stand-in for Syncfusion.Windows.Forms.ImageMouseEnterEventArgs: the caption image shown, which a handler may change.
Namespace Syncfusion.Windows.Forms
    Public Class ImageMouseEnterEventArgs
        Inherits EventArgs
        Public Property Image As System.Drawing.Image
    End Class
End Namespace
