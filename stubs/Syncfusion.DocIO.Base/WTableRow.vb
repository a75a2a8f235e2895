' Stand-in for Syncfusion.DocIO.DLS.WTableRow: a table row: its cells and height (points).
Namespace Syncfusion.DocIO.DLS
    Public Class WTableRow
        Inherits Entity

        Public Property Cells As New List(Of WTableCell)
        Public Property Height As Single
        Public Property HeightType As TableRowHeightType

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.TableRow
            End Get
        End Property

        Public ReadOnly Property OwnerTable As WTable
            Get
                Return TryCast(Owner, WTable)
            End Get
        End Property

        Public Function AddCell() As WTableCell
            Dim c As New WTableCell With {.Owner = Me}
            Cells.Add(c)
            Return c
        End Function

        Public Overrides Function Clone() As Entity
            Dim r = CType(MyBase.Clone(), WTableRow)
            r.Cells = New List(Of WTableCell)
            For Each c In Cells
                Dim cc = CType(c.Clone(), WTableCell)
                cc.Owner = r
                r.Cells.Add(cc)
            Next
            Return r
        End Function

        ''' <summary>A header row: repeated at the top of each page the table spans.</summary>
        Public Property IsHeader As Boolean
    End Class
End Namespace
