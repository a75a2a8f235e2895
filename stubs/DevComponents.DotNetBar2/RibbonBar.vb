' Stand-in for DevComponents.DotNetBar.RibbonBar: a bar that shows its items (buttons, labels, hosted controls) in a row;
' docked beside other bars in a ribbon's panel, in columns as tall as the panel (as a ribbon stacks its small buttons);
' its title (Text) is drawn in a strip under its items.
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
        Private titoloVisibile As Boolean = True
        Public Property TitleVisible As Boolean
            Get
                Return titoloVisibile
            End Get
            Set(value As Boolean)
                titoloVisibile = value
                MostraTitolo()
            End Set
        End Property
        Public Property VerticalItemAlignment As eVerticalItemsAlignment
        Public Property HorizontalItemAlignment As eHorizontalItemsAlignment
        Public Property Images As System.Windows.Forms.ImageList

        Public Sub New()
            WrapContents = False
            AddHandler Items.Changed, Sub() ShowItems()
        End Sub

        ' Bars side by side (docked left or right) fill the panel's height column by column, so that they all fit its width.
        Protected Overrides Sub OnDockChanged(e As EventArgs)
            MyBase.OnDockChanged(e)
            Dim affiancata = Dock = System.Windows.Forms.DockStyle.Left OrElse Dock = System.Windows.Forms.DockStyle.Right
            FlowDirection = If(affiancata, System.Windows.Forms.FlowDirection.TopDown, System.Windows.Forms.FlowDirection.LeftToRight)
            WrapContents = affiancata
        End Sub

        ' the height of the title's strip (0: no title shown)
        Friend ReadOnly Property AltezzaTitolo As Integer
            Get
                Return If(titoloVisibile AndAlso Not String.IsNullOrEmpty(Text), Font.Height + 4, 0)
            End Get
        End Property

        ' the items keep out of the title's strip at the bottom
        Private Sub MostraTitolo()
            Padding = New System.Windows.Forms.Padding(Padding.Left, Padding.Top, Padding.Right, AltezzaTitolo)
            Invalidate()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            MostraTitolo()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            MostraTitolo()
        End Sub

        ' the title in the colours and font of its TitleStyle where the code sets them
        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            Dim t = AltezzaTitolo
            If t = 0 Then Return
            Dim striscia As New System.Drawing.Rectangle(0, Height - t, Width, t)
            If Not TitleStyle.BackColor.IsEmpty Then
                Using fondo As New System.Drawing.SolidBrush(TitleStyle.BackColor)
                    e.Graphics.FillRectangle(fondo, striscia)
                End Using
            End If
            Using penna As New System.Drawing.Pen(System.Drawing.SystemColors.ControlDark)
                e.Graphics.DrawLine(penna, Width - 1, 2, Width - 1, Height - 1)
            End Using
            Dim colore = If(TitleStyle.TextColor.IsEmpty, ForeColor, TitleStyle.TextColor)
            System.Windows.Forms.TextRenderer.DrawText(e.Graphics, Text, If(TitleStyle.Font, Font), striscia, colore, System.Windows.Forms.TextFormatFlags.HorizontalCenter Or System.Windows.Forms.TextFormatFlags.VerticalCenter Or System.Windows.Forms.TextFormatFlags.EndEllipsis)
        End Sub

        ' Builds one control per item: a button for a ButtonItem, a label for a LabelItem, the hosted control of a ControlContainerItem.
        Private Sub ShowItems()
            Controls.Clear()
            mostrati.Clear()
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
                Dim b As New System.Windows.Forms.Button With {.Text = item.Didascalia(), .Tag = item, .Image = img, .AutoSize = True, .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText}
                ' a button with sub-items opens them as a menu under it
                AddHandler b.Click, Sub()
                                        item.RaiseClick()
                                        If bi.SubItems.Count > 0 Then bi.PopupMenu(b.PointToScreen(New System.Drawing.Point(0, b.Height)))
                                    End Sub
                c = b
            ElseIf TypeOf item Is CheckBoxItem Then
                ' a check box that follows the item's state and changes it when clicked
                Dim ci As CheckBoxItem = DirectCast(item, CheckBoxItem)
                Dim cb As New System.Windows.Forms.CheckBox With {.Text = item.Text, .AutoSize = True, .Tag = item, .AutoCheck = False, .Checked = ci.Checked}
                AddHandler cb.Click, Sub() ci.CliccatoDallUtente()
                AddHandler ci.CheckedChanged, Sub() cb.Checked = ci.Checked
                c = cb
            Else
                c = New System.Windows.Forms.Label With {.Text = item.Text, .AutoSize = True, .Tag = item}
                If TypeOf item Is LabelItem Then AddHandler c.DoubleClick, Sub() DirectCast(item, LabelItem).RaiseDoubleClick()
            End If
            c.Visible = item.Visible
            c.Enabled = item.Enabled
            Controls.Add(c)
            mostrati(item) = c
            RemoveHandler item.Cambiato, AddressOf ItemCambiato
            AddHandler item.Cambiato, AddressOf ItemCambiato
        End Sub

        ' the control shown for each item follows the item's text, visibility and enabled state set later
        Private ReadOnly mostrati As New Dictionary(Of BaseItem, System.Windows.Forms.Control)

        Private Sub ItemCambiato(sender As Object, e As EventArgs)
            Dim item = DirectCast(sender, BaseItem)
            Dim c As System.Windows.Forms.Control = Nothing
            If Not mostrati.TryGetValue(item, c) Then Return
            c.Visible = item.Visible
            c.Enabled = item.Enabled
            If c.Tag Is item Then c.Text = If(TypeOf c Is System.Windows.Forms.Button, item.Didascalia(), item.Text)
        End Sub
    End Class
End Namespace
