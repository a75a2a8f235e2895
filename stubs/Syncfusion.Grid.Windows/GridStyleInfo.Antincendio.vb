' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo (continued): the list a combo-box cell chooses from, kept with the style.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridStyleInfo
        Public Property DataSource As Object
        Public Property ValueMember As String = ""
        Public Property DisplayMember As String = ""
    End Class
End Namespace
