' Stand-in for DevComponents.DotNetBar.ButtonItem (continued): a copy of the button (name, text, image, tag, state), raising the original's Click
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonItem
        Public Function Clone() As Object
            Dim b As New ButtonItem(Name, Text) With {.Image = Image, .ImageIndex = ImageIndex, .Tag = Tag, .Tooltip = Tooltip, .Enabled = Enabled, .Visible = Visible, .Checked = Checked, .BeginGroup = BeginGroup, .ButtonStyle = ButtonStyle}
            AddHandler b.Click, Sub() RaiseClick()
            Return b
        End Function
    End Class
End Namespace
