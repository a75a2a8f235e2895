' Stand-in for TXTextControl.TextControl (saving as AdobePDF): the document's text on A4 pages, written by the
' Syncfusion.Pdf stand-in (PDFsharp): each paragraph wrapped at its words, a new page at a page break or a full page.
Namespace TXTextControl
    Partial Public Class TextControl
        Private Sub SalvaPdf(fileName As String)
            Const margine As Single = 50, interlinea As Single = 14, caratteriPerRiga As Integer = 80
            Dim doc As New Syncfusion.Pdf.PdfDocument()
            Dim font As New Syncfusion.Pdf.PdfStandardFont(Syncfusion.Pdf.PdfFontFamily.Helvetica, 10)
            For Each blocco In Text.Replace(ChrW(&HFFFC), "").Replace(vbCr, "").Replace(vbVerticalTab, vbLf).Split(ChrW(12))
                Dim pagina As Syncfusion.Pdf.PdfPage = doc.Pages.Add()
                Dim y As Single = margine
                For Each paragrafo In blocco.Split(ChrW(10))
                    For Each riga In RighePdf(paragrafo, caratteriPerRiga)
                        If y + interlinea > pagina.Graphics.ClientSize.Height - margine Then
                            pagina = doc.Pages.Add()
                            y = margine
                        End If
                        If riga.Trim() <> "" Then pagina.Graphics.DrawString(riga, font, Nothing, Nothing, New System.Drawing.PointF(margine, y))
                        y += interlinea
                    Next
                Next
            Next
            doc.Save(fileName)
            doc.Close(True)
        End Sub

        ' The paragraph's lines of at most n characters, broken at spaces (a longer word is cut).
        Private Shared Function RighePdf(paragrafo As String, n As Integer) As List(Of String)
            Dim righe As New List(Of String)
            Dim riga As String = ""
            For Each parola In paragrafo.Split(" "c)
                If riga <> "" AndAlso riga.Length + 1 + parola.Length > n Then
                    righe.Add(riga)
                    riga = ""
                End If
                riga = If(riga = "", parola, riga & " " & parola)
                While riga.Length > n
                    righe.Add(riga.Substring(0, n))
                    riga = riga.Substring(n)
                End While
            Next
            righe.Add(riga)
            Return righe
        End Function
    End Class
End Namespace
