' Stand-in for Syncfusion.Windows.Forms.Tools.StyleNamePair: a named node style of a TreeViewAdv.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class StyleNamePair
        Public ReadOnly Property Name As String
        Public ReadOnly Property Style As TreeNodeAdvStyleInfo

        Public Sub New(name As String, style As TreeNodeAdvStyleInfo)
            Me.Name = name
            Me.Style = style
        End Sub
    End Class
End Namespace
