' Stand-in for DevComponents.DotNetBar.ButtonX (continued): the sub-items' drop-down opened from code, fade look.
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonX
        Public Property FadeEffect As Boolean
        Private _expanded As Boolean
        Private _menuSubItems As System.Windows.Forms.ContextMenuStrip

        ' True drops down the sub-items as a menu below the button (as a click with AutoExpandOnClick); choosing one clicks that item.
        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                _expanded = value AndAlso SubItems.Count > 0
                If Not _expanded Then
                    If _menuSubItems IsNot Nothing Then _menuSubItems.Close()
                    Return
                End If
                RaiseEvent PopupShowing(Me, EventArgs.Empty)
                _menuSubItems = New System.Windows.Forms.ContextMenuStrip()
                For Each item As BaseItem In SubItems
                    Dim it As BaseItem = item
                    _menuSubItems.Items.Add(it.Text, Nothing, Sub() it.RaiseClick()).Visible = it.Visible
                Next
                AddHandler _menuSubItems.Closed, Sub() _expanded = False
                _menuSubItems.Show(Me, 0, Height)
            End Set
        End Property
    End Class
End Namespace
