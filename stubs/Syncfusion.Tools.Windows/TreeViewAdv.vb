' Stand-in for Syncfusion.Windows.Forms.Tools.TreeViewAdv: a TreeView of TreeNodeAdv nodes with check boxes; AfterCheck tells the node checked.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TreeViewAdv
        Inherits System.Windows.Forms.TreeView
        Implements System.ComponentModel.ISupportInitialize

        Public Shadows Event AfterCheck As EventHandler(Of TreeNodeAdvEventArgs)
        Public ReadOnly Property BaseStylePairs As New List(Of StyleNamePair)
        Public ReadOnly Property HelpTextControl As New TreeViewAdvLabel
        Public ReadOnly Property ToolTipControl As New TreeViewAdvLabel
        Public ReadOnly Property ThemeStyle As New TreeViewAdvThemeStyle
        Public Property BeforeTouchSize As System.Drawing.Size
        Public Property BorderColor As System.Drawing.Color
        Public Property InactiveSelectedNodeForeColor As System.Drawing.Color
        Public Property MetroColor As System.Drawing.Color
        Public Property SelectedNodeForeColor As System.Drawing.Color

        Public Property ShowCheckBoxes As Boolean
            Get
                Return CheckBoxes
            End Get
            Set(value As Boolean)
                CheckBoxes = value
            End Set
        End Property

        Protected Overrides Sub OnAfterCheck(e As System.Windows.Forms.TreeViewEventArgs)
            MyBase.OnAfterCheck(e)
            RaiseEvent AfterCheck(Me, New TreeNodeAdvEventArgs(TryCast(e.Node, TreeNodeAdv)))
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
