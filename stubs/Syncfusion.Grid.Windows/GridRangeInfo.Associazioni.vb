' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeInfo (continued): Auto, a range whose kind follows its bounds
' (0 rows: whole columns; 0 columns: whole rows; all 0: the table; else cells).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridRangeInfo
        Public Shared Function Auto(top As Integer, left As Integer, bottom As Integer, right As Integer) As GridRangeInfo
            If top = 0 AndAlso bottom = 0 AndAlso left = 0 AndAlso right = 0 Then Return Table()
            If top = 0 AndAlso bottom = 0 Then Return Cols(left, right)
            If left = 0 AndAlso right = 0 Then Return Rows(top, bottom)
            Return Cells(top, left, bottom, right)
        End Function
    End Class
End Namespace
