' Stand-in for Syncfusion.Windows.Forms.Tools.TreeNavigator: a Windows Forms Panel listing its TreeMenuItems one under the other; a click on an item makes it the selected one (shown highlighted).
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TreeNavigator
        Inherits System.Windows.Forms.Panel

        ' the header the designer gives the navigator (its font); this stand-in draws no header row
        Public Class HeaderCollection
            Inherits NavigationHeader
        End Class

        Private ReadOnly _items As New ItemCollection(Me)
        Private _selected As TreeMenuItem

        Public Sub New()
            AutoScroll = True
        End Sub

        Public Property Header As HeaderCollection
        Public Property ShowHeader As Boolean
        Public Property ItemBackColor As System.Drawing.Color = System.Drawing.SystemColors.Control

        Public ReadOnly Property Items As ItemCollection
            Get
                Return _items
            End Get
        End Property

        Public Property SelectedItem As TreeMenuItem
            Get
                Return _selected
            End Get
            Set(value As TreeMenuItem)
                If _selected IsNot Nothing Then _selected.BackColor = ItemBackColor
                _selected = value
                If _selected IsNot Nothing Then _selected.BackColor = System.Drawing.SystemColors.Highlight
                RaiseEvent SelectionChanged(Me, New SelectionStateChangedEventArgs())
            End Set
        End Property

        Private Sub Item_Click(sender As Object, e As EventArgs)
            SelectedItem = DirectCast(sender, TreeMenuItem)
        End Sub

        ' raised when another item becomes the selected one
        Public Event SelectionChanged(sender As TreeNavigator, e As SelectionStateChangedEventArgs)

        Public Class ItemCollection
            Inherits System.Collections.ObjectModel.Collection(Of TreeMenuItem)

            Private ReadOnly _owner As TreeNavigator

            Friend Sub New(owner As TreeNavigator)
                _owner = owner
            End Sub

            Protected Overrides Sub InsertItem(index As Integer, item As TreeMenuItem)
                MyBase.InsertItem(index, item)
                item.Dock = System.Windows.Forms.DockStyle.Top
                item.BackColor = _owner.ItemBackColor
                AddHandler item.Click, AddressOf _owner.Item_Click
                _owner.Controls.Add(item)
                ' docked to the top, the last control added goes first: keep the list order
                _owner.Controls.SetChildIndex(item, 0)
            End Sub
        End Class

        ' named by 021 (results tables): the width of the border (kept as set)
        Public Property BorderThickness As Integer

        ' the header's settings (the designer casts its HeaderCollection to this to set the font)
        Public Class NavigationHeader
            Public Property Font As System.Drawing.Font
        End Class
    End Class
End Namespace
