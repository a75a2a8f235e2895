Imports System.IO
Imports Microsoft.Web.WebView2.WinForms

Namespace Chart
''' <summary>
''' Shows a chart page written by ChartHelper (NomeFile, an .html file) in a browser control, and
''' exports its picture (NomePNG, beside the page) to a workbook.
''' </summary>
Partial Public Class ctrChartJS
    Inherits UserControl

    Private WithEvents browser As New WebView2 With {.Dock = DockStyle.Fill}

    ''' <summary>The chart page (.html); empty while no chart is set.</summary>
    Public Property NomeFile As String = ""
    Public Property ShowContextMenu As Boolean = True

    Public Sub New()
        Controls.Add(browser)
    End Sub

    ''' <summary>The chart's picture: NomeFile with the .png extension.</summary>
    Public ReadOnly Property NomePNG As String
        Get
            If String.IsNullOrEmpty(NomeFile) Then Return ""
            Return Path.ChangeExtension(NomeFile, ".png")
        End Get
    End Property

    ''' <summary>
    ''' Shows the page NomeFile, if it exists, at the given zoom (0 keeps the current one); returns whether it was shown.
    ''' stampa and altezza belong to the print layout of the page, which the page itself reads.
    ''' </summary>
    Public Function CaricaGrafico(Optional stampa As Boolean = False, Optional altezza As String = "", Optional zoom As Single = 0.0F) As Boolean
        If String.IsNullOrEmpty(NomeFile) OrElse Not File.Exists(NomeFile) Then Return False
        browser.EnsureCoreWebView2Async()
        browser.CoreWebView2.Settings.AreDefaultContextMenusEnabled = ShowContextMenu
        If zoom > 0 Then browser.ZoomFactor = zoom
        browser.CoreWebView2.Navigate(New Uri(Path.GetFullPath(NomeFile)).AbsoluteUri)
        Return True
    End Function

    Public Sub SvuotaGrafico()
        browser.EnsureCoreWebView2Async()
        browser.CoreWebView2.Navigate("about:blank")
    End Sub

    ''' <summary>
    ''' Puts the chart's picture in the first sheet of the workbook file at (riga, colonna). With faiScreen the picture is
    ''' taken now from the control; otherwise NomePNG must already exist.
    ''' </summary>
    Public Sub EsportaInExcel(fileName As String, riga As Integer, colonna As Integer, faiScreen As Boolean)
        If String.IsNullOrEmpty(NomePNG) Then Exit Sub
        If faiScreen Then
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                bmp.Save(NomePNG, Imaging.ImageFormat.Png)
            End Using
        End If
        If Not File.Exists(NomePNG) Then Exit Sub
        Using engine As New Syncfusion.XlsIO.ExcelEngine()
            Dim wb As Syncfusion.XlsIO.IWorkbook = engine.Excel.Workbooks.Open(fileName, Syncfusion.XlsIO.ExcelOpenType.Automatic)
            wb.Worksheets(0).Pictures.AddPicture(riga, colonna, NomePNG)
            wb.Save()
            wb.Close()
        End Using
    End Sub

    ''' <summary>A mouse button released over the chart page (the browser's mouse-up, in the control's coordinates).</summary>
    Public Event WebViewMouseUp(sender As Object, e As MouseEventArgs)

    Private Sub browser_MouseUp(sender As Object, e As MouseEventArgs) Handles browser.MouseUp
        RaiseEvent WebViewMouseUp(Me, e)
    End Sub

End Class
End Namespace
