' Stand-in for DevComponents.DotNetBar.ButtonItem: a button of a bar or menu.
Namespace DevComponents.DotNetBar
    Public Class ButtonItem
        Inherits BaseItem

        Public Property AutoDisposeImages As Boolean
        Public Property AutoExpandOnClick As Boolean
        Public Property ColorTable As eButtonColor
        Public Property ForeColor As System.Drawing.Color
        Public Property ImagePaddingHorizontal As Integer
        Public Property ImagePaddingVertical As Integer
        Public Property PopupAnimation As ePopupAnimation
        Public Property RibbonWordWrap As Boolean = True
        Public Property Stretch As Boolean
        Public Property Style As eDotNetBarStyle
        Public Property HotTrackingStyle As eHotTrackingStyle

        Public Property Image As System.Drawing.Image
        Public Property Checked As Boolean
        Public Property ImageIndex As Integer = -1
        Public Property ImagePosition As eImagePosition
        Public Property ImageFixedSize As System.Drawing.Size
        Public Property ButtonStyle As eButtonStyle
        Public Property Cursor As System.Windows.Forms.Cursor
        Public Property SubItemsExpandWidth As Integer
        Public Property ShowSubItems As Boolean = True
        Public Property BeginGroup As Boolean
        Public Property AutoCheckOnClick As Boolean

        ' An item with AutoCheckOnClick toggles Checked on each click.
        Protected Overrides Sub OnClick(e As EventArgs)
            If AutoCheckOnClick Then Checked = Not Checked
            MyBase.OnClick(e)
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(name As String, text As String)
            Me.Name = name
            Me.Text = text
        End Sub
    End Class
End Namespace
