' Builds preview bitmaps of CAD and other files and shows them in WinForms controls. DXF and DWG
' files are read with the CAD library. Their bounding box is fitted into the control with a scale
' transform, and they are drawn through a GDI graphics object. Other files get a small type icon
' plus the file name, or a scaled raster image loaded through CaricaImmagine. Both
' DXFDisegnaAnteprima overloads can then add a three-slot button strip and report its positions
' through ByRef parameters. They draw a caption, save the bitmap to the temp folder and give the
' control a clone of it. DXFDisegnaAnteprimaSingoloLayer draws an already loaded model with one
' layer left visible.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Namespace TERMOLOG.DXF_Viewer
''' <summary>
''' All members are Shared, and the target control is passed in on every call.
''' </summary>
Public Class DxfPreview
    Private Shared immaginiAnteprima As List(Of String)
    Private Shared thAnteprima As System.Threading.Thread
    ''' <summary>
    ''' Draws the preview into a PictureBox. px_dup, px_app and px_del receive the left edges of the
    ''' three button slots, and py receives their common bottom, in bitmap pixels. They are set only
    ''' when AggiungiBottoni is True; otherwise they keep the caller's values. forzaLista selects
    ''' the compact list form, so even DXF/DWG files get an icon and name instead of a rendered
    ''' drawing.
    ''' </summary>
    Public Shared Sub DXFDisegnaAnteprima(ByRef pct As PictureBox, ByVal nomeFile As String, Optional ByRef px_dup As Single = Nothing, Optional ByRef px_del As Single = Nothing, Optional ByRef px_app As Single = Nothing, Optional ByRef py As Single = Nothing, Optional ByVal AggiungiBottoni As Boolean = True, Optional ByVal NomeDisegno As String = "", Optional SmoothMod As SmoothingMode = SmoothingMode.HighQuality, Optional forzaLista As Boolean = False)
        ' With On Error Resume Next a failing statement (an unreadable file, a bad resource) is
        ' skipped and drawing goes on, so no exception reaches the caller.
        On Error Resume Next
        If pct.Size.IsEmpty Then Exit Sub    ' evita errori se tentata disegnare con larghezza pari a ZERO
        Dim scx As Single = pct.Width, scy As Single = pct.Height
        Dim h_cad As WW.Cad.Drawing.GDI.GDIGraphics3D = Nothing, bo As WW.Math.Bounds3D = New WW.Math.Bounds3D, m As WW.Math.Matrix4D = WW.Math.Matrix4D.Identity
        ' The preview file is the source file name plus .jpg in the temp folder. It is deleted
        ' first so that a failed save does not leave the previous preview in place.
        Dim fileimg As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, IO.Path.GetFileName(nomeFile) & ".jpg")
        If File.Exists(fileimg) Then File.Delete(fileimg)
        Dim doc As WW.Cad.Model.DxfModel = Nothing
        ' The extension test ignores case. If reading fails, doc stays Nothing, and that later
        ' sends the file to the icon/image branch.
        If Not forzaLista AndAlso (nomeFile.ToLower.EndsWith(".dxf") OrElse nomeFile.ToLower.EndsWith(".dwg")) Then
            If nomeFile.ToLower.EndsWith(".dxf") Then
                doc = WW.Cad.IO.DxfReader.Read(nomeFile)
            Else
                doc = WW.Cad.IO.DwgReader.Read(nomeFile)
            End If
            h_cad = New WW.Cad.Drawing.GDI.GDIGraphics3D(WW.Cad.Drawing.GraphicsConfig.WhiteBackgroundCorrectForBackColor)
            h_cad.CreateDrawables(doc)
            bo = New WW.Math.Bounds3D
            ' BoundingBox fills bo with the extents of the drawables under m, which is the
            ' identity here.
            h_cad.BoundingBox(bo, m)
            ' The margin is one eighth of the width and is used on both axes. For a 200x160
            ' control tmpPerc is 25, so the target corners are (25,135) and (175,25) with the
            ' center at (100,80). p1 pairs the low x with the high screen y, which turns the
            ' model's upward y into the screen's downward y.
            Dim tmpPerc As Double = scx * 0.125
            Dim p1 As WW.Math.Point3D = New WW.Math.Point3D(tmpPerc, scy - tmpPerc, 0)
            Dim p2 As WW.Math.Point3D = New WW.Math.Point3D(scx - tmpPerc, tmpPerc, 0)
            Dim p3 As WW.Math.Point3D = New WW.Math.Point3D(scx / 2, scy / 2, 0)
            Dim m_cad As WW.Math.Matrix4D = WW.Cad.Base.DxfUtil.GetScaleTransform(bo.Corner1, bo.Corner2, bo.Center, p1, p2, p3)
            h_cad.To2DTransform = m_cad * m
        End If
        scx = pct.Width
        scy = pct.Height
        ' The bitmap takes the control's size as it is at this point.
        Dim b As Bitmap = New Bitmap(scx, scy, PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(b)
        g.SmoothingMode = SmoothMod
        If SmoothMod = SmoothingMode.HighQuality Then g.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
        ' l is the top of the caption strip, 3 pixels down.
        Dim l As Single = 3
        ' Reached by non-CAD files, by CAD files in list mode, and by CAD files whose reading left
        ' doc as Nothing.
        If doc Is Nothing OrElse forzaLista Then
            Dim s As New StringFormat
            s.LineAlignment = StringAlignment.Center
            s.Alignment = StringAlignment.Center
            ' Clearing Err here means the check after the raster drawing reports only errors
            ' raised inside this branch.
            Err.Clear()
            ' Each icon row centers the icon vertically at x 0 and starts the name at x 20. The
            ' control is then shrunk to the icon height plus 10, while the bitmap keeps the height
            ' it was created with.
            If nomeFile.ToLower.EndsWith(".ifc") Or nomeFile.ToLower.EndsWith(".json") Then
                g.DrawImage(My.Resources.ifc_16, 0, CSng((scy / 2) - (My.Resources.ifc_16.Height / 2)))
                g.DrawString(IO.Path.GetFileName(nomeFile), TERMOLOG.Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, 20, scy / 2 - 5)
                pct.Height = My.Resources.ifc_16.Height + 10
            ElseIf nomeFile.ToLower.EndsWith(".pdf") Then
                g.DrawImage(My.Resources.ico_pdf, 0, CSng((scy / 2) - (My.Resources.ico_pdf.Height / 2)))
                g.DrawString(IO.Path.GetFileName(nomeFile), TERMOLOG.Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, 20, scy / 2 - 5)
                pct.Height = My.Resources.ico_pdf.Height + 10
            ElseIf nomeFile.ToLower.EndsWith(".xml") Then
                g.DrawImage(My.Resources.ico_xml, 0, CSng((scy / 2) - (My.Resources.ico_xml.Height / 2)))
                g.DrawString(IO.Path.GetFileName(nomeFile), TERMOLOG.Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, 20, scy / 2 - 5)
                pct.Height = My.Resources.ico_xml.Height + 10
            ElseIf forzaLista AndAlso (nomeFile.ToLower.EndsWith(".dwg") OrElse nomeFile.ToLower.EndsWith(".dxf")) Then
                g.DrawImage(My.Resources.DWG_MINI, 0, CSng((scy / 2) - (My.Resources.DWG_MINI.Height / 2)))
                g.DrawString(IO.Path.GetFileName(nomeFile), TERMOLOG.Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, 20, scy / 2 - 5)
                pct.Height = My.Resources.DWG_MINI.Height + 10
            ElseIf forzaLista AndAlso (nomeFile.ToLower.EndsWith(".jpg") OrElse nomeFile.ToLower.EndsWith(".png") OrElse nomeFile.ToLower.EndsWith(".bmp")) Then
                g.DrawImage(My.Resources.ico_xml, 0, CSng((scy / 2) - (My.Resources.ico_xml.Height / 2)))
                g.DrawString(IO.Path.GetFileName(nomeFile), TERMOLOG.Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, 20, scy / 2 - 5)
                pct.Height = My.Resources.ico_xml.Height + 10
            Else
                ' Raster preview: 20 pixels are reserved on the left and top, the image is scaled
                ' to fill the remaining height, and it is then shrunk if it is too wide.
                Dim d_left As Integer = 20
                Dim d_top As Integer = 20
                Dim d_wi As Single = pct.Width - d_left
                Dim d_he As Single = pct.Height - d_top

                Dim fil As System.Drawing.Image = CaricaImmagine(nomeFile)
                ' CaricaImmagine returns Nothing for DXF/DWG files and for missing or undecodable
                ' files. The generic DWG picture is then drawn, with 10 more pixels taken off the
                ' height.
                If IsNothing(fil) Then
                    Err.Clear()
                    fil = My.Resources.DWG
                    d_he -= 10
                End If
                ' Example: in a 220x170 control d_wi is 200 and d_he is 150. A 400x200 image first
                ' becomes 300x150, which is too wide, so it is scaled by 200/300 to 200x100, and
                ' top becomes (150 - 100) \ 2 = 25.
                Dim nl_wi As Single = d_he / fil.Height * fil.Width
                Dim nl_he As Single = d_he
                Dim top As Integer = 0
                If nl_wi > d_wi Then
                    nl_he = d_wi / nl_wi * nl_he
                    nl_wi = d_wi / nl_wi * nl_wi
                    top = d_he - nl_he
                    If top > 0 Then
                        top = top \ 2
                    Else
                        top = 0
                    End If
                End If
                ' d_wi + d_left is the whole control width, so left is half the unused width
                ' across the control. For the 200-wide image in a 220 control, left is 10.
                Dim left As Single = (d_wi + d_left) - nl_wi
                If left > 0 Then
                    left = CLng(left) \ 2
                Else
                    left = 0
                End If
                ' Adding 20 puts the image below the caption strip.
                g.DrawImage(fil, left, top + 20, nl_wi, nl_he)
                If Err.Number <> 0 Then System.Diagnostics.Debug.WriteLine("Errore anteprima DXF")

            End If
        Else
            ' Draw uses the To2DTransform set when the file was read, so the drawing fills the
            ' control minus the one-eighth margins.
            h_cad.Draw(g, pct.ClientRectangle)
        End If

        ' Three 16-pixel slots with 3-pixel gaps make a strip 3*16 + 4*3 = 60 wide and 22 tall. nx
        ' leaves 3 pixels on the right, for example x 157 in a 220-wide control.
        Dim mulX As Integer = 3
        Dim bw As Integer = 16
        Dim mulY As Integer = 3
        Dim nx As Integer = pct.Width - (bw * 3) - (mulX * 4) - mulY
        Dim ny As Integer = mulY
        Dim rc As Rectangle
        If AggiungiBottoni Then
            rc = New Rectangle(nx, ny, 3 * bw + 4 * mulX, bw + 2 * mulX)
            g.FillRectangle(Brushes.White, rc)
            g.DrawRectangle(Pens.Silver, rc)
            ' Slot lefts are nx+3, nx+22 and nx+41, and their bottom is 3 + 3 + 16 = 22. These
            ' values go back through the ByRef parameters.
            rc = New Rectangle(nx + mulX, ny + mulX, 16, 16)
            g.DrawImage(My.Resources.duplica, rc)
            px_dup = rc.Left
            rc = New Rectangle(nx + mulX + bw + mulX, ny + mulX, 16, 16)
            g.DrawIcon(SystemIcons.Application, rc)
            px_app = rc.Left
            rc = New Rectangle(nx + (2 * bw) + (3 * mulX), ny + mulX, 16, 16)
            px_del = rc.Left : py = rc.Bottom
            ' The outer silver border is drawn only together with the button strip.
            g.DrawRectangle(Pens.Silver, New Rectangle(0, 0, pct.Width - 1, pct.Height - 1))
        End If
        ' The caption sits in a 16-pixel strip from y 3, centered and ended with an ellipsis when
        ' too long. NomeDisegno replaces the file name when it is not empty.
        Dim rcx As Rectangle = New Rectangle(0, CInt(l), pct.ClientRectangle.Width, 16)
        Dim str As StringFormat = New StringFormat
        str.Alignment = StringAlignment.Center
        str.Trimming = StringTrimming.EllipsisCharacter
        Dim strCaption As String = IO.Path.GetFileName(nomeFile)
        If NomeDisegno <> "" Then
            strCaption = NomeDisegno
        End If
        g.DrawString(strCaption, TERMOLOG.Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, rcx, str)
        b.Save(fileimg, ImageFormat.Jpeg)
        pct.SizeMode = PictureBoxSizeMode.CenterImage
        ' The old image is kept until the clone is assigned and only then disposed, so the control
        ' never points at a disposed image. Because the control holds its own clone, b and g can
        ' be disposed here.
        Dim vecchiaImmagine As Image = pct.Image
        pct.Image = b.Clone
        If vecchiaImmagine IsNot Nothing Then vecchiaImmagine.Dispose()
        g.Dispose()
        b.Dispose()
        b = Nothing
    End Sub
    ''' <summary>
    ''' Same preview for a RadioButton target. Default smoothing also turns on anti-aliased text,
    ''' and landscape raster images are fitted to the width before the height rule. The bitmap is
    ''' saved as PNG. Returns True only when the raster-image branch drew; it returns False for CAD
    ''' drawings, for icon rows and for an empty control.
    ''' </summary>
    Public Shared Function DXFDisegnaAnteprima(ByRef pct As RadioButton, ByVal nomeFile As String, Optional ByRef px_dup As Single = Nothing, Optional ByRef px_del As Single = Nothing, Optional ByRef px_app As Single = Nothing, Optional ByRef py As Single = Nothing, Optional ByVal AggiungiBottoni As Boolean = True, Optional ByVal NomeDisegno As String = "", Optional SmoothMod As SmoothingMode = SmoothingMode.HighQuality, Optional forzaLista As Boolean = False) As Boolean
        On Error Resume Next
        If pct.Size.IsEmpty Then Exit Function    ' evita errori se tentata disegnare con larghezza pari a ZERO
        Dim scx As Single = pct.Width, scy As Single = pct.Height
        Dim h_cad As WW.Cad.Drawing.GDI.GDIGraphics3D = Nothing, bo As WW.Math.Bounds3D = New WW.Math.Bounds3D, m As WW.Math.Matrix4D = WW.Math.Matrix4D.Identity
        Dim fileimg As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, IO.Path.GetFileName(nomeFile) & ".jpg")
        If File.Exists(fileimg) Then File.Delete(fileimg)
        Dim doc As WW.Cad.Model.DxfModel = Nothing
        If Not forzaLista AndAlso (nomeFile.ToLower.EndsWith(".dxf") OrElse nomeFile.ToLower.EndsWith(".dwg")) Then
            If nomeFile.ToLower.EndsWith(".dxf") Then
                doc = WW.Cad.IO.DxfReader.Read(nomeFile)
            Else
                doc = WW.Cad.IO.DwgReader.Read(nomeFile)
            End If
            h_cad = New WW.Cad.Drawing.GDI.GDIGraphics3D(WW.Cad.Drawing.GraphicsConfig.WhiteBackgroundCorrectForBackColor)
            h_cad.CreateDrawables(doc)
            bo = New WW.Math.Bounds3D
            h_cad.BoundingBox(bo, m)
            Dim tmpPerc As Double = scx * 0.125
            Dim p1 As WW.Math.Point3D = New WW.Math.Point3D(tmpPerc, scy - tmpPerc, 0)
            Dim p2 As WW.Math.Point3D = New WW.Math.Point3D(scx - tmpPerc, tmpPerc, 0)
            Dim p3 As WW.Math.Point3D = New WW.Math.Point3D(scx / 2, scy / 2, 0)
            Dim m_cad As WW.Math.Matrix4D = WW.Cad.Base.DxfUtil.GetScaleTransform(bo.Corner1, bo.Corner2, bo.Center, p1, p2, p3)
            h_cad.To2DTransform = m_cad * m
        End If
        scx = pct.Width
        scy = pct.Height
        Dim b As Bitmap = New Bitmap(scx, scy, PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(b)
        g.SmoothingMode = SmoothMod
        If SmoothMod = SmoothingMode.HighQuality Then g.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
        ' HighQuality and Default get different text hints; other smoothing modes keep the
        ' Graphics default.
        If SmoothMod = SmoothingMode.Default Then g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        Dim l As Single = 3
        ' Set only in the raster branch, and it becomes the return value.
        Dim tornoNomeFile As Boolean = False
        If doc Is Nothing OrElse forzaLista Then
            Dim s As New StringFormat
            s.LineAlignment = StringAlignment.Center
            s.Alignment = StringAlignment.Center
            Err.Clear()
            If nomeFile.ToLower.EndsWith(".ifc") Or nomeFile.ToLower.EndsWith(".json") Then
                g.DrawImage(My.Resources.ifc_16, 0, CSng((scy / 2) - (My.Resources.ifc_16.Height / 2)))
                g.DrawString(IO.Path.GetFileName(nomeFile), TERMOLOG.Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, 20, scy / 2 - 5)
                pct.Height = My.Resources.ifc_16.Height + 10
            ElseIf nomeFile.ToLower.EndsWith(".pdf") Then
                g.DrawImage(My.Resources.ico_pdf, 0, CSng((scy / 2) - (My.Resources.ico_pdf.Height / 2)))
                g.DrawString(IO.Path.GetFileName(nomeFile), TERMOLOG.Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, 20, scy / 2 - 5)
                pct.Height = My.Resources.ico_pdf.Height + 10
            ElseIf nomeFile.ToLower.EndsWith(".xml") Then
                g.DrawImage(My.Resources.ico_xml, 0, CSng((scy / 2) - (My.Resources.ico_xml.Height / 2)))
                g.DrawString(IO.Path.GetFileName(nomeFile), TERMOLOG.Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, 20, scy / 2 - 5)
                pct.Height = My.Resources.ico_xml.Height + 10
            ElseIf forzaLista AndAlso (nomeFile.ToLower.EndsWith(".dwg") OrElse nomeFile.ToLower.EndsWith(".dxf")) Then
                g.DrawImage(My.Resources.DWG_MINI, 0, CSng((scy / 2) - (My.Resources.DWG_MINI.Height / 2)))
                g.DrawString(IO.Path.GetFileName(nomeFile), TERMOLOG.Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, 20, scy / 2 - 5)
                pct.Height = My.Resources.DWG_MINI.Height + 10
            ElseIf forzaLista AndAlso (nomeFile.ToLower.EndsWith(".jpg") OrElse nomeFile.ToLower.EndsWith(".png") OrElse nomeFile.ToLower.EndsWith(".bmp")) Then
                g.DrawImage(My.Resources.ico_xml, 0, CSng((scy / 2) - (My.Resources.ico_xml.Height / 2)))
                g.DrawString(IO.Path.GetFileName(nomeFile), TERMOLOG.Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, 20, scy / 2 - 5)
                pct.Height = My.Resources.ico_xml.Height + 10
            Else
                Dim d_left As Integer = 20
                Dim d_top As Integer = 20
                Dim d_wi As Single = pct.Width - d_left
                Dim d_he As Single = pct.Height - d_top

                Dim fil As System.Drawing.Image = CaricaImmagine(nomeFile)
                Dim top As Integer = 0
                If IsNothing(fil) Then
                    Err.Clear()
                    fil = My.Resources.DWG
                    d_he -= 10
                End If

                Dim nl_wi As Single
                Dim nl_he As Single
                ' Landscape images are fitted to the width first. With 200x150 free space, a
                ' 400x200 image becomes 200x100 and top is (150 - 100) / 2 = 25, so it is
                ' drawn at y 45.
                If fil.Width > fil.Height Then
                    nl_wi = d_wi
                    nl_he = d_wi * fil.Height / fil.Width
                    top = d_he - nl_he
                    top = top / 2
                Else
                    ' Portrait or square images fill the free height first, and the check below
                    ' may still shrink them.
                    nl_wi = d_he / fil.Height * fil.Width
                    nl_he = d_he
                End If

                ' A landscape fit already sets nl_wi to d_wi, so this shrink only changes portrait
                ' or square images whose height fit is wider than the free width.
                If nl_wi > d_wi Then
                    nl_he = d_wi / nl_wi * nl_he
                    nl_wi = d_wi / nl_wi * nl_wi
                    top = d_he - nl_he
                    If top > 0 Then
                        top = top \ 2
                    Else
                        top = 0
                    End If
                End If
                Dim left As Single = (d_wi + d_left) - nl_wi
                If left > 0 Then
                    left = CLng(left) \ 2
                Else
                    left = 0
                End If
                ' Uses d_top as the vertical offset, the same 20 as the literal in the PictureBox
                ' version.
                g.DrawImage(fil, left, top + d_top, nl_wi, nl_he)
                If Err.Number <> 0 Then System.Diagnostics.Debug.WriteLine("Errore anteprima DXF")
                tornoNomeFile = True

            End If
        Else
            h_cad.Draw(g, pct.ClientRectangle)
        End If


        Dim mulX As Integer = 3
        Dim bw As Integer = 16
        Dim mulY As Integer = 3
        Dim nx As Integer = pct.Width - (bw * 3) - (mulX * 4) - mulY
        Dim ny As Integer = mulY
        Dim rc As Rectangle
        If AggiungiBottoni Then

            rc = New Rectangle(nx, ny, 3 * bw + 4 * mulX, bw + 2 * mulX)
            g.FillRectangle(Brushes.White, rc)
            g.DrawRectangle(Pens.Silver, rc)
            rc = New Rectangle(nx + mulX, ny + mulX, 16, 16)
            g.DrawImage(My.Resources.duplica, rc)
            px_dup = rc.Left
            rc = New Rectangle(nx + mulX + bw + mulX, ny + mulX, 16, 16)
            g.DrawIcon(SystemIcons.Application, rc)
            px_app = rc.Left
            rc = New Rectangle(nx + (2 * bw) + (3 * mulX), ny + mulX, 16, 16)
            px_del = rc.Left : py = rc.Bottom
            g.DrawRectangle(Pens.Silver, New Rectangle(0, 0, pct.Width - 1, pct.Height - 1))
        End If

        Dim rcx As Rectangle = New Rectangle(0, CInt(l), pct.ClientRectangle.Width, 16)
        Dim str As StringFormat = New StringFormat
        str.Alignment = StringAlignment.Center
        str.Trimming = StringTrimming.EllipsisCharacter
        Dim strCaption As String = IO.Path.GetFileName(nomeFile)
        If NomeDisegno <> "" Then
            strCaption = NomeDisegno
        End If
        g.DrawString(strCaption, TERMOLOG.Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, rcx, str)
        ' The image is written as PNG data to the path built at the top.
        b.Save(fileimg, ImageFormat.Png)
        pct.Image = b.Clone
        g.Dispose()
        b.Dispose()
        b = Nothing

        Return tornoNomeFile
    End Function

    ''' <summary>
    ''' Reads the whole file into a MemoryStream and decodes the image from it, so the file handle
    ''' is released by br.Close. The memory stream stays open because GDI+ needs it for as long as
    ''' the image lives. Returns Nothing for DXF/DWG, for missing files, and, through On Error
    ''' Resume Next, for content that cannot be decoded.
    ''' </summary>
    Public Shared Function CaricaImmagine(pFile As String) As Image
        On Error Resume Next
        If Path.GetExtension(pFile).ToLower = ".dwg" OrElse Path.GetExtension(pFile).ToLower = ".dxf" Then
            Return Nothing
        End If
        Dim res As Image = Nothing
        If Not File.Exists(pFile) Then Return Nothing
        ' FileShare.Read lets other readers open the file during the read.
        Dim fs As FileStream = New FileStream(pFile, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim br As BinaryReader = New BinaryReader(fs)
        Dim ms As MemoryStream = New MemoryStream(br.ReadBytes(fs.Length))
        br.Close()
        res = Image.FromStream(ms)
        Return res
    End Function

    ''' <summary>
    ''' Draws an already loaded model with only nomeLayer visible: every other layer is frozen, and
    ''' all layers are thawed when nomeLayer is empty. The changed Frozen flags stay on the caller's
    ''' model after return.
    ''' </summary>
    Public Shared Sub DXFDisegnaAnteprimaSingoloLayer(ByVal model As WW.Cad.Model.DxfModel, ByVal pct As PictureBox, ByVal nomeFile As String, ByVal nomeLayer As String)
        On Error Resume Next
        Dim h_cad As WW.Cad.Drawing.GDI.GDIGraphics3D = New WW.Cad.Drawing.GDI.GDIGraphics3D(WW.Cad.Drawing.GraphicsConfig.WhiteBackgroundCorrectForBackColor)
        Dim bo As WW.Math.Bounds3D = New WW.Math.Bounds3D
        Dim m As WW.Math.Matrix4D = WW.Math.Matrix4D.Identity

        Dim fileimg As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, IO.Path.GetFileName(nomeFile) & ".jpg")
        If File.Exists(fileimg) Then File.Delete(fileimg)

        Dim nl As Integer = model.Layers.Count

        ' Layer names are compared exactly, with case, so a name that matches no layer leaves
        ' every layer frozen.
        For i As Integer = 0 To nl - 1
            If nomeLayer <> "" Then
                If model.Layers(i).Name = nomeLayer Then
                    model.Layers(i).Frozen = False
                Else
                    model.Layers(i).Frozen = True
                End If
            Else
                model.Layers(i).Frozen = False
            End If
        Next

        Dim tp As ToolTip = New ToolTip

        ' A white background matches the WhiteBackgroundCorrectForBackColor configuration used for
        ' the CAD graphics.
        pct.BackColor = Color.White

        h_cad.CreateDrawables(model)
        m = WW.Math.Matrix4D.Identity
        h_cad.BoundingBox(bo, m)
        h_cad.To2DTransform = m * WW.Cad.Base.DxfUtil.GetScaleTransform(bo.Corner1, bo.Corner2, bo.Center,
                New WW.Math.Point3D(0, pct.ClientRectangle.Height * 0.9, 0), New WW.Math.Point3D(pct.ClientRectangle.Width * 0.9, 0, 0), New WW.Math.Point3D(pct.ClientRectangle.Width / 2, pct.ClientRectangle.Height / 2, 0))


        Dim scx As Single = pct.Width, scy As Single = pct.Height
        Dim tmpPerc As Double = scx * 0.125
        Dim p1 As WW.Math.Point3D = New WW.Math.Point3D(tmpPerc, scy - tmpPerc, 0)
        Dim p2 As WW.Math.Point3D = New WW.Math.Point3D(scx - tmpPerc, tmpPerc, 0)
        Dim p3 As WW.Math.Point3D = New WW.Math.Point3D(scx / 2, scy / 2, 0)
        ' Same one-eighth-margin fit as the main preview, so single-layer images line up with full
        ' previews of the same size.
        Dim m2 As WW.Math.Matrix4D = WW.Cad.Base.DxfUtil.GetScaleTransform(bo.Corner1, bo.Corner2, bo.Center, p1, p2, p3)
        h_cad.To2DTransform = m2 * m

        scx = pct.Width
        scy = pct.Height
        Dim b As Bitmap = New Bitmap(scx, scy, PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(b)
        g.SmoothingMode = SmoothingMode.HighQuality
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        Dim rctn As Rectangle = New Rectangle(1, 1, pct.Width - 2, pct.Height - 2)

        ' With a model, the drawing is rendered and the layer name is written in a strip one line
        ' of the small font tall, measured with the letter A. Without a model, a red cross is
        ' drawn across the whole bitmap.
        If Not model Is Nothing Then
            h_cad.Draw(g, pct.ClientRectangle)

            Dim strFmt As StringFormat = New StringFormat
            strFmt.Alignment = StringAlignment.Center
            strFmt.Trimming = StringTrimming.EllipsisCharacter
            Dim x1 As Single = g.VisibleClipBounds.Width / 2
            Dim y1 As Single = 1
            If nomeLayer <> "" Then
                g.DrawString(nomeLayer, Strumenti.Programma.fontNuovoPiccolo6, Brushes.Black, New Rectangle(0, 0, pct.Width, TextRenderer.MeasureText("A", Strumenti.Programma.fontNuovoPiccolo6).Height), strFmt)
            End If
        Else
            Dim strFmt2 As StringFormat = New StringFormat
            strFmt2.LineAlignment = StringAlignment.Center
            strFmt2.Alignment = StringAlignment.Center
            Dim dx As Single = g.VisibleClipBounds.Width
            Dim dy As Single = g.VisibleClipBounds.Height
            Dim pRosso As New Pen(Color.Red, 2)
            g.DrawLine(pRosso, 0, 0, dx, dy)
            g.DrawLine(pRosso, 0, dy, dx, 0)
            pRosso.Dispose()
        End If
        ' Saved under the same temp name scheme as the full preview, so it replaces any full
        ' preview of the same file.
        b.Save(fileimg, ImageFormat.Jpeg)
        pct.SizeMode = PictureBoxSizeMode.CenterImage
        pct.Image = b.Clone
        g.Dispose()
        b.Dispose()
        ' DoEvents processes pending window messages so the new image can paint before the caller
        ' goes on. Other UI events can also run at this point.
        Application.DoEvents()
    End Sub
End Class
End Namespace
