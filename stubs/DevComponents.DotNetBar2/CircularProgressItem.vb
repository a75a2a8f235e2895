' Stand-in for DevComponents.DotNetBar.CircularProgressItem: a progress item of a bar: Value between Minimum and Maximum.
Namespace DevComponents.DotNetBar
    Public Class CircularProgressItem
        Inherits BaseItem

        Private _value As Integer

        Public Property Minimum As Integer
        Public Property Maximum As Integer = 100

        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(v As Integer)
                _value = System.Math.Max(Minimum, System.Math.Min(Maximum, v))
            End Set
        End Property

        ''' <summary>Redraws the control showing the item.</summary>
        Public Sub Refresh()
            TryCast(ContainerControl, System.Windows.Forms.Control)?.Refresh()
        End Sub
    End Class
End Namespace
