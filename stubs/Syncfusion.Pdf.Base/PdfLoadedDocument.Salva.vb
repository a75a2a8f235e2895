' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedDocument (continued): Save without a name writes the file it was loaded from.
Namespace Syncfusion.Pdf.Parsing
    Partial Public Class PdfLoadedDocument
        Public Sub Save()
            ' written aside first: the file is the one being read
            Dim temp = IO.Path.GetTempFileName()
            Save(temp)
            IO.File.Copy(temp, path, True)
            IO.File.Delete(temp)
        End Sub
    End Class
End Namespace
