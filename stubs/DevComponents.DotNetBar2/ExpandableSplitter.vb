' Stand-in for DevComponents.DotNetBar.ExpandableSplitter: a Windows Forms Splitter that can also collapse (hide) and expand its ExpandableControl.
Namespace DevComponents.DotNetBar
    Public Class ExpandableSplitter
        Inherits System.Windows.Forms.Splitter

        Private _expanded As Boolean = True

        Public Property ExpandableControl As System.Windows.Forms.Control
        Public Property Style As eSplitterStyle
        Public Property HotBackColor As System.Drawing.Color
        Public Property HotBackColorSchemePart As eColorSchemePart
        Public Property HotBackColor2 As System.Drawing.Color
        Public Property HotBackColor2SchemePart As eColorSchemePart
        Public Property BackColor2 As System.Drawing.Color
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property GripLightColor As System.Drawing.Color
        Public Property GripLightColorSchemePart As eColorSchemePart
        Public Property GripDarkColor As System.Drawing.Color
        Public Property GripDarkColorSchemePart As eColorSchemePart
        Public Property ExpandLineColor As System.Drawing.Color
        Public Property ExpandLineColorSchemePart As eColorSchemePart
        Public Property ExpandFillColor As System.Drawing.Color
        Public Property ExpandFillColorSchemePart As eColorSchemePart
        Public Property HotGripLightColor As System.Drawing.Color
        Public Property HotGripLightColorSchemePart As eColorSchemePart
        Public Property HotGripDarkColor As System.Drawing.Color
        Public Property HotGripDarkColorSchemePart As eColorSchemePart
        Public Property HotExpandLineColor As System.Drawing.Color
        Public Property HotExpandLineColorSchemePart As eColorSchemePart
        Public Property HotExpandFillColor As System.Drawing.Color
        Public Property HotExpandFillColorSchemePart As eColorSchemePart

        Public Event ExpandedChanged As EventHandler

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                If value = _expanded Then Return
                _expanded = value
                If ExpandableControl IsNot Nothing Then ExpandableControl.Visible = value
                RaiseEvent ExpandedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>A double click collapses or expands.</summary>
        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            Expanded = Not Expanded
        End Sub

        Public Property AnimationTime As Integer
    End Class
End Namespace
