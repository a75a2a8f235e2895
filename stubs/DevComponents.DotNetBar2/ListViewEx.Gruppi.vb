' Stand-in for DevComponents.DotNetBar.Controls.ListViewEx (continued): its groups, through ListViewExGroupCollection, which
' takes the groups a localizable designer reads from its resources as working groups (see there).
Namespace DevComponents.DotNetBar.Controls
    Partial Public Class ListViewEx
        Private _gruppi As ListViewExGroupCollection

        Public Shadows ReadOnly Property Groups As ListViewExGroupCollection
            Get
                If _gruppi Is Nothing Then _gruppi = New ListViewExGroupCollection(MyBase.Groups)
                Return _gruppi
            End Get
        End Property
    End Class
End Namespace
