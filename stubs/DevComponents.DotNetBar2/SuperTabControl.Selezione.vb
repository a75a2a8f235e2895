' Stand-in for DevComponents.DotNetBar.SuperTabControl (continued): choosing a tab raises SelectedTabChanging (which may cancel) and SelectedTabChanged, and brings its panel to the front.
Namespace DevComponents.DotNetBar
    Partial Public Class SuperTabControl
        Public Event SelectedTabChanging As EventHandler(Of SuperTabStripSelectedTabChangingEventArgs)
        Public Event SelectedTabChanged As EventHandler(Of SuperTabStripSelectedTabChangedEventArgs)
        Public Property TabFont As System.Drawing.Font
        Public Property SelectedTabFont As System.Drawing.Font
        Public Property ItemPadding As New SuperTabItemPadding
        Public Property FixedTabSize As System.Drawing.Size
        Public Property HorizontalText As Boolean = True

        Public Property SelectedTab As SuperTabItem
            Get
                Return TryCast(If(_selectedIndex >= 0 AndAlso _selectedIndex < Tabs.Count, Tabs(_selectedIndex), Nothing), SuperTabItem)
            End Get
            Set(value As SuperTabItem)
                SelectedTabIndex = Tabs.IndexOf(value)
            End Set
        End Property

        Private Sub Seleziona(index As Integer)
            Dim vecchia As SuperTabItem = SelectedTab
            Dim nuova = TryCast(If(index >= 0 AndAlso index < Tabs.Count, Tabs(index), Nothing), SuperTabItem)
            If nuova IsNot vecchia Then
                Dim e As New SuperTabStripSelectedTabChangingEventArgs(vecchia, nuova)
                RaiseEvent SelectedTabChanging(Me, e)
                If e.Cancel Then Exit Sub
            End If
            _selectedIndex = index
            If nuova IsNot Nothing AndAlso nuova.AttachedControl IsNot Nothing Then nuova.AttachedControl.BringToFront()
            If nuova IsNot vecchia Then RaiseEvent SelectedTabChanged(Me, New SuperTabStripSelectedTabChangedEventArgs(vecchia, nuova))
        End Sub
    End Class
End Namespace
