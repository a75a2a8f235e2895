''' <summary>
''' Pairs an id with a value, both typed Object so any kind fits; readers must cast them back.
''' </summary>
Public Class clAPE_ComboItem
    Public id As Object
    Public value As Object

    Sub New(id As Object, value As Object)
        Me.id = id
        Me.value = value
    End Sub
End Class
