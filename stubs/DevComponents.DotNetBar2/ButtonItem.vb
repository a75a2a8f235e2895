' Stand-in for DevComponents.DotNetBar.ButtonItem: a button of a bar or menu.
Namespace DevComponents.DotNetBar
    Public Class ButtonItem
        Inherits BaseItem

        Public Property Image As System.Drawing.Image
        Public Property Checked As Boolean

        Public Sub New()
        End Sub

        Public Sub New(name As String, text As String)
            Me.Name = name
            Me.Text = text
        End Sub
    End Class
End Namespace
