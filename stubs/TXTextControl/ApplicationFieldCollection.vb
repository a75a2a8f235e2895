' Stand-in for TXTextControl.ApplicationFieldCollection: the application fields (MERGEFIELD ...) of a document.
Namespace TXTextControl
    Public Class ApplicationFieldCollection
        Inherits TextFieldCollectionBase

        Friend Sub New(tc As TextControl)
            MyBase.New(tc)
        End Sub

        Friend Overrides Function Items() As List(Of TextField)
            Return Owner.Fields.OfType(Of ApplicationField).Cast(Of TextField).ToList()
        End Function

        ''' <summary>Inserts the field's text at the caret and keeps the field.</summary>
        Public Function Add(field As ApplicationField) As Boolean
            Return Owner.InsertField(field)
        End Function

        Public Sub Remove(field As ApplicationField)
            Owner.RemoveField(field, False)
        End Sub

        ''' <summary>The field at the given place in the document's order of fields.</summary>
        Public Function GetItem(index As Integer) As ApplicationField
            Return CType(Items()(index), ApplicationField)
        End Function
    End Class
End Namespace
