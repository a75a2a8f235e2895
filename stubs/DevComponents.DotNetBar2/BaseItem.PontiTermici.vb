' Stand-in for DevComponents.DotNetBar.BaseItem (continued): the item that holds this one (Nothing at the top level).
Namespace DevComponents.DotNetBar
    Partial Public Class BaseItem
        Public Property Parent As BaseItem

        ' an item put in SubItems is held by this one
        Public Sub New()
            AddHandler SubItems.Changed, Sub()
                                             For Each s As BaseItem In SubItems
                                                 s.Parent = Me
                                             Next
                                         End Sub
        End Sub
    End Class
End Namespace
