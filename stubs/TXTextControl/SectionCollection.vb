' Stand-in for TXTextControl.SectionCollection: the sections of the document, numbered from 1.
Namespace TXTextControl
    Public Class SectionCollection
        Implements IEnumerable

        Private ReadOnly owner As TextControl

        Friend Sub New(tc As TextControl)
            owner = tc
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return owner.SectionList.Count
            End Get
        End Property

        ''' <summary>The section numbered index (1-based); Nothing when there is none.</summary>
        Default Public ReadOnly Property Item(index As Integer) As Section
            Get
                If index < 1 OrElse index > owner.SectionList.Count Then Return Nothing
                Return owner.SectionList(index - 1)
            End Get
        End Property

        ''' <summary>The section holding the caret.</summary>
        Public Function GetItem() As Section
            Return owner.SectionAt(owner.SelectionStart)
        End Function

        ''' <summary>Starts a new section at the caret: a page break (or line break) is inserted and the new section begins after it.</summary>
        Public Function Add(kind As SectionBreakKind) As Boolean
            Dim p = owner.SelectionStart
            owner.ReplaceRange(p, 0, If(kind = SectionBreakKind.BeginAtNewPage, vbFormFeed, vbLf))
            owner.AddSection(p + 1)
            owner.Select(p + 1, 0)
            Return True
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return owner.SectionList.GetEnumerator()
        End Function
    End Class
End Namespace
