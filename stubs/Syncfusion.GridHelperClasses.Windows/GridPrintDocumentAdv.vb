' Stand-in for Syncfusion.GridHelperClasses.GridPrintDocumentAdv: prints the cells of a grid as a table, one row after another over as many pages as needed.
Imports System.Drawing
Imports System.Drawing.Printing

Namespace Syncfusion.GridHelperClasses
    Public Class GridPrintDocumentAdv
        Inherits PrintDocument

        Private ReadOnly grid As Syncfusion.Windows.Forms.Grid.GridControl
        Private nextRow As Integer

        Public Property ScaleColumnsToFitPage As Boolean
        ' Room kept empty above and below the cells of each page.
        Public Property HeaderHeight As Integer
        Public Property FooterHeight As Integer

        Public Sub New(grid As Syncfusion.Windows.Forms.Grid.GridControl)
            Me.grid = grid
        End Sub

        Protected Overrides Sub OnBeginPrint(e As PrintEventArgs)
            nextRow = If(grid.Model.Properties.ColHeaders, 0, 1)
            MyBase.OnBeginPrint(e)
        End Sub

        Protected Overrides Sub OnPrintPage(e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            Dim m = grid.Model
            Dim area As Rectangle = e.MarginBounds
            area = New Rectangle(area.Left, area.Top + HeaderHeight, area.Width, Math.Max(1, area.Height - HeaderHeight - FooterHeight))
            Dim widths As New List(Of Single)
            For c As Integer = 1 To m.ColCount
                widths.Add(If(m.HideCols(c), 0, m.ColWidths(c)))
            Next
            Dim scale As Single = If(ScaleColumnsToFitPage AndAlso widths.Sum() > 0, CSng(area.Width / widths.Sum()), 1)
            Dim y As Single = area.Top
            Using f As New Font(grid.Font.FontFamily, grid.Font.Size), pen As New Pen(m.Properties.GridLineColor)
                Do While nextRow <= m.RowCount
                    Dim h As Single = m.RowHeights(nextRow)
                    If y + h > area.Bottom AndAlso y > area.Top Then Exit Do
                    If Not m.HideRows(nextRow) Then
                        Dim x As Single = area.Left
                        For c As Integer = 1 To m.ColCount
                            Dim w As Single = widths(c - 1) * scale
                            If w = 0 Then Continue For
                            Dim cell As New RectangleF(x, y, w, h)
                            If m.Properties.PrintHorzLines OrElse m.Properties.PrintVertLines Then e.Graphics.DrawRectangle(pen, x, y, w, h)
                            e.Graphics.DrawString(m(nextRow, c).Text, f, Brushes.Black, cell)
                            x += w
                        Next
                        y += h
                    End If
                    nextRow += 1
                Loop
            End Using
            e.HasMorePages = nextRow <= m.RowCount
        End Sub
    End Class
End Namespace
