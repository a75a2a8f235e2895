#Region "Imports"
Imports System

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Image
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Text
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports System.IO
Imports Microsoft.Win32
Imports Bralerex.XCAD2D.D2D.Entities.Text
#End Region

Namespace Printing

    ''' <summary>
    ''' Every value is drawn in device pixels. mLayers, mScaleFactor, ScaleFactor and ScalaEsterna
    ''' are used here but not declared in this class, so they must be set up before printing starts.
    ''' </summary>
    Public Class PrintOnPaper
        Inherits OutputBase

        Private WithEvents mPrinterSettings As New PrinterSettings()
        Private WithEvents mPageSettings As New PageSettings()
        ''' <summary>
        ''' Created here but not used by ShowPreview, which renders into the PrintPreviewControl
        ''' held in mPreview2 instead.
        ''' </summary>
        Private WithEvents mPreview As New PrintPreviewDialog()
        ''' <summary>
        ''' Starts as Nothing, so PreviewControllo has to be assigned before ShowPreview
        ''' dereferences it.
        ''' </summary>
        Private WithEvents mPreview2 As PrintPreviewControl
        ''' <summary>
        ''' Declared WithEvents so that mDoc_PrintPage can handle its PrintPage event; the same
        ''' instance is reused for every preview and print.
        ''' </summary>
        Private WithEvents mDoc As New PrintDocument()

        ''' <summary>
        ''' Draws the margin frame only when PrintPen is also set; if either one is missing the
        ''' frame is skipped.
        ''' </summary>
        Private mPrintMargin As Boolean = False
        Private mPrintPen As Pen = Nothing
        Private mAddedShape As Entities.Shape = Nothing
        ''' <summary>
        ''' Default corner for the added shape; PrintAddedShape reads it in its Select Case.
        ''' </summary>
        Private mLocation As LocationEnums = LocationEnums.SouthWest
        Private mPrintSurroundingRectangle As Boolean = False
        Private mPrintSurroundingCenteredRectangle As Boolean = False


        ''' <summary>
        ''' Only forwards the layers and scale to the base constructor; every other setting keeps
        ''' the field defaults above until it is assigned.
        ''' </summary>
        Public Sub New(ByVal Layers As LayerCollection, ByVal ScaleFactor As Single)
            MyBase.New(Layers, ScaleFactor)
        End Sub

        ''' <summary>
        ''' scostamento dal centro in orizzontale e verticale per creare il quadrilatero.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DL As Single

        ''' <summary>
        ''' Read only in the Quattro branch of mDoc_PrintPage, where it is converted with the
        ''' vertical DPI and added to or subtracted from each shape's source rectangle; DL is used
        ''' the same way with the horizontal DPI.
        ''' </summary>
        Public Property DH As Single

        ''' <summary>
        ''' Se impostato a true, stampa sullo stesso foglio della stessa tavola i quattro disegni. in buttom-left viene inserita la didascalia.
        ''' utilizzato nella stampa del secondo foglio delle tavole delle sigle
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Quattro As Boolean

        ''' <summary>
        ''' Stores one segment as a value copy. TipoLinea keeps its default and is not read when the
        ''' segment is drawn. The page handler maps the point as DXFOxZ + X*ScalaEsterna and DXFOyZ
        ''' - Y*ScalaEsterna, so Y values grow upward here and downward on paper.
        ''' </summary>
        Public Sub ListaLineeAdd(ByVal p1 As PointF, ByVal p2 As PointF, ByVal colore As Color, ByVal spessore As Single)
            Dim lDXF As LineaDXF
            lDXF.p1 = p1
            lDXF.p2 = p2
            lDXF.Colore = colore
            lDXF.Spessore = spessore
            ListaLinee.Add(lDXF)
        End Sub
        ''' <summary>
        ''' Read by mDoc_PrintPage only when nomeBMP does not name an existing file; in that case
        ''' its segments both widen the page extent and are drawn.
        ''' </summary>
        Public ListaLinee As New List(Of LineaDXF)
        ''' <summary>
        ''' When it is non-empty and the file exists, the image takes the place of ListaLinee in
        ''' both the extent pass and the drawing pass.
        ''' </summary>
        Public nomeBMP As String
        ''' <summary>
        ''' Appends one entry; Rotazione and Layer keep their defaults because only the listed
        ''' fields are copied.
        ''' </summary>
        Public Sub ListaTestiAdd(ByVal p1 As PointF, ByVal colore As Color, ByVal Fonto As Font, ByVal Testo As String, ByVal AllineaH As System.Drawing.StringAlignment, ByVal AllineaV As System.Drawing.StringAlignment, Optional ByVal nomeLayer As String = "")
            Dim lTesto As New TestoDXF
            lTesto.p = p1
            lTesto.Colore = colore
            lTesto.Testo = Testo
            lTesto.AllineaH = AllineaH
            lTesto.AllineaV = AllineaV
            lTesto.Font = Fonto
            lTesto.nomeLayer = nomeLayer
            ListaTesti.Add(lTesto)
        End Sub
        ''' <summary>
        ''' Spessore becomes the pen width at drawing time, and since PageUnit is Pixel that width
        ''' is measured in device pixels.
        ''' </summary>
        Public Structure LineaDXF
            Public p1 As PointF
            Public p2 As PointF
            Public Colore As Color
            Public Spessore As Single
            Public TipoLinea As Drawing2D.DashStyle
        End Structure

        Public Structure TestoDXF
            Public p As PointF
            Public Colore As Color
            Public Font As Font
            Public Layer As String
            Public AllineaV As System.Drawing.StringAlignment
            Public AllineaH As System.Drawing.StringAlignment
            Public Testo As String
            Public Rotazione As Single
            Public nomeLayer As String
        End Structure

        Public ListaTesti As New List(Of TestoDXF)

        ''' <summary>
        ''' The value stored here is copied onto mDoc and mPageSettings on every ShowPreview and
        ''' Print call, and again at the start of each page.
        ''' </summary>
        Public Property PrinterSettings() As PrinterSettings
            Get
                Return mPrinterSettings
            End Get
            Set(ByVal Value As PrinterSettings)
                mPrinterSettings = Value
            End Set
        End Property

        Public Property PageSettings() As PageSettings
            Get
                Return mPageSettings
            End Get
            Set(ByVal Value As PageSettings)
                mPageSettings = Value
            End Set
        End Property

        Public Property Preview() As PrintPreviewDialog
            Get
                Return mPreview
            End Get
            Set(ByVal Value As PrintPreviewDialog)
                mPreview = Value
            End Set
        End Property

        ''' <summary>
        ''' Must be set before ShowPreview, because that method assigns mDoc to this control without
        ''' checking it.
        ''' </summary>
        Public Property PreviewControllo() As PrintPreviewControl
            Get
                Return mPreview2
            End Get
            Set(ByVal Value As PrintPreviewControl)
                mPreview2 = Value
            End Set
        End Property

        Public Property PrintMargin() As Boolean
            Get
                Return mPrintMargin
            End Get
            Set(ByVal Value As Boolean)
                mPrintMargin = Value
            End Set
        End Property

        Public Property PrintPen() As Pen
            Get
                Return mPrintPen
            End Get
            Set(ByVal Value As Pen)
                mPrintPen = Value
            End Set
        End Property

        ''' <summary>
        ''' Printed before the main shapes at scale 1, whatever ScaleFactor holds, and placed by
        ''' AddedShapeLocation rather than centred.
        ''' </summary>
        Public Property AddedShape() As Entities.Shape
            Get
                Return mAddedShape
            End Get
            Set(ByVal Value As Entities.Shape)
                mAddedShape = Value
            End Set
        End Property

        Public Property AddedShapeLocation() As LocationEnums
            Get
                Return mLocation
            End Get
            Set(ByVal Value As LocationEnums)
                mLocation = Value
            End Set
        End Property

        Public Property PrintSurroundingRectangle() As Boolean
            Get
                Return mPrintSurroundingRectangle
            End Get
            Set(ByVal Value As Boolean)
                mPrintSurroundingRectangle = Value
            End Set
        End Property


        Public Property PrintSurroundingCenteredRectangle() As Boolean
            Get
                Return mPrintSurroundingCenteredRectangle
            End Get
            Set(ByVal Value As Boolean)
                mPrintSurroundingCenteredRectangle = Value
            End Set
        End Property

        ''' <summary>
        ''' Assigning the document to the preview control makes the control render pages through
        ''' mDoc_PrintPage. OriginAtMargins is set only here, but it stays True on the shared mDoc,
        ''' so any later Print call inherits it.
        ''' </summary>
        Public Sub ShowPreview()
            mDoc.PrinterSettings = mPrinterSettings
            mPageSettings.PrinterSettings = mPrinterSettings
            mDoc.OriginAtMargins = True
            mPreview2.Document = mDoc
        End Sub

        ''' <summary>
        ''' Does not touch OriginAtMargins, so the result depends on whether ShowPreview ran earlier
        ''' on this instance.
        ''' </summary>
        Public Sub Print()
            mDoc.PrinterSettings = mPrinterSettings
            mPageSettings.PrinterSettings = mPrinterSettings
            mDoc.Print()
        End Sub
        ''' <summary>
        ''' DXFOxZ and DXFOyZ give the millimetre origin shared by the logo and the ListaLinee
        ''' segments; ScaleFactor divides every coordinate that is built from them.
        ''' </summary>
        Public DXFOxZ, DXFOyZ, DXFP_Scala As Single
        ''' <summary>
        ''' Divides the logo's pixel size to give millimetres: a 200-pixel-wide image with
        ''' BMPP_Scala 10 is treated as 20 mm wide. Because the division is floating point, a value
        ''' of zero yields infinity instead of an error.
        ''' </summary>
        Public BMPP_Scala As Single
        ''' <summary>
        ''' Runs once for each page. It measures the extent of all printable content in millimetres,
        ''' converts it to pixels and centres it in the margin rectangle. Next it draws the logo or
        ''' segment list, then every entity of every visible shape, using the offset between the
        ''' source box and the centred box. Texts never enter the page extent.
        ''' </summary>
        Private Sub mDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mDoc.PrintPage
            e.Graphics.SmoothingMode = SmoothingMode.HighQuality
            ' Pixel units mean that hundredths of an inch from MarginBounds and millimetres from
            ' the entities must both be converted using the Graphics DPI before they are compared
            ' or drawn.
            e.Graphics.PageUnit = GraphicsUnit.Pixel

            mDoc.DefaultPageSettings = mPageSettings
            mDoc.PrinterSettings = mPrinterSettings

            ' A hidden layer hides all of its shapes, whatever each shape's own Visible flag says.
            Dim lShapeList As New List(Of Shape)

            For Each lLayer As Layer In mLayers
                If lLayer.Visible = True Then
                    For Each lShape As Shape In lLayer.Shapes
                        If lShape.Visible = True Then
                            lShapeList.Add(lShape)
                        End If
                    Next

                End If
            Next

            e.PageSettings.PrinterSettings.DefaultPageSettings.Margins = New Drawing.Printing.Margins(0, 0, 0, 0)

            ' Because lMarginPixel is zero, the plus and minus terms below have no effect and the
            ' rectangle matches MarginBounds converted to pixels.
            Dim lMarginPixel As Single = 0
            Dim lLeftPixel As Single = D2DConvert.HundredthOfInchToPixel(e.MarginBounds.Left, e.Graphics.DpiX) - lMarginPixel
            Dim lTopPixel As Single = D2DConvert.HundredthOfInchToPixel(e.MarginBounds.Top, e.Graphics.DpiY) - lMarginPixel
            Dim lWidthPixel As Single = D2DConvert.HundredthOfInchToPixel(e.MarginBounds.Width, e.Graphics.DpiX) + 2 * lMarginPixel
            Dim lHeightPixel As Single = D2DConvert.HundredthOfInchToPixel(e.MarginBounds.Height, e.Graphics.DpiY) + 2 * lMarginPixel

            Dim lMarginBounds As New RectangleF(lLeftPixel, lTopPixel, lWidthPixel, lHeightPixel)

            'AZZERARE EVENTUALI MARGINI DELLA STAMPANTE PER NON FALSARE I CALCOLI

            Dim lMarginX, lMarginY As Single
            ' A real printer adds an offset equal to its hard margins converted to pixels, while a
            ' preview uses zero, so the margin rectangle is shifted only when printing for real.
            If Not DirectCast(sender, PrintDocument).PrintController.IsPreview Then
                lMarginX = D2DConvert.HundredthOfInchToPixel(e.PageSettings.HardMarginX, e.Graphics.DpiX)
                lMarginY = D2DConvert.HundredthOfInchToPixel(e.PageSettings.HardMarginY, e.Graphics.DpiY)
            Else
                lMarginX = 0
                lMarginY = 0
            End If
            lMarginBounds.Offset(-lMarginX, -lMarginY)

            Dim lMarginX2 As Single = D2DConvert.HundredthOfInchToPixel(e.MarginBounds.Left, e.Graphics.DpiX)

            ' The clip is the unshifted margin rectangle grown by the left margin, lMarginX2, on
            ' all four sides, vertically as well as horizontally.
            e.Graphics.Clip = New Region(New RectangleF(lLeftPixel - lMarginX2, lTopPixel - lMarginX2, lWidthPixel + 2 * lMarginX2, lHeightPixel + 2 * lMarginX2))

            If mPrintMargin = True AndAlso mPrintPen IsNot Nothing Then
                e.Graphics.DrawRectangle(mPrintPen, lLeftPixel, lTopPixel, lWidthPixel, lHeightPixel)

            End If

            ' The added shape is drawn before anything else, so the main shapes paint over it
            ' wherever they overlap. It is drawn even when no visible shape exists.
            If mAddedShape IsNot Nothing Then
                PrintAddedShape(lMarginBounds, e)
            End If

            ' With no visible shapes, nothing past this point runs, so neither the logo nor
            ' ListaLinee is printed.
            If lShapeList.Count > 0 Then

                ' Minimums start at Single.MaxValue and maximums at Single.MinValue so the first
                ' point seen replaces both. If nothing contributes, the differences later come out
                ' non-positive and the width and height fall back to 1.
                Dim lPlx As Single = Single.MaxValue
                Dim lPly As Single = Single.MaxValue
                Dim lPrx As Single = Single.MinValue
                Dim lPry As Single = Single.MinValue

                ' Exit For leaves only the inner polyline loop. The flag ends up True when any
                ' polyline of any visible shape is marked CenterRectangle, and the next loop then
                ' applies that to every shape.
                Dim lCenterRectangle As Boolean
                For Each lShape As Shape In lShapeList
                    For Each lpolyline As D2DPolyLine In lShape.PolyLines
                        If lpolyline.CenterRectangle Then

                            lCenterRectangle = True
                            Exit For
                        End If
                    Next
                Next
                ' While the flag is set, only CenterRectangle polylines define the extent,
                ' whatever their DoNotPrint state, so that frame alone is centred on the page and
                ' the other entities follow it.
                For Each lShape As Shape In lShapeList
                    For Each lpolyline As D2DPolyLine In lShape.PolyLines
                        If lpolyline.CenterRectangle Then
                            For Each p As PointF In lpolyline.GetRealPoints(mScaleFactor)
                                If p.X < lPlx Then lPlx = p.X
                                If p.Y < lPly Then lPly = p.Y
                                If p.X > lPrx Then lPrx = p.X
                                If p.Y > lPry Then lPry = p.Y
                            Next
                        End If
                    Next


                    ' Without a centring frame, every printable line, polyline, spline, rectangle
                    ' and ellipse widens the extent. Texts are not counted, so a text outside the
                    ' geometry is not centred with it.
                    If lCenterRectangle = False Then
                        For Each lline As D2DLine In lShape.Lines
                            If lline.DoNotPrint = False Then
                                For Each p As PointF In lline.GetRealPoints(mScaleFactor)
                                    If p.X < lPlx Then lPlx = p.X
                                    If p.Y < lPly Then lPly = p.Y
                                    If p.X > lPrx Then lPrx = p.X
                                    If p.Y > lPry Then lPry = p.Y
                                Next
                            End If
                        Next

                        For Each lpolyline As D2DPolyLine In lShape.PolyLines
                            If lpolyline.DoNotPrint = False Then
                                For Each p As PointF In lpolyline.GetRealPoints(mScaleFactor)
                                    If p.X < lPlx Then lPlx = p.X
                                    If p.Y < lPly Then lPly = p.Y
                                    If p.X > lPrx Then lPrx = p.X
                                    If p.Y > lPry Then lPry = p.Y
                                Next
                            End If
                        Next

                        For Each lspline As D2DSpline In lShape.Splines
                            If lspline.DoNotPrint = False Then
                                For Each p As PointF In lspline.GetRealPoints(mScaleFactor)
                                    If p.X < lPlx Then lPlx = p.X
                                    If p.Y < lPly Then lPly = p.Y
                                    If p.X > lPrx Then lPrx = p.X
                                    If p.Y > lPry Then lPry = p.Y
                                Next
                            End If
                        Next

                        For Each lRectangle As D2DRectangle In lShape.Rectangles
                            If lRectangle.DoNotPrint = False Then
                                For Each p As PointF In lRectangle.GetRealPoints(mScaleFactor)
                                    If p.X < lPlx Then lPlx = p.X
                                    If p.Y < lPly Then lPly = p.Y
                                    If p.X > lPrx Then lPrx = p.X
                                    If p.Y > lPry Then lPry = p.Y
                                Next
                            End If
                        Next

                        For Each lellipses As D2DEllipse In lShape.Ellipses
                            If lellipses.DoNotPrint = False Then
                                For Each p As PointF In lellipses.GetRealPoints(mScaleFactor)
                                    If p.X < lPlx Then lPlx = p.X
                                    If p.Y < lPly Then lPly = p.Y
                                    If p.X > lPrx Then lPrx = p.X
                                    If p.Y > lPry Then lPry = p.Y
                                Next
                            End If
                        Next
                    End If

                Next
                '*********************logo logo
                If nomeBMP <> "" And System.IO.File.Exists(nomeBMP) Then
                    ' The image is opened only to read its pixel size, then disposed before any
                    ' drawing takes place.
                    Dim ImgLogo As Image = Image.FromFile(nomeBMP, True)

                    'la dimensione dell'img logo logo è in pizel

                    Dim BMPLen_A, BMPLen_L As Single
                    BMPLen_A = ImgLogo.Width / BMPP_Scala
                    BMPLen_L = ImgLogo.Height / BMPP_Scala
                    ImgLogo.Dispose()

                    Dim p1, p2 As New PointF(0, 0)

                    ' With that 20×10 logo, ScalaEsterna = 1, ScaleFactor = 1 and origin (50, 30),
                    ' these four points widen the box to X 40..60 and Y 25..35. Vertically that
                    ' covers half the logo height on each side of the origin.
                    p1.X = (DXFOxZ - BMPLen_A / 2 * ScalaEsterna) / ScaleFactor
                    p1.Y = (DXFOyZ - BMPLen_L / 2 * ScalaEsterna) / ScaleFactor
                    p2.X = (DXFOxZ + BMPLen_A / 2 * ScalaEsterna) / ScaleFactor
                    p2.Y = (DXFOyZ - BMPLen_L / 2 * ScalaEsterna) / ScaleFactor

                    If p1.X < lPlx Then lPlx = p1.X
                    If p1.Y < lPly Then lPly = p1.Y
                    If p1.X > lPrx Then lPrx = p1.X
                    If p1.Y > lPry Then lPry = p1.Y

                    If p2.X < lPlx Then lPlx = p2.X
                    If p2.Y < lPly Then lPly = p2.Y
                    If p2.X > lPrx Then lPrx = p2.X
                    If p2.Y > lPry Then lPry = p2.Y

                    ' Together with the previous pair these points are the four corners of a box
                    ' centred on the origin, so the logo extends the page extent even when no
                    ' shape reaches it.
                    p1.X = (DXFOxZ - BMPLen_A / 2 * ScalaEsterna) / ScaleFactor
                    p1.Y = (DXFOyZ + BMPLen_L / 2 * ScalaEsterna) / ScaleFactor
                    p2.X = (DXFOxZ + BMPLen_A / 2 * ScalaEsterna) / ScaleFactor
                    p2.Y = (DXFOyZ + BMPLen_L / 2 * ScalaEsterna) / ScaleFactor

                    If p1.X < lPlx Then lPlx = p1.X
                    If p1.Y < lPly Then lPly = p1.Y
                    If p1.X > lPrx Then lPrx = p1.X
                    If p1.Y > lPry Then lPry = p1.Y

                    If p2.X < lPlx Then lPlx = p2.X
                    If p2.Y < lPly Then lPly = p2.Y
                    If p2.X > lPrx Then lPrx = p2.X
                    If p2.Y > lPry Then lPry = p2.Y
                Else
                    ' Each segment is mapped with Y mirrored about DXFOyZ. For example, origin
                    ' (10, 50), ScalaEsterna 2 and ScaleFactor 1 send the point (3, 4) to (16, 42)
                    ' before the extent is widened.
                    For ri As Integer = 0 To ListaLinee.Count - 1
                        Dim rLine As LineaDXF = ListaLinee(ri)
                        Dim p1, p2 As New PointF(0, 0)
                        p1.X = (DXFOxZ + rLine.p1.X * ScalaEsterna) / ScaleFactor
                        p1.Y = (DXFOyZ - rLine.p1.Y * ScalaEsterna) / ScaleFactor
                        p2.X = (DXFOxZ + rLine.p2.X * ScalaEsterna) / ScaleFactor
                        p2.Y = (DXFOyZ - rLine.p2.Y * ScalaEsterna) / ScaleFactor

                        If p1.X < lPlx Then lPlx = p1.X
                        If p1.Y < lPly Then lPly = p1.Y
                        If p1.X > lPrx Then lPrx = p1.X
                        If p1.Y > lPry Then lPry = p1.Y

                        If p2.X < lPlx Then lPlx = p2.X
                        If p2.Y < lPly Then lPly = p2.Y
                        If p2.X > lPrx Then lPrx = p2.X
                        If p2.Y > lPry Then lPry = p2.Y

                        rLine = Nothing
                    Next
                End If

                ' The millimetre extent becomes the source rectangle in pixels; entities and logo
                ' are later moved by the difference between this box and the centred target box.
                Dim lLeftMM As Single = D2DConvert.MillimeterToPixel(lPlx, e.Graphics.DpiX)
                Dim lTopMM As Single = D2DConvert.MillimeterToPixel(lPly, e.Graphics.DpiY)

                Dim lWidthMM As Single = D2DConvert.MillimeterToPixel(lPrx - lPlx, e.Graphics.DpiX)
                Dim lHeightMM As Single = D2DConvert.MillimeterToPixel(lPry - lPly, e.Graphics.DpiY)

                Dim lShapeBounds As New RectangleF()
                lShapeBounds.Location = New PointF(lLeftMM, lTopMM)
                ' A lone vertical line gives a width of 0 here, and an empty extent gives a
                ' negative value; the 1-pixel minimum keeps the rectangle non-empty in both cases.
                If lWidthMM > 0 Then
                    lShapeBounds.Width = lWidthMM
                Else
                    lShapeBounds.Width = 1
                End If

                If lHeightMM > 0 Then
                    lShapeBounds.Height = lHeightMM
                Else
                    lShapeBounds.Height = 1
                End If

                Dim lWidth As Single = lShapeBounds.Width
                Dim lHeight As Single = lShapeBounds.Height

                ' Centring keeps the size unchanged, so no scaling to fit happens. For example,
                ' margin X 100, margin width 2000 and shape width 800 give left 700. A drawing
                ' wider than the margins gets a left edge before the margin X.
                Dim lLeft As Single = lMarginBounds.X + (lMarginBounds.Width - lWidth) / 2
                Dim lTop As Single = lMarginBounds.Y + (lMarginBounds.Height - lHeight) / 2


                Dim lTranslatedBounds As New System.Drawing.RectangleF(lLeft, lTop, lWidth, lHeight)
                '***********************************logo logo
                If nomeBMP <> "" And System.IO.File.Exists(nomeBMP) Then
                    Dim ImgLogo As Image = Image.FromFile(nomeBMP, True)

                    'la dimensione dell'img logo logo è in pizel

                    Dim BMPLen_A, BMPLen_L As Single
                    BMPLen_A = ImgLogo.Width / BMPP_Scala
                    BMPLen_L = ImgLogo.Height / BMPP_Scala

                    Dim z_DXFOxZ, z_DXFOyZ As Single
                    ' The logo's top-left corner is half its scaled size away from the origin. It
                    ' is converted to pixels, divided by ScaleFactor and then shifted from source
                    ' to target exactly as the entities are.
                    z_DXFOxZ = DXFOxZ - BMPLen_A / 2 * ScalaEsterna
                    z_DXFOxZ = D2DConvert.MillimeterToPixel(z_DXFOxZ, e.Graphics.DpiX) / ScaleFactor


                    z_DXFOxZ = z_DXFOxZ - lShapeBounds.X + lTranslatedBounds.X

                    z_DXFOyZ = DXFOyZ - BMPLen_L / 2 * ScalaEsterna
                    z_DXFOyZ = D2DConvert.MillimeterToPixel(z_DXFOyZ, e.Graphics.DpiY) / ScaleFactor

                    z_DXFOyZ = z_DXFOyZ - lShapeBounds.Y + lTranslatedBounds.Y

                    ' The drawn size uses the same ScalaEsterna and ScaleFactor as the position,
                    ' so the image keeps the millimetre size that was measured in the extent pass.
                    BMPLen_A = BMPLen_A * ScalaEsterna
                    BMPLen_L = BMPLen_L * ScalaEsterna

                    BMPLen_A = D2DConvert.MillimeterToPixel(BMPLen_A, e.Graphics.DpiX) / ScaleFactor
                    BMPLen_L = D2DConvert.MillimeterToPixel(BMPLen_L, e.Graphics.DpiY) / ScaleFactor

                    e.Graphics.DrawImage(ImgLogo, z_DXFOxZ, z_DXFOyZ, BMPLen_A, BMPLen_L)
                    ImgLogo.Dispose()

                Else
                    ' These are the same mapped coordinates used in the extent pass, now converted
                    ' to pixels and moved by the target-minus-source offset.
                    For ri As Integer = 0 To ListaLinee.Count - 1
                        Dim rLine As LineaDXF = ListaLinee(ri)
                        ' A new pen is made for each segment from its own colour and thickness,
                        ' and it is disposed right after the segment is drawn.
                        Dim tPen As New Pen(rLine.Colore, rLine.Spessore)
                        Dim p1, p2 As New PointF(0, 0)

                        p1.X = D2DConvert.MillimeterToPixel(DXFOxZ + (rLine.p1.X) * ScalaEsterna, e.Graphics.DpiX) _
                                    / ScaleFactor - lShapeBounds.X + lTranslatedBounds.X
                        p1.Y = D2DConvert.MillimeterToPixel(DXFOyZ - (rLine.p1.Y) * ScalaEsterna, e.Graphics.DpiY) _
                                    / ScaleFactor - lShapeBounds.Y + lTranslatedBounds.Y

                        p2.X = D2DConvert.MillimeterToPixel(DXFOxZ + (rLine.p2.X) * ScalaEsterna, e.Graphics.DpiX) _
                                    / ScaleFactor - lShapeBounds.X + lTranslatedBounds.X
                        p2.Y = D2DConvert.MillimeterToPixel(DXFOyZ - (rLine.p2.Y) * ScalaEsterna, e.Graphics.DpiY) _
                                    / ScaleFactor - lShapeBounds.Y + lTranslatedBounds.Y

                        e.Graphics.DrawLine(tPen, p1, p2)
                        tPen.Dispose()

                        rLine = Nothing
                    Next
                End If
                ' Keeps an untouched copy of the source box, because the Quattro offsets change
                ' lShapeBounds for each shape; resetting it at the top of the loop stops offsets
                ' from building up across shapes.
                Dim lNewTranslatedBounds As New RectangleF(lShapeBounds.Left, lShapeBounds.Top, lShapeBounds.Width, lShapeBounds.Height)

                Dim OldlLeft, OldlRight, OldlTop, OldlBottom As Single

                For Each lShape As Shape In lShapeList

                    lShapeBounds = New RectangleF(lNewTranslatedBounds.Left, lNewTranslatedBounds.Top, lNewTranslatedBounds.Width, lNewTranslatedBounds.Height)

                    ' Quattro has an effect only while ScalaEsterna is non-zero; otherwise every
                    ' shape shares the same unshifted source box.
                    If (Quattro = True) And ScalaEsterna <> 0 Then
                        ' Output parameters come back as left, right, top and bottom in
                        ' millimetres and are turned into pixels so they can be compared with page
                        ' positions.
                        CalcolaIngombro(lShape, OldlLeft, OldlRight, OldlTop, OldlBottom, e)
                        OldlLeft = D2DConvert.MillimeterToPixel(OldlLeft, e.Graphics.DpiX)
                        OldlRight = D2DConvert.MillimeterToPixel(OldlRight, e.Graphics.DpiX)
                        OldlTop = D2DConvert.MillimeterToPixel(OldlTop, e.Graphics.DpiY)
                        OldlBottom = D2DConvert.MillimeterToPixel(OldlBottom, e.Graphics.DpiY)

                        ' The shape's centre plus the source-to-target offset is its centre on the
                        ' page. For example, a mapped centre of 900 against margin left 100 and
                        ' width 2000, whose middle is 1100, takes the positive DL branch; ties go
                        ' that way too.
                        If (OldlLeft + OldlRight) / 2 + (lTranslatedBounds.Left - lNewTranslatedBounds.Left) <= lLeftPixel + lWidthPixel / 2 Then
                            lShapeBounds.Offset(D2DConvert.MillimeterToPixel(DL, e.Graphics.DpiX), 0)
                        Else
                            lShapeBounds.Offset(-D2DConvert.MillimeterToPixel(DL, e.Graphics.DpiX), 0)

                        End If

                        ' Chooses the sign of the vertical offset the same way, comparing the
                        ' mapped centre with the middle of the margin height.
                        If (OldlTop + OldlBottom) / 2 + (lTranslatedBounds.Top - lNewTranslatedBounds.Top) <= lTopPixel + lHeightPixel / 2 Then
                            lShapeBounds.Offset(0, D2DConvert.MillimeterToPixel(DH, e.Graphics.DpiY))
                        Else
                            lShapeBounds.Offset(0, -D2DConvert.MillimeterToPixel(DH, e.Graphics.DpiY))
                        End If

                    End If


                    ' Entity kinds are printed in a fixed order, lines through ellipses and then
                    ' texts, so later kinds draw over earlier ones. Each entity receives the same
                    ' source box, target box and scale.
                    For Each lLine As D2DLine In lShape.Lines
                        If lLine.DoNotPrint = False Then
                            lLine.PrintOnPaper(lShapeBounds, lTranslatedBounds, mScaleFactor, e)
                        End If
                    Next

                    For Each lPolyline As D2DPolyLine In lShape.PolyLines
                        If lPolyline.DoNotPrint = False Then
                            lPolyline.PrintOnPaper(lShapeBounds, lTranslatedBounds, mScaleFactor, e)
                        End If
                    Next

                    For Each lSpline As D2DSpline In lShape.Splines
                        If lSpline.DoNotPrint = False Then
                            lSpline.PrintOnPaper(lShapeBounds, lTranslatedBounds, mScaleFactor, e)
                        End If
                    Next

                    For Each lRectangle As D2DRectangle In lShape.Rectangles
                        If lRectangle.DoNotPrint = False Then
                            lRectangle.PrintOnPaper(lShapeBounds, lTranslatedBounds, mScaleFactor, e)
                        End If
                    Next

                    For Each lEllipses As D2DEllipse In lShape.Ellipses
                        If lEllipses.DoNotPrint = False Then
                            lEllipses.PrintOnPaper(lShapeBounds, lTranslatedBounds, mScaleFactor, e)
                        End If
                    Next

                    ' Each text is printed from a clone, so whatever PrintOnPaper does to it
                    ' leaves the shape's own text untouched. The DoNotPrint check reads the
                    ' original.
                    For Each lText As D2DText In lShape.Texts
                        Dim lNewtext As D2DText = DirectCast(lText.Clone, D2DText)
                        If (lText.CurrentRotation <> 0) Then
                            Dim xrfpF As New RotationFromPoint(lText.CurrentRotation, lText.DrawPoint.X, lText.DrawPoint.Y,
                                nmDesigner2DStatus.Rotating, 0)
                        End If
                        If lText.DoNotPrint = False Then
                            lNewtext.PrintOnPaper(lShapeBounds, lTranslatedBounds, mScaleFactor, e)
                        End If
                    Next

                Next

            End If
        End Sub

        ''' <summary>
        ''' Calcola il rettagolo che contiene la shape
        ''' </summary>
        ''' <param name="pShape"></param>
        ''' <param name="Plx"></param>
        ''' <param name="Prx"></param>
        ''' <param name="Ply"></param>
        ''' <param name="Pry"></param>
        ''' <param name="e"></param>
        ''' <remarks>codice duplicato, c'è nel cad control - serve per il quattro e per la stampa delle cartelle</remarks>
        Private Sub CalcolaIngombro(ByVal pShape As Shape, ByRef Plx As Single, ByRef Prx As Single, ByRef Ply As Single, ByRef Pry As Single, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
            ' Produces one shape's millimetre extent through the ByRef arguments, starting from
            ' the same extreme values as the page pass. A shape with nothing printable leaves them
            ' at MaxValue and MinValue.
            Plx = Single.MaxValue
            Ply = Single.MaxValue
            Prx = Single.MinValue
            Pry = Single.MinValue


            For Each lLine As D2DLine In pShape.Lines
                If lLine.DoNotPrint = False Then
                    For Each p As PointF In lLine.GetRealPoints(mScaleFactor)
                        If p.X < Plx Then Plx = p.X
                        If p.Y < Ply Then Ply = p.Y
                        If p.X > Prx Then Prx = p.X
                        If p.Y > Pry Then Pry = p.Y
                    Next
                End If
            Next

            For Each lpolyline As D2DPolyLine In pShape.PolyLines
                If lpolyline.DoNotPrint = False Then
                    For Each p As PointF In lpolyline.GetRealPoints(mScaleFactor)
                        If p.X < Plx Then Plx = p.X
                        If p.Y < Ply Then Ply = p.Y
                        If p.X > Prx Then Prx = p.X
                        If p.Y > Pry Then Pry = p.Y
                    Next
                End If
            Next

            For Each lspline As D2DSpline In pShape.Splines
                If lspline.DoNotPrint = False Then
                    For Each p As PointF In lspline.GetRealPoints(mScaleFactor)
                        If p.X < Plx Then Plx = p.X
                        If p.Y < Ply Then Ply = p.Y
                        If p.X > Prx Then Prx = p.X
                        If p.Y > Pry Then Pry = p.Y
                    Next
                End If
            Next

            For Each lRectangle As D2DRectangle In pShape.Rectangles
                If lRectangle.DoNotPrint = False Then
                    For Each p As PointF In lRectangle.GetRealPoints(mScaleFactor)
                        If p.X < Plx Then Plx = p.X
                        If p.Y < Ply Then Ply = p.Y
                        If p.X > Prx Then Prx = p.X
                        If p.Y > Pry Then Pry = p.Y
                    Next
                End If
            Next

            For Each lellipses As D2DEllipse In pShape.Ellipses
                If lellipses.DoNotPrint = False Then
                    For Each p As PointF In lellipses.GetRealPoints(mScaleFactor)
                        If p.X < Plx Then Plx = p.X
                        If p.Y < Ply Then Ply = p.Y
                        If p.X > Prx Then Prx = p.X
                        If p.Y > Pry Then Pry = p.Y
                    Next
                End If
            Next

            ' Unlike the page extent, texts count here, but only through their draw point divided
            ' by ScaleFactor, so the size of the rendered string is ignored.
            For Each lText As D2DText In pShape.Texts
                If lText.DoNotPrint = False Then
                    If lText.DrawPoint.X / ScaleFactor < Plx Then Plx = lText.DrawPoint.X / ScaleFactor
                    If lText.DrawPoint.Y / ScaleFactor < Ply Then Ply = lText.DrawPoint.Y / ScaleFactor
                    If lText.DrawPoint.X / ScaleFactor > Prx Then Prx = lText.DrawPoint.X / ScaleFactor
                    If lText.DrawPoint.Y / ScaleFactor > Pry Then Pry = lText.DrawPoint.Y / ScaleFactor
                End If
            Next

        End Sub

        ''' <summary>
        ''' Measures the added shape at scale 1, taking every entity into account whether or not
        ''' DoNotPrint is set, and excluding texts. It then places a box of the same size at the
        ''' corner or edge chosen by mLocation and prints every entity, texts included. MarginBounds
        ''' is the rectangle after the hard-margin shift.
        ''' </summary>
        Private Sub PrintAddedShape(ByVal MarginBounds As RectangleF, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

            Dim lShapeXMin As Single = Single.MaxValue
            Dim lShapeYMin As Single = Single.MaxValue

            Dim lShapeXMax As Single = Single.MinValue
            Dim lShapeYMax As Single = Single.MinValue

            For Each lLine As D2DLine In mAddedShape.Lines
                For Each lPoint As PointF In lLine.GetRealPoints(1)
                    If lPoint.X < lShapeXMin Then lShapeXMin = lPoint.X
                    If lPoint.Y < lShapeYMin Then lShapeYMin = lPoint.Y

                    If lPoint.X > lShapeXMax Then lShapeXMax = lPoint.X
                    If lPoint.Y > lShapeYMax Then lShapeYMax = lPoint.Y
                Next
            Next

            For Each lPolyLine As D2DPolyLine In mAddedShape.PolyLines
                For Each lPoint As PointF In lPolyLine.GetRealPoints(1)
                    If lPoint.X < lShapeXMin Then lShapeXMin = lPoint.X
                    If lPoint.Y < lShapeYMin Then lShapeYMin = lPoint.Y

                    If lPoint.X > lShapeXMax Then lShapeXMax = lPoint.X
                    If lPoint.Y > lShapeYMax Then lShapeYMax = lPoint.Y
                Next
            Next

            For Each lSpline As D2DSpline In mAddedShape.Splines
                For Each lPoint As PointF In lSpline.GetRealPoints(1)
                    If lPoint.X < lShapeXMin Then lShapeXMin = lPoint.X
                    If lPoint.Y < lShapeYMin Then lShapeYMin = lPoint.Y

                    If lPoint.X > lShapeXMax Then lShapeXMax = lPoint.X
                    If lPoint.Y > lShapeYMax Then lShapeYMax = lPoint.Y
                Next
            Next

            For Each lRectangle As D2DRectangle In mAddedShape.Rectangles
                For Each lPoint As PointF In lRectangle.GetRealPoints(1)
                    If lPoint.X < lShapeXMin Then lShapeXMin = lPoint.X
                    If lPoint.Y < lShapeYMin Then lShapeYMin = lPoint.Y

                    If lPoint.X > lShapeXMax Then lShapeXMax = lPoint.X
                    If lPoint.Y > lShapeYMax Then lShapeYMax = lPoint.Y
                Next
            Next

            For Each lEllipses As D2DEllipse In mAddedShape.Ellipses
                For Each lPoint As PointF In lEllipses.GetRealPoints(1)
                    If lPoint.X < lShapeXMin Then lShapeXMin = lPoint.X
                    If lPoint.Y < lShapeYMin Then lShapeYMin = lPoint.Y

                    If lPoint.X > lShapeXMax Then lShapeXMax = lPoint.X
                    If lPoint.Y > lShapeYMax Then lShapeYMax = lPoint.Y
                Next
            Next


            Dim lLeftPixel As Single = D2DConvert.MillimeterToPixel(lShapeXMin, e.Graphics.DpiX)
            Dim lTopPixel As Single = D2DConvert.MillimeterToPixel(lShapeYMin, e.Graphics.DpiY)

            Dim lWidthPixel As Single = D2DConvert.MillimeterToPixel(lShapeXMax - lShapeXMin, e.Graphics.DpiX)
            Dim lHeightPixel As Single = D2DConvert.MillimeterToPixel(lShapeYMax - lShapeYMin, e.Graphics.DpiY)

            Dim lShapeBounds As New RectangleF()
            lShapeBounds.Location = New PointF(lLeftPixel, lTopPixel)
            ' An added shape with no geometry, or with only a vertical or horizontal extent, still
            ' gets a 1-pixel box on that axis.
            If lWidthPixel > 0 Then
                lShapeBounds.Width = lWidthPixel
            Else
                lShapeBounds.Width = 1
            End If

            If lHeightPixel > 0 Then
                lShapeBounds.Height = lHeightPixel
            Else
                lShapeBounds.Height = 1
            End If


            Dim lWidth As Single = lShapeBounds.Width
            Dim lHeight As Single = lShapeBounds.Height

            Dim lLeft, lTop As Single

            ' For example, with SouthEast, a margin right of 2100, a bottom of 2900 and a 400 by
            ' 200 shape, the top-left is (1700, 2700). NorthEast and East reach the same right
            ' edge through X plus Width.
            Select Case mLocation
                Case LocationEnums.North
                    lLeft = MarginBounds.X + (MarginBounds.Width - lWidth) / 2
                    lTop = MarginBounds.Y

                Case LocationEnums.NorthEast
                    lLeft = MarginBounds.X + MarginBounds.Width - lWidth
                    lTop = MarginBounds.Y

                Case LocationEnums.East
                    lLeft = MarginBounds.X + MarginBounds.Width - lWidth
                    lTop = MarginBounds.Y + (MarginBounds.Height - lHeight) / 2

                Case LocationEnums.SouthEast
                    lLeft = MarginBounds.Right - lWidth
                    lTop = MarginBounds.Bottom - lHeight

                Case LocationEnums.South
                    lLeft = MarginBounds.X + (MarginBounds.Width - lWidth) / 2
                    lTop = MarginBounds.Y + MarginBounds.Height - lHeight

                Case LocationEnums.SouthWest
                    lLeft = MarginBounds.X
                    lTop = MarginBounds.Y + MarginBounds.Height - lHeight

                Case LocationEnums.West
                    lLeft = MarginBounds.X
                    lTop = MarginBounds.Y + (MarginBounds.Height - lHeight) / 2

                Case LocationEnums.NorthWest
                    lLeft = MarginBounds.X
                    lTop = MarginBounds.Y

                ' Any value without its own case, AllWait included, centres the added shape in the
                ' margin rectangle.
                Case Else
                    lLeft = MarginBounds.X + (MarginBounds.Width - lWidth) / 2
                    lTop = MarginBounds.Y + (MarginBounds.Height - lHeight) / 2

            End Select

            ' The target box is the same size as the source box, so the added shape prints at its
            ' own size and is only moved.
            Dim lTranslatedBounds As New System.Drawing.RectangleF(lLeft, lTop, lWidth, lHeight)

            ' No DoNotPrint check is made here, so every entity of the added shape is printed, at
            ' scale 1.
            For Each lLine As D2DLine In mAddedShape.Lines
                lLine.PrintOnPaper(lShapeBounds, lTranslatedBounds, 1, e)
            Next

            For Each lPolyline As D2DPolyLine In mAddedShape.PolyLines
                lPolyline.PrintOnPaper(lShapeBounds, lTranslatedBounds, 1, e)
            Next

            For Each lSpline As D2DSpline In mAddedShape.Splines
                lSpline.PrintOnPaper(lShapeBounds, lTranslatedBounds, 1, e)
            Next

            For Each lRectangle As D2DRectangle In mAddedShape.Rectangles
                lRectangle.PrintOnPaper(lShapeBounds, lTranslatedBounds, 1, e)
            Next

            For Each lEllipses As D2DEllipse In mAddedShape.Ellipses
                lEllipses.PrintOnPaper(lShapeBounds, lTranslatedBounds, 1, e)
            Next


            For Each lText As D2DText In mAddedShape.Texts
                lText.PrintOnPaper(lShapeBounds, lTranslatedBounds, 1, e)
            Next

        End Sub


        ''' <summary>
        ''' Implicit values run from 0 to 7 in declaration order, and AllWait continues the sequence
        ''' at 8. PrintAddedShape has an explicit case for each of the first eight only.
        ''' </summary>
        Public Enum LocationEnums
            North
            NorthEast
            East
            SouthEast
            South
            SouthWest
            West
            NorthWest
            ' named by part 028 (solar): the added shapes wait (none is placed)
            AllWait = 8

        End Enum


    End Class




End Namespace
