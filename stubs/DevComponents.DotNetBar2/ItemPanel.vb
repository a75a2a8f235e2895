' Stand-in for DevComponents.DotNetBar.ItemPanel: a panel that shows its items (buttons as image buttons, a markup text as its words) in rows.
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
                Controls.Add(ItemControl(i))
            Next
        End Sub

        ' A button for an item; an item container (017's archive tiles) a row of its items' buttons.
        Private Function ItemControl(item As BaseItem) As System.Windows.Forms.Control
            If TypeOf item Is ItemContainer Then
                Dim riga As New System.Windows.Forms.FlowLayoutPanel With {.AutoSize = True, .MaximumSize = New System.Drawing.Size(DirectCast(item, ItemContainer).FixedSize.Width, 0)}
                For Each s As BaseItem In item.SubItems
                    riga.Controls.Add(ItemControl(s))
                Next
                Return riga
            End If
            ' a dock container (the main window's recent files: a file's button) its sub-items side by side
            If TypeOf item Is ItemDockContainer Then
                Dim fila As New System.Windows.Forms.FlowLayoutPanel With {.AutoSize = True}
                For Each s As BaseItem In item.SubItems
                    fila.Controls.Add(ItemControl(s))
                Next
                Return fila
            End If
            Dim b As New System.Windows.Forms.Button With {.Text = Caption(item), .Visible = item.Visible, .Margin = New System.Windows.Forms.Padding(ItemSpacing)}
            Dim bi = TryCast(item, ButtonItem)
            If bi IsNot Nothing AndAlso bi.Image IsNot Nothing Then b.Image = bi.Image : b.Size = bi.Image.Size + New System.Drawing.Size(8, 8)
            ' an item with a text shows it beside its image
            If bi IsNot Nothing AndAlso bi.Image IsNot Nothing AndAlso Not String.IsNullOrEmpty(b.Text) Then b.AutoSize = True : b.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
            ' a text without an image (a label item) takes the room it needs (a button too low for its font shows no text)
            If b.Image Is Nothing AndAlso Not String.IsNullOrEmpty(b.Text) Then b.AutoSize = True
            If TypeOf item Is Metro.MetroTileItem Then b.AutoSize = True
            AddHandler b.Click, Sub() item.RaiseClick()
            Return b
        End Function

        ' A tile is captioned by its title where it has no text; a markup text by its words (tags left out, <br/> a new line).
        Private Shared Function Caption(item As BaseItem) As String
            Dim tile = TryCast(item, Metro.MetroTileItem)
            If String.IsNullOrEmpty(item.Text) AndAlso tile IsNot Nothing Then Return tile.TitleText
            If item.Text Is Nothing OrElse Not item.Text.Contains("<") Then Return item.Text
            Dim testo = System.Text.RegularExpressions.Regex.Replace(item.Text, "<br\s*/?>", vbLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return System.Net.WebUtility.HtmlDecode(System.Text.RegularExpressions.Regex.Replace(testo, "<[^>]+>", ""))
        End Function

        ' The designer fills a container after adding it and the window gives the tiles their titles later: the panel shows
        ' its items anew as it is shown.
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then ShowItems()
        End Sub

        ' As it is put in a new place (a group bar shows its sections' panels by moving them in): shown anew too.
        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            If Parent IsNot Nothing Then ShowItems()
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
