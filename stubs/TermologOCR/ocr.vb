' Stand-in for TermologOCR.ocr, the engine that reads a table of layers from a picture (its rows as pictures,
' the x of its column borders, the cells' text as a DataTable). No OCR engine is to be had here: eseguiOCR
' checks the picture can be read and gives a table with no rows, so the wizard opens its grid empty for
' the user to fill in.
Namespace TermologOCR
    Public Class ocr
        Public Property debug1 As Boolean
        Public Property maxLineGap As Integer
        Public Property estraiImgRighe As Boolean
        Public Property prefiltroThreshold As Boolean
        Public Property thresh As Double
        Public Property maxVal As Double
        ''' <summary>The picture of each row found (when estraiImgRighe): none here.</summary>
        Public Property imgRighe As New List(Of System.Drawing.Image)
        ''' <summary>The x of the column borders found: none here.</summary>
        Public Property colonne As New List(Of Integer)

        Public Function eseguiOCR(ByVal nomeImmagine As String) As System.Data.DataTable
            Using img As System.Drawing.Image = System.Drawing.Image.FromFile(nomeImmagine)
            End Using
            imgRighe.Clear()
            colonne.Clear()
            Return New System.Data.DataTable("ocr")
        End Function
    End Class
End Namespace
