' Stand-in for Syncfusion.DocIO.DLS.WTable: a table of rows.
Namespace Syncfusion.DocIO.DLS
    Public Class WTable
        Inherits Entity
        Implements IWTable

        Public Sub New()
        End Sub

        Public Sub New(doc As WordDocument)
        End Sub

        Public Property Rows As New List(Of WTableRow) Implements IWTable.Rows

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.Table
            End Get
        End Property

        ''' <summary>Adds a row at the end; with autoPopulateCells it gets as many empty cells as the last row (copying their widths and, with isCopyFormat, formats).</summary>
        Public Function AddRow(isCopyFormat As Boolean, autoPopulateCells As Boolean) As WTableRow Implements IWTable.AddRow
            Dim r As New WTableRow With {.Owner = Me}
            Dim last = Rows.LastOrDefault()
            If last IsNot Nothing AndAlso autoPopulateCells Then
                For Each c In last.Cells
                    Dim n = r.AddCell()
                    n.Width = c.Width
                    If isCopyFormat Then n.CellFormat = c.CellFormat.Clone()
                Next
            End If
            If last IsNot Nothing AndAlso isCopyFormat Then
                r.Height = last.Height
                r.HeightType = last.HeightType
            End If
            Rows.Add(r)
            Return r
        End Function

        Public Function AddRow() As WTableRow Implements IWTable.AddRow
            Return AddRow(True, True)
        End Function

        Public Overrides Function Clone() As Entity
            Dim t = CType(MyBase.Clone(), WTable)
            t.Rows = New List(Of WTableRow)
            For Each r In Rows
                Dim rr = CType(r.Clone(), WTableRow)
                rr.Owner = t
                t.Rows.Add(rr)
            Next
            Return t
        End Function

        ''' <summary>The table's format (default cell margins).</summary>
        Public ReadOnly Property TableFormat As New RowFormat() Implements IWTable.TableFormat

        ''' <summary>Adds a row at the end with as many cells as the last row (formats copied with isCopyFormat).</summary>
        Public Function AddRow(isCopyFormat As Boolean) As WTableRow Implements IWTable.AddRow
            Return AddRow(isCopyFormat, True)
        End Function

        ''' <summary>Indent of the table from the left margin, in points.</summary>
        Public Property IndentFromLeft As Single Implements IWTable.IndentFromLeft

        Private _style As WTableStyle

        ''' <summary>The table's own style (its conditional styles), made on first use.</summary>
        Public Function GetStyle() As WTableStyle Implements IWTable.GetStyle
            If _style Is Nothing Then _style = New WTableStyle With {.Name = "Table Grid", .StyleId = "TableGrid"}
            Return _style
        End Function
    End Class
End Namespace
