Imports System.IO
Imports BRALEREX.DXF_Viewer
Imports TERMOLOG.DXF_Viewer
Imports Xunit

Public Class ViewerTests
    ' A DXF holding one line from (0,0) to (30,40), drawing units in centimetres.
    Private Shared Function WriteDxf(folder As String, name As String) As String
        Dim file = Path.Combine(folder, name)
        IO.File.WriteAllText(file, String.Join(vbCrLf, "0", "SECTION", "2", "HEADER", "9", "$INSUNITS", "70", "5", "0", "ENDSEC",
            "0", "SECTION", "2", "ENTITIES", "0", "LINE", "8", "0", "10", "0", "20", "0", "30", "0", "11", "30", "21", "40", "31", "0", "0", "ENDSEC", "0", "EOF", ""))
        Return file
    End Function

    Private Shared Function NewFolder() As String
        Dim d = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    Private Shared Function IsDark(c As Color) As Boolean
        Return c.R < 128 AndAlso c.G < 128 AndAlso c.B < 128
    End Function

    <Fact>
    Public Sub ViewControlDrawsTheLoadedDrawing()
        Using f As New Form With {.ClientSize = New Size(200, 150)}, v As New DxfDwgViewControl With {.Dock = DockStyle.Fill}
            f.Controls.Add(v)
            f.Show()
            v.modello = WW.Cad.IO.DxfReader.Read(WriteDxf(NewFolder(), "a.dxf"))
            Dim pct = v.Controls(0)
            Using b As New Bitmap(pct.Width, pct.Height), g = Graphics.FromImage(b)
                g.Clear(Color.White)
                GetType(Control).GetMethod("OnPaint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pct, {New PaintEventArgs(g, pct.ClientRectangle)})
                Assert.True(IsDark(b.GetPixel(pct.Width \ 2, pct.Height \ 2)))
                Assert.False(IsDark(b.GetPixel(10, pct.Height \ 2)))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PreviewRendersTheDrawing()
        Using pct As New PictureBox With {.Size = New Size(200, 150)}
            DxfPreview.DXFDisegnaAnteprima(pct, WriteDxf(NewFolder(), "p.dxf"), AggiungiBottoni:=False)
            Dim img = CType(pct.Image, Bitmap)
            Assert.True(IsDark(img.GetPixel(100, 75)))
        End Using
        ' a drawing surface left to the finalizer after its bitmap was disposed ended the program under Mono
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ' The tabs are rebuilt at each refresh: the folders the user added stay in the saved list (only a tab the user
    ' closes drops its folder).
    <Fact>
    Public Sub RefreshKeepsTheUsersFolders()
        Dim ini = NewFolder(), lista = Path.Combine(ini, "CartelleDXF.txt")
        File.WriteAllLines(lista, {NewFolder(), NewFolder()})
        Using f As New Form With {.Size = New Size(400, 600)}, v As New DXFViewer With {.Dock = DockStyle.Fill}
            f.Controls.Add(v)
            f.Show()
            v.CartellaDXF = NewFolder()
            v.CartellaINI = ini
            v.Aggiorna()
            v.Aggiorna()
            Application.DoEvents()
        End Using
        Assert.Equal(2, File.ReadAllLines(lista).Length)
    End Sub

    ' A new listing stops the previews still being drawn and gets its own.
    <Fact>
    Public Sub NewPreviewsAfterStoppingTheRunningOnes()
        Dim folder = NewFolder()
        Dim primi = Enumerable.Range(0, 30).Select(Function(i) WriteDxf(folder, Guid.NewGuid().ToString("N") & ".dxf")).ToList()
        Dim ultimo = WriteDxf(folder, Guid.NewGuid().ToString("N") & ".dxf")
        Using v As New DXFViewer()
            v.generaAnteprime(primi, False, 150, 200, Drawing2D.SmoothingMode.HighQuality)
            Threading.Thread.Sleep(20)
            v.terminaThreadAnteprime()
            v.generaAnteprime(New List(Of String) From {ultimo}, False, 150, 200, Drawing2D.SmoothingMode.HighQuality)
            v.attendiAnteprime()
        End Using
        Assert.True(File.Exists(Path.Combine(Path.GetTempPath(), Path.GetFileName(ultimo) & ".jpg")))
    End Sub

    Private Shared Function Listed(viewMode As DXFViewer.E_VIEW) As String()
        Dim folder = NewFolder()
        WriteDxf(folder, "a.dxf")
        IO.File.WriteAllText(Path.Combine(folder, "b.ifc"), "ISO-10303-21;")
        Using f As New Form With {.Size = New Size(400, 600)}, v As New DXFViewer With {.Dock = DockStyle.Fill}
            f.Controls.Add(v)
            f.Show()
            v.ViewMode = viewMode
            v.CartellaDXF = folder
            v.CartellaINI = NewFolder()
            v.Aggiorna()
            Dim flow = v.Controls.Find("FlowLayoutPanel1", True)(0)
            ' The folder is read on a background worker that hands each file back to the window.
            Dim found As String() = {}, until = Now.AddSeconds(10)
            Do While found.Length = 0 AndAlso Now < until
                Application.DoEvents()
                found = flow.Controls.Cast(Of Control).SelectMany(Function(p) p.Controls.OfType(Of RadioButton)).Select(Function(r) Path.GetFileName(CStr(r.Tag))).ToArray()
            Loop
            Threading.Thread.Sleep(300)
            Application.DoEvents()
            Return found
        End Using
    End Function

    <Fact>
    Public Sub ViewerListsTheDrawingsOfItsFolder()
        Assert.Equal({"a.dxf"}, Listed(DXFViewer.E_VIEW.DxfDwg))
    End Sub

    <Fact>
    Public Sub IfcModeListsOnlyIfcFiles()
        Assert.Equal({"b.ifc"}, Listed(DXFViewer.E_VIEW.IFC))
    End Sub

    <Fact>
    Public Sub TheFileTileShowsTheDrawingsPreview()
        Dim folder = NewFolder(), name = Guid.NewGuid().ToString("N") & ".dxf"
        WriteDxf(folder, name)
        Using f As New Form With {.Size = New Size(400, 600)}, v As New DXFViewer With {.Dock = DockStyle.Fill}
            f.Controls.Add(v)
            f.Show()
            v.CartellaDXF = folder
            v.CartellaINI = NewFolder()
            v.Aggiorna()
            Dim flow = v.Controls.Find("FlowLayoutPanel1", True)(0)
            ' The tiles come from a background worker; their previews are then drawn on a thread that saves each one
            ' in the temp folder and sets it on the file's tile.
            Dim jpg = Path.Combine(Path.GetTempPath(), name & ".jpg")
            Dim tile As RadioButton = Nothing, until = Now.AddSeconds(20)
            Do While (tile Is Nothing OrElse Not File.Exists(jpg)) AndAlso Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(50)
                tile = flow.Controls.Cast(Of Control).SelectMany(Function(p) p.Controls.OfType(Of RadioButton)).FirstOrDefault()
            Loop
            Threading.Thread.Sleep(500)
            Application.DoEvents()
            Assert.True(File.Exists(jpg))
            Dim img = CType(tile.Image, Bitmap)
            Assert.True(IsDark(img.GetPixel(img.Width \ 2, img.Height \ 2)))
        End Using
    End Sub
End Class
