' Stand-in for TXTextControl.SaveSettings: options of a save (none is needed by the callers).
Namespace TXTextControl
    Public Class SaveSettings
    End Class
End Namespace
