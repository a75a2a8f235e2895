' Stand-in for TXTextControl.TextFieldCollection: the plain text fields of a document.
Namespace TXTextControl
    Public Class TextFieldCollection
        Inherits TextFieldCollectionBase

        Friend Sub New(tc As TextControl)
            MyBase.New(tc)
        End Sub

        Friend Overrides Function Items() As List(Of TextField)
            Return Owner.Fields.Where(Function(f) f.GetType() Is GetType(TextField)).ToList()
        End Function

        ''' <summary>Inserts the field's text at the caret and keeps the field; False when the field is already in the document.</summary>
        Public Function Add(field As TextField) As Boolean
            Return Owner.InsertField(field)
        End Function

        ''' <summary>The field holding the caret, or Nothing.</summary>
        Public Function GetItem() As TextField
            Dim p = Owner.SelectionStart
            Return Items().FirstOrDefault(Function(f) p >= f.Start AndAlso p <= f.Start + f.Length)
        End Function

        Public Function GetItem(id As Integer) As TextField
            Return Items().FirstOrDefault(Function(f) f.ID = id)
        End Function

        ''' <summary>Takes the field out; its text stays in the document.</summary>
        Public Function Remove(field As TextField) As Boolean
            Return Owner.RemoveField(field, False)
        End Function
    End Class
End Namespace
