' Stand-in for Syncfusion.Windows.Forms.Tools.SelectionStateChangedEventArgs: the arguments of TreeNavigator.SelectionChanged (the navigator's SelectedItem tells which item).
Namespace Syncfusion.Windows.Forms.Tools
    Public Class SelectionStateChangedEventArgs
        Inherits System.EventArgs
    End Class
End Namespace
