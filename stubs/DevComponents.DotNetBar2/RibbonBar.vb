' Stand-in for DevComponents.DotNetBar.RibbonBar: a bar that shows its items (buttons, labels, hosted controls) in a row.
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonBar
        Inherits System.Windows.Forms.FlowLayoutPanel

        Public ReadOnly Property Items As New SubItemsCollection()
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property BackgroundMouseOverStyle As New ElementStyle
        Public ReadOnly Property TitleStyle As New ElementStyle
        Public ReadOnly Property TitleStyleMouseOver As New ElementStyle
        Public Property Style As eDotNetBarStyle
        Public Property AutoOverflowEnabled As Boolean
        Public Property ContainerControlProcessDialogKey As Boolean
        Public Property DragDropSupport As Boolean
        Public Property LicenseKey As String
        Public Property TitleVisible As Boolean = True
        Public Property VerticalItemAlignment As eVerticalItemsAlignment
        Public Property HorizontalItemAlignment As eHorizontalItemsAlignment
        Public Property Images As System.Windows.Forms.ImageList

        Public Sub New()
            WrapContents = False
            AddHandler Items.Changed, Sub() ShowItems()
        End Sub

        ' A button's caption: its item's text; an item shown by its icon alone (the icons are blank placeholders here) by its
        ' tooltip, else by its name without the lower-case prefix (cmdRegistra: Registra).
        Private Shared Function Caption(item As BaseItem) As String
            If Not String.IsNullOrEmpty(item.Text) OrElse TypeOf item IsNot ButtonItem Then Return item.Text
            If Not String.IsNullOrEmpty(item.Tooltip) Then Return item.Tooltip
            Return System.Text.RegularExpressions.Regex.Replace(If(item.Name, ""), "^[a-z]+(?=[A-Z])", "")
        End Function

        ' Builds one control per item: a button for a ButtonItem, a label for a LabelItem, the hosted control of a ControlContainerItem.
        Private Sub ShowItems()
            Controls.Clear()
            For Each i As BaseItem In Items
                AddItem(i)
            Next
        End Sub

        Private Sub AddItem(item As BaseItem)
            If TypeOf item Is ItemContainer Then
                For Each s As BaseItem In item.SubItems
                    AddItem(s)
                Next
                Return
            End If
            Dim c As System.Windows.Forms.Control
            If TypeOf item Is ControlContainerItem Then
                c = DirectCast(item, ControlContainerItem).Control
                If c Is Nothing Then Return
            ElseIf TypeOf item Is ComboBoxItem Then
                c = DirectCast(item, ComboBoxItem).ComboBoxEx
            ElseIf TypeOf item Is ButtonItem Then
                Dim bi As ButtonItem = DirectCast(item, ButtonItem)
                Dim img As System.Drawing.Image = bi.Image
                If img Is Nothing AndAlso Images IsNot Nothing AndAlso bi.ImageIndex >= 0 AndAlso bi.ImageIndex < Images.Images.Count Then img = Images.Images(bi.ImageIndex)
                Dim b As New System.Windows.Forms.Button With {.Text = Caption(item), .Tag = item, .Image = img, .AutoSize = True, .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText}
                AddHandler b.Click, Sub()
                                        item.RaiseClick()
                                        ' AutoExpandOnClick: the click opens the button's sub-items under it
                                        If bi.AutoExpandOnClick AndAlso bi.SubItems.Count > 0 Then bi.PopupMenu(b.PointToScreen(New System.Drawing.Point(0, b.Height)))
                                    End Sub
                c = b
            Else
                c = New System.Windows.Forms.Label With {.Text = item.Text, .AutoSize = True, .Tag = item}
                If TypeOf item Is LabelItem Then AddHandler c.DoubleClick, Sub() DirectCast(item, LabelItem).RaiseDoubleClick()
            End If
            c.Visible = item.Visible
            c.Enabled = item.Enabled
            Controls.Add(c)
        End Sub
    End Class
End Namespace
