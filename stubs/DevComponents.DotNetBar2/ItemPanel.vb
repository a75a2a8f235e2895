' Stand-in for DevComponents.DotNetBar.ItemPanel: a panel that shows its items (buttons as image buttons) in rows.
Namespace DevComponents.DotNetBar
    Public Class ItemPanel
        Inherits System.Windows.Forms.FlowLayoutPanel

        Public ReadOnly Property Items As New SubItemsCollection()
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property ContainerControlProcessDialogKey As Boolean
        Public Property DragDropSupport As Boolean
        Public Property ItemSpacing As Integer
        Public Property LicenseKey As String

        Public Property FitButtonsToContainerWidth As Boolean
        Public Property Style As eDotNetBarStyle

        Public Property LayoutOrientation As eOrientation
            Get
                Return If(FlowDirection = System.Windows.Forms.FlowDirection.TopDown, eOrientation.Vertical, eOrientation.Horizontal)
            End Get
            Set(value As eOrientation)
                FlowDirection = If(value = eOrientation.Vertical, System.Windows.Forms.FlowDirection.TopDown, System.Windows.Forms.FlowDirection.LeftToRight)
                WrapContents = value <> eOrientation.Vertical
            End Set
        End Property

        Public ReadOnly Property VScrollBar As System.Windows.Forms.VScrollProperties
            Get
                Return VerticalScroll
            End Get
        End Property

        Public Sub BeginUpdate()
            SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            ResumeLayout(True)
        End Sub

        Public Property MultiLine As Boolean
            Get
                Return WrapContents
            End Get
            Set(value As Boolean)
                WrapContents = value
            End Set
        End Property

        Public Sub New()
            AutoScroll = True
            AddHandler Items.Changed, Sub() ShowItems()
        End Sub

        Private Sub ShowItems()
            Controls.Clear()
            For Each i As BaseItem In Items
                Dim item As BaseItem = i
                Dim b As New System.Windows.Forms.Button With {.Text = i.Text, .Visible = i.Visible, .Margin = New System.Windows.Forms.Padding(ItemSpacing)}
                Dim bi = TryCast(i, ButtonItem)
                If bi IsNot Nothing AndAlso bi.Image IsNot Nothing Then b.Image = bi.Image : b.Size = bi.Image.Size + New System.Drawing.Size(8, 8)
                AddHandler b.Click, Sub() item.RaiseClick()
                Controls.Add(b)
            Next
        End Sub

        Public Sub RecalcLayout()
            PerformLayout()
        End Sub

        Public Property FadeEffect As Boolean
        Public Property TouchEnabled As Boolean

        ' Kept as set: whether items stretch to the panel's width.
        Public Property ResizeItemsToFit As Boolean

        ' Scrolls the panel so the control of the item (or of the top-level item holding it) shows.
        Public Sub EnsureVisible(item As BaseItem)
            For k = 0 To Math.Min(Items.Count, Controls.Count) - 1
                Dim top As BaseItem = Items(k)
                If top Is item OrElse top.SubItems.Contains(item) Then ScrollControlIntoView(Controls(k)) : Exit For
            Next
        End Sub

        ' Kept as set: how the items of a row line up (named by 021's structure window).
        Public Property HorizontalItemAlignment As eHorizontalItemsAlignment

        ' The item picked in the panel (the main window's print list selects the one matching the text typed): a button
        ' item shows it checked, the one before unchecked.
        Private _selectedItem As BaseItem
        Public Property SelectedItem As BaseItem
            Get
                Return _selectedItem
            End Get
            Set(value As BaseItem)
                If TypeOf _selectedItem Is ButtonItem Then CType(_selectedItem, ButtonItem).Checked = False
                _selectedItem = value
                If TypeOf value Is ButtonItem Then CType(value, ButtonItem).Checked = True
            End Set
        End Property
    End Class
End Namespace
