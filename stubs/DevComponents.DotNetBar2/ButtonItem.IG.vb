' Stand-in for DevComponents.DotNetBar.ButtonItem (continued): a copy of the button (name, text, image, tag, state; not its handlers)
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonItem
        Public Function Clone() As Object
            Return New ButtonItem(Name, Text) With {.Image = Image, .ImageIndex = ImageIndex, .Tag = Tag, .Tooltip = Tooltip, .Enabled = Enabled, .Visible = Visible, .Checked = Checked, .BeginGroup = BeginGroup, .ButtonStyle = ButtonStyle}
        End Function
    End Class
End Namespace
