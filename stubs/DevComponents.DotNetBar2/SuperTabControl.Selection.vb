' Stand-in for DevComponents.DotNetBar.SuperTabControl (continued): the selected tab, moving between tabs with the Changing/Changed events, and the strip's look.
Namespace DevComponents.DotNetBar
    Partial Public Class SuperTabControl
        Implements System.ComponentModel.ISupportInitialize

        Private _selected As SuperTabItem

        Public Event SelectedTabChanging As EventHandler(Of SuperTabStripSelectedTabChangingEventArgs)
        Public Event SelectedTabChanged As EventHandler(Of SuperTabStripSelectedTabChangedEventArgs)

        Public ReadOnly Property ControlBox As New SuperTabControlBox()
        Public Property ReorderTabsEnabled As Boolean
        Public Property TabStyle As eSuperTabStyle
        Public Property TabAlignment As eTabStripAlignment
        Public Property TabFont As System.Drawing.Font
        Public Property SelectedTabFont As System.Drawing.Font
        Public Property TabHorizontalSpacing As Integer
        Public Property TabVerticalSpacing As Integer
        Public Property ItemPadding As New SuperTabItemPadding
        Public Property FixedTabSize As System.Drawing.Size

        ' The tab whose panel is in front; setting it asks SelectedTabChanging first, which may cancel.
        Public Property SelectedTab As SuperTabItem
            Get
                Return _selected
            End Get
            Set(value As SuperTabItem)
                If value Is _selected Then Return
                Dim old = _selected
                Dim a As New SuperTabStripSelectedTabChangingEventArgs(old, value)
                RaiseEvent SelectedTabChanging(Me, a)
                If a.Cancel Then Return
                _selected = value
                If value IsNot Nothing AndAlso value.AttachedControl IsNot Nothing Then value.AttachedControl.BringToFront()
                RaiseEvent SelectedTabChanged(Me, New SuperTabStripSelectedTabChangedEventArgs(old, value))
            End Set
        End Property

        Public Property SelectedTabIndex As Integer
            Get
                Return If(_selected Is Nothing, -1, Tabs.IndexOf(_selected))
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < Tabs.Count Then SelectedTab = TryCast(Tabs(value), SuperTabItem)
            End Set
        End Property

        Public Function SelectNextTab() As Boolean
            Return MoveTab(1)
        End Function

        Public Function SelectPreviousTab() As Boolean
            Return MoveTab(-1)
        End Function

        Private Function MoveTab(stepBy As Integer) As Boolean
            Dim i = SelectedTabIndex + stepBy
            If i < 0 OrElse i >= Tabs.Count Then Return False
            SelectedTabIndex = i
            Return SelectedTabIndex = i
        End Function

        ' Tab texts may come after the tabs (from resources): the strip is drawn again when the control is shown; a strip on the left or right runs top-down.
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            If TabAlignment = eTabStripAlignment.Left OrElse TabAlignment = eTabStripAlignment.Right Then
                strip.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
                strip.Dock = System.Windows.Forms.DockStyle.Fill
            End If
            ShowTabs()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
