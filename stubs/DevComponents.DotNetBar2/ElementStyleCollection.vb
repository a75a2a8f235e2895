' Stand-in for DevComponents.DotNetBar.ElementStyleCollection: the named styles of a control, also found by name.
Namespace DevComponents.DotNetBar
    Public Class ElementStyleCollection
        Inherits System.Collections.ObjectModel.Collection(Of ElementStyle)

        Default Public Overloads ReadOnly Property Item(name As String) As ElementStyle
            Get
                Return Me.FirstOrDefault(Function(s) s.Name = name)
            End Get
        End Property
    End Class
End Namespace
