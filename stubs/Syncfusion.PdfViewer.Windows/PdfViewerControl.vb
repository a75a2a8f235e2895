' Stand-in for Syncfusion.Windows.Forms.PdfViewer.PdfViewerControl: loads a PDF and gives its pages as pictures (white page, text at its place, embedded pictures), shown one under the other.
Imports UglyToad.PdfPig

Namespace Syncfusion.Windows.Forms.PdfViewer
    Public Class PdfViewerControl
        Inherits System.Windows.Forms.FlowLayoutPanel

        Private doc As PdfDocument

        Public Property RenderingEngine As PdfRenderingEngine
        Public Property ReferencePath As String

        Public Sub New()
            AutoScroll = True
            FlowDirection = System.Windows.Forms.FlowDirection.TopDown
            WrapContents = False
        End Sub

        Public Sub Load(fileName As String)
            doc?.Dispose()
            doc = PdfDocument.Open(fileName)
            Controls.Clear()
            For i As Integer = 0 To doc.NumberOfPages - 1
                Controls.Add(New System.Windows.Forms.PictureBox With {.Image = ExportAsImage(i), .SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize})
            Next
        End Sub

        ' The page (0-based) at 96 dpi.
        Public Function ExportAsImage(pageIndex As Integer) As System.Drawing.Bitmap
            Dim p = doc.GetPage(pageIndex + 1)
            Dim k As Double = 96.0 / 72.0
            Dim bmp As New System.Drawing.Bitmap(Math.Max(1, CInt(p.Width * k)), Math.Max(1, CInt(p.Height * k)))
            Using g = System.Drawing.Graphics.FromImage(bmp)
                g.Clear(System.Drawing.Color.White)
                For Each img In p.GetImages()
                    Dim b As Byte() = Nothing
                    If Not img.TryGetPng(b) Then Continue For
                    Using ms As New IO.MemoryStream(b), pic = System.Drawing.Image.FromStream(ms)
                        Dim r = img.Bounds
                        g.DrawImage(pic, CSng(r.Left * k), CSng((p.Height - r.Top) * k), CSng(r.Width * k), CSng(r.Height * k))
                    End Using
                Next
                For Each l In p.Letters
                    Using f As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, CSng(Math.Max(1, l.PointSize)), System.Drawing.GraphicsUnit.Point)
                        g.DrawString(l.Value, f, System.Drawing.Brushes.Black, CSng(l.StartBaseLine.X * k), CSng((p.Height - l.StartBaseLine.Y) * k - f.GetHeight(g)))
                    End Using
                Next
            End Using
            Return bmp
        End Function

        ' Prints the loaded pages, one picture a sheet, fitted to the margins; with showPrintDialog the user picks the printer first.
        Public Sub Print(showPrintDialog As Boolean)
            If doc Is Nothing Then Return
            Using pd As New System.Drawing.Printing.PrintDocument()
                If showPrintDialog Then
                    Using dlg As New System.Windows.Forms.PrintDialog With {.Document = pd}
                        If dlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return
                    End Using
                End If
                Dim pagina As Integer = 0
                AddHandler pd.PrintPage, Sub(sender, e)
                                             Using img = ExportAsImage(pagina)
                                                 Dim m = e.MarginBounds
                                                 Dim k = Math.Min(m.Width / img.Width, m.Height / img.Height)
                                                 e.Graphics.DrawImage(img, m.Left, m.Top, CSng(img.Width * k), CSng(img.Height * k))
                                             End Using
                                             pagina += 1
                                             e.HasMorePages = pagina < doc.NumberOfPages
                                         End Sub
                pd.Print()
            End Using
        End Sub

        ' Lets go of the loaded file and its pages.
        Public Sub Unload()
            Controls.Clear()
            doc?.Dispose()
            doc = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then doc?.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
