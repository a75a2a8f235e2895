' Stand-in for DevComponents.DotNetBar.ListBoxAdv: a list of items shown one under the other, each as a check box when CheckBoxesVisible; a check raises ItemCheck.
Namespace DevComponents.DotNetBar
    Public Class ListBoxAdv
        Inherits System.Windows.Forms.FlowLayoutPanel

        Public ReadOnly Property Items As New System.Collections.ObjectModel.ObservableCollection(Of ListBoxItem)
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property CheckBoxesVisible As Boolean
        Public Property CheckStateMember As String
        Public Property ContainerControlProcessDialogKey As Boolean
        Public Property DragDropSupport As Boolean
        Public Property LicenseKey As String
        Public Property ItemHeight As Integer
        Public Property ItemSpacing As Integer = 1
        Public Property SelectionMode As eSelectionMode
        Public Property Style As eDotNetBarStyle
        ' The list scrolls by itself: there is no separate horizontal scroll bar.
        Public ReadOnly Property HScrollBar As System.Windows.Forms.ScrollBar

        Public Event ItemCheck As EventHandler(Of ListBoxAdvItemCheckEventArgs)

        Public Sub New()
            FlowDirection = System.Windows.Forms.FlowDirection.TopDown
            WrapContents = False
            AddHandler Items.CollectionChanged, Sub() Mostra()
        End Sub

        Public ReadOnly Property CheckedItems As List(Of ListBoxItem)
            Get
                Return Items.Where(Function(i) i.CheckState = System.Windows.Forms.CheckState.Checked).ToList()
            End Get
        End Property

        Public Sub SetItemCheckState(index As Integer, state As System.Windows.Forms.CheckState)
            DirectCast(Controls(index), System.Windows.Forms.CheckBox).CheckState = state
        End Sub

        Private Sub Mostra()
            Controls.Clear()
            For Each i In Items
                Dim item As ListBoxItem = i
                Dim c As New System.Windows.Forms.CheckBox With {.Text = item.Text, .AutoSize = True, .CheckState = item.CheckState,
                    .Appearance = If(CheckBoxesVisible, System.Windows.Forms.Appearance.Normal, System.Windows.Forms.Appearance.Button),
                    .Margin = New System.Windows.Forms.Padding(3, ItemSpacing, 3, ItemSpacing)}
                AddHandler c.CheckStateChanged, Sub()
                                                    item.CheckState = c.CheckState
                                                    RaiseEvent ItemCheck(Me, New ListBoxAdvItemCheckEventArgs(item, eEventSource.Mouse))
                                                End Sub
                Controls.Add(c)
                item.Size = c.PreferredSize
            Next
        End Sub
    End Class
End Namespace
