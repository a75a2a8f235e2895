' Stand-in for Syncfusion.Windows.Forms.ImageMouseDownEventArgs: the caption image shown, which a handler may change.
Namespace Syncfusion.Windows.Forms
    Public Class ImageMouseDownEventArgs
        Inherits EventArgs
        Public Property Image As System.Drawing.Image
    End Class
End Namespace
