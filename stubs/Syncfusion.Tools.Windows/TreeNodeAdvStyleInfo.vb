' Stand-in for Syncfusion.Windows.Forms.Tools.TreeNodeAdvStyleInfo: how tree nodes are drawn (kept as set; the font and text colour are used).
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TreeNodeAdvStyleInfo
        Public Property CheckBoxTickThickness As Integer
        Public Property CheckColor As System.Drawing.Color
        Public Property EnsureDefaultOptionedChild As Boolean
        Public Property Font As System.Drawing.Font
        Public Property IntermediateCheckColor As System.Drawing.Color
        Public Property OptionButtonColor As System.Drawing.Color
        Public Property SelectedOptionButtonColor As System.Drawing.Color
        Public Property ShowCheckBox As Boolean
        Public Property TextColor As System.Drawing.Color
    End Class
End Namespace
