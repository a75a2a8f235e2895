' Represents a piece of text anchored at a draw point and drawn rotated by CurrentRotation. Each
' paint path draws the string under a GDI+ translate-and-rotate transform, then rebuilds mRegion
' as the rotated, alignment-shifted measured box and refreshes the bounds from it. Hit testing
' reads that mRegion, so until a paint pass or Clone sets it, GetMouseMoving returns Nothing and
' IsMouseMoving returns False. The draw point and the two rotate points move together through
' ApplyTransformation and RevertTransformation, and Serialize writes them under the names
' Deserialize looks up. PrintOnPaper rebuilds the text as a filled outline path in printer pixels
' instead of calling DrawString.
Option Strict On

Imports System.Drawing
Imports System.Xml
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Operations.Transformation
Imports Bralerex.XCAD2D.D2D.Printing
Imports System.Drawing.Drawing2D

Namespace Entities
''' <summary>
''' Keeps the text, font, StringFormat and draw point as separate members. mRotatePointA and
''' mRotatePointB travel with the draw point through every transformation, and the normal and
''' ghosted paints report them as the real bounds.
''' </summary>
Public Class D2DText
    Inherits D2DPritableShape

#Region "Proprietà"

    ''' <summary>
    ''' When True, PaintNormal also outlines the measured text box with the pattern's NormalPen. The
    ''' ghosted and selected paints ignore this flag.
    ''' </summary>
    Public Property Bordo As Boolean = False

#Region "Proprietà base"

    Public Overrides Property IsGhost() As Boolean
        Get
            Return mIsGhost
        End Get
        Set(ByVal Value As Boolean)
            ' The ghost flag is mirrored onto the draw point so its handle paints in the same
            ' state. A Nothing draw point is tolerated here.
            mIsGhost = Value
            If Not mDrawPoint Is Nothing Then
                mDrawPoint.IsGhost = Value
            End If
        End Set
    End Property


    Public Property DrawPoint() As D2DPoint
        Get
            Return mDrawPoint
        End Get
        Set(ByVal Value As D2DPoint)
            mDrawPoint = Value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return mText
        End Get
        Set(ByVal Value As String)
            mText = Value
        End Set
    End Property

    Public Property DrawFont() As Font
        Get
            Return mDrawFont
        End Get
        Set(ByVal Value As Font)
            mDrawFont = Value
        End Set
    End Property

    Public Property TextFormat() As StringFormat
        Get
            Return mTextFormat
        End Get
        Set(ByVal Value As StringFormat)
            mTextFormat = Value
        End Set
    End Property

    Public Overrides Property Selected() As Boolean
        Get
            Return mSelected
        End Get
        Set(ByVal Value As Boolean)
            ' Selection is mirrored onto the draw point so the anchor handle shows together with
            ' the text.
            mSelected = Value
            mDrawPoint.Selected = Value
        End Set
    End Property


#End Region

#End Region

#Region "Costruttori"

    Public Sub New(ByVal piText As String, _
                   ByVal piFont As Font, _
                   ByVal piDrawPoint As D2DPoint, _
                   ByVal piTextFormat As StringFormat, _
                   ByVal piPattern As DesignPattern)

        Try
            ' Rotate point A starts on the draw point and B lies K_WidthRotationAxes to its right,
            ' giving a horizontal axis. Both are new points, while the draw point passed in is
            ' stored as given below.
            mRotatePointA = New D2DPoint(piDrawPoint.X, piDrawPoint.Y, piPattern)
            mRotatePointB = New D2DPoint(piDrawPoint.X + K_WidthRotationAxes, piDrawPoint.Y, piPattern)
            mText = piText
            mDrawFont = piFont
            mDrawPoint = piDrawPoint
            mTextFormat = piTextFormat
            ' Each new text gets a GUID string id. Clone and Deserialize overwrite it afterwards.
            mId = System.Guid.NewGuid.ToString
            mPattern = piPattern

        Catch ex As Exception
            ' A failure is rethrown as a plain Exception whose message starts with the method
            ' name. The same wrapping appears in the class's other Try blocks.
            Throw New Exception("D2DText.New: " & ex.Message)
        End Try

    End Sub

#End Region

#Region "Metodi ereditati"
    ''' <summary>
    ''' Tells the designer what lies under the cursor. With the text selected, a hit on the text box
    ''' reports the Text object; otherwise a hit on the anchor handle reports a DrawPoint carrying
    ''' the point's own id, so the anchor can be picked separately. When the text is unselected,
    ''' either kind of hit reports the whole Text object.
    ''' </summary>
    Public Overrides Function GetMouseMoving(ByVal piGraphics As System.Drawing.Graphics, _
                                             ByVal CoordinateX As Single, _
                                             ByVal CoordinateY As Single) As SelectedObjectEventArgs
        Try
            Dim lpDatiSelezione As SelectedObjectEventArgs = Nothing
            ' Nothing is returned when the object is not sensitive or no paint pass has built
            ' mRegion yet.
            If Not mRegion Is Nothing And mSensibile Then
                If mSelected Then
                    If PointInRegion(mRegion, piGraphics, CoordinateX, CoordinateY) Then
                        lpDatiSelezione = New SelectedObjectEventArgs( _
                        SelectedObjectEventArgs.nmObjectType.Text, Id, mSelected)
                    ElseIf DrawPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        lpDatiSelezione = New SelectedObjectEventArgs( _
                        SelectedObjectEventArgs.nmObjectType.DrawPoint, mDrawPoint.Id, mSelected)
                    Else : lpDatiSelezione = Nothing
                    End If
                ElseIf PointInRegion(mRegion, piGraphics, CoordinateX, CoordinateY) Or DrawPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                    lpDatiSelezione = New SelectedObjectEventArgs( _
                    SelectedObjectEventArgs.nmObjectType.Text, Id, mSelected)
                Else : lpDatiSelezione = Nothing
                End If
            End If
            Return lpDatiSelezione
        Catch ex As Exception
            Throw New Exception("D2DText.GetMouseMoving: " & ex.Message)
        End Try
    End Function

    Public Overloads Overrides ReadOnly Property IsInRegion(ByVal piRegion As System.Drawing.Region, _
                                                            ByVal piGraphics As System.Drawing.Graphics) As Boolean
        Get
            ' Region selection tests only the anchor point. A window that covers the whole glyph
            ' box but not DrawPoint leaves the text unselected.
            If Not mSensibile Then
                Return False
            Else : Return PointInRegion(piRegion, piGraphics, DrawPoint.X, DrawPoint.Y)
            End If
        End Get
    End Property

    Public Overloads Overrides ReadOnly Property IsMouseMoving(ByVal piGraphics As System.Drawing.Graphics, _
                                                               ByVal CoordinateX As Single, _
                                                               ByVal CoordinateY As Single) As Boolean
        Get
            ' Uses the same two tests as GetMouseMoving, without telling which part was hit.
            If Not mRegion Is Nothing And Sensibile Then
                Return PointInRegion(mRegion, piGraphics, CoordinateX, CoordinateY) Or _
                       DrawPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY)
            Else : Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Selection wins over ghosting, so a text that is both selected and ghosted paints with
    ''' PaintSelected. When BaseVisibile is False nothing is drawn, and mRegion keeps whatever the
    ''' last visible paint stored.
    ''' </summary>
    Public Overrides Sub Paint(ByVal e As PaintEventArgs, _
                               ByVal d As Bralerex.XCAD2D.D2D.Designer.Designer2D.DelegateGetVirtualDimension)
        Try
            If Not BaseVisibile Then Exit Sub
            If mSelected Then
                PaintSelected(e, d)
            ElseIf mIsGhost Then
                PaintGhosted(e, d)
            Else
                PaintNormal(e, d)
            End If
        Catch ex As Exception
            Throw New Exception("D2DText.Paint: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the text onto the printer page as a filled GraphicsPath. Model coordinates are divided
    ''' by ScaleFactor and converted from millimetres to printer pixels using the page DPI. The path
    ''' is then rotated about the anchor and shifted from SurroundingRectangle to
    ''' SurroundingCenteredRectangle.
    ''' </summary>
    Friend Overloads Overrides Sub PrintOnPaper(ByVal SurroundingRectangle As System.Drawing.RectangleF, _
                                                ByVal SurroundingCenteredRectangle As System.Drawing.RectangleF, _
                                                ByVal ScaleFactor As Single, _
                                                ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        ' With On Error Resume Next, any failing statement is skipped and execution continues with
        ' the next one.
        On Error Resume Next
        Dim lpPath As New System.Drawing.Drawing2D.GraphicsPath
        Dim lpDrawFont As Font

        If mDrawFont Is Nothing Then Exit Sub
        ' The font size becomes a pixel size for AddString. Point-sized fonts go through
        ' HundredthOfInchToPixel at the vertical DPI. Millimetre fonts are multiplied by 5,
        ' converted at the vertical DPI and divided by ScaleFactor. Any other unit keeps its
        ' numeric size, reused as pixels.
        If mDrawFont.Unit = GraphicsUnit.Point Then
            lpDrawFont = New Font(mDrawFont.FontFamily, _
                                  D2DConvert.HundredthOfInchToPixel(mDrawFont.Size, e.Graphics.DpiY), _
                                  mDrawFont.Style, GraphicsUnit.Pixel)
        Else
            If DrawFont.Unit = GraphicsUnit.Millimeter Then
                lpDrawFont = New Font(mDrawFont.FontFamily, _
                                      D2DConvert.MillimeterToPixel(mDrawFont.Size * 5, e.Graphics.DpiY) / ScaleFactor, _
                                      mDrawFont.Style, GraphicsUnit.Pixel)
            Else
                lpDrawFont = New Font(mDrawFont.FontFamily, mDrawFont.Size, mDrawFont.Style, GraphicsUnit.Pixel)
            End If
        End If

        ' An empty text leaves the path empty, so FillPath draws nothing. The anchor is the draw
        ' point divided by ScaleFactor and converted to printer pixels, each axis with that axis's
        ' DPI.
        If mText <> "" Then
            lpPath.AddString(mText, lpDrawFont.FontFamily, CInt(lpDrawFont.Style), lpDrawFont.Size, _
                             New PointF(D2DConvert.MillimeterToPixel(mDrawPoint.X / ScaleFactor, e.Graphics.DpiX), _
                                        D2DConvert.MillimeterToPixel(mDrawPoint.Y / ScaleFactor, e.Graphics.DpiY)), mTextFormat)
        End If


        Dim lpMatrix As New Matrix
        Dim lpXShift, lpYShift As Integer
        ' Shift from the surrounding rectangle to its centred copy, rounded by CInt. For example,
        ' a surrounding X of 100 and a centred X of 140 move every point 40 pixels to the right.
        lpXShift = CInt(-SurroundingRectangle.X + SurroundingCenteredRectangle.X)
        lpYShift = CInt(-SurroundingRectangle.Y + SurroundingCenteredRectangle.Y)
        ' Matrix calls prepend by default, so although the translation is added first, each point
        ' is rotated about the anchor before it is shifted.
        lpMatrix.Translate(lpXShift, lpYShift)

        'Rotazione oggetto
        lpMatrix.RotateAt(CurrentRotation, New PointF(D2DConvert.MillimeterToPixel(mDrawPoint.X / ScaleFactor, e.Graphics.DpiX), _
                                                      D2DConvert.MillimeterToPixel(mDrawPoint.Y / ScaleFactor, e.Graphics.DpiY)))

        lpMatrix.Scale(1, 1)

        lpPath.Transform(lpMatrix)

        Dim lpPen As Pen
        ' Print-specific pen and filler from the pattern take precedence over the normal ones when
        ' they are set.
        If Me.mPattern.PrintOnPaperPen IsNot Nothing Then
            lpPen = Me.mPattern.PrintOnPaperPen
        Else
            lpPen = Me.mPattern.NormalPen
        End If

        Dim lpFiller As Brush
        If Me.mPattern.PrintOnPaperFiller IsNot Nothing Then
            lpFiller = Me.mPattern.PrintOnPaperFiller
        Else
            lpFiller = Me.mPattern.NormalFiller
        End If


        ' The text is filled, not outlined, so its look on paper depends on the chosen filler
        ' alone.
        e.Graphics.FillPath(lpFiller, lpPath)

    End Sub

    ''' <summary>
    ''' Returns the outline points of the text laid out in model units at the draw point. The font
    ''' size is used as-is and no rotation is applied; the points follow mTextFormat's alignment.
    ''' </summary>
    Friend Overrides Function GetRealPoints(ByVal ScaleFactor As Single) As PointF()
        Dim lpPath As New System.Drawing.Drawing2D.GraphicsPath
        lpPath.AddString(mText, mDrawFont.FontFamily, CInt(mDrawFont.Style), mDrawFont.Size, _
                         New PointF(mDrawPoint.X _
                                    , mDrawPoint.Y), mTextFormat)
        Return lpPath.PathPoints
    End Function

#End Region

#Region "Metodi"

    ''' <summary>
    ''' Normal-state painting: draws the string under a translate-and-rotate transform, adds the
    ''' border if Bordo is set, then rebuilds mRegion and the bounds from the measured box.
    ''' </summary>
    Private Sub PaintNormal(ByVal e As PaintEventArgs, _
                            ByVal d As Bralerex.XCAD2D.D2D.Designer.Designer2D.DelegateGetVirtualDimension)
        On Error Resume Next
        If mText Is Nothing OrElse mDrawFont Is Nothing Then Exit Sub
        ' Blank text, or a font size outside 0.5 to 50000, draws nothing. mRegion is then left as
        ' the previous paint set it, or Nothing if no paint has run.
        If mText.Trim = "" OrElse mDrawFont.Size < 0.5 OrElse mDrawFont.Size > 50000 Then
            Exit Sub
        End If

        'Verifico che non vengano fatti disegnare Single.NaN
        'come negli elementi che non hanno bounds e vengono 
        'fatti disegnare ugualmente
        If Single.IsNaN(mDrawPoint.X) Then Exit Sub
        If Single.IsNaN(mDrawPoint.Y) Then Exit Sub

        ' Infinite coordinates are skipped like NaN ones, before any transform is set on the
        ' Graphics.
        If Single.IsInfinity(mDrawPoint.X) Then Exit Sub
        If Single.IsInfinity(mDrawPoint.Y) Then Exit Sub

        e.Graphics.SmoothingMode = SmoothingMode.None
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault

        Dim lpX, lpY As Single
        ' d maps a model coordinate to virtual screen units, and the event's X/Y offset is added
        ' to give the anchor's pixel position.
        lpX = d(mDrawPoint.X) + e.X
        lpY = d(mDrawPoint.Y) + e.Y
        ' The box is measured before the transform is applied, and its size is rounded to whole
        ' pixels by CInt for the region rectangle.
        Dim el As SizeF = e.Graphics.MeasureString(mText, mDrawFont, New PointF(lpX, lpY), mTextFormat)
        Dim rct2 As New Rectangle(0, 0, CInt(el.Width), CInt(el.Height))

        ' Translating to the anchor and rotating there lets DrawString draw at (0, 0), so the text
        ' turns about its draw point. mTextFormat's alignment then places the text relative to
        ' that origin.
        e.Graphics.TranslateTransform(lpX, lpY)
        e.Graphics.RotateTransform(CurrentRotation)

        e.Graphics.DrawString(mText, mDrawFont, mPattern.NormalFiller, 0, 0, mTextFormat)

        'Ripristino la trasformazione
        'Le successive operazioni saranno solo per definire
        'la boundaries dell'oggetto
        If Bordo Then
            ' The border sits 3 pixels outside the measured box on each side; a near-aligned 80 by
            ' 20 box becomes 86 by 26 starting at (-3, -3).
            Dim lpR As New Rectangle(AlignOffset(TextFormat.Alignment, CInt(el.Width)), _
                                     AlignOffset(TextFormat.LineAlignment, CInt(el.Height)), _
                                     CInt(el.Width), CInt(el.Height))
            lpR.Inflate(3, 3)
            e.Graphics.DrawRectangle(mPattern.NormalPen, lpR)
        End If
        ' The world transform is reset so later drawing on the same Graphics starts untransformed.
        ' The matrix below carries the translation and rotation for the region on its own.
        e.Graphics.ResetTransform()

        'Creo la matrice
        Dim lpTM As New Matrix
        lpTM.Translate(lpX, lpY)

        'Rotazione oggetto
        lpTM.Rotate(CurrentRotation)

        Dim myGraphicsPath As New System.Drawing.Drawing2D.GraphicsPath
        myGraphicsPath.AddRectangle(rct2)

        ' Alignment shifts are prepended, so they act on the box before the rotation. For example,
        ' a centred 80-pixel-wide box moves 40 pixels left and then turns about the anchor,
        ' matching where DrawString placed the glyphs. Near needs no shift.
        Select Case TextFormat.Alignment
            Case StringAlignment.Center
                lpTM.Translate(CSng(-(rct2.Width / 2)), 0)
            Case StringAlignment.Near
            Case StringAlignment.Far
                lpTM.Translate(-rct2.Width, 0)
        End Select
        Select Case TextFormat.LineAlignment
            Case StringAlignment.Center
                lpTM.Translate(0, CSng(-CSng(rct2.Height) / 2))
            Case StringAlignment.Near
            Case StringAlignment.Far
                lpTM.Translate(0, -rct2.Height)
        End Select
        myGraphicsPath.Transform(lpTM)
        ' The new region is assigned before the old one is disposed, so mRegion never refers to a
        ' disposed region while it is being replaced.
        Dim lpOldRegion As Region = mRegion
        mRegion = New Region(myGraphicsPath)
        If lpOldRegion IsNot Nothing Then lpOldRegion.Dispose()
        myGraphicsPath.Dispose()
        lpTM.Dispose()
        ' Screen bounds come from the new region. Real bounds come from the two rotate points, not
        ' from the text box.
        D2DBounds.SetBound(mBounds, mRegion, e.Graphics)
        D2DBounds.SetRealBound(mRealBounds, New D2DPoint() {mRotatePointA, mRotatePointB})

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.None
        e.Graphics.PixelOffsetMode = PixelOffsetMode.None
    End Sub

    ''' <summary>
    ''' Offset of a box of piSize along one axis for the given alignment, using integer division.
    ''' For a size of 81, centred gives -40, far gives -81 and near gives 0.
    ''' </summary>
    Private Function AlignOffset(ByVal piAlign As StringAlignment, ByVal piSize As Integer) As Integer
        Select Case piAlign
            Case StringAlignment.Center
                Return -(piSize \ 2)
            Case StringAlignment.Far
                Return -piSize
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Ghost-state painting draws with the pattern's SelectedFiller and ignores Bordo. It checks
    ''' only the font size, not blank text or NaN coordinates. It rebuilds the region as PaintNormal
    ''' does, reusing one matrix for the translate, rotate and alignment steps.
    ''' </summary>
    Private Sub PaintGhosted(ByVal e As PaintEventArgs, _
                             ByVal d As Bralerex.XCAD2D.D2D.Designer.Designer2D.DelegateGetVirtualDimension)
        Try
            If mDrawFont.Size < 0.5 OrElse mDrawFont.Size > 50000 Then Exit Sub

            Dim lpX, lpY As Single
            lpX = d(mDrawPoint.X) + e.X
            lpY = d(mDrawPoint.Y) + e.Y


            Dim myGraphicsPath As New System.Drawing.Drawing2D.GraphicsPath
            'Creo la matrice
            Dim lpTM As New Matrix
            lpTM.Translate(lpX, lpY)

            'Rotazione oggetto
            lpTM.Rotate(CurrentRotation)

            myGraphicsPath.Transform(lpTM)

            e.Graphics.TranslateTransform(lpX, lpY)
            e.Graphics.RotateTransform(CurrentRotation)

            e.Graphics.DrawString(mText, mDrawFont, mPattern.SelectedFiller, 0, 0, mTextFormat)

            'Ripristino la trasformazione
            'Le successive operazioni saranno solo per definire
            'la boundaries dell'oggetto
            e.Graphics.ResetTransform()

            Dim el As SizeF = e.Graphics.MeasureString(mText, mDrawFont, New PointF(lpX, lpY), mTextFormat)
            Dim rct2 As New Rectangle(0, 0, CInt(el.Width), CInt(el.Height))

            Dim myGraphicsPath2 As New System.Drawing.Drawing2D.GraphicsPath
            myGraphicsPath2.AddRectangle(rct2)

            Select Case TextFormat.Alignment
                Case StringAlignment.Center
                    lpTM.Translate(CSng(-(rct2.Width / 2)), 0)
                Case StringAlignment.Near
                Case StringAlignment.Far
                    lpTM.Translate(-rct2.Width, 0)
            End Select

            Select Case TextFormat.LineAlignment
                Case StringAlignment.Center
                    lpTM.Translate(0, CSng(-CSng(rct2.Height) / 2))
                Case StringAlignment.Near
                Case StringAlignment.Far
                    lpTM.Translate(0, -rct2.Height)
            End Select

            myGraphicsPath2.Transform(lpTM)
            If mRegion IsNot Nothing Then mRegion.Dispose()
            mRegion = New Region(myGraphicsPath2)
            myGraphicsPath.Dispose()
            myGraphicsPath2.Dispose()
            lpTM.Dispose()

            D2DBounds.SetBound(mBounds, mRegion, e.Graphics)
            D2DBounds.SetRealBound(mRealBounds, New D2DPoint() {mRotatePointA, mRotatePointB})
        Catch ex As Exception
            Throw New Exception("D2DText.PaintNormal: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Selected-state painting draws and rebuilds the region as the ghosted path does. The real
    ''' bounds, however, are set from the draw point alone instead of the two rotate points.
    ''' </summary>
    Private Sub PaintSelected(ByVal e As PaintEventArgs, _
                              ByVal d As Bralerex.XCAD2D.D2D.Designer.Designer2D.DelegateGetVirtualDimension)
        Try
            If mDrawFont.Size < 0.5 OrElse mDrawFont.Size > 50000 Then Exit Sub

            Dim lpX, lpY As Single
            lpX = d(mDrawPoint.X) + e.X
            lpY = d(mDrawPoint.Y) + e.Y

            Dim myGraphicsPath As New System.Drawing.Drawing2D.GraphicsPath

            myGraphicsPath.AddEllipse(-3, -3, 6, 6)

            e.Graphics.SmoothingMode = SmoothingMode.None
            e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault

            e.Graphics.TranslateTransform(lpX, lpY)
            e.Graphics.RotateTransform(CurrentRotation)

            e.Graphics.DrawString(mText, mDrawFont, mPattern.SelectedFiller, 0, 0, mTextFormat)

            'Ripristino la trasformazione
            'Le successive operazioni saranno solo per definire
            'la boundaries dell'oggetto
            e.Graphics.ResetTransform()


            'Creo la matrice
            Dim lpTM As New Matrix
            lpTM.Translate(lpX, lpY)

            'Rotazione oggetto
            lpTM.Rotate(CurrentRotation)

            myGraphicsPath.Transform(lpTM)

            Dim el As SizeF = e.Graphics.MeasureString(mText, mDrawFont, New PointF(lpX, lpY), mTextFormat)
            Dim rct2 As New Rectangle(0, 0, CInt(el.Width), CInt(el.Height))

            Dim myGraphicsPath2 As New System.Drawing.Drawing2D.GraphicsPath
            myGraphicsPath2.AddRectangle(rct2)

            Select Case TextFormat.Alignment
                Case StringAlignment.Center
                    lpTM.Translate(CSng(-(rct2.Width / 2)), 0)
                Case StringAlignment.Near
                Case StringAlignment.Far
                    lpTM.Translate(-rct2.Width, 0)
            End Select
            Select Case TextFormat.LineAlignment
                Case StringAlignment.Center
                    lpTM.Translate(0, CSng(-CSng(rct2.Height) / 2))
                Case StringAlignment.Near
                Case StringAlignment.Far
                    lpTM.Translate(0, -rct2.Height)
            End Select
            myGraphicsPath2.Transform(lpTM)
            If mRegion IsNot Nothing Then mRegion.Dispose()
            mRegion = New Region(myGraphicsPath2)
            myGraphicsPath.Dispose()
            myGraphicsPath2.Dispose()
            lpTM.Dispose()
            D2DBounds.SetBound(mBounds, mRegion, e.Graphics)
            D2DBounds.SetRealBound(mRealBounds, New D2DPoint() {DrawPoint})
        Catch ex As Exception
            Throw New Exception("D2DText.PaintSelected: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The draw point and both rotate points get the same transformation, so the rotation axis
    ''' stays attached to the text. The region is not touched here; the next paint rebuilds it.
    ''' </summary>
    Public Overrides Sub ApplyTransformation(ByVal piTransformation As BaseTransformation)
        Try
            piTransformation.Apply(mDrawPoint)

            piTransformation.Apply(mRotatePointA)
            piTransformation.Apply(mRotatePointB)
        Catch ex As Exception
            Throw New Exception("D2DText.ApplyTransformation: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Undoes a transformation on the same three points that ApplyTransformation moves.
    ''' </summary>
    Public Overrides Sub RevertTransformation(ByVal piTransformation As BaseTransformation)
        Try
            piTransformation.Revert(mDrawPoint)

            piTransformation.Revert(mRotatePointA)
            piTransformation.Revert(mRotatePointB)
        Catch ex As Exception
            Throw New Exception("D2DText.RevertTransformation: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deep copy: the font, draw point, format, pattern, bounds, rotate points and region are
    ''' cloned rather than shared. The rotate points built by the constructor are replaced by clones
    ''' of the source's, which keeps any rotation already applied.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Try
            Dim lpClone As New D2DText(Text, CType(DrawFont.Clone, Font), CType(DrawPoint.Clone, D2DPoint), _
                                       CType(TextFormat.Clone, StringFormat), CType(mPattern.Clone, DesignPattern))
            lpClone.Bounds = CType(mBounds.Clone, D2DBounds)

            lpClone.mRotatePointA = CType(Me.mRotatePointA.Clone, D2DPoint)
            lpClone.mRotatePointB = CType(Me.mRotatePointB.Clone, D2DPoint)

            ' The clone's id is the source id plus the _CLONED suffix, not a new GUID. RenewId
            ' regenerates the ids of the text and its points.
            lpClone.Id = mId & "_CLONED"
            ' Setting IsGhost and Selected through the properties also pushes both flags onto the
            ' cloned draw point.
            lpClone.IsGhost = mIsGhost
            lpClone.Selected = mSelected
            lpClone.BaseVisibile = Me.BaseVisibile

            If Not mRegion Is Nothing Then
                lpClone.mRegion = CType(mRegion.Clone, Drawing.Region)
            End If
            Return lpClone
        Catch ex As Exception
            Throw New Exception("D2DText.Clone: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes one D2DTEXT element. The id, pen width, font family, style, size and horizontal
    ''' alignment become attributes, followed by the TEXT, DRAWPOINT, ROTATEPOINTA and ROTATEPOINTB
    ''' children and the pattern. Deserialize finds the children by these names.
    ''' </summary>
    Public Overrides Sub Serialize(ByRef piXMLWriter As Xml.XmlTextWriter)
        Try
            piXMLWriter.WriteStartElement("D2DTEXT")

            piXMLWriter.WriteAttributeString("ID", mId)
            piXMLWriter.WriteAttributeString("PENWIDTH", mPenWidth.ToString)

            piXMLWriter.WriteAttributeString("FAMILYNAME", mDrawFont.FontFamily.Name)
            piXMLWriter.WriteAttributeString("FONTSTYLE", CInt(mDrawFont.Style).ToString)
            ' The size is written as a bare number, without its unit.
            piXMLWriter.WriteAttributeString("SIZE", mDrawFont.Size.ToString)

            piXMLWriter.WriteAttributeString("TEXTALIGN", CInt(mTextFormat.Alignment).ToString)

            piXMLWriter.WriteStartElement("TEXT")
            piXMLWriter.WriteString(Text)
            piXMLWriter.WriteEndElement()

            mDrawPoint.Serialize(piXMLWriter, "DRAWPOINT")

            mRotatePointA.Serialize(piXMLWriter, "ROTATEPOINTA")
            mRotatePointB.Serialize(piXMLWriter, "ROTATEPOINTB")

            mPattern.Serialize(piXMLWriter)

            piXMLWriter.WriteEndElement()
        Catch ex As Exception
            Throw New Exception("D2DText.Serialize: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds a D2DText from a D2DTEXT element written by Serialize. A missing DRAWPOINT,
    ''' ROTATEPOINTA, ROTATEPOINTB or TEXT child raises InvalidD2DTextXmlFormat, which the catch
    ''' turns into a plain Exception with the method prefix.
    ''' </summary>
    Public Shared Function Deserialize(ByVal piNode As Xml.XmlNode) As D2DText
        Try
            Dim lpD2DText As D2DText
            Dim lpId As String = ""
            Dim lpPenWidth As Single = 0
            Dim lpFamilyName As String = ""
            Dim lpStyle As Integer = 0
            Dim lpSize As Single = 0
            Dim lpTextAlign As Integer = 0

            ReadAttributes(piNode, "ID", lpId, True)
            ReadAttributes(piNode, "PENWIDTH", lpPenWidth, True)

            ReadAttributes(piNode, "FAMILYNAME", lpFamilyName, True)
            ReadAttributes(piNode, "FONTSTYLE", lpStyle, True)
            ReadAttributes(piNode, "SIZE", lpSize, True)

            ReadAttributes(piNode, "TEXTALIGN", lpTextAlign, True)

            Dim lpPattern As DesignPattern = Nothing
            lpPattern = DesignPattern.Deserialize(piNode.SelectSingleNode("DESIGNPATTERN"))

            Dim lpXMLNode As XmlNode

            lpXMLNode = piNode.SelectSingleNode("DRAWPOINT")
            If lpXMLNode Is Nothing Then Throw New InvalidD2DTextXmlFormat
            Dim lpDrawPoint As D2DPoint = D2DPoint.Deserialize(lpXMLNode)

            lpXMLNode = piNode.SelectSingleNode("ROTATEPOINTA")
            If lpXMLNode Is Nothing Then Throw New InvalidD2DTextXmlFormat
            Dim lpRotatePointA As D2DPoint = D2DPoint.Deserialize(lpXMLNode)

            lpXMLNode = piNode.SelectSingleNode("ROTATEPOINTB")
            If lpXMLNode Is Nothing Then Throw New InvalidD2DTextXmlFormat
            Dim lpRotatePointB As D2DPoint = D2DPoint.Deserialize(lpXMLNode)

            lpXMLNode = piNode.SelectSingleNode("TEXT")
            If lpXMLNode Is Nothing Then Throw New InvalidD2DTextXmlFormat
            Dim lpSourceText As String = lpXMLNode.InnerText

            ' The font is built with the constructor that uses points as its unit. Only the
            ' horizontal Alignment is restored, so LineAlignment stays at a new StringFormat's
            ' default, Near.
            Dim lpDrawFont As New Font(lpFamilyName, lpSize, CType(lpStyle, FontStyle))
            Dim lpStringFormat As New StringFormat
            lpStringFormat.Alignment = CType(lpTextAlign, StringAlignment)
            lpD2DText = New D2DText(lpSourceText, lpDrawFont, lpDrawPoint, lpStringFormat, lpPattern)

            ' The stored id and pen width overwrite the GUID and defaults set by the constructor.
            ' The stored rotate points then replace the constructor's fresh axis, so a saved
            ' rotation survives.
            lpD2DText.Id = lpId
            lpD2DText.PenWidth = lpPenWidth

            lpD2DText.mRotatePointA = lpRotatePointA
            lpD2DText.mRotatePointB = lpRotatePointB

            Return lpD2DText
        Catch ex As Exception
            Throw New Exception("D2DText.Deserialize: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Gives new ids to the text and to each of its three points, so a copy stops sharing ids with
    ''' its source.
    ''' </summary>
    Public Overrides Sub RenewId()

        Try
            MyBase.RenewId()
            mRotatePointA.RenewId()
            mRotatePointB.RenewId()
            mDrawPoint.RenewId()
        Catch ex As Exception
            Throw New Exception("D2DSpline.RenewId: " & ex.Message)
        End Try

    End Sub
#End Region
End Class
End Namespace
