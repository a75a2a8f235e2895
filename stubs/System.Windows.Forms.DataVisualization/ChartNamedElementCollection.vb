' Stands in for Charting.ChartNamedElementCollection(Of T): a list of chart elements reached by index or by name.
Imports System.Collections.ObjectModel
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class ChartNamedElementCollection(Of T As {ChartNamedElement, New})
        Inherits Collection(Of T)
        Friend Owner As Chart

        Default Public Overloads Property Item(name As String) As T
            Get
                Dim e = FindByName(name)
                If e Is Nothing Then Throw New ArgumentException("No chart element named '" & name & "'.")
                Return e
            End Get
            Set(value As T)
                Me(IndexOf(name)) = value
            End Set
        End Property

        Public Function FindByName(name As String) As T
            For Each e In Me
                If String.Equals(e.Name, name, StringComparison.Ordinal) Then Return e
            Next
            Return Nothing
        End Function

        Public Overloads Function IndexOf(name As String) As Integer
            For i = 0 To Count - 1
                If String.Equals(Me(i).Name, name, StringComparison.Ordinal) Then Return i
            Next
            Return -1
        End Function

        Public Overloads Function Add(name As String) As T
            Dim e As New T()
            e.Name = name
            Add(e)
            Return e
        End Function

        Private Function NextUniqueName() As String
            Dim baseName = GetType(T).Name
            Dim i = 1
            While FindByName(baseName & i) IsNot Nothing
                i += 1
            End While
            Return baseName & i
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            If String.IsNullOrEmpty(item.Name) Then item.Name = NextUniqueName()
            If TypeOf item Is Series Then DirectCast(CObj(item), Series).Owner = Owner
            MyBase.InsertItem(index, item)
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class
End Namespace
