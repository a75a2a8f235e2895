' Stand-in for the help-text and tooltip labels of a Syncfusion TreeViewAdv: a label with a theme name.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TreeViewAdvLabel
        Inherits System.Windows.Forms.Label

        Public Property BaseThemeName As String
    End Class
End Namespace
