' Stand-in for DevComponents.DotNetBar.SwitchButtonItem: an on/off item; setting Value raises ValueChanged.
Namespace DevComponents.DotNetBar
    Public Class SwitchButtonItem
        Inherits BaseItem

        Public Property BorderColor As System.Drawing.Color
        Public Property OffBackColor As System.Drawing.Color
        Public Property OffTextColor As System.Drawing.Color
        Public Property OnBackColor As System.Drawing.Color
        Public Property OnTextColor As System.Drawing.Color
        Public Property SwitchBackColor As System.Drawing.Color
        Public Property SwitchBorderColor As System.Drawing.Color
        Public Property TextColor As System.Drawing.Color
        Public Property ButtonHeight As Integer
        Public Property ButtonWidth As Integer
        Public Property SwitchWidth As Integer
        Public Property SwitchFont As System.Drawing.Font
        ''' <summary>The space around the text (a class, so the designer sets its sides one by one).</summary>
        Public ReadOnly Property TextPadding As New Margini

        ''' <summary>The four sides of a space (the library's Padding class; nested here so it does not clash with the Windows Forms Padding in files importing both namespaces).</summary>
        Public Class Margini
            Public Property Left As Integer
            Public Property Right As Integer
            Public Property Top As Integer
            Public Property Bottom As Integer
        End Class
        Public Event ValueChanged As EventHandler
        Private _value As Boolean

        Public Property Value As Boolean
            Get
                Return _value
            End Get
            Set(v As Boolean)
                If v = _value Then Return
                _value = v
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            Value = Not Value
            MyBase.OnClick(e)
        End Sub
    End Class
End Namespace
