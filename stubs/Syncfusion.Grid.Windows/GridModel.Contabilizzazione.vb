' Stand-in for Syncfusion.Windows.Forms.Grid.GridModel (continued): changing the cells of a range at once
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridModel
        ' A text of tab-separated columns and lines is laid out from the range's top-left cell, within the range;
        ' a single value goes into every cell of the range.
        Public Sub ChangeCells(range As GridRangeInfo, value As Object)
            Dim testo As String = If(value Is Nothing, "", value.ToString())
            Dim righe() As String = testo.Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
            Dim unico As Boolean = righe.Length = 1 AndAlso Not righe(0).Contains(vbTab)
            For r As Integer = range.Top To range.Bottom
                For c As Integer = range.Left To range.Right
                    If unico Then
                        Me(r, c).Text = testo
                    ElseIf r - range.Top < righe.Length Then
                        Dim celle() As String = righe(r - range.Top).Split(ChrW(9))
                        If c - range.Left < celle.Length Then Me(r, c).Text = celle(c - range.Left)
                    End If
                Next
            Next
        End Sub
    End Class
End Namespace
