' Stand-in for Syncfusion.DocIO.DLS.WTableCell: a table cell: a text body with width (points) and format.
Namespace Syncfusion.DocIO.DLS
    Public Class WTableCell
        Inherits WTextBody

        Public Property Width As Single = 100
        Public Property CellFormat As New CellFormat()

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.TableCell
            End Get
        End Property

        Public ReadOnly Property OwnerRow As WTableRow
            Get
                Return TryCast(Owner, WTableRow)
            End Get
        End Property

        Public Overrides Function Clone() As Entity
            Dim c = CType(MyBase.Clone(), WTableCell)
            c.CellFormat = CellFormat.Clone()
            Return c
        End Function
    End Class
End Namespace
