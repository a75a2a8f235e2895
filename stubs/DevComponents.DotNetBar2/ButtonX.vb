' Stand-in for DevComponents.DotNetBar.ButtonX: a Windows Forms Button.
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonX
        Inherits System.Windows.Forms.Button

        Public Property Symbol As String = ""
        Public Property SymbolColor As System.Drawing.Color
        Public Property SymbolSize As Single
        Public Property SubItemsExpandWidth As Integer = 14
        Public Property Tooltip As String = ""

        Public Property Style As eDotNetBarStyle
        Private _colorTable As eButtonColor
        ' The White colour table draws the button white, whatever its BackColor.
        Public Property ColorTable As eButtonColor
            Get
                Return _colorTable
            End Get
            Set(value As eButtonColor)
                _colorTable = value
                If value = eButtonColor.White Then BackColor = System.Drawing.Color.White
            End Set
        End Property
        Public Property FocusCuesEnabled As Boolean
        Public Property ImageFixedSize As System.Drawing.Size
        Public Property PopupSide As ePopupSide
        Public Property HotTrackingStyle As eHotTrackingStyle
        Public Property TextColor As System.Drawing.Color
        Public Property TextAlignment As eButtonTextAlignment
        Public Property SymbolSet As eSymbolSet
        Public Property ImagePosition As eImagePosition
        Public Property HoverImage As System.Drawing.Image
        Public Property ShowSubItems As Boolean = True
        Public Property AutoExpandOnClick As Boolean
        Public ReadOnly Property SubItems As New SubItemsCollection()
        Public Property AutoCheckOnClick As Boolean
        Private _checked As Boolean

        Public Event CheckedChanged As EventHandler

        ''' <summary>A checked button shows pressed (flat, highlighted).</summary>
        Public Property FocusOnLeftMouseButtonDown As Boolean = True
        Private _shape As ShapeDescriptor

        ' The button takes the shape's outline as its region, at its size whenever that changes.
        Public Property Shape As ShapeDescriptor
            Get
                Return _shape
            End Get
            Set(value As ShapeDescriptor)
                _shape = value
                Region = If(value Is Nothing, Nothing, New System.Drawing.Region(value.GetShape(New System.Drawing.Rectangle(0, 0, Width, Height))))
            End Set
        End Property

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            If _shape IsNot Nothing Then Region = New System.Drawing.Region(_shape.GetShape(New System.Drawing.Rectangle(0, 0, Width, Height)))
        End Sub

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If value = _checked Then Return
                _checked = value
                FlatStyle = If(value, System.Windows.Forms.FlatStyle.Flat, System.Windows.Forms.FlatStyle.Standard)
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ' With AutoExpandOnClick, a click drops down the sub-items as a menu; choosing one clicks that item.
        Protected Overrides Sub OnClick(e As EventArgs)
            If AutoCheckOnClick Then Checked = Not Checked
            MyBase.OnClick(e)
            If Not AutoExpandOnClick OrElse SubItems.Count = 0 Then Return
            MostraSottoElementi()
        End Sub

        Private Sub MostraSottoElementi()
            RaiseEvent PopupShowing(Me, EventArgs.Empty)
            Dim menu As New System.Windows.Forms.ContextMenuStrip()
            For Each item As BaseItem In SubItems
                Dim it As BaseItem = item
                menu.Items.Add(it.Text, Nothing, Sub() it.RaiseClick()).Visible = it.Visible
            Next
            menu.Show(Me, 0, Height)
        End Sub

        ' Raised as the sub-items' menu is about to drop down (handlers may hide items).
        Public Event PopupShowing As EventHandler

        ''' <summary>A split button: the arrow part drops the sub-items down (here the whole button does, as on a click).</summary>
        Public Property SplitButton As Boolean


    End Class
End Namespace
