' Stand-in for Syncfusion.Windows.Forms.Grid.GridBaseStylesMap: the base styles of a grid by name ("Standard", "Header", "Row Header", "Column Header").
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridBaseStylesMap
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, GridBaseStyle)

        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
            For Each n In {"Standard", "Header", "Row Header", "Column Header"}
                Add(New GridBaseStyle(n))
            Next
        End Sub

        ' A style named as one already there takes its place.
        Public Sub AddRange(styles As GridBaseStyle())
            For Each s In styles
                If Contains(s.Name) Then Remove(s.Name)
                Add(s)
            Next
        End Sub

        ' A map of its own holding the same named styles (another grid made to look like this one).
        Public Function Clone() As Object
            Dim m As New GridBaseStylesMap()
            m.AddRange(Me.ToArray())
            Return m
        End Function

        Protected Overrides Function GetKeyForItem(item As GridBaseStyle) As String
            Return item.Name
        End Function
    End Class
End Namespace
