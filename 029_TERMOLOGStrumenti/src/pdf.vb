' Reads PDFs through the Syncfusion PDF library: it counts pages and turns pages into lists of
' images. Each function opens the file with PdfLoadedDocument to get the pages. The image
' functions also load the file into an off-screen PdfViewerControl with the GDI engine, which
' renders pages as bitmaps. Both objects are released on success and in the error handler. A
' failure yields 0 or an empty list instead of an exception.
Imports System.Drawing
Imports Syncfusion.Pdf.Parsing
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms.PdfViewer

Public Class pdf

    Public Shared Function GetNumPages(ByVal nomeFilePDF As String) As Integer
        On Error GoTo errore

        Dim _PdfLoadedDocument As PdfLoadedDocument = New PdfLoadedDocument(nomeFilePDF)
        If _PdfLoadedDocument IsNot Nothing Then
            GetNumPages = _PdfLoadedDocument.Pages.Count
            _PdfLoadedDocument.Close(True)
        Else
            GetNumPages = 0
        End If
        Exit Function
errore:
        If _PdfLoadedDocument IsNot Nothing Then _PdfLoadedDocument.Close(True)
        ' Any failure, such as an unreadable file, is reported as 0 pages.
        GetNumPages = 0
        Exit Function
    End Function

    ''' <summary>
    ''' With only a file name, Visual Basic binds to the overload below, which needs no optional
    ''' argument, so this one runs when qualePagina is passed.
    ''' </summary>
    Public Shared Function EstraiImmaginiToImageList(ByVal nomeFilePDF As String, Optional qualePagina As Integer = -1) As List(Of Image)
        On Error GoTo errore

        EstraiImmaginiToImageList = New List(Of Image)

        Dim _PdfLoadedDocument As PdfLoadedDocument = New PdfLoadedDocument(nomeFilePDF)
        Dim pdfViewerControl1 As PdfViewerControl = New PdfViewerControl()
        pdfViewerControl1.RenderingEngine = PdfRenderingEngine.GDI
        pdfViewerControl1.ReferencePath = Programma.Folder_Eseguibile
        pdfViewerControl1.Load(nomeFilePDF)

        Dim x As Integer = 0

        ' qualePagina is 1-based and becomes 0-based here; -1 means every page, and 0 stays 0, so
        ' it also picks the first page. Example: 3 becomes 2, so pages 0 and 1 are skipped and
        ' page 2 is processed. Later pages are skipped too, because x has passed 2.
        If qualePagina > 0 Then qualePagina -= 1

        For Each P In _PdfLoadedDocument.Pages
            If qualePagina <> -1 Then
                If x <> qualePagina Then
                    x += 1
                    Continue For
                End If
            End If

            ' For a chosen page, its embedded images come first and the viewer's full render of
            ' the page comes last; x is the page index used by both objects.
            Dim IMMAGITrovate() As Image = P.ExtractImages
            For Each i In IMMAGITrovate
                EstraiImmaginiToImageList.Add(i)
            Next
            Dim img As Bitmap = pdfViewerControl1.ExportAsImage(x)
            EstraiImmaginiToImageList.Add(img)
            x += 1
        Next
        pdfViewerControl1.Dispose()
        _PdfLoadedDocument.Close(True)

        Exit Function
errore:
        If pdfViewerControl1 IsNot Nothing Then pdfViewerControl1.Dispose()
        If _PdfLoadedDocument IsNot Nothing Then _PdfLoadedDocument.Close(True)
        ' Results gathered before an error are dropped and an empty list is returned.
        EstraiImmaginiToImageList = New List(Of Image)
        Exit Function
    End Function


    Public Shared Function EstraiImmaginiToImageList(ByVal nomeFilePDF As String) As List(Of Image)
        On Error GoTo errore

        EstraiImmaginiToImageList = New List(Of Image)

        Dim _PdfLoadedDocument As PdfLoadedDocument = New PdfLoadedDocument(nomeFilePDF)
        Dim pdfViewerControl1 As PdfViewerControl = New PdfViewerControl()
        pdfViewerControl1.RenderingEngine = PdfRenderingEngine.GDI
        pdfViewerControl1.ReferencePath = Programma.Folder_Eseguibile
        pdfViewerControl1.Load(nomeFilePDF)

        Dim x As Integer = 0

        ' Every page is rendered in order, with no embedded images extracted, so the list holds
        ' one bitmap per page.
        For Each P In _PdfLoadedDocument.Pages
            Dim img As Bitmap = pdfViewerControl1.ExportAsImage(x)
            EstraiImmaginiToImageList.Add(img)
            x += 1
        Next
        pdfViewerControl1.Dispose()
        _PdfLoadedDocument.Close(True)

        Exit Function
errore:
        If pdfViewerControl1 IsNot Nothing Then pdfViewerControl1.Dispose()
        If _PdfLoadedDocument IsNot Nothing Then _PdfLoadedDocument.Close(True)
        EstraiImmaginiToImageList = New List(Of Image)
        Exit Function
    End Function

End Class
