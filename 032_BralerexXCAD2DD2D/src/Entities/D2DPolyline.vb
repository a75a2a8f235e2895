Option Explicit On
Option Strict On

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Bralerex.XCAD2D
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Printing
Imports Bralerex.XCAD2D.Designer

Namespace Entities
    ''' <summary>
    ''' Oggetto Polilinea: formato da un insieme di punti collgati insieme. Possono formare una linea aperta o chiusa
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class D2DPolyLine
        Inherits D2DPoly

        ''' <summary>
        ''' When true and the polyline is open and selected, Paint redraws it with the normal pen
        ''' and then shows only one segment with the selected pen.
        ''' </summary>
        Private mEvidenziaSoloUnSegmento As Boolean
        ''' <summary>
        ''' Index of the first point of the highlighted segment. The segment runs from this point to
        ''' the next one, so valid values are 0 to point count minus 2. An index outside that range
        ''' raises an error that On Error Resume Next in Paint skips, so no segment is highlighted.
        ''' </summary>
        Private mNumSegmentoDaEvidenziare As Integer
        ''' <summary>
        ''' Per-segment pens. An entry's IndexPoint names the segment from that point to the next
        ''' one, or from the last point back to point 0.
        ''' </summary>
        Private mColorCollection As List(Of PolyPattern)

        Public Property EvidenziaSoloUnSegmento() As Boolean
            Get
                Return Me.mEvidenziaSoloUnSegmento
            End Get
            Set(ByVal value As Boolean)
                Me.mEvidenziaSoloUnSegmento = value
            End Set
        End Property
        Public Property NumSegmentoDaEvidenziare() As Integer
            Get
                Return Me.mNumSegmentoDaEvidenziare
            End Get
            Set(ByVal value As Integer)
                Me.mNumSegmentoDaEvidenziare = value
            End Set
        End Property

        Public ReadOnly Property ColorCollection() As List(Of PolyPattern)
            Get
                Return Me.mColorCollection
            End Get
        End Property
        ''' <summary>
        ''' Setting the flag also sets it on every vertex, so the vertex markers drawn by Paint use
        ''' the same ghost style as the lines.
        ''' </summary>
        Public Overrides Property IsGhost() As Boolean
            Get
                Return Me.mIsGhost
            End Get
            Set(ByVal value As Boolean)
                Me.mIsGhost = value

                'Propaga il valore della proprietà anche ai vertici componenti
                If Me.mPoints IsNot Nothing Then
                    For lnI As Integer = 0 To (Me.mPoints.Count - 1) Step 1
                        Me.mPoints.Item(lnI).IsGhost = value
                    Next
                End If
            End Set
        End Property
        ''' <summary>
        ''' Leaves the point list to the base class but always creates the colour list, so the loops
        ''' in Paint and PrintOnPaper never meet Nothing.
        ''' </summary>
        Protected Sub New()
            MyBase.New()
            Me.mColorCollection = New List(Of PolyPattern)
        End Sub
        ''' <summary>
        ''' Crea una nuova PolyLine
        ''' </summary>
        ''' <param name="Points">Lista dei punti che compongono la polyline</param>
        ''' <param name="Pattern">Stili di disegno della polyline</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Points As List(Of D2DPoint), ByVal Pattern As DesignPattern)
            ' Besides storing points and pattern, computes the integer extents and the size w and
            ' h. With no points, w and h are 0 and the extents are left as they were.
            MyBase.New(Points, Pattern)

            Me.mColorCollection = New List(Of PolyPattern)

            'calcola ingombro e dimensioni
            If Points.Count > 0 Then
                ' The extents start at the opposite integer limits, so the first point replaces
                ' all four values.
                Me.xmin = Integer.MaxValue
                Me.xmax = Integer.MinValue
                Me.ymin = Integer.MaxValue
                Me.ymax = Integer.MinValue
                For Punto As Integer = 0 To Points.Count - 1 Step 1
                    ' CInt rounds to the nearest integer. For example, points (2.4, 1) and (10.6,
                    ' 7) give xmin 2, xmax 11, w 9 and h 6.
                    Me.xmin = CInt(Math.Min(Points.Item(Punto).X, Xmin))
                    Me.ymin = CInt(Math.Min(Points.Item(Punto).Y, Ymin))
                    Me.xmax = CInt(Math.Max(Points.Item(Punto).X, Xmax))
                    Me.ymax = CInt(Math.Max(Points.Item(Punto).Y, Ymax))
                Next Punto

                Me.w = Me.xmax - Me.xmin
                Me.h = Me.ymax - Me.ymin
            Else
                w = 0
                h = 0
            End If
        End Sub

        ''' <summary>
        ''' Definisce se la PolyLine è aperta o chiusa. Una PolyLine chiusa si comporta come una superficie e può possedere uno stile di riempimento
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Closed() As Boolean
            Get
                Return Me.mClosed
            End Get
            Set(ByVal Value As Boolean)
                Me.mClosed = Value
            End Set
        End Property
        ''' <summary>
        ''' Restituisce se il puntatore cade all'interno della regione occupata dalla linea (tolleranza +\-10%)
        ''' </summary>
        ''' <param name="piGraphics">Contesto grafico della Picturebox</param>
        ''' <param name="CoordinateX">Coordinate X, già trasformata, del cursore</param>
        ''' <param name="CoordinateY">Coordinata Y, già trasformata, del cursore</param>
        ''' <returns>Un SelectedObjectEventArgs se il cursore si trova all'interno dell'oggetto, null altrimenti</returns>
        ''' <remarks></remarks>
        Public Overrides Function GetMouseMoving(ByVal piGraphics As Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As SelectedObjectEventArgs
            ' Only the message of an inner exception is kept, with the method name as prefix. The
            ' original exception type and stack trace are lost.
            Try
                'effettua il test come se la poly fosse un poligono chiuso
                Dim liRet As SelectedObjectEventArgs = MyBase.GetMouseMoving(piGraphics, CoordinateX, CoordinateY)

                'ma se è una generica poly, allora imposta il tipo della selezione a generica poly
                If Not liRet Is Nothing Then
                    ' The base class tests the shape as a closed polygon and reports GenericPoly.
                    ' That type is renamed to PolyLine here, and D2DRectangle renames it again.
                    If liRet.ObjectType = SelectedObjectEventArgs.nmObjectType.GenericPoly Then
                        liRet.ObjectType = SelectedObjectEventArgs.nmObjectType.PolyLine
                    End If
                End If

                Return liRet
            Catch ex As Exception
                Throw New Exception("D2DPolyline.GetMouseMoving: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Disegna l'oggetto
        ''' </summary>
        ''' <param name="e">Informazioni sulla StampaPC</param>
        ''' <remarks></remarks>
        Public Overrides Sub Paint(ByVal e As PaintEventArgs, ByVal d As Designer.Designer2D.DelegateGetVirtualDimension)
            'evita errori difficilmente ipotizzabili
            On Error Resume Next

            ' Every statement below runs under On Error Resume Next, so a failing call moves on to
            ' the next line instead of ending the paint.
            If BaseVisibile = False Then Exit Sub

            'le polilinee durevoli non hanno BasePattern
            If Me.mPattern Is Nothing Then Exit Sub
            ' With fewer than two points nothing is drawn, and the region and bounds keep their
            ' last values.
            If Me.mPoints.Count > 1 Then
                Dim lnPuntiNr As Integer = Me.mPoints.Count - 1

                Dim lnAppX As Single
                Dim lnAppY As Single
                ' VB array bounds are inclusive, so this array holds one element per point.
                Dim lapuPoints(lnPuntiNr) As PointF
                Dim lBoundX As Boolean = True
                Dim lBoundY As Boolean = True
                Dim lBoundW As Boolean = True
                Dim lBoundH As Boolean = True

                'crea il poligono che rappresenta la figura
                For lnI As Integer = 0 To lnPuntiNr Step 1
                    ' e.X and e.Y shift the stored coordinates to screen position. The stored
                    ' points themselves stay unchanged.
                    lnAppX = Me.mPoints.Item(lnI).X + e.X
                    lnAppY = Me.mPoints.Item(lnI).Y + e.Y

                    ' A NaN coordinate ends the paint at once, before the region is recomputed.
                    If Single.IsNaN(lnAppX) Then
                        Exit Sub
                    End If
                    If Single.IsNaN(lnAppY) Then
                        Exit Sub
                    End If

                    'Verifica che una o più coordinate siano fuoriclipping per emettere o no il BOUND a fine render
                    If lnAppX > 0 And lBoundX Then lBoundX = False
                    If lnAppY > 0 And lBoundY Then lBoundY = False
                    If (lnAppX < e.Graphics.ClipBounds.Width) And lBoundW Then lBoundW = False
                    If (lnAppY < e.Graphics.ClipBounds.Height) And lBoundH Then lBoundH = False

                    'Aggiorna il poligono
                    lapuPoints(lnI) = New PointF(lnAppX, lnAppY)

                Next

                'fast2 mitiga il fast introducendo dei controlli sulla base di dimensione dell'oggetti
                Fast2 = ((Me.Fast) AndAlso _
                            ((Me.h <= 5) OrElse (Me.w <= 5)))

                'Se anche solamente UNA coordinata è FUORI dai limiti del clipping esce
                If lBoundX Or lBoundY Or lBoundW Or lBoundH Then Exit Sub
                Dim lGraphicsPath As New GraphicsPath

                ' A closed polyline with only two points falls through to the open branch and is
                ' drawn as a plain line.
                If mClosed And lapuPoints.Length > 2 Then

                    lGraphicsPath.AddPolygon(lapuPoints)
                    lGraphicsPath.CloseFigure()

                    'Se è selezionata, disegna i punti e le linee con gli attrib del pen selezionato
                    If mSelected = True Then
                        If Not Fast2 Then e.Graphics.FillPath(Me.mPattern.SelectedFiller, lGraphicsPath)
                        ' DrawLines leaves the figure open, so the last-to-first segment is drawn
                        ' separately.
                        e.Graphics.DrawLines(Me.mPattern.SelectedPen, lapuPoints)
                        e.Graphics.DrawLine(Me.mPattern.SelectedPen, lapuPoints(0), lapuPoints(lapuPoints.Length - 1))
                        ' Coloured segments are drawn after the base outline, so they cover it.
                        For lnI As Integer = 0 To mColorCollection.Count - 1 Step 1
                            Dim lnIdx As Integer = mColorCollection.Item(lnI).IndexPoint
                            If lnIdx = Points.Count - 1 Then
                                e.Graphics.DrawLine(Me.mColorCollection.Item(lnI).SelectedPen, lapuPoints(lnIdx), lapuPoints(0))
                            Else
                                e.Graphics.DrawLine(Me.mColorCollection.Item(lnI).SelectedPen, lapuPoints(lnIdx), lapuPoints(lnIdx + 1))
                            End If
                        Next
                    Else
                        'Se è un fantasma, disegna i punti e le linee con gli attrib del pen fantasma
                        If mIsGhost = True Then
                            If Not Fast2 Then e.Graphics.FillPath(Me.mPattern.GhostFiller, lGraphicsPath)
                            e.Graphics.DrawLines(Me.mPattern.GhostPen, lapuPoints)
                            e.Graphics.DrawLine(Me.mPattern.GhostPen, lapuPoints(0), lapuPoints(lapuPoints.Length - 1))
                            For lnI As Integer = 0 To mColorCollection.Count - 1 Step 1
                                Dim lnIdx As Integer = mColorCollection.Item(lnI).IndexPoint
                                If lnIdx = Points.Count - 1 Then
                                    e.Graphics.DrawLine(Me.mColorCollection.Item(lnI).GhostPen, lapuPoints(lnIdx), lapuPoints(0))
                                Else
                                    e.Graphics.DrawLine(Me.mColorCollection.Item(lnI).GhostPen, lapuPoints(lnIdx), lapuPoints(lnIdx + 1))
                                End If
                            Next
                        Else
                            'Se è GoFast, disegna i punti e le linee con gli attrib del pen normale SENZA RIEMPIMENTO
                            If e.goFast = True Then
                                e.Graphics.DrawLines(Me.mPattern.NormalPen, lapuPoints)
                                e.Graphics.DrawLine(Me.mPattern.NormalPen, lapuPoints(0), lapuPoints(lapuPoints.Length - 1))
                            Else
                                ' A pattern may have no normal filler. The fill also depends on
                                ' Fast2, so a Fast object 5 units wide or less is outlined only.
                                If mPattern.NormalFiller IsNot Nothing Then If Not Fast2 Then e.Graphics.FillPath(Me.mPattern.NormalFiller, lGraphicsPath)
                                e.Graphics.DrawLines(Me.mPattern.NormalPen, lapuPoints)
                                e.Graphics.DrawLine(Me.mPattern.NormalPen, lapuPoints(0), lapuPoints(lapuPoints.Length - 1))
                                For lnI As Integer = 0 To mColorCollection.Count - 1 Step 1
                                    Dim lnIdx As Integer = mColorCollection.Item(lnI).IndexPoint
                                    If lnIdx = Points.Count - 1 Then
                                        e.Graphics.DrawLine(Me.mColorCollection.Item(lnI).NormalPen, lapuPoints(lnIdx), lapuPoints(0))
                                    Else
                                        e.Graphics.DrawLine(Me.mColorCollection.Item(lnI).NormalPen, lapuPoints(lnIdx), lapuPoints(lnIdx + 1))
                                    End If
                                Next
                            End If
                        End If
                    End If
                Else
                    Dim lpenEvidenzia As Pen

                    'Usa un pen per scegliere il colore della linea.
                    'Come sempre deve essere NON globale in modo che non si incasinino tra i vari paint
                    If Me.Selected = True Then
                        lpenEvidenzia = DirectCast(Me.Pattern.SelectedPen.Clone, System.Drawing.Pen)
                    Else
                        If Me.mIsGhost Then
                            lpenEvidenzia = DirectCast(Me.Pattern.GhostPen.Clone, System.Drawing.Pen)
                        Else
                            lpenEvidenzia = DirectCast(Me.Pattern.NormalPen.Clone, System.Drawing.Pen)
                        End If
                    End If

                    'Disegna la polyline
                    e.Graphics.DrawLines(lpenEvidenzia, lapuPoints)

                    ' The whole line is first drawn over in the normal pen. Only the chosen
                    ' segment then keeps the selected colour.
                    If Me.mEvidenziaSoloUnSegmento And Me.Selected Then
                        lpenEvidenzia.Dispose()
                        lpenEvidenzia = DirectCast(Me.Pattern.NormalPen.Clone, System.Drawing.Pen)
                        e.Graphics.DrawLines(lpenEvidenzia, lapuPoints)
                        lpenEvidenzia.Dispose()
                        lpenEvidenzia = DirectCast(Me.Pattern.SelectedPen.Clone, System.Drawing.Pen)
                        e.Graphics.DrawLine(lpenEvidenzia, lapuPoints(mNumSegmentoDaEvidenziare).X, lapuPoints(mNumSegmentoDaEvidenziare).Y, lapuPoints(mNumSegmentoDaEvidenziare + 1).X, lapuPoints(mNumSegmentoDaEvidenziare + 1).Y)
                    End If

                    If Me.Selected Then

                        For lnI As Integer = 0 To mColorCollection.Count - 1 Step 1
                            Dim lnIdx As Integer = mColorCollection.Item(lnI).IndexPoint
                            If lnIdx = Points.Count - 1 Then
                                e.Graphics.DrawLine(Me.mColorCollection.Item(lnI).SelectedPen, lapuPoints(lnIdx), lapuPoints(0))
                            Else
                                e.Graphics.DrawLine(Me.mColorCollection.Item(lnI).SelectedPen, lapuPoints(lnIdx), lapuPoints(lnIdx + 1))
                            End If
                        Next
                    Else
                        If Me.mIsGhost Then
                            For lnI As Integer = 0 To mColorCollection.Count - 1 Step 1
                                Dim lnIdx As Integer = mColorCollection.Item(lnI).IndexPoint
                                If lnIdx = Points.Count - 1 Then
                                    e.Graphics.DrawLine(Me.mColorCollection.Item(lnI).GhostPen, lapuPoints(lnIdx), lapuPoints(0))
                                Else
                                    e.Graphics.DrawLine(Me.mColorCollection.Item(lnI).GhostPen, lapuPoints(lnIdx), lapuPoints(lnIdx + 1))
                                End If
                            Next
                        Else
                            For lnI As Integer = 0 To mColorCollection.Count - 1 Step 1
                                Dim lnIdx As Integer = mColorCollection.Item(lnI).IndexPoint
                                If lnIdx = Points.Count - 1 Then
                                    e.Graphics.DrawLine(Me.mColorCollection.Item(lnI).NormalPen, lapuPoints(lnIdx), lapuPoints(0))
                                Else
                                    e.Graphics.DrawLine(Me.mColorCollection.Item(lnI).NormalPen, lapuPoints(lnIdx), lapuPoints(lnIdx + 1))
                                End If
                            Next
                        End If
                    End If

                    ' For an open polyline the hit region is the line widened by the pen. A closed
                    ' polyline keeps the filled polygon as its region.
                    lGraphicsPath.AddLines(lapuPoints)

                    ' The widened region is at least mPenWidth thick, even when the pattern pen is
                    ' thinner.
                    If lpenEvidenzia.Width < mPenWidth Then lpenEvidenzia.Width = mPenWidth

                    'Calcola l'area complessiva su cui disegnare i punti
                    Dim lSuperficie As Single = 0

                    ' Adds the squared lengths of segments 0-1, 2-3 and so on, plus the
                    ' last-to-first chord. Only whether the sum is above zero is used. If all
                    ' points coincide the sum is 0 and Widen is skipped.
                    For lnI As Integer = 0 To (lapuPoints.Length - 2) Step 2
                        lSuperficie = CSng(lSuperficie + (Math.Pow((lapuPoints(lnI + 1).X - lapuPoints(lnI).X), 2) + Math.Pow((lapuPoints(lnI + 1).Y - lapuPoints(lnI).Y), 2)))
                    Next
                    lSuperficie = CSng(lSuperficie + (Math.Pow((lapuPoints(lapuPoints.Length - 1).X - lapuPoints(0).X), 2) + Math.Pow((lapuPoints(lapuPoints.Length - 1).Y - lapuPoints(0).Y), 2)))

                    If lSuperficie > 0 Then
                        lGraphicsPath.Widen(lpenEvidenzia)
                    End If
                    lpenEvidenzia.Dispose()
                End If

                'Disegna i punti con le modalità
                If (Me.Sensibile) And Not e.goFast And Not doNotDrawPoints Then
                    For lnI As Integer = 0 To (Me.mPoints.Count - 1) Step 1
                        Me.mPoints.Item(lnI).Paint(e, d)
                    Next
                End If

                'Se è presente l'immagine di sfondo del rettangolo
                If (Not immagine Is Nothing) AndAlso (immagine.Height > 0) Then

                    ' Example: a 200 x 100 image gives a ratio of 2. In a 100 x 100 box, the
                    ' height-based width of 200 is too wide, so the image is drawn 100 x 50 and
                    ' shifted down by 25.
                    Dim rapp As Single = CSng((immagine.Width / immagine.Height))
                    Dim x2 As Single
                    Dim x3 As Single = Math.Abs(Points(2).Y - Points(0).Y)

                    x2 = x3 * rapp
                    Dim rettangolo As Rectangle

                    If x2 > Math.Abs(Points(2).X - Points(0).X) Then
                        x2 = Math.Abs(Points(2).X - Points(0).X)
                        x3 = x2 / rapp

                        Dim yy As Single = Math.Abs(Points(2).Y - Points(0).Y)
                        yy = yy / 2
                        yy = yy - (x3 / 2)

                        rettangolo = New Rectangle(CInt(Points(0).X), CInt(Points(0).Y + yy), CInt(x2), CInt(x3))
                    Else
                        Dim xx As Single = Math.Abs(Points(2).X - Points(0).X)
                        xx = xx / 2
                        xx = xx - (x2 / 2)
                        rettangolo = New Rectangle(CInt(Points(0).X + xx), CInt(Points(0).Y), CInt(x2), CInt(x3))
                    End If
                    ' The image uses Points without the e.X and e.Y offset, and it is drawn on top
                    ' of the fill and the outline.
                    e.Graphics.DrawImage(immagine, rettangolo, 0, 0, immagine.Width, immagine.Height, GraphicsUnit.Pixel)
                End If


                'Se dopo tutto il disegno non ci sono stati errori ricalcola la regione
                Err.Clear()
                Dim lOldRegion As Region = mRegion
                mRegion = New Region(lGraphicsPath)
                If Err.Number = 0 Then
                    If lOldRegion IsNot Nothing Then lOldRegion.Dispose()
                    D2DBounds.SetBound(Me.mBounds, Me.mRegion, e.Graphics)

                    'aggiorna i realBounds
                    D2DBounds.SetRealBound(Me.mRealBounds, mPoints.ToArray)
                End If
                lGraphicsPath.Dispose()

            End If
        End Sub

        ''' <summary>
        ''' Disegna l'oggetto all'interno della pagina utilizzando le misure millimetriche. Se l'oggetto è stato creato con le nuove specifiche
        ''' si useranno i percorsi gia convertiti, altrimenti verranno convertiti. Il parametro
        ''' "SurroundingRectangle" specifica la posizione e le dimensioni, sempre in millimetri, del rettangolo nel quale va disegnato l'oggetto
        ''' </summary>
        ''' <param name="SurroundingCenteredRectangle"></param>
        ''' <param name="e">Informazioni sulla stampa</param>
        ''' <remarks></remarks>
        Friend Overrides Sub PrintOnPaper(ByVal SurroundingRectangle As RectangleF, ByVal SurroundingCenteredRectangle As RectangleF, ByVal ScaleFactor As Single, ByRef e As PrintPageEventArgs)
            ' An empty polyline prints nothing.
            If mPoints.Count = 0 Then Exit Sub

            'Crea il polygon da disegnare
            Dim lnPuntiNr As Integer = Me.mPoints.Count - 1
            Dim lnAppX As Single = 0
            Dim lnAppY As Single = 0
            Dim lapuPoints(lnPuntiNr) As PointF
            Dim lGraphicsPath As New GraphicsPath

            'Calcola i punti reali da disegnare applicando anche il fattore di scala
            For lnI As Integer = 0 To lnPuntiNr Step 1
                ' Converts millimetres to device pixels at the printer's own resolution, then
                ' divides by the page scale factor.
                lnAppX = Bralerex.XCAD2D.D2D.Printing.D2DConvert.MillimeterToPixel(Me.mPoints.Item(lnI).X, e.Graphics.DpiX) / ScaleFactor
                lnAppY = Bralerex.XCAD2D.D2D.Printing.D2DConvert.MillimeterToPixel(Me.mPoints.Item(lnI).Y, e.Graphics.DpiY) / ScaleFactor
                lapuPoints(lnI) = New PointF(lnAppX, lnAppY)
            Next

            lGraphicsPath.AddLines(lapuPoints)
            ' Without CloseFigure an open polyline prints without the last-to-first segment.
            If mClosed Then lGraphicsPath.CloseFigure()

            'Trasla al centro del rettangolo globale
            Dim lTranslationMatrix As New Drawing2D.Matrix()

            ' Moves the drawing from the origin of SurroundingRectangle to the centred rectangle.
            ' For example, X values of 10 and 25 shift every point by +15.
            Dim camb_x As Single = -SurroundingRectangle.X + SurroundingCenteredRectangle.X
            Dim camb_y As Single = -SurroundingRectangle.Y + SurroundingCenteredRectangle.Y

            lTranslationMatrix.Translate(camb_x, camb_y)
            lGraphicsPath.Transform(lTranslationMatrix)

            'Disegna la figura
            Dim lPen As Pen
            If Not mPattern.PrintOnPaperPen Is Nothing Then
                lPen = mPattern.PrintOnPaperPen
            Else
                lPen = mPattern.NormalPen
            End If

            If mClosed = True Then
                Dim lFiller As Brush
                If Not mPattern.PrintOnPaperFiller Is Nothing Then
                    lFiller = mPattern.PrintOnPaperFiller
                Else
                    lFiller = mPattern.NormalFiller
                End If
                ' Only closed polylines are filled, and only when the print filler or the normal
                ' filler exists.
                If lFiller IsNot Nothing Then e.Graphics.FillPath(lFiller, lGraphicsPath)
            End If

            e.Graphics.DrawPath(lPen, lGraphicsPath)
            lGraphicsPath.Dispose()

            'Evidenzia eventuali punti colorati o privi di linea
            If mColorCollection.Count > 0 Then
                For Each lpp As PolyPattern In mColorCollection
                    Dim lIdx As Integer = lpp.IndexPoint
                    Dim laPen As Pen
                    Dim lgp As New GraphicsPath

                    If Not lpp.PrintOnPaperPen Is Nothing Then
                        laPen = lpp.PrintOnPaperPen
                    Else
                        laPen = lpp.NormalPen
                    End If
                    ' lapuPoints is untransformed, so each coloured segment gets the same
                    ' translation on its own. As in Paint, an IndexPoint on the last point names
                    ' the segment back to point 0.
                    If lIdx = lnPuntiNr Then
                        lgp.AddLine(lapuPoints(lIdx), lapuPoints(0))
                    Else
                        lgp.AddLine(lapuPoints(lIdx), lapuPoints(lIdx + 1))
                    End If
                    lgp.Transform(lTranslationMatrix)
                    e.Graphics.DrawPath(laPen, lgp)
                    lgp.Dispose()

                Next
            End If
            lTranslationMatrix.Dispose()

        End Sub

        ''' <summary>
        ''' Crea un interamente nuovo clone dell'oggetto
        ''' </summary>
        ''' <returns>Un baseObject duplicato dalla fonte</returns>
        ''' <remarks></remarks>
        Public Overrides Function Clone() As Object
            ' Points, pattern, bounds and segment pens are cloned, so the copy shares none of them
            ' with the source.
            Try
                Dim lapuPoints As New List(Of D2DPoint)
                For Each lPoint As D2DPoint In Me.mPoints
                    lapuPoints.Add(DirectCast(lPoint.Clone, D2DPoint))
                Next

                Dim lapuPolyline As New D2DPolyLine(lapuPoints, DirectCast(Me.mPattern.Clone, DesignPattern))
                lapuPolyline.Bounds = DirectCast(Me.mBounds.Clone, D2DBounds)
                lapuPolyline.Closed = Me.mClosed
                lapuPolyline.PenWidth = Me.mPenWidth
                lapuPolyline.Editable = Me.Editable
                ' The copy gets a different Id, made by adding "_CLONED" to the source Id.
                lapuPolyline.Id = Me.mId & "_CLONED"
                ' Setting IsGhost through the property also marks every cloned vertex.
                lapuPolyline.IsGhost = Me.mIsGhost
                lapuPolyline.Sensibile = Me.mSensibile
                lapuPolyline.BaseVisibile = BaseVisibile
                lapuPolyline.EvidenziaSoloUnSegmento = EvidenziaSoloUnSegmento
                lapuPolyline.NumSegmentoDaEvidenziare = NumSegmentoDaEvidenziare
                'Copia gli stili dei vertici
                For lintVerticePolyPattern As Integer = 0 To mColorCollection.Count - 1 Step 1
                    lapuPolyline.AddColor(DirectCast(mColorCollection.Item(lintVerticePolyPattern).Clone, PolyPattern))
                Next

                ' Copying the region lets hit tests work on the clone before its first Paint.
                If Not Me.mRegion Is Nothing Then lapuPolyline.mRegion = Me.mRegion.Clone

                Return lapuPolyline
            Catch ex As Exception
                Throw New Exception("D2DPolyLine.Clone: " & ex.Message)
            End Try

        End Function
        ''' <summary>
        ''' Aggiunge uno stile di disegno ad un vertice della polyline. Se il vertice specificato non esiste lancia l'eccezione "InvalidPolyPatternException"
        ''' </summary>
        ''' <param name="piPolyPattern"></param>
        ''' <remarks></remarks>
        Public Sub AddColor(ByVal piPolyPattern As PolyPattern)
            Try
                ' Rejects only indices greater than the point count. Because of the Catch below,
                ' the caller sees a plain Exception carrying this exception's message.
                If piPolyPattern.IndexPoint > Me.Points.Count Then Throw New InvalidPolyPatternException
                Me.ColorCollection.Add(piPolyPattern)
            Catch ex As Exception
                Throw New Exception("D2DPolyLine.AddColor: " & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Serializza l'oggetto in formato Xml
        ''' </summary>
        ''' <param name="piXMLWriter">Stream su cui scrivere la sequenza xml</param>
        ''' <remarks></remarks>
        Public Overrides Sub Serialize(ByRef piXMLWriter As System.Xml.XmlTextWriter)
            Try
                ' Deserialize finds the children by name: POLYPOINT, DESIGNPATTERN and
                ' POLYPATTERN.
                piXMLWriter.WriteStartElement("POLYLINE")
                piXMLWriter.WriteAttributeString("ID", Me.mId)
                piXMLWriter.WriteAttributeString("PENWIDTH", Me.mPenWidth.ToString)
                piXMLWriter.WriteAttributeString("CLOSED", Me.mClosed.ToString)
                piXMLWriter.WriteAttributeString("EDITABLE", Me.Editable.ToString)

                'Serializza le coordinate dei punti
                For Each lPoint As D2DPoint In Me.Points
                    lPoint.Serialize(piXMLWriter, "POLYPOINT")
                Next

                'Serializza il design pattern
                mPattern.Serialize(piXMLWriter)

                For Each lColor As PolyPattern In mColorCollection
                    lColor.Serialize(piXMLWriter)
                Next

                piXMLWriter.WriteEndElement()

            Catch ex As Exception
                Throw New Exception("D2DPolyLine.Serialize: " & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Crea una PolyLine a partire da una sequenza XML
        ''' </summary>
        ''' <param name="piNode">Il codice XML sul quale eseguire l'operazione di parsing</param>
        ''' <returns>Un'oggetto PolyLine completo</returns>
        ''' <remarks></remarks>
        Public Shared Function Deserialize(ByVal piNode As Xml.XmlNode) As D2DPolyLine
            Try
                Dim lId As String = ""
                Dim lPenWidth As Single = 0.0
                ' These values apply when ReadAttributes leaves the variable untouched.
                Dim lClosed As Boolean = True
                Dim lEditable As Boolean = True

                Common.ReadAttributes(piNode, "ID", lId, True)
                Common.ReadAttributes(piNode, "PENWIDTH", lPenWidth, True)
                Common.ReadAttributes(piNode, "CLOSED", lClosed, True)
                Common.ReadAttributes(piNode, "EDITABLE", lEditable, True)

                Dim lPoints As New List(Of D2DPoint)

                ' Only direct POLYPOINT children are read. An element with none produces a
                ' polyline with no points.
                Dim lista As Xml.XmlNodeList = piNode.SelectNodes("POLYPOINT")

                If lista Is Nothing Then Throw New InvalidPolylineXmlFormatException

                'Genera i singoli punti
                For Each lNode As Xml.XmlNode In lista
                    lPoints.Add(D2DPoint.Deserialize(lNode))
                Next

                Dim lPattern As DesignPattern = Nothing

                'Crea il design pattern
                lPattern = DesignPattern.Deserialize(piNode.SelectSingleNode("DESIGNPATTERN"))

                'Crea una nuova Polyline
                Dim lPolyline As New D2DPolyLine(lPoints, lPattern)

                lPolyline.Id = lId
                lPolyline.PenWidth = lPenWidth
                lPolyline.Closed = lClosed
                lPolyline.Editable = lEditable


                'Colora singoli punti della polyline
                lista = piNode.SelectNodes("POLYPATTERN")
                For Each lNode As Xml.XmlNode In lista
                    ' Segment pens are added straight to the list, without the index check in
                    ' AddColor.
                    lPolyline.ColorCollection.Add(PolyPattern.Deserialize(lNode))
                Next
                Return lPolyline

            Catch ex As Exception
                Throw New Exception("D2DPolyLine.Deserialize: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Rigenera l'Id di tutti gli elementi dell'oggetto
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub RenewId()
            Try
                MyBase.RenewId()
            Catch ex As Exception
                Throw New Exception("D2DPolyLine.RenewId: " & ex.Message)
            End Try
        End Sub
    End Class
End Namespace
