' Stand-in for Syncfusion.DocIO.DLS.StyleCollection: the styles of a document, found by name or .docx id.
Namespace Syncfusion.DocIO.DLS
    Public Class StyleCollection
        Inherits List(Of Style)
        Implements IStyleCollection

        Public Function FindByName(name As String) As Style
            Return Me.FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Friend Function FindById(id As String) As Style
            Return Me.FirstOrDefault(Function(s) String.Equals(s.StyleId, id, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>The paragraph style of that name or id, made when missing.</summary>
        Friend Function GetOrAdd(nameOrId As String) As Style
            Dim s = If(FindById(nameOrId), FindByName(nameOrId))
            If s Is Nothing Then
                s = New WParagraphStyle With {.Name = nameOrId, .StyleId = nameOrId.Replace(" ", "")}
                Add(s)
            End If
            Return s
        End Function

        Private ReadOnly Property IStyleCollection_Count As Integer Implements IStyleCollection.Count
            Get
                Return Count
            End Get
        End Property

        Private ReadOnly Property IStyleCollection_Item(index As Integer) As Style Implements IStyleCollection.Item
            Get
                Return Me(index)
            End Get
        End Property
    End Class
End Namespace
