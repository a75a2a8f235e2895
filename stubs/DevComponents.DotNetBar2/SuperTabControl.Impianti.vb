' Stand-in for DevComponents.DotNetBar.SuperTabControl (continued): the tab strips look and the selected tab by index
Namespace DevComponents.DotNetBar
    Partial Public Class SuperTabControl
        Public Property ReorderTabsEnabled As Boolean
        Public Property TabAlignment As eTabStripAlignment
        Public Property TabHorizontalSpacing As Integer
        Public Property TabVerticalSpacing As Integer
        Public Property TabStyle As eSuperTabStyle
        Public ReadOnly Property ControlBox As New SuperTabControlBox

        Public Property SelectedTabIndex As Integer
            Get
                Return _selectedIndex
            End Get
            Set(value As Integer)
                Seleziona(value)
            End Set
        End Property
        Private _selectedIndex As Integer
    End Class
End Namespace
