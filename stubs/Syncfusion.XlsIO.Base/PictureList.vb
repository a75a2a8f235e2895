' Stand-in for the XlsIO picture collection behind Syncfusion.XlsIO.IPictures: pictures go in as PNG through NPOI's drawing layer.
Namespace Syncfusion.XlsIO
    Public Class PictureList
        Implements IPictures

        Private ReadOnly ws As Worksheet

        Public Sub New(sheet As Worksheet)
            ws = sheet
        End Sub

        Public Function AddPicture(topRow As Integer, leftColumn As Integer, fileName As String) As IPictureShape Implements IPictures.AddPicture
            Using img = System.Drawing.Image.FromFile(fileName)
                Return AddPicture(topRow, leftColumn, img)
            End Using
        End Function

        Public Function AddPicture(topRow As Integer, leftColumn As Integer, image As System.Drawing.Image) As IPictureShape Implements IPictures.AddPicture
            Dim bytes As Byte()
            Using ms As New System.IO.MemoryStream()
                image.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                bytes = ms.ToArray()
            End Using
            Dim idx = ws.Book.Book.AddPicture(bytes, NPOI.SS.UserModel.PictureType.PNG)
            Dim anchor = ws.Book.Book.GetCreationHelper().CreateClientAnchor()
            anchor.Row1 = Math.Max(0, topRow - 1)
            anchor.Col1 = Math.Max(0, leftColumn - 1)
            Dim drawing = ws.Sheet.CreateDrawingPatriarch()
            Dim pic = drawing.CreatePicture(anchor, idx)
            pic.Resize()
            Return New PictureShape(pic, image.Width, image.Height)
        End Function
    End Class
End Namespace
