' Loads, converts, resizes, rotates, mirrors, crops, thumbnails and base64-encodes raster images
' with GDI+, and renders DXF or DWG drawings to a bitmap preview through the WW.Cad library. Most
' file-based methods read the whole file into a MemoryStream before decoding, so the image holds
' no lock on the file and the same path can be overwritten afterwards. CaricaImmagine is the
' shared loader that many other methods call. Methods that rewrite a file in place work on an
' in-memory or temporary copy, or render to a temp file and copy it back once saving succeeded.
' Most methods run under On Error Resume Next, so many failures surface as Nothing, an empty
' result or an unchanged file instead of exceptions.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net
Imports WW.Cad.Base
Imports WW.Cad.Drawing
Imports WW.Cad.Drawing.GDI
Imports WW.Cad.IO
Imports WW.Cad.Model
Imports WW.Math

''' <summary>
''' All members are Shared and the class has no fields, so calls share no state beyond the files
''' they read and write.
''' </summary>
Public Class Immagini
    ''' <summary>
    ''' True only when the path is non-empty, the file exists and its extension is one that
    ''' IsExtImmagine accepts.
    ''' </summary>
    Public Shared Function IsImmagine(nome As String) As Boolean
        On Error Resume Next
        If String.IsNullOrEmpty(nome) Then
            Return False
        End If
        If Not File.Exists(nome) Then
            Return False
        End If
        Return IsExtImmagine(nome)
    End Function

    ''' <summary>
    '''  ''ritroni true se l'estenzione è png, jpg, jpeg, bmp, gif
    ''' </summary>
    Public Shared Function IsExtImmagine(nome As String) As Boolean
        On Error Resume Next
        If String.IsNullOrEmpty(nome) Then
            Return False
        End If
        ' The check ignores case because the extension is lowered first. The listed cases have an
        ' empty body and fall through to Return True. Anything else returns False, including
        ' ".wmf", which several save branches below do handle.
        Select Case Path.GetExtension(nome).ToLower
            Case ".png", ".jpg", ".jpeg", ".bmp", ".gif"
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Mirrors the image file in place. inX True applies ScaleTransform(1,-1), turning the picture
    ''' upside down; False applies (-1,1), a left-right mirror. A non-zero angolo wraps the mirror
    ''' between RotateTransform(angolo) and RotateTransform(-angolo), so the image is mirrored
    ''' across an axis tilted by that angle. The result is drawn on a square white canvas, written
    ''' to a temp file with the same extension, and then copied over the original.
    ''' </summary>
    Public Shared Sub Flippa(pathBMP As String, inX As Boolean, Optional angolo As Single = 0.0)
        Dim ext As String = Path.GetExtension(pathBMP)
        Dim nomeTemp As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & ext
        'Copio l'immagine originale su una temp
        Err.Clear()
        Using immagine As Image = Image.FromFile(pathBMP)
            'Calcolo le nuove dimensioni del bmp. temp che conterrà l'immagine ruotata
            Dim bmpWidth As Single = CSng(Math.Sqrt((immagine.Width ^ 2) + (immagine.Height ^ 2)) + 1)
            Dim bmpHeight As Single = bmpWidth
            'Inizializzo il bitmap temp e il graphcis e lo spazio bianco
            Using BMB As New Bitmap(CInt(bmpWidth), CInt(bmpHeight), System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                ' Copying the source DPI keeps the physical size recorded in the saved file
                ' unchanged.
                BMB.SetResolution(immagine.HorizontalResolution, immagine.VerticalResolution)

                Using graphic As Graphics = Graphics.FromImage(BMB)
                    ' The origin is first translated to the canvas centre, and drawing at minus
                    ' half the width and height then puts the image's centre on that pivot. For
                    ' 300x400 on a 501 canvas, the top-left corner lands at (-150,-200) around the
                    ' pivot (250.5,250.5).
                    Dim x As Single = -immagine.Width / 2
                    Dim y As Single = -immagine.Height / 2

                    'Elimino gli artefatti della rotazione riempendo di bianco il background
                    graphic.Clear(Color.White)
                    'Setto il punto di pivit della rotazione
                    graphic.TranslateTransform(graphic.VisibleClipBounds.Width / 2, graphic.VisibleClipBounds.Height / 2)
                    'Ruoto l'immagine
                    If angolo <> 0 Then graphic.RotateTransform(angolo) 'MI SERVE PER RUOTARLA SULL'ARENA
                    If inX Then
                        graphic.ScaleTransform(1, -1) 'flipy
                    Else
                        graphic.ScaleTransform(-1, 1) 'flipx
                    End If
                    If angolo <> 0 Then graphic.RotateTransform(-angolo)

                    'Passo la bmp originale con lo sfondo bianco al graphics che ha un centro nell'origine degli assi
                    graphic.DrawImage(immagine, x, y)
                    'Lo salvo
                    Select Case ext.ToLower
                        ' Only these extensions produce a temp file. Any other extension saves
                        ' nothing, so the File.Exists test below fails and the original is left as
                        ' it was.
                        Case ".bmp"
                            BMB.Save(nomeTemp, ImageFormat.Bmp)
                        Case ".jpg", ".jpeg"
                            BMB.Save(nomeTemp, ImageFormat.Jpeg)
                        Case ".wmf"
                            BMB.Save(nomeTemp, ImageFormat.Wmf)
                        Case ".gif"
                            BMB.Save(nomeTemp, ImageFormat.Gif)
                        Case ".png"
                            BMB.Save(nomeTemp, ImageFormat.Png)
                    End Select

                    graphic.Dispose()
                    BMB.Dispose()
                    immagine.Dispose()
                End Using
            End Using
        End Using

        ' Flippa has no On Error Resume Next, so a failure while loading, drawing or saving raises
        ' out of the method before this point. The original is deleted and replaced only when the
        ' temp copy exists. The result goes to a separate file first because Image.FromFile keeps
        ' the source locked while the image is in use.
        If Err.Number = 0 AndAlso File.Exists(nomeTemp) Then
            'ALTRIMENTI LA RUOTA IMMAGINE SULL'ARENA SI BLOCCA FINO A CHE NON SI CHIUDE IL PROGRAMMA
            File.Delete(pathBMP)
            File.Copy(nomeTemp, pathBMP)
            File.Delete(nomeTemp)
        End If

    End Sub


    ''' <summary>
    ''' Rotates 90 degrees clockwise and saves over the same path. This works because CaricaImmagine
    ''' decodes from an in-memory copy that holds no file lock. For a missing or unreadable file
    ''' immagine is Nothing, and the following calls fail silently under On Error Resume Next.
    ''' </summary>
    Public Shared Sub RuotaImmagine(nome As String)
        On Error Resume Next
        Dim immagine As Image = CaricaImmagine(nome)
        immagine.RotateFlip(RotateFlipType.Rotate90FlipNone)
        immagine.Save(nome)
    End Sub

    ''' <summary>
    ''' Rotates the file in place by angolo degrees about its centre. It uses the same
    ''' diagonal-sized white canvas, temp file and copy-back sequence as Flippa, without the mirror
    ''' step. In GDI+ screen coordinates a positive angle turns the picture clockwise.
    ''' </summary>
    Public Shared Sub RuotaImmagine(pathBMP As String, angolo As Single)
        On Error Resume Next
        Dim ext As String = Path.GetExtension(pathBMP)
        Dim nomeTemp As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & ext
        'Copio l'immagine originale su una temp
        Err.Clear()
        Using immagine As Image = Image.FromFile(pathBMP)
            'Calcolo le nuove dimensioni del bmp. temp che conterrà l'immagine ruotata
            Dim bmpWidth As Single = CSng(Math.Sqrt((immagine.Width ^ 2) + (immagine.Height ^ 2)) + 1)
            Dim bmpHeight As Single = bmpWidth
            'Inizializzo il bitmap temp e il graphcis e lo spazio bianco
            Using BMB As New Bitmap(CInt(bmpWidth), CInt(bmpHeight), System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                BMB.SetResolution(immagine.HorizontalResolution, immagine.VerticalResolution)

                Using graphic As Graphics = Graphics.FromImage(BMB)
                    Dim x As Single = -immagine.Width / 2
                    Dim y As Single = -immagine.Height / 2
                    'Elimino gli artefatti della rotazione riempendo di bianco il background
                    graphic.Clear(Color.White)
                    'Setto il punto di pivit della rotazione
                    graphic.TranslateTransform(graphic.VisibleClipBounds.Width / 2, graphic.VisibleClipBounds.Height / 2)
                    'Ruoto l'immagine
                    graphic.RotateTransform(angolo)
                    'Passo la bmp originale con lo sfondo bianco al graphics che ha un centro nell'origine degli assi
                    graphic.DrawImage(immagine, x, y)
                    Select Case ext.ToLower
                        Case ".bmp"
                            BMB.Save(nomeTemp, ImageFormat.Bmp)
                        Case ".jpg", ".jpeg"
                            BMB.Save(nomeTemp, ImageFormat.Jpeg)
                        Case ".wmf"
                            BMB.Save(nomeTemp, ImageFormat.Wmf)
                        Case ".gif"
                            BMB.Save(nomeTemp, ImageFormat.Gif)
                        Case ".png"
                            BMB.Save(nomeTemp, ImageFormat.Png)
                    End Select

                    graphic.Dispose()
                    BMB.Dispose()
                    immagine.Dispose()
                End Using
            End Using
        End Using

        ' Err is cleared just before loading, so under On Error Resume Next only a failure in
        ' loading, drawing or saving, or a missing saved copy, keeps the original file from being replaced.
        If Err.Number = 0 AndAlso File.Exists(nomeTemp) Then
            'ALTRIMENTI LA RUOTA IMMAGINE SULL'ARENA SI BLOCCA FINO A CHE NON SI CHIUDE IL PROGRAMMA
            File.Delete(pathBMP)
            File.Copy(nomeTemp, pathBMP)
            File.Delete(nomeTemp)
        End If
    End Sub

    ''' <summary>
    ''' Loads the file and, when either side exceeds 2048 pixels, replaces it with a thumbnail
    ''' fitted by CaricaImmagineThumb into Dimensioni. The result is saved as JPEG and that path is
    ''' returned. The name is built by dropping the last four characters, so "foto.png" becomes
    ''' "foto.jpg". A ".jpg" source is overwritten by its re-encoded image, which the lock-free
    ''' loading makes possible.
    ''' </summary>
    Public Shared Function TrasformaInJPG(nomeFile As String, Dimensioni As Size) As String
        On Error Resume Next
        Dim immagineAdc As Image = CaricaImmagine(nomeFile)
        If (immagineAdc.Width > 2048) Or (immagineAdc.Height > 2048) Then
            immagineAdc = CaricaImmagineThumb(nomeFile, New Rectangle(0, 0, Dimensioni.Width, Dimensioni.Height))
        End If
        nomeFile = Left(nomeFile, Len(nomeFile) - 4) & ".jpg"
        immagineAdc.Save(nomeFile, ImageFormat.Jpeg)
        immagineAdc.Dispose()
        Return nomeFile
    End Function

    ''' <summary>
    ''' Returns "" and writes nothing when neither side exceeds 2048 pixels. Otherwise the longer
    ''' side takes the matching Dimensioni value and the other is scaled by the aspect ratio:
    ''' 4000x3000 with Dimensioni 1024x1024 asks for 1024x768. The result is saved as JPEG under the
    ''' source name with its last four characters replaced by "_r.jpg", so "foto.png" gives
    ''' "foto_r.jpg".
    ''' </summary>
    Public Shared Function RidimensionaSeNecessario(nomeFile As String, Dimensioni As Size) As String
        On Error Resume Next
        Dim immagineAdc As Image = CaricaImmagine(nomeFile)
        If (immagineAdc.Width > 2048) Or (immagineAdc.Height > 2048) Then
            If immagineAdc.Width > immagineAdc.Height Then
                ' CaricaImmagineThumb applies the source ratio again inside this rectangle, so the
                ' example still yields 1024x768.
                immagineAdc = CaricaImmagineThumb(nomeFile, New Rectangle(0, 0, Dimensioni.Width, Dimensioni.Height * immagineAdc.Height / immagineAdc.Width))
            Else
                immagineAdc = CaricaImmagineThumb(nomeFile, New Rectangle(0, 0, Dimensioni.Width * immagineAdc.Width / immagineAdc.Height, Dimensioni.Height))
            End If
        Else
            Return ""
        End If
        nomeFile = Left(nomeFile, Len(nomeFile) - 4) & "_r.jpg"
        immagineAdc.Save(nomeFile, ImageFormat.Jpeg)
        immagineAdc.Dispose()
        Return nomeFile
    End Function


    ''' <summary>
    ''' Ricampiona l'immagine
    ''' </summary>
    ''' <param name="pathBMP">path dell'immagine da ricampionare</param>
    ''' <param name="size">dimensione della lato maggiore del ricampionamento</param>
    ''' <param name="ForzaBMP">flag sel al termine del ricampionamento si vuole ottenere una bitmap (solo jpeg , per png si crea un jpeg)</param>
    ''' <param name="Nome2">path eventuale delle'mmagine in output , nel caso in cui si voglia salvare con un path diverso da quella originale</param>
    ''' <returns>ritorn il path dell'immagine in output</returns>
    ''' <remarks></remarks>
    Public Shared Function RicampionamentoImmagineNew(pathBMP As String, Optional size As Integer = 600, Optional ForzaBMP As Boolean = False, Optional Nome2 As String = "") As String
        ' Resamples so the longer side equals size (default 600), keeping the aspect ratio through
        ' CalculateDimensions. Output goes to Nome2 when given, otherwise to a random name in the
        ' temp folder with the source extension, and that output path is returned. The source file
        ' is only read.
        On Error Resume Next
        Dim displayName As String = Path.GetFileName(pathBMP)

        Dim directoryName As String = Path.GetDirectoryName(pathBMP)
        Dim ext As String = Path.GetExtension(pathBMP)

        'Copio l'immagine originale su una temp
        Dim nomeOutput As String
        If Nome2 = "" Then
            nomeOutput = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & ext
        Else
            nomeOutput = Nome2
        End If


        ' Reading through a FileStream inside Using releases the source file when the block ends,
        ' unlike Image.FromFile, which keeps it locked while the image lives.
        Using stream As New FileStream(pathBMP, FileMode.Open, FileAccess.Read)
            Using immagine As Image = Image.FromStream(stream)

                ' CalculateDimensions always sets the longer side to size, so small images are
                ' enlarged as well as large ones reduced.
                Dim newSize As Size = CalculateDimensions(immagine.Size, size)
                Using bmp As New Bitmap(newSize.Width, newSize.Height, PixelFormat.Format24bppRgb)
                    Using graphic As Graphics = Graphics.FromImage(bmp)
                        graphic.SmoothingMode = SmoothingMode.AntiAlias
                        graphic.InterpolationMode = InterpolationMode.HighQualityBicubic
                        graphic.PixelOffsetMode = PixelOffsetMode.HighQuality
                        graphic.DrawImage(immagine, New Rectangle(New Point(0, 0), newSize))

                        ' With ForzaBMP the pixels are saved as BMP even though the temp name
                        ' still carries the source extension. Without it, an extension outside the
                        ' listed cases writes no file, while its path is still returned.
                        If Not ForzaBMP Then
                            Select Case ext.ToLower
                                Case ".bmp"
                                    bmp.Save(nomeOutput, ImageFormat.Bmp)

                                Case ".jpg", ".jpeg"
                                    bmp.Save(nomeOutput, ImageFormat.Jpeg)

                                Case ".wmf"
                                    bmp.Save(nomeOutput, ImageFormat.Wmf)

                                Case ".gif"
                                    bmp.Save(nomeOutput, ImageFormat.Gif)

                                Case ".png"
                                    bmp.Save(nomeOutput, ImageFormat.Png)
                            End Select
                        Else
                            bmp.Save(nomeOutput, ImageFormat.Bmp)
                        End If

                        graphic.Dispose()
                        bmp.Dispose()
                        immagine.Dispose()
                    End Using
                End Using
            End Using
        End Using
        Return nomeOutput
    End Function


    ''' <summary>
    ''' Resamples the file in place so its longer side equals size, and always writes JPEG data back
    ''' to pathBMP whatever its extension. The source is first copied to a sibling named by
    ''' replacing the last three characters with "tmp.bmp" ("foto.jpg" becomes "foto.tmp.bmp"). The
    ''' image is loaded from that copy so pathBMP is not locked when it is overwritten, and the copy
    ''' is deleted after saving.
    ''' </summary>
    Public Shared Sub RicampionamentoImmagine(pathBMP As String, Optional size As Integer = 600)
        'Copio l'immagine originale su una temp
        Dim nome2 As String = pathBMP.Substring(0, pathBMP.Length - 3) & "tmp.bmp"
        ' A leftover copy from an earlier run is removed first, because CopyFile without the
        ' overwrite flag fails when the target exists.
        If System.IO.File.Exists(nome2) Then System.IO.File.Delete(nome2)
        My.Computer.FileSystem.CopyFile(pathBMP, nome2)
        Using immagine As Image = Image.FromFile(nome2)
            Dim newSize As Size = CalculateDimensions(immagine.Size, size)
            Using bmp As New Bitmap(newSize.Width, newSize.Height, PixelFormat.Format24bppRgb)
                Using graphic As Graphics = Graphics.FromImage(bmp)
                    graphic.SmoothingMode = SmoothingMode.AntiAlias
                    graphic.InterpolationMode = InterpolationMode.HighQualityBicubic
                    graphic.PixelOffsetMode = PixelOffsetMode.HighQuality
                    graphic.DrawImage(immagine, New Rectangle(New Point(0, 0), newSize))
                    bmp.Save(pathBMP, ImageFormat.Jpeg)
                    bmp.Dispose()
                    immagine.Dispose()
                    graphic.Dispose()
                    System.IO.File.Delete(nome2)
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Scales oldSize so its longer side becomes targetSize and the other side keeps the ratio.
    ''' 800x600 with 600 gives 600x450, and 600x800 gives 450x600. A square takes the Else branch
    ''' and becomes targetSize on both sides.
    ''' </summary>
    Private Shared Function CalculateDimensions(oldSize As Size, targetSize As Integer) As Size
        Dim newSize As New Size()
        If oldSize.Height > oldSize.Width Then
            newSize.Width = CInt((oldSize.Width * (CSng(targetSize) / CSng(oldSize.Height))))
            newSize.Height = targetSize
        Else
            newSize.Width = targetSize
            newSize.Height = CInt((oldSize.Height * (CSng(targetSize) / CSng(oldSize.Width))))
        End If
        Return newSize
    End Function


    ''' <summary>
    ''' Downloads an image from an absolute URL whose path ends in an accepted image extension and
    ''' decodes it. A malformed URL, another extension, a failed download or a zero-sized image
    ''' yields Nothing.
    ''' </summary>
    Public Shared Function CaricaImmagineWeb(url As String) As Image
        On Error Resume Next
        If String.IsNullOrEmpty(url) Then Return Nothing
        If Not Uri.IsWellFormedUriString(url, UriKind.Absolute) Then Return Nothing
        If Not IsExtImmagine(url) Then Return Nothing
        Dim client As New WebClient()
        ' When the address contains "ithttp", a fixed site prefix is stripped from it before
        ' downloading.
        If url.Contains("ithttp") Then url = url.Replace("https://www.software-vendor.example", "")

        ' The MemoryStream is not closed, because a GDI+ image decoded from a stream needs that
        ' stream for as long as the image is used.
        Dim img As Image = Image.FromStream(New MemoryStream(client.DownloadData(url)))
        If img IsNot Nothing Then
            If img.Width = 0 Or img.Height = 0 Then
                Return Nothing
            End If
        End If
        Return img
    End Function

    ''' <summary>
    ''' Returns Nothing for a missing file, an empty file, undecodable data, or an image with zero
    ''' width or height. The file is read whole into memory and its handle is closed, so callers can
    ''' overwrite or delete the file while holding the image. The MemoryStream stays open because
    ''' the image depends on it.
    ''' </summary>
    Public Shared Function CaricaImmagine(pFile As String) As Image
        On Error Resume Next
        Dim Immagine As Image = Nothing
        If Not File.Exists(pFile) Then Return Nothing
        Dim fs As New FileStream(pFile, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim br As New BinaryReader(fs)
        ' A file longer than Integer.MaxValue bytes overflows CInt, and under On Error Resume Next
        ' the method then returns Nothing.
        Dim ms As New MemoryStream(br.ReadBytes(CInt(fs.Length)))
        ' Closing the BinaryReader also closes fs, so the file is released here; the later Close
        ' is harmless.
        br.Close()
        If ms.Length > 0 Then
            Immagine = Image.FromStream(ms)
        End If
        If fs IsNot Nothing Then
            fs.Close()
            fs.Dispose()
        End If
        If Immagine IsNot Nothing Then
            If Immagine.Width = 0 Or Immagine.Height = 0 Then
                Return Nothing
            End If
        End If
        Return Immagine
    End Function
    ''' <summary>
    ''' Applies the same checks as the file overload to a byte array. A Nothing array returns
    ''' Nothing, and bytes that do not decode leave the result Nothing.
    ''' </summary>
    Public Shared Function CaricaImmagine(pByte As Byte()) As Image
        On Error Resume Next
        Dim Immagine As Image = Nothing
        If pByte Is Nothing Then Return Nothing
        Dim ms As New MemoryStream(pByte)
        Immagine = Image.FromStream(ms)
        If Immagine IsNot Nothing Then
            If Immagine.Width = 0 Or Immagine.Height = 0 Then
                Return Nothing
            End If
        End If
        Return Immagine
    End Function
    ''' <summary>
    ''' Returns the raw file bytes, or a one-element array when the file does not exist, so callers
    ''' cannot test for Nothing to detect a missing file.
    ''' </summary>
    Public Shared Function ToByte(immagine As String) As Byte()
        On Error Resume Next
        If Not File.Exists(immagine) Then Return New Byte(0) {}
        Dim fs As New FileStream(immagine, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim br As New BinaryReader(fs)
        Dim Data As Byte() = br.ReadBytes(CInt(fs.Length))
        br.Close()
        fs.Close()
        Return Data
    End Function
    ''' <summary>
    ''' Decodes the bytes with no size or null checks. Under On Error Resume Next, a decoding
    ''' failure returns Nothing.
    ''' </summary>
    Public Shared Function FromByte(immagine As Byte()) As Image
        On Error Resume Next
        Dim ms As New MemoryStream(immagine)
        Dim Data As Image = Image.FromStream(ms)
        Return Data
    End Function

    ''' <summary>
    ''' partendo da un file immagine crea un jpge sullo stesso path
    ''' </summary>
    ''' <param name="pFile"></param>
    ''' <remarks></remarks>
    Public Shared Sub ConvertiInJPG(pFile As String)
        ' Writes a JPEG copy beside the source by replacing the last three characters of the path
        ' with "jpg", so "a.png" gives "a.jpg". A ".jpg" source is re-encoded over itself, which
        ' the in-memory copy allows. An image with zero width or height writes nothing.
        On Error Resume Next
        Dim Immagine As Image = Nothing
        If Not File.Exists(pFile) Then Return
        Dim fs As New FileStream(pFile, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim br As New BinaryReader(fs)
        Dim ms As New MemoryStream(br.ReadBytes(CInt(fs.Length)))
        ' Closing the reader also closes fs, so the source file is released before the new file is
        ' written.
        br.Close()
        Immagine = Image.FromStream(ms)
        If Immagine IsNot Nothing Then
            If Immagine.Width = 0 Or Immagine.Height = 0 Then
                Return
            End If
        End If
        pFile = pFile.Substring(0, pFile.Length - 3) & "jpg"

        Immagine.Save(pFile, ImageFormat.Jpeg)

    End Sub

    ''' <summary>
    ''' partendo da un file immagine crea un png sullo stesso path
    ''' </summary>
    ''' <param name="pFile"></param>
    ''' <remarks></remarks>
    Public Shared Sub ConvertiInPNG(pFile As String)
        ' Works like ConvertiInJPG but writes PNG data to a path ending in "png".
        On Error Resume Next
        Dim Immagine As Image = Nothing
        If Not File.Exists(pFile) Then Return
        Dim fs As New FileStream(pFile, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim br As New BinaryReader(fs)
        Dim ms As New MemoryStream(br.ReadBytes(CInt(fs.Length)))
        br.Close()
        Immagine = Image.FromStream(ms)
        If Immagine IsNot Nothing Then
            If Immagine.Width = 0 Or Immagine.Height = 0 Then
                Return
            End If
        End If
        pFile = pFile.Substring(0, pFile.Length - 3) & "png"

        Immagine.Save(pFile, ImageFormat.Png)

    End Sub

    ''' <summary>
    ''' With convertiImmagineInjpg, the file is first converted by ConvertiInJPG and the bytes are
    ''' read from the resulting ".jpg" path; otherwise the original bytes are returned. A missing
    ''' file returns Nothing, unlike the single-argument overload.
    ''' </summary>
    Public Shared Function ToByte(pFile As String, convertiImmagineInjpg As Boolean) As Byte()
        On Error Resume Next
        If convertiImmagineInjpg Then
            ConvertiInJPG(pFile)
            pFile = System.IO.Path.ChangeExtension(pFile, ".jpg")
        End If
        If Not File.Exists(pFile) Then Return Nothing
        Dim fs As New FileStream(pFile, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim br As New BinaryReader(fs)
        Dim ms As New MemoryStream(br.ReadBytes(CInt(fs.Length)))
        br.Close()
        Dim Data As Byte() = ms.ToArray
        ms.Close()
        Return Data
    End Function

    ''' <summary>
    ''' Draws a 160-pixel placeholder stamp: an outer circle, a second circle inset by 14 pixels,
    ''' and a centred caption. The ellipse sizes subtract one so the pen stays inside the bitmap.
    ''' The outer circle spans pixels 0 to 159, and the inner one starts at 14 with side 160 - 28 -
    ''' 1 = 131.
    ''' </summary>
    Public Shared Function CreaLogo() As Image
        On Error Resume Next
        Dim dimLogo As Integer = 160
        Dim logoIm As New Bitmap(dimLogo, dimLogo)
        Dim logoG As Graphics = Graphics.FromImage(logoIm)
        logoG.SmoothingMode = SmoothingMode.AntiAlias
        logoG.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        logoG.DrawEllipse(Pens.Black, New Rectangle(0, 0, dimLogo - 1, dimLogo - 1))
        Dim spessoreContorno As Integer = 14
        logoG.DrawEllipse(Pens.Black, New Rectangle(spessoreContorno, spessoreContorno, dimLogo - 2 * spessoreContorno - 1, dimLogo - 2 * spessoreContorno - 1))
        Dim logoStrFrm As New System.Drawing.StringFormat
        logoStrFrm.Alignment = StringAlignment.Center
        logoStrFrm.LineAlignment = StringAlignment.Center
        ' Both StringFormat alignments are Center, so the point (80, 80) marks the middle of the
        ' text rather than its top-left corner.
        logoG.DrawString("il tuo timbro...", New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel), Brushes.Black, CSng(dimLogo / 2), CSng(dimLogo / 2), logoStrFrm)
        Return logoIm
    End Function

    ''' <summary>
    ''' Returns a bitmap w pixels wide whose height keeps the source ratio, with the image stretched
    ''' to fill it; w = 200 on a 400x300 image gives 200x150. Both branches use the same factor w /
    ''' width, and in the Else branch x also works out to zero. A missing or unreadable file returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function CaricaImmagineInFrame2(pfile As String, w As Integer) As Image
        On Error Resume Next
        Dim immagine As Image = CaricaImmagine(pfile)
        If immagine Is Nothing Then Return Nothing

        Dim thumb As New Bitmap(w, CInt(w * immagine.Height / immagine.Width))
        Dim g As Graphics = Graphics.FromImage(thumb)
        Dim f As Single
        Dim x As Single
        If immagine.Width > immagine.Height Then
            f = w / immagine.Width
            x = 0
            g.DrawImage(immagine, x, 0, w, immagine.Height * f)
        Else
            f = w / immagine.Width
            x = (w / 2) - (immagine.Width * f / 2)
            g.DrawImage(immagine, x, 0, immagine.Width * f, immagine.Height * f)
        End If
        ' The source can be disposed here because thumb already holds the drawn pixels.
        immagine.Dispose()

        Return thumb
    End Function


    ''' <summary>
    ''' Fits the image inside a w x h box by its longer side, centres it on the other axis, and
    ''' draws a light grey one-pixel border. Areas the image does not cover stay transparent. For
    ''' example, 400x200 into 100x100 gives f = 0.25 and a 100x50 picture drawn at y = 25.
    ''' </summary>
    Public Shared Function Crop(Immagine As String, w As Integer, h As Integer) As Image
        On Error Resume Next
        Dim bmp As Image = CaricaImmagine(Immagine)
        Dim thumb As New Bitmap(w, h)
        Dim g As Graphics = Graphics.FromImage(thumb)
        Dim f As Single
        Dim y As Single
        If bmp.Width > bmp.Height Then
            f = w / bmp.Width
            y = (h / 2) - (bmp.Height * f / 2)
            g.DrawImage(bmp, 0, y, w, bmp.Height * f)
        Else
            f = h / bmp.Height
            Dim x As Single = (w / 2) - (bmp.Width * f / 2)
            g.DrawImage(bmp, x, 0, bmp.Width * f, h)
        End If
        Dim l As System.Drawing.Color = System.Drawing.Color.FromArgb(200, 200, 200)
        ' The rectangle ends at w - 1 and h - 1 because a one-pixel pen drawn at w would fall
        ' outside the bitmap.
        g.DrawRectangle(New Pen(l), 0, 0, w - 1, h - 1)
        Return thumb

    End Function

    ''' <summary>
    ''' Crops the file in place around its centre. With Percentuale above zero, that percentage of
    ''' each side is kept: 50 on 400x300 keeps 200x150 starting at (100, 75). Otherwise w x h is
    ''' kept from the centre, so 400x300 with w = h = 100 keeps the block starting at (150, 100).
    ''' The image is drawn unscaled at minus that offset, so only the central block lands on the new
    ''' bitmap.
    ''' </summary>
    Public Shared Sub CropFile(Immagine As String, w As Integer, h As Integer, Optional Percentuale As Single = 0)
        On Error Resume Next
        Dim bmp As Image = CaricaImmagine(Immagine)
        If Percentuale > 0.0 Then
            Percentuale = Percentuale / 100
            w = bmp.Width * Percentuale
            h = bmp.Height * Percentuale
            Dim xx As Single = bmp.Width * (1.0 - Percentuale) / 2.0
            Dim yy As Single = bmp.Height * (1.0 - Percentuale) / 2.0
            Dim thumb As New Bitmap(w, h)
            Dim g As Graphics = Graphics.FromImage(thumb)
            g.DrawImageUnscaledAndClipped(bmp, New Rectangle(-xx, -yy, w + xx, h + yy))
            ' Saving over the source works because CaricaImmagine holds no lock. Save with only a
            ' path writes PNG data here, because a newly created Bitmap has no file format of its
            ' own.
            thumb.Save(Immagine)
        Else
            Dim xx As Single = (bmp.Width - w) / 2.0
            Dim yy As Single = (bmp.Height - h) / 2.0
            Dim thumb As New Bitmap(w, h)
            Dim g As Graphics = Graphics.FromImage(thumb)
            g.DrawImageUnscaledAndClipped(bmp, New Rectangle(-xx, -yy, w + xx, h + yy))
            thumb.Save(Immagine)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the top-left w x h pixels at their original scale, without any fitting, and adds the
    ''' same grey border as Crop.
    ''' </summary>
    Public Shared Function Crop2(Immagine As String, w As Integer, h As Integer) As Image
        On Error Resume Next
        Dim bmp As Image = CaricaImmagine(Immagine)
        Dim thumb As New Bitmap(w, h)
        Dim g As Graphics = Graphics.FromImage(thumb)
        g.DrawImageUnscaledAndClipped(bmp, New Rectangle(0, 0, w, h))
        Dim l As System.Drawing.Color = System.Drawing.Color.FromArgb(200, 200, 200)
        g.DrawRectangle(New Pen(l), 0, 0, w - 1, h - 1)
        Return thumb
    End Function

    ''' <summary>
    ''' Uses the same fit-and-centre as the three-argument Crop, but on a white background and with
    ''' an optional border. The result is also saved to ImmagineFinale in the format its extension
    ''' names, or as BMP for any other extension. CreaThumbNail passes the same path for input and
    ''' output, which works because CaricaImmagine leaves the file unlocked.
    ''' </summary>
    Public Shared Function Crop(Immagine As String, w As Integer, h As Integer, ImmagineFinale As String, Optional disegnaBordo As Boolean = True) As Image
        On Error Resume Next
        Dim bmp As Image = CaricaImmagine(Immagine)
        Dim thumb As New Bitmap(w, h)
        Dim g As Graphics = Graphics.FromImage(thumb)
        g.Clear(System.Drawing.Color.White)
        Dim f As Single
        Dim y As Single
        If bmp.Width > bmp.Height Then
            f = w / bmp.Width
            y = (h / 2) - (bmp.Height * f / 2)
            g.DrawImage(bmp, 0, y, w, bmp.Height * f)
        Else
            f = h / bmp.Height
            Dim x As Single = (w / 2) - (bmp.Width * f / 2)
            g.DrawImage(bmp, x, 0, bmp.Width * f, h)
        End If
        If disegnaBordo Then
            Dim l As System.Drawing.Color = System.Drawing.Color.FromArgb(200, 200, 200)
            g.DrawRectangle(New Pen(l), 0, 0, w - 1, h - 1)
        End If
        If ImmagineFinale.ToLower.EndsWith(".bmp") Then
            thumb.Save(ImmagineFinale, ImageFormat.Bmp)
        ElseIf ImmagineFinale.ToLower.EndsWith(".jpg") Or ImmagineFinale.ToLower.EndsWith(".jpeg") Then
            thumb.Save(ImmagineFinale, ImageFormat.Jpeg)
        ElseIf ImmagineFinale.ToLower.EndsWith(".wmf") Then
            thumb.Save(ImmagineFinale, ImageFormat.Wmf)
        ElseIf ImmagineFinale.ToLower.EndsWith(".png") Then
            thumb.Save(ImmagineFinale, ImageFormat.Png)
        Else
            thumb.Save(ImmagineFinale, ImageFormat.Bmp)
        End If
        Return thumb
    End Function

    ''' <summary>
    ''' Returns an empty Size for a missing file; otherwise the file is decoded only to read its
    ''' dimensions.
    ''' </summary>
    Public Shared Function GetSizeImmagine(pFile As String) As Size
        On Error Resume Next
        If Not File.Exists(pFile) Then Return New Size
        Dim Immagine As System.Drawing.Image = Nothing
        Dim fs As New System.IO.FileStream(pFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
        Dim br As New System.IO.BinaryReader(fs)
        Dim ms As New System.IO.MemoryStream(br.ReadBytes(CInt(fs.Length)))
        br.Close()
        Immagine = Image.FromStream(ms)
        Return Immagine.Size
    End Function
    ''' <summary>
    ''' GetThumbnailImage requires an abort callback; returning False means thumbnail creation is
    ''' never cancelled.
    ''' </summary>
    Public Shared Function ThumbnailCallback() As Boolean
        Return False
    End Function
    ''' <summary>
    ''' Loads the file and returns a thumbnail whose longer side matches the corresponding side of
    ''' Rettangolo, keeping the source ratio. 400x300 into 100x100 gives 100x75, 300x400 gives
    ''' 75x100, and a square uses the height branch. An empty path or a missing file returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function CaricaImmagineThumb(pFile As String, Rettangolo As Rectangle) As Image
        On Error Resume Next
        If (pFile = "") OrElse (Not File.Exists(pFile)) Then Return Nothing
        Dim myCallback As New System.Drawing.Image.GetThumbnailImageAbort(AddressOf ThumbnailCallback)
        Dim retImage As Image = Nothing

        Dim Immagine As Image = Nothing
        Dim fs As New System.IO.FileStream(pFile, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim br As New System.IO.BinaryReader(fs)
        Dim ms As New System.IO.MemoryStream(br.ReadBytes(CInt(fs.Length)))
        br.Close()
        Immagine = Image.FromStream(ms)

        Dim larghMax As Single = Rettangolo.Width
        Dim AltezMax As Single = Rettangolo.Height
        Dim rapporto As Single
        ' rapporto is width over height, so dividing by it gives the height for a fixed width, and
        ' multiplying by it gives the width for a fixed height.
        rapporto = Immagine.Width / Immagine.Height
        If Immagine.Width > Immagine.Height Then
            retImage = Immagine.GetThumbnailImage(CInt(larghMax), CInt(larghMax / rapporto), myCallback, IntPtr.Zero)
        Else
            retImage = Immagine.GetThumbnailImage(CInt(AltezMax * rapporto), CInt(AltezMax), myCallback, IntPtr.Zero)
        End If
        Immagine.Dispose()

        Return retImage
    End Function

    ''' <summary>
    ''' Creates a width x height bitmap and draws the image at its own size, flush left and
    ''' vertically centred: for height 200 and a 100-pixel-high image, y = 50. SourceCopy
    ''' compositing overwrites destination pixels, including alpha, instead of blending them.
    ''' </summary>
    Public Shared Function ResizeImage(image As Image, width As Integer, height As Integer) As Bitmap
        Dim destRect = New Rectangle(0, 0, width, height)
        Dim destImage = New Bitmap(width, height)

        ' Matching the resolution makes DrawImage(image, x, y), which scales by DPI, draw the
        ' image at its pixel size.
        destImage.SetResolution(image.HorizontalResolution, image.VerticalResolution)

        Dim g As Graphics = Graphics.FromImage(destImage)
        g.CompositingMode = CompositingMode.SourceCopy
        g.CompositingQuality = CompositingQuality.HighQuality
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.SmoothingMode = SmoothingMode.HighQuality
        g.PixelOffsetMode = PixelOffsetMode.HighQuality

        Dim wrapMode = New ImageAttributes()
        wrapMode.SetWrapMode(Drawing2D.WrapMode.TileFlipXY)
        g.DrawImage(image, 0, CInt(height / 2 - image.Height / 2))
        Return destImage
    End Function

    ''' <summary>
    ''' Builds a ratio-preserving thumbnail exactly like CaricaImmagineThumb and saves it to
    ''' NomeFileThumb in the format its extension names. It then reopens that file with Crop, which
    ''' fits it on a white Rettangolo-sized canvas without a border and saves it over itself. The
    ''' returned image is the thumbnail before that padding step.
    ''' </summary>
    Public Shared Function CreaThumbNail(NomeFileImmagine As String, Rettangolo As Rectangle, NomeFileThumb As String, Optional relx As Integer = 0) As Image
        On Error Resume Next
        If (NomeFileImmagine = "") OrElse (Not File.Exists(NomeFileImmagine)) Then Return Nothing
        Dim myCallback As New System.Drawing.Image.GetThumbnailImageAbort(AddressOf ThumbnailCallback)
        Dim retImage As Image = Nothing

        Dim Immagine As Image = Nothing
        Dim fs As New System.IO.FileStream(NomeFileImmagine, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim br As New System.IO.BinaryReader(fs)
        Dim ms As New System.IO.MemoryStream(br.ReadBytes(CInt(fs.Length)))
        br.Close()
        Immagine = Image.FromStream(ms)

        Dim larghMax As Single = Rettangolo.Width
        Dim AltezMax As Single = Rettangolo.Height
        Dim rapporto As Single
        rapporto = Immagine.Width / Immagine.Height
        If Immagine.Width > Immagine.Height Then
            retImage = Immagine.GetThumbnailImage(CInt(larghMax), CInt(larghMax / rapporto), myCallback, IntPtr.Zero)
        Else
            retImage = Immagine.GetThumbnailImage(CInt(AltezMax * rapporto), CInt(AltezMax), myCallback, IntPtr.Zero)
        End If
        Immagine.Dispose()
        If NomeFileThumb.ToLower.EndsWith(".bmp") Then
            retImage.Save(NomeFileThumb, ImageFormat.Bmp)
        ElseIf NomeFileThumb.ToLower.EndsWith(".jpg") Or NomeFileThumb.ToLower.EndsWith(".jpeg") Then
            retImage.Save(NomeFileThumb, ImageFormat.Jpeg)
        ElseIf NomeFileThumb.ToLower.EndsWith(".wmf") Then
            retImage.Save(NomeFileThumb, ImageFormat.Wmf)
        ElseIf NomeFileThumb.ToLower.EndsWith(".png") Then
            retImage.Save(NomeFileThumb, ImageFormat.Png)
        Else
            retImage.Save(NomeFileThumb, ImageFormat.Bmp)
        End If

        ' Crop loads the thumbnail through CaricaImmagine, so the saved file is not locked when it
        ' is rewritten under the same name.
        Crop(NomeFileThumb, Rettangolo.Width, Rettangolo.Height, NomeFileThumb, False)

        Return retImage
    End Function

    ''' <summary>
    ''' Returns a canvas as wide as the wider image and as tall as the taller one. img1 is drawn at
    ''' the top-left and img2 over it at the same corner, each at its own size. A Nothing image is
    ''' skipped and counts as size zero.
    ''' </summary>
    Public Shared Function Merge(img1 As Image, img2 As Image) As Drawing.Image
        On Error Resume Next
        Dim w1, h1, w2, h2 As Integer
        If img1 IsNot Nothing Then
            w1 = img1.Width
            h1 = img1.Height
        End If
        If img2 IsNot Nothing Then
            w2 = img2.Width
            h2 = img2.Height
        End If
        Dim fottoImm As New Bitmap(Math.Max(w1, w2), Math.Max(h1, h2))

        Dim graphic As Graphics = Graphics.FromImage(fottoImm)
        If img1 IsNot Nothing Then graphic.DrawImage(img1, 0, 0, w1, h1)
        If img2 IsNot Nothing Then graphic.DrawImage(img2, 0, 0, w2, h2)
        graphic.Dispose()
        Return fottoImm
    End Function

    ''' <summary>
    ''' Applies the same thumbnail sizing as the file-based CaricaImmagineThumb to an image already
    ''' in memory, and leaves that image undisposed for the caller.
    ''' </summary>
    Public Shared Function CaricaImmagineThumb(retImageTemp As System.Drawing.Image, Rettangolo As Drawing.Rectangle) As Image
        On Error Resume Next
        Dim myCallback As New System.Drawing.Image.GetThumbnailImageAbort(AddressOf ThumbnailCallback)
        Dim retImage As Image = Nothing

        Dim larghMax As Single = Rettangolo.Width
        Dim AltezMax As Single = Rettangolo.Height
        Dim rapporto As Single, scaleW As Single, scaleH As Single
        rapporto = retImageTemp.Width / retImageTemp.Height
        scaleW = larghMax / retImageTemp.Width
        scaleH = AltezMax / retImageTemp.Height
        If retImageTemp.Width > retImageTemp.Height Then
            retImage = retImageTemp.GetThumbnailImage(CInt(larghMax), CInt(larghMax / rapporto), myCallback, IntPtr.Zero)
        Else
            retImage = retImageTemp.GetThumbnailImage(CInt(AltezMax * rapporto), CInt(AltezMax), myCallback, IntPtr.Zero)
        End If
        Return retImage
    End Function
    ''' <summary>
    ''' Loads the file, scales it so the longer side is NuovaDimensione rounded by CInt, and returns
    ''' a 24-bit bitmap with no alpha channel. Any exception, including a missing file, returns
    ''' Nothing. bmp is not in a Using block, so it survives while the graphics and the source image
    ''' are disposed.
    ''' </summary>
    Public Shared Function Ridimensiona(ImmagineSorgente As String, NuovaDimensione As Single) As Bitmap
        Try
            Using immagine As Image = System.Drawing.Image.FromFile(ImmagineSorgente)
                Dim newSize As Size = CalculateDimensions(immagine.Size, CInt(NuovaDimensione))

                Dim bmp As New Bitmap(newSize.Width, newSize.Height, PixelFormat.Format24bppRgb)
                Using graphic As Graphics = Graphics.FromImage(bmp)
                    graphic.SmoothingMode = SmoothingMode.None
                    graphic.InterpolationMode = InterpolationMode.HighQualityBicubic
                    graphic.PixelOffsetMode = PixelOffsetMode.HighQuality
                    graphic.DrawImage(immagine, New Rectangle(New Point(0, 0), newSize))
                    immagine.Dispose()
                    Return bmp
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Works on a clone so disposing it leaves the caller's image intact. It draws into a 32-bit
    ''' ARGB bitmap, so transparency is kept, unlike the file overload.
    ''' </summary>
    Public Shared Function Ridimensiona(ImmagineSorgente As Image, NuovaDimensione As Single) As Bitmap
        Try
            Using immagine As Image = DirectCast(ImmagineSorgente.Clone(), Image)
                Dim newSize As Size = CalculateDimensions(immagine.Size, CInt(NuovaDimensione))

                Dim bmp As New Bitmap(newSize.Width, newSize.Height, PixelFormat.Format32bppArgb)
                Using graphic As Graphics = Graphics.FromImage(bmp)
                    graphic.SmoothingMode = SmoothingMode.None
                    graphic.InterpolationMode = InterpolationMode.HighQualityBicubic
                    graphic.PixelOffsetMode = PixelOffsetMode.HighQuality
                    graphic.DrawImage(immagine, New Rectangle(New Point(0, 0), newSize))
                    immagine.Dispose()

                    Return bmp
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Renders a ".dxf" file, or any other path as DWG, into a Width x Height white bitmap and
    ''' returns the path of the BMP written to the temp folder ("a.dwg" gives "a.dwg.bmp"). The
    ''' scale transform maps the drawing's bounding box onto target points built from 90% of Width
    ''' and Height, centred at Width / 2, Height / 2, which leaves a margin around the drawing.
    ''' </summary>
    Public Shared Function AnteprimaDXFDWG(Width As Double, Height As Double, nomeFile As String) As String
        On Error Resume Next
        Dim model As DxfModel
        Dim bounds As New Bounds3D()
        Dim to2dTransform As Matrix4D = Matrix4D.Identity
        Dim tempImagePath As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & Path.GetFileName(nomeFile) & ".bmp"

        If File.Exists(tempImagePath) Then File.Delete(tempImagePath)
        If nomeFile.ToLower.EndsWith(".dxf") Then
            model = DxfReader.Read(nomeFile)
        Else
            model = DwgReader.Read(nomeFile)
        End If


        ' This GraphicsConfig targets a white background, matching the g.Clear(White) applied to
        ' the bitmap below.
        Dim renderer As New GDIGraphics3D(GraphicsConfig.WhiteBackgroundCorrectForBackColor)
        renderer.CreateDrawables(model)
        to2dTransform = Matrix4D.Identity
        renderer.BoundingBox(bounds, to2dTransform)
        renderer.To2DTransform = to2dTransform * DxfUtil.GetScaleTransform(bounds.Corner1, bounds.Corner2, bounds.Center, New Point3D(0, Height * 0.9, 0), New Point3D(Width * 0.9, 0, 0), New Point3D(Width / 2, Height / 2, 0))

        Dim thumbnail As New Bitmap(CInt(Width), CInt(Height), PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(thumbnail)
        g.SmoothingMode = SmoothingMode.HighQuality
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
        g.Clear(System.Drawing.Color.White)
        ' A read error under On Error Resume Next leaves model Nothing, which selects the red
        ' frame and caption drawn instead of the drawing.
        If model IsNot Nothing Then
            renderer.Draw(g, New Rectangle(0, 0, CInt(Width), CInt(Height)))
        Else
            Dim sf As New System.Drawing.StringFormat
            sf.LineAlignment = StringAlignment.Center
            sf.Alignment = StringAlignment.Center
            Dim l As Single = g.VisibleClipBounds.Width
            Dim h As Single = g.VisibleClipBounds.Height
            g.DrawRectangle(New System.Drawing.Pen(System.Drawing.Color.Red, 1), 2, 2, l - 3, h - 3)
            g.DrawString("formato non riconosciuto", New System.Drawing.Font("tahoma", 9, FontStyle.Regular, GraphicsUnit.Pixel), System.Drawing.Brushes.RoyalBlue, l / 2, h / 2, sf)
        End If
        thumbnail.Save(tempImagePath, ImageFormat.Bmp)
        thumbnail.Dispose()
        Return tempImagePath
    End Function

    ''' <summary>
    ''' Decodes base64 text and writes the bytes to destFile as they are, without checking that they
    ''' form an image. Invalid base64 returns False before destFile is touched, and a file error
    ''' also returns False.
    ''' </summary>
    Public Shared Function DecodeImage(src As String, destFile As String) As Boolean
        Try
            Dim DatiBase64 As Byte() = Convert.FromBase64String(src)
            If File.Exists(destFile) Then File.Delete(destFile)
            Dim output As New FileStream(destFile, FileMode.Create)
            output.Write(DatiBase64, 0, DatiBase64.Length)
            output.Close()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Writes the decoded bytes to a uniquely named temp ".jpg" and loads it with CaricaImmagine,
    ''' which reads it into memory, so the temp file can be deleted at once. Any exception returns
    ''' Nothing. The extension is only a name: the bytes may be any format Image can decode.
    ''' </summary>
    Public Shared Function DecodeImage(src As String) As Image
        Dim immagine As System.Drawing.Image
        Dim path As String
        Try
            path = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, Guid.NewGuid.ToString & ".jpg")
            Dim DatiBase64 As Byte() = Convert.FromBase64String(src)
            Dim output As New System.IO.FileStream(path, System.IO.FileMode.Create)
            output.Write(DatiBase64, 0, DatiBase64.Length)
            output.Close()

            If System.IO.File.Exists(path) Then
                immagine = CaricaImmagine(path)
                If System.IO.File.Exists(path) Then System.IO.File.Delete(path)
                Return immagine
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Always encodes as JPEG whatever the source format, so transparency is not kept. A failure
    ''' returns "".
    ''' </summary>
    Public Shared Function EncodeImage(immagine As System.Drawing.Image) As String
        Try
            Using ms As New System.IO.MemoryStream()
                immagine.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                Dim byteImage As Byte() = ms.ToArray()
                Dim SigBase64 As String = Convert.ToBase64String(byteImage)
                Return SigBase64
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Spaces are turned back into '+', because URL form encoding turns '+', a base64 character,
    ''' into a space. Unlike DecodeImage, errors are not caught here, and the MemoryStream stays
    ''' open because the image needs it.
    ''' </summary>
    Public Shared Function Base64ToImage(base64string As String) As Image
        Dim ms As New System.IO.MemoryStream()

        Dim str As String = base64string.Replace(" ", "+")
        Dim data As Byte() = Convert.FromBase64String(str)
        ms = New IO.MemoryStream(data)
        Base64ToImage = Image.FromStream(ms)
    End Function

    ''' <summary>
    ''' Copies the image and turns every fully transparent pixel (alpha 0) white; partially
    ''' transparent pixels keep their colour and alpha. GetPixel and SetPixel visit pixels one at a
    ''' time, so the running time grows with the pixel count.
    ''' </summary>
    Public Shared Function rimuoviTrasparenza(immagine As Image) As Image
        Dim newmage As New Bitmap(immagine)
        For i As Integer = 0 To newmage.Width - 1
            For j As Integer = 0 To newmage.Height - 1
                If newmage.GetPixel(i, j) = Drawing.Color.Transparent Or newmage.GetPixel(i, j).A = 0 Then
                    newmage.SetPixel(i, j, Drawing.Color.White)
                End If
            Next
        Next
        Return DirectCast(newmage.Clone(), Image)
    End Function

End Class
