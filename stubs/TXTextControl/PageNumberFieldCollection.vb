' Stand-in for TXTextControl.PageNumberFieldCollection: the page number fields of a header or footer.
Namespace TXTextControl
    Public Class PageNumberFieldCollection
        Inherits List(Of PageNumberField)

        Private ReadOnly hf As HeaderFooter

        Friend Sub New(owner As HeaderFooter)
            hf = owner
        End Sub

        ''' <summary>Appends the field after the header/footer's text.</summary>
        Public Overloads Function Add(field As PageNumberField) As Boolean
            MyBase.Add(field)
            hf.Parts.Add(field)
            hf.NotifyChanged()
            Return True
        End Function
    End Class
End Namespace
