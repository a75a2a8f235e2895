' Renders DXF or DWG drawings, chosen by file extension, into bitmaps for PictureBox controls,
' DotNetBar check box and button items, or an image file, and builds a sample layered wall section
' as a new drawing. Each render method reads or receives a model, may freeze every layer except a
' named one, and lets GDIGraphics3D build drawables and a bounding box. It then maps that box into
' an inset target rectangle with DxfUtil.GetScaleTransform and draws into an off-screen 32-bit
' ARGB bitmap, which is saved, assigned as a clone, or both. Every method runs under On Error
' Resume Next, so a failing statement is skipped and later steps run on whatever state is left.
' PontiFEM_CreaNuovo relies on AddRettangolo and AddCondizione, which address layers by index, so
' the layer order it creates must stay in step with them.
Option Strict Off
Option Explicit On
Imports DevComponents.Editors.DateTimeAdv
Imports WW.Cad.Drawing.GDI
Imports WW.Math
Imports WW.Cad.Model
Imports WW.Cad.Base
Imports WW.Cad.IO
Imports WW.Cad.Drawing
Imports WW.Cad.Model.Tables
Imports WW.Cad.Model.Entities
Imports System.Drawing.Drawing2D

Imports DevComponents.DotNetBar

Public Class DXFViewer

    ''' <summary>
    ''' Renders the file into pic at the control's current size and also leaves a JPEG copy in the
    ''' temp folder named after the file; a file that is not a readable drawing falls back to being
    ''' loaded as a raster image.
    ''' </summary>
    Public Shared Sub DXFDisegna(pic As System.Windows.Forms.PictureBox, nomeFile As String)
        ' With this in place a failed read leaves model as Nothing instead of throwing, which the
        ' later If model Is Nothing branch depends on.
        On Error Resume Next

        ' An empty control would give a zero-size bitmap, so nothing is drawn.
        If pic.Size.IsEmpty Then Exit Sub
        Dim model As DxfModel
        Dim myGfx As GDIGraphics3D
        Dim Bounding As New Bounds3D
        Dim matTrasf As Matrix4D = Matrix4D.Identity

        ' For drawing.dxf the copy is the temp folder plus drawing.dxf.jpg; the old file is
        ' deleted so a failed save leaves no stale image behind.
        Dim tempmodel As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & System.IO.Path.GetFileName(nomeFile) & ".jpg"
        If System.IO.File.Exists(tempmodel) Then System.IO.File.Delete(tempmodel)

        ' The extension test is case-insensitive; any name not ending in .dxf, raster images
        ' included, goes to the DWG reader.
        If (nomeFile.ToLower().EndsWith(".dxf")) Then
            model = DxfReader.Read(nomeFile)
        Else
            model = DwgReader.Read(nomeFile)
        End If

        myGfx = New GDIGraphics3D(GraphicsConfig.WhiteBackgroundCorrectForBackColor)
        myGfx.CreateDrawables(model)
        Bounding = New Bounds3D
        ' Bounding receives the extents of the drawables under the identity matrix; these extents
        ' drive the scale transform below.
        myGfx.BoundingBox(Bounding, matTrasf)

        Dim iW As Single = pic.Width
        Dim iH As Single = pic.Height

        ' The margin is 5% of the width, used on both axes: for a 200 x 100 box, myOff = 10, so
        ' the first target corner is (10, 90), the second (190, 10) and the centre (100, 50).
        Dim myOff As Double = iW * 0.05

        Dim tl As New Point3D(myOff, iH - myOff, 0)
        Dim br As New Point3D(iW - myOff, myOff, 0)
        Dim Centro As New Point3D(iW / 2, iH / 2, 0)

        ' Maps the model box onto the inset target rectangle; the two target corners have their x
        ' and y ordered oppositely, small x with large y and then large x with small y.
        Dim matTF As Matrix4D = DxfUtil.GetScaleTransform(Bounding.Corner1, Bounding.Corner2, Bounding.Center, tl, br, Centro)

        ' Impostare la prospettiva e altre proprietà di trasformazione
        myGfx.To2DTransform = matTF * matTrasf

        iW = pic.Width
        iH = pic.Height

        Dim DstBitmap As Bitmap
        ' A new ARGB bitmap starts fully transparent, so areas the drawing does not cover stay
        ' transparent.
        DstBitmap = New Bitmap(CInt(iW), CInt(iH), System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        ' Create a graphics object for drawing.
        Dim gr_dest As Graphics = Graphics.FromImage(DstBitmap)
        ' Set smoothing mode for higher quality line drawing.
        gr_dest.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        gr_dest.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

        Dim nonFile As Boolean

        If model Is Nothing Then
            Dim sf As New StringFormat
            sf.LineAlignment = StringAlignment.Center
            sf.Alignment = StringAlignment.Center
            ' Clearing here discards errors left from reading the drawing, so the test below only
            ' reacts to a failure in loading or drawing the image.
            Err.Clear()
            ' The loaded image is drawn at the origin without being fitted to the control.
            Dim imgSorgente As Image = Image.FromFile(nomeFile)
            gr_dest.DrawImage(imgSorgente, 0, 0)
            If Err.Number <> 0 Then
                gr_dest.DrawString("Formato non riconosciuto", New Font("Tahoma", 8), Brushes.Black, iW / 2, iH / 2, sf)
            End If
            If imgSorgente IsNot Nothing Then imgSorgente.Dispose()
            ' Marks the fallback path so SizeMode below is left as the caller set it.
            nonFile = True
        Else
            myGfx.Draw(gr_dest, pic.ClientRectangle)
        End If
        gr_dest.Dispose()


        ' The bitmap is saved before being handed over because it is disposed right after; the
        ' control gets an independent clone.
        DstBitmap.Save(tempmodel, System.Drawing.Imaging.ImageFormat.Jpeg)
        If Not nonFile Then pic.SizeMode = PictureBoxSizeMode.CenterImage
        pic.Image = DstBitmap.Clone
        DstBitmap.Dispose()
        DstBitmap = Nothing

    End Sub
    ''' <summary>
    ''' Renders a drawing to an image file of size Dimensione with a fixed 10-pixel margin; no
    ''' control is touched.
    ''' </summary>
    Public Shared Sub DXFDisegnaOffScreen2(nomeFileDXF As String, nomeImmagine As String, Dimensione As Size, ConAntiAlias As Boolean)
        On Error Resume Next

        Dim model As DxfModel
        Dim myGfx As GDIGraphics3D

        Dim Bounding As New Bounds3D
        Dim MatModel As Matrix4D = Matrix4D.Identity

        If System.IO.File.Exists(nomeImmagine) Then System.IO.File.Delete(nomeImmagine)

        If nomeFileDXF.ToLower().EndsWith(".dxf") Then
            model = DxfReader.Read(nomeFileDXF)
        Else
            model = DwgReader.Read(nomeFileDXF)
        End If
        ' A read error is reported in a message box but Err is not cleared, so the no-model branch
        ' below can still see it and stamp the error text.
        If Err.Number <> 0 Then MsgBox(Err.Description)

        myGfx = New GDIGraphics3D(GraphicsConfig.WhiteBackgroundCorrectForBackColor)

        myGfx.CreateDrawables(model)
        Bounding = New Bounds3D
        myGfx.BoundingBox(Bounding, MatModel)

        Dim iW As Single = Dimensione.Width
        Dim iH As Single = Dimensione.Height

        ' For a 400 x 300 size the target corners are (10, 290) and (390, 10), around centre (200,
        ' 150).
        Dim myOff As Double = 10

        Dim tl As New Point3D(myOff, iH - myOff, 0)
        Dim br As New Point3D(iW - myOff, myOff, 0)
        Dim Centro As New Point3D(iW / 2, iH / 2, 0)

        Dim matTF As Matrix4D = DxfUtil.GetScaleTransform(Bounding.Corner1, Bounding.Corner2, Bounding.Center, tl, br, Centro)

        ' Impostare la prospettiva e altre proprietà di trasformazione
        myGfx.To2DTransform = matTF * MatModel

        Dim DstBitmap As Bitmap = New Bitmap(CInt(iW), CInt(iH), System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        ' Create a graphics object for drawing.
        Dim gr_dest As Graphics = Graphics.FromImage(DstBitmap)
        If model Is Nothing Then
            Dim sf As New StringFormat
            sf.LineAlignment = StringAlignment.Center
            sf.Alignment = StringAlignment.Center
            ' Text appears only while Err still holds an error; with model Nothing and no pending
            ' error the image is left blank.
            If Err.Number <> 0 Then
                gr_dest.DrawString("Formato non riconosciuto", New Font("Segoe UI", 8), Brushes.Black, iW / 2, iH / 2, sf)
            End If
            Err.Clear()
        Else
            ' Antialiasing settings only apply on the drawing path; the no-model branch keeps the
            ' defaults.
            If ConAntiAlias Then
                gr_dest.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            Else
                gr_dest.SmoothingMode = Drawing2D.SmoothingMode.None
            End If
            ' The bitmap starts transparent; clearing to white gives the saved image a white
            ' background.
            gr_dest.Clear(Color.White)
            gr_dest.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            gr_dest.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
            If ConAntiAlias Then gr_dest.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

            ' Drawn into the full requested size; the 10-pixel margin comes from the transform,
            ' not from this rectangle.
            myGfx.Draw(gr_dest, New Rectangle(0, 0, Dimensione.Width, Dimensione.Height))
        End If
        gr_dest.Dispose()

        ' Written in BMP format whatever extension nomeImmagine has; any existing file was deleted
        ' at the start.
        DstBitmap.Save(nomeImmagine, Drawing.Imaging.ImageFormat.Bmp)
        DstBitmap.Dispose()
        DstBitmap = Nothing

    End Sub

    ''' <summary>
    ''' Shows a single layer of a drawing in dove with the layer name as a caption, or every layer
    ''' when nomeLayer is empty; an unreadable file shows a red cross. A JPEG copy goes to the temp
    ''' folder as in DXFDisegna.
    ''' </summary>
    Public Shared Sub DXFDisegnaBis(dove As PictureBox, nomeFile As String, nomeLayer As String)
        On Error Resume Next

        Dim model As DxfModel
        Dim myGfx As New GDIGraphics3D(GraphicsConfig.WhiteBackgroundCorrectForBackColor)

        Dim Bounding As New Bounds3D
        Dim MatModel As Matrix4D = Matrix4D.Identity

        Dim tempmodel As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & System.IO.Path.GetFileName(nomeFile) & ".jpg"
        If System.IO.File.Exists(tempmodel) Then System.IO.File.Delete(tempmodel)

        If nomeFile.ToLower().EndsWith(".dxf") Then
            model = DxfReader.Read(nomeFile)
        Else
            model = DwgReader.Read(nomeFile)
        End If

        ' Nasconde solo i layer non richiesti ?!
        Dim a1 As Integer = model.Layers.Count
        ' If the read failed, model.Layers.Count raises an error that is skipped, a1 keeps its
        ' zero value and this loop does nothing.
        For a As Integer = 0 To a1 - 1
            ' With nomeLayer set, only a layer whose name equals it stays unfrozen, so a name
            ' matching no layer freezes every layer; with it empty, every layer is unfrozen.
            If nomeLayer <> "" Then
                If model.Layers(a).Name = nomeLayer Then
                    model.Layers(a).Frozen = False
                Else
                    model.Layers(a).Frozen = True
                End If
            Else
                model.Layers(a).Frozen = False
            End If
        Next

        Dim t As New Tooltip
        dove.BackColor = Color.White

        myGfx.CreateDrawables(model)

        MatModel = Matrix4D.Identity
        myGfx.BoundingBox(Bounding, MatModel)
        ' Impostare la prospettiva e altre proprietà di trasformazione
        myGfx.To2DTransform = MatModel * DxfUtil.GetScaleTransform(Bounding.Corner1, Bounding.Corner2, Bounding.Center, _
                                                                        New Point3D(0, dove.ClientRectangle.Height * 0.9, 0), _
                                                                        New Point3D(dove.ClientRectangle.Width * 0.9, 0, 0), _
                                                                        New Point3D(dove.ClientRectangle.Width / 2, dove.ClientRectangle.Height / 2, 0))


        Dim iW As Single = dove.Width
        Dim iH As Single = dove.Height

        ' The margin here is 12.5% of the width on both axes: for 80 x 60, myOff = 10, giving
        ' corners (10, 50) and (70, 10) around centre (40, 30). This transform replaces the one
        ' set just above and is the one used when drawing.
        Dim myOff As Double = iW * 0.125
        Dim tl As New Point3D(myOff, iH - myOff, 0)
        Dim br As New Point3D(iW - myOff, myOff, 0)
        Dim Centro As New Point3D(iW / 2, iH / 2, 0)
        Dim matTF As Matrix4D = DxfUtil.GetScaleTransform(Bounding.Corner1, Bounding.Corner2, Bounding.Center, tl, br, Centro)

        ' Impostare la prospettiva e altre proprietà di trasformazione
        myGfx.To2DTransform = matTF * MatModel

        iW = dove.Width
        iH = dove.Height

        Dim DstBitmap As Bitmap
        DstBitmap = New Bitmap(CInt(iW), CInt(iH), System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        ' Create a graphics object for drawing.
        Dim gr_dest As Graphics = Graphics.FromImage(DstBitmap)


        ' Set smoothing mode for higher quality line drawing.
        gr_dest.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        gr_dest.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

        Dim myRect As New Rectangle(1, 1, dove.Width - 2, dove.Height - 2)

        If Not model Is Nothing Then
            ' Drawn into the control's client rectangle, while the bitmap uses the control's outer
            ' size.
            myGfx.Draw(gr_dest, dove.ClientRectangle)

            '.. x inserire il nome del layer
            Dim mysf As New StringFormat
            mysf.Alignment = StringAlignment.Center
            mysf.Trimming = StringTrimming.EllipsisCharacter
            Dim XCentro As Single = gr_dest.VisibleClipBounds.Width / 2
            Dim Ysopra As Single = 1

            If nomeLayer <> "" Then
                Dim myFont = New Font("tahoma", 8, FontStyle.Regular)
                ' The caption band sits at the top, one text line high as measured with the letter
                ' A; long names are cut with an ellipsis.
                gr_dest.DrawString(nomeLayer, myFont, Brushes.Black, New Rectangle(0, 1, dove.Width, System.Windows.Forms.TextRenderer.MeasureText("A", myFont).Height), mysf)
            End If
        Else
            Dim sf As New StringFormat
            sf.LineAlignment = StringAlignment.Center
            sf.Alignment = StringAlignment.Center
            Dim itemW As Single = gr_dest.VisibleClipBounds.Width
            Dim itemH As Single = gr_dest.VisibleClipBounds.Height
            ' A red cross over the whole bitmap marks a drawing that could not be read.
            Dim penCroce As New Pen(Color.Red, 2.0!)
            gr_dest.DrawLine(penCroce, 0, 0, itemW, itemH)
            gr_dest.DrawLine(penCroce, 0, itemH, itemW, 0)
            penCroce.Dispose()
        End If
        ' The silver frame is drawn on both paths, one pixel inside the right and bottom edges so
        ' it stays within the bitmap.
        gr_dest.DrawRectangle(Pens.Silver, 0, 0, gr_dest.VisibleClipBounds.Width - 1, gr_dest.VisibleClipBounds.Height - 1)
        gr_dest.Dispose()

        DstBitmap.Save(tempmodel, System.Drawing.Imaging.ImageFormat.Jpeg)
        dove.SizeMode = PictureBoxSizeMode.CenterImage
        dove.Image = DstBitmap.Clone
        DstBitmap.Dispose()
        ' Lets pending messages run so the new image is painted before the caller continues.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Builds the two check-box images for an item from an already loaded model: the plain render
    ''' when unchecked, and the same render under a light grey veil with a silver frame when
    ''' checked. Freezing is applied to the caller's model and stays in effect after the call.
    ''' </summary>
    Public Shared Sub DXFDisegnaBis(model As DxfModel, dove As CheckBoxItem, nomeFile As String, nomeLayer As String)
        On Error Resume Next

        Dim myGfx As New GDIGraphics3D(GraphicsConfig.WhiteBackgroundCorrectForBackColor)

        Dim Bounding As New Bounds3D
        Dim MatModel As Matrix4D = Matrix4D.Identity


        ' Nasconde solo i layer non richiesti ?!
        Dim a1 As Integer = model.Layers.Count
        ' Each overload sets the frozen state of every layer, so a later call with another
        ' nomeLayer fully resets what this loop leaves on the shared model.
        For a As Integer = 0 To a1 - 1
            If nomeLayer <> "" Then
                If model.Layers(a).Name = nomeLayer Then
                    model.Layers(a).Frozen = False
                Else
                    model.Layers(a).Frozen = True
                End If
            Else
                model.Layers(a).Frozen = False
            End If
        Next


        myGfx.CreateDrawables(model)

        MatModel = Matrix4D.Identity
        myGfx.BoundingBox(Bounding, MatModel)
        ' Impostare la prospettiva e altre proprietà di trasformazione
        myGfx.To2DTransform = MatModel * DxfUtil.GetScaleTransform(Bounding.Corner1, Bounding.Corner2, Bounding.Center, _
                                                                        New Point3D(0, dove.Size.Height * 0.9, 0), _
                                                                        New Point3D(dove.Size.Width * 0.9, 0, 0), _
                                                                        New Point3D(dove.Size.Width / 2, dove.Size.Height / 2, 0))


        Dim iW As Single = dove.Size.Width
        Dim iH As Single = dove.Size.Height

        ' Same 12.5% margin; for a 64 x 48 item, myOff = 8, corners (8, 40) and (56, 8), centre
        ' (32, 24).
        Dim myOff As Double = iW * 0.125
        Dim tl As New Point3D(myOff, iH - myOff, 0)
        Dim br As New Point3D(iW - myOff, myOff, 0)
        Dim Centro As New Point3D(iW / 2, iH / 2, 0)
        Dim matTF As Matrix4D = DxfUtil.GetScaleTransform(Bounding.Corner1, Bounding.Corner2, Bounding.Center, tl, br, Centro)

        ' Impostare la prospettiva e altre proprietà di trasformazione
        myGfx.To2DTransform = matTF * MatModel

        iW = dove.Size.Width
        iH = dove.Size.Height

        Dim DstBitmap As Bitmap
        DstBitmap = New Bitmap(CInt(iW), CInt(iH), System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        ' Create a graphics object for drawing.
        Dim gr_dest As Graphics = Graphics.FromImage(DstBitmap)


        ' Set smoothing mode for higher quality line drawing.
        gr_dest.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        gr_dest.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

        Dim myRect As New Rectangle(1, 1, dove.Size.Width - 2, dove.Size.Height - 2)

        ' If model is Nothing the bitmap stays transparent and both images are still assigned.
        If Not model Is Nothing Then
            myGfx.Draw(gr_dest, New Rectangle(0, 0, dove.Size.Width, dove.Size.Height))
        End If

        ' Clones are assigned because both working bitmaps are disposed below; the item keeps its
        ' own copies.
        dove.CheckBoxImageUnChecked = DstBitmap.Clone

        ' The checked image starts from a copy of the finished render so both images show the same
        ' drawing.
        Dim DstBitmap2 As Bitmap = DstBitmap.Clone
        ' Create a graphics object for drawing.
        Dim gr_dest2 As Graphics = Graphics.FromImage(DstBitmap2)
        ' Alpha 60 of 255 lets the drawing show through a faint grey tint.
        Dim bb As New SolidBrush(Color.FromArgb(60, 192, 192, 192))
        gr_dest2.FillRectangle(bb, New Rectangle(0, 0, dove.Size.Width, dove.Size.Height))
        gr_dest2.DrawRectangle(Pens.Silver, New Rectangle(0, 0, dove.Size.Width - 1, dove.Size.Height - 1))
        dove.CheckBoxImageChecked = DstBitmap2.Clone
        bb.Dispose()
        gr_dest2.Dispose()
        gr_dest.Dispose()

        DstBitmap.Dispose()
        DstBitmap2.Dispose()

    End Sub

    ''' <summary>
    ''' Sets a button's image to a render of one layer, optionally forcing that layer black, and
    ''' returns in DimMax the larger of the maximum X and Y of the visible extents. Layer changes,
    ''' colour included, are made on the caller's model and persist.
    ''' </summary>
    Public Shared Sub DXFDisegnaBis(model As DxfModel, dove As ButtonItem, nomeFile As String, nomeLayer As String, ByRef DimMax As Double, usacolori As Boolean)
        On Error Resume Next

        Dim myGfx As New GDIGraphics3D(GraphicsConfig.WhiteBackgroundCorrectForBackColor)

        Dim Bounding As New Bounds3D
        Dim MatModel As Matrix4D = Matrix4D.Identity

        Dim tempmodel As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & System.IO.Path.GetFileName(nomeFile) & ".jpg"
        If System.IO.File.Exists(tempmodel) Then System.IO.File.Delete(tempmodel)


        ' Nasconde solo i layer non richiesti ?!
        Dim L1 As Integer = model.Layers.Count
        For a As Integer = 0 To L1 - 1
            If nomeLayer <> "" Then
                If model.Layers(a).Name = nomeLayer Then
                    model.Layers(a).Frozen = False
                    ' Only the shown layer is recoloured, and only when usacolori is False; the
                    ' colour is not restored, so a later call with usacolori True still draws it
                    ' black.
                    If usacolori = False Then
                        model.Layers(a).Color = WW.Cad.Model.Colors.Black
                    End If
                Else
                    model.Layers(a).Frozen = True
                End If
            Else
                model.Layers(a).Frozen = False
            End If
        Next


        Dim t As New Tooltip

        myGfx.CreateDrawables(model)

        MatModel = Matrix4D.Identity
        myGfx.BoundingBox(Bounding, MatModel)
        ' Impostare la prospettiva e altre proprietà di trasformazione
        myGfx.To2DTransform = MatModel * DxfUtil.GetScaleTransform(Bounding.Corner1, Bounding.Corner2, Bounding.Center, _
                                                                        New Point3D(0, dove.Size.Height * 0.9, 0), _
                                                                        New Point3D(dove.Size.Width * 0.9, 0, 0), _
                                                                        New Point3D(dove.Size.Width / 2, dove.Size.Height / 2, 0))


        Dim iW As Single = dove.Size.Width
        Dim iH As Single = dove.Size.Height

        Dim myOff As Double = iW * 0.125
        Dim tl As New Point3D(myOff, iH - myOff, 0)
        Dim br As New Point3D(iW - myOff, myOff, 0)
        Dim Centro As New Point3D(iW / 2, iH / 2, 0)
        Dim matTF As Matrix4D = DxfUtil.GetScaleTransform(Bounding.Corner1, Bounding.Corner2, Bounding.Center, tl, br, Centro)

        ' Impostare la prospettiva e altre proprietà di trasformazione
        myGfx.To2DTransform = matTF * MatModel

        iW = dove.Size.Width
        iH = dove.Size.Height

        Dim DstBitmap As Bitmap
        DstBitmap = New Bitmap(CInt(iW), CInt(iH), System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        ' Create a graphics object for drawing.
        Dim gr_dest As Graphics = Graphics.FromImage(DstBitmap)


        ' Set smoothing mode for higher quality line drawing.
        gr_dest.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        gr_dest.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

        Dim myRect As New Rectangle(1, 1, dove.Size.Width - 2, dove.Size.Height - 2)

        If Not model Is Nothing Then
            myGfx.Draw(gr_dest, New Rectangle(0, 0, dove.Size.Width, dove.Size.Height))

            '.. x inserire il nome del layer
            Dim mysf As New StringFormat
            mysf.Alignment = StringAlignment.Center
            mysf.Trimming = StringTrimming.EllipsisCharacter
            Dim XCentro As Single = gr_dest.VisibleClipBounds.Width / 2
            Dim Ysopra As Single = 1

            If nomeLayer <> "" Then
                Dim myFont = New Font("tahoma", 8, FontStyle.Regular)
                gr_dest.DrawString(nomeLayer, myFont, Brushes.Black, New Rectangle(0, 1, dove.Size.Width, System.Windows.Forms.TextRenderer.MeasureText("A", myFont).Height), mysf)
            End If
        Else
            Dim sf As New StringFormat
            sf.LineAlignment = StringAlignment.Center
            sf.Alignment = StringAlignment.Center
            Dim itemW As Single = gr_dest.VisibleClipBounds.Width
            Dim itemH As Single = gr_dest.VisibleClipBounds.Height
            ' Red cross for a missing model, as in the PictureBox overload.
            gr_dest.DrawLine(New Pen(Color.Red, 2.0!), 0, 0, itemW, itemH)
            gr_dest.DrawLine(New Pen(Color.Red, 2.0!), 0, itemH, itemW, 0)
        End If

        gr_dest.Dispose()
        DstBitmap.Save(tempmodel, System.Drawing.Imaging.ImageFormat.Jpeg)
        dove.Image = DstBitmap.Clone
        DstBitmap.Dispose()
        ' Taken from the bounding box computed after filtering, so it reflects only the visible
        ' layer: extents reaching X 2.9 and Y 0.43 give 2.9. It is a maximum coordinate, not a
        ' width, so geometry away from the origin changes it.
        DimMax = Math.Max(Bounding.Max.X, Bounding.Max.Y)
        Application.DoEvents()



    End Sub



    ''' <summary>
    ''' Creates and writes a new drawing of a layered section: three blocks side by side, each split
    ''' into plaster, core and plaster bands, plus two lines along the bottom and top edges.
    ''' Rectangles and labels go through AddRettangolo, edge lines through AddCondizione.
    ''' </summary>
    Public Shared Sub PontiFEM_CreaNuovo(nomefile As String)
        On Error Resume Next

        Dim model As New DxfModel(CType(13, WW.Cad.Model.DxfVersion))

        ' The lines below and both helpers address layers by position (indices 1 to 4), so the
        ' order of these Add calls matters.
        model.Layers.Add(New DxfLayer("Contorni"))
        model.Layers.Add(New DxfLayer("Materiali"))
        model.Layers.Add(New DxfLayer("interno"))
        model.Layers.Add(New DxfLayer("esterno"))
        model.Layers(3).Color = Colors.Red
        model.Layers(4).Color = Colors.Blue

        ' Each column stacks 0.015 of plaster from y = 0, a 0.4 core from y = 0.015 and 0.015 of
        ' plaster from y = 0.415, topping out at 0.43; y is advanced by the previous H before H
        ' changes.
        Dim x As Double = 0
        Dim y As Double = 0
        Dim L As Double = 1.3
        Dim H As Double = 0.015
        AddRettangolo(model, x, y, L, H, "intonaco")

        y += H
        H = 0.4
        AddRettangolo(model, x, y, L, H, "parete")

        y += H
        H = 0.015
        AddRettangolo(model, x, y, L, H, "intonaco")


        ' Second column spans x = 1.3 to 1.6 with a core labelled calcestruzzo; the third starts
        ' at x = 1.6 and ends at 2.9.
        x += 1.3
        y = 0
        L = 0.3
        H = 0.015
        AddRettangolo(model, x, y, L, H, "intonaco")

        y += H
        H = 0.4
        AddRettangolo(model, x, y, L, H, "calcestruzzo")

        y += H
        H = 0.015
        AddRettangolo(model, x, y, L, H, "intonaco")

        x += 0.3
        y = 0
        L = 1.3
        H = 0.015
        AddRettangolo(model, x, y, L, H, "intonaco")


        y += H
        H = 0.4
        AddRettangolo(model, x, y, L, H, "parete")

        y += H
        H = 0.015
        AddRettangolo(model, x, y, L, H, "intonaco")


        ' 2.9 = 1.3 + 0.3 + 1.3 and 0.43 = 0.015 + 0.4 + 0.015, so the two lines run exactly along
        ' the bottom and top of the whole section, on the layers coloured red and blue above.
        L = 2.9
        H = 0.43

        AddCondizione(model, 0, 0, L, 0, 3)
        AddCondizione(model, 0, H, L, H, 4)

        ' The file is written, in DWG format, only when validation passes; otherwise nothing is
        ' written and the caller gets no error.
        Dim msg As DxfMessage() = New DxfMessage(0) {}
        If model.Validate(msg) Then
            DwgWriter.Write(nomefile, model)
        End If

    End Sub

    ''' <summary>
    ''' Adds an open two-point polyline from (x1, y1) to (x2, y2) on the layer at position idlayer
    ''' of the model's layer collection.
    ''' </summary>
    Private Shared Sub AddCondizione(ByVal nuovo As DxfModel, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal idlayer As Integer)
        On Error Resume Next
        Dim D As New DxfPolyline2D

        D.Layer = nuovo.Layers(idlayer)

        D.Vertices.Add(New Point2D(x1, y1))
        D.Vertices.Add(New Point2D(x2, y2))

        nuovo.Entities.Add(D)


    End Sub
    ''' <summary>
    ''' Adds a closed rectangle with corner (x, y), width l and height h on layer index 1, and a
    ''' centred label on layer index 2; strato is only the label text, not a layer.
    ''' </summary>
    Private Shared Sub AddRettangolo(ByVal nuovo As DxfModel, ByVal x As Double, ByVal y As Double, ByVal l As Double, ByVal h As Double, ByVal strato As String)
        On Error Resume Next
        Dim D As New DxfPolyline2D

        D.Layer = nuovo.Layers(1)
        D.Closed = True

        ' Vertices run (x, y), (x + l, y), (x + l, y + h), (x, y + h); Closed adds the last edge
        ' back to the start.
        D.Vertices.Add(New Point2D(x, y))
        D.Vertices.Add(New Point2D(x + l, y))
        D.Vertices.Add(New Point2D(x + l, y + h))
        D.Vertices.Add(New Point2D(x, y + h))

        nuovo.Entities.Add(D)


        Dim tes As New DxfText
        ' x and y are ByVal, so moving them to the centre does not affect the caller: for x = 1.3,
        ' y = 0.015, l = 0.3, h = 0.4 the label sits at (1.45, 0.215).
        x += l / 2
        y += h / 2
        ' The text is placed at AlignmentPoint1 with middle alignment in both directions, so it is
        ' centred on that point.
        tes.AlignmentPoint1 = New Point3D(x, y, 0)
        tes.Text = strato
        ' Height 0.0075 is half the 0.015 plaster band, so the label is shorter than the thinnest
        ' rectangle.
        tes.Height = 0.0075

        tes.Layer = nuovo.Layers(2)
        tes.HorizontalAlignment = TextHorizontalAlignment.Middle
        tes.VerticalAlignment = TextVerticalAlignment.Middle


        nuovo.Entities.Add(tes)

    End Sub

End Class
