' Stand-in for Syncfusion.XlsIO.IPictures: adds pictures to a sheet at a cell (1-based row and column).
Namespace Syncfusion.XlsIO
    Public Interface IPictures
        Function AddPicture(topRow As Integer, leftColumn As Integer, fileName As String) As IPictureShape
        Function AddPicture(topRow As Integer, leftColumn As Integer, image As System.Drawing.Image) As IPictureShape
    End Interface
End Namespace
