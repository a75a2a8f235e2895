' Stand-in for Syncfusion.Windows.Forms.Tools.SelectionStateChangedEventArgs: the arguments of TreeNavigator.SelectionChanged (the callers read none of them).
Namespace Syncfusion.Windows.Forms.Tools
    Public Class SelectionStateChangedEventArgs
        Inherits EventArgs
    End Class
End Namespace
