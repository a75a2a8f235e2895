' Groups base shapes (points, lines, polylines, splines, rectangles, ellipses, texts) into one
' drawable entity and passes selection, ghost state, hit tests and painting on to each of them.
' Paint draws the children and then recomputes the union bounds. On the first paint after
' construction or RecalculateBound, it also builds the region points from the real bounds, and
' Rotation reads its angle from those points. PaintIcons draws up to three icons above a selected
' shape and keeps their rectangles as regions for later hit tests. The same children are written
' to XML through Serialize and read back by Deserialize, turned into DXF entities by ToDxfEntity
' and into SVG markup by ToSVG, and each export maps coordinates in its own way.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Bralerex.XCAD2D.D2D.Groups
Imports System.Xml

Namespace Entities
  ''' <summary>
  ''' Classe che rappresenta un insieme di entita grafiche
  ''' </summary>
  <Serializable()> _
  Public Class Shape
    Inherits D2DEntityBase
    Implements IEntityBase

    Private pGuidOggettoRappresentato As String
    Private pBloccata As Boolean
    ''' <summary>
    ''' Starts True in the constructor and again after RecalculateBound; the next Paint clears it
    ''' and builds the region points from the real bounds, so a shape built with New has no region
    ''' points until it is painted.
    ''' </summary>
    Private mFirstPaint As Boolean
    Protected mPassive As Boolean 'La shape non è proprio passiva, ma si comporta come tale solo se è nella modalità modifica (si riconosce dalle linee tratteggiate) interessante per le immagini)
    Property TraslaSoloInX As Boolean
    Property TraslaSoloInY As Boolean
    Property TraslaSoloInR As Boolean

    ''' <summary>
    ''' Handles and axis points around the shape. InitializeRegionPoint builds them, Rotation reads
    ''' them, Paint draws them when DrawRegion is on, and Serialize writes them. Clone does not copy
    ''' them; GhostClone and CloneRegionPoint do.
    ''' </summary>
    ReadOnly Property RegionPoint As RegionPointCollection
      Get
        Return mRegionPoint
      End Get
    End Property

    ''' <summary>
    ''' Copied by Clone but not written by Serialize, so it does not survive an XML round trip.
    ''' </summary>
    Property GuidOggettoRappresentato As String
      Get
        Return pGuidOggettoRappresentato
      End Get
      Set(value As String)
        pGuidOggettoRappresentato = value
      End Set
    End Property

    ''' <summary>
    ''' Copied by Clone, not written by Serialize.
    ''' </summary>
    Property Bloccata As Boolean
      Get
        Return pBloccata
      End Get
      Set(ByVal value As Boolean)
        pBloccata = value
      End Set
    End Property

#Region "Properties"
    Property Passive As Boolean
      Get
        Return mPassive
      End Get
      Set(value As Boolean)
        mPassive = value
      End Set
    End Property

    ''' <summary>
    ''' NonSpostabile makes GetMouseMoving return Nothing at once; Clone copies none of these four
    ''' flags.
    ''' </summary>
    Property NonRuotabile As Boolean
    Property NonSpostabile As Boolean
    Property Snappabile As Boolean
    Property NonScalabile As Boolean

    ''' <summary>
    ''' Inverte la Selezione/Deselezione delle base shape che compongono la shape
    ''' </summary>
    Property RevertSelection As Boolean
      Get
        Return pRevertSelection
      End Get
      Set(ByVal Value As Boolean)
        pRevertSelection = Value
      End Set
    End Property
    ''' <summary>
    ''' When True, IsInRegion, IsMouseMoving and GetMouseMoving scan the children from last to
    ''' first. Only GetMouseMoving's result depends on that order, because it returns the first
    ''' child that answers.
    ''' </summary>
    Private pRevertSelection As Boolean

    ''' <summary>
    ''' Rende la shape visibile dopo una successiva paint se è true.
    ''' </summary>
    Property Visible() As Boolean
      Get
        Return mVisible
      End Get
      Set(ByVal Value As Boolean)
        mVisible = Value
      End Set
    End Property
    ''' <summary>
    ''' False makes Paint and PaintIcons draw nothing and GetMouseMoving return Nothing; the region
    ''' tests and IsMouseMoving ignore it.
    ''' </summary>
    Private mVisible As Boolean
    Property DrawRegion As Boolean
      Get
        Return mDrawRegion
      End Get
      Set(value As Boolean)
        mDrawRegion = value
      End Set
    End Property
    ''' <summary>
    ''' Written as the DRAWREGION attribute and read back by Deserialize; when True, Paint also
    ''' draws the region points and the current Rotation value beside the bounds.
    ''' </summary>
    Private mDrawRegion As Boolean
    Public ReadOnly Property GroupIdReferences As GroupIdCollection
      Get
        Return mGroupIdReferences
      End Get
    End Property
    ''' <summary>
    ''' Clone copies every id into the copy; Serialize does not write them.
    ''' </summary>
    Private mGroupIdReferences As GroupIdCollection
#End Region

#Region "Construction Methods"
    ''' <summary>
    ''' Costruisce una shape vuota
    ''' </summary>
    Public Sub New()
      mRegionPoint = New RegionPointCollection
      ' The insertion point starts at the origin; UsaPuntoInserimento and the two id properties
      ' keep their defaults, False and 0.
      PuntoInserimento = New D2DPoint(0.0F, 0.0F, DesignPattern.GetDefaultPattern)
      mGroupIdReferences = New GroupIdCollection
      mShapes = New ShapeBaseCollection
      mVisible = True
      mDrawRegion = False
      mGroupIdReferences.Clear()
      ' Makes the first Paint build the region points from the real bounds.
      mFirstPaint = True
    End Sub
#End Region

    ''' <summary>
    ''' Angle in degrees, derived from the two axis points of RegionPoint. It is 0 whenever the
    ''' shape holds no point base shapes, even when region points exist.
    ''' </summary>
    Public Overridable ReadOnly Property Rotation() As Single
      Get
        Dim angolo As Single
        If Points.Count = 0 Then
          Return 0
        Else
          'La rotazione si conta dall'asse y in senso orario
          angolo = Common.GetAngle(New PointF(mRegionPoint.CenterAxisPoint.X - mRegionPoint.RotateAxisPoint.X, mRegionPoint.CenterAxisPoint.Y - mRegionPoint.RotateAxisPoint.Y))
          ' Shifting by 180 measures the opposite direction of the vector from RotateAxisPoint to
          ' CenterAxisPoint. The next line folds the result back: 90 becomes -90 and then 270,
          ' while 270 becomes 90 and stays.
          angolo = angolo - 180
          ' One correction at most is applied; exactly 360 stays 360 because the test is strictly
          ' greater.
          If angolo > 360 Then angolo -= 360 Else If angolo < 0 Then angolo += 360
          Return angolo
        End If
      End Get
    End Property
    ''' <summary>
    ''' Unions the Bounds of the children into mBounds, starting from the child at index 0; with no
    ''' children mBounds keeps its previous value. Paint and IsRegionIntersect call it, so the
    ''' bounds follow children moved since the last call.
    ''' </summary>
    Public Sub CalculateBound()
      Try
        For Idx As Integer = 0 To mShapes.Count - 1
          ' Nothing entries are skipped.
          If mShapes.Item(Idx) Is Nothing Then Continue For
          If Idx = 0 Then
            mBounds = mShapes.Item(Idx).Bounds
          Else
            mBounds.Union(mShapes.Item(Idx).Bounds)
          End If
        Next
      Catch ex As Exception
        Throw New Exception("D2DShape.CalculateBound: " & ex.Message)
      End Try
    End Sub

    ''' <summary>
    ''' The same union over RealBounds, kept in mRealBounds. Paint places the region points from the
    ''' result and PaintIcons places the icons from it.
    ''' </summary>
    Public Sub CalculateRealBound()
      Try
        For Idx As Integer = 0 To mShapes.Count - 1
          If mShapes.Item(Idx) Is Nothing Then Continue For
          If Idx = 0 Then
            mRealBounds = mShapes.Item(Idx).RealBounds
          Else
            ' A later child whose real bounds are all zero is left out, so it cannot stretch the
            ' union to the origin: a child spanning (50,50)-(80,90) plus an all-zero child gives
            ' (50,50)-(80,90), not (0,0)-(80,90).
            If mShapes.Item(Idx).RealBounds.BottomX = 0 _
            And mShapes.Item(Idx).RealBounds.BottomY = 0 _
            And mShapes.Item(Idx).RealBounds.TopX = 0 _
            And mShapes.Item(Idx).RealBounds.TopY = 0 _
            Then Continue For

            mRealBounds.Union(mShapes.Item(Idx).RealBounds)
          End If
        Next
      Catch ex As Exception
        Throw New Exception("D2DShape.CalculateRealBound: " & ex.Message)
      End Try
    End Sub
#Region "Properties"
    ''' <summary>
    ''' Questa proprietà è interessante per gli oggetti dati.
    ''' Espone il riferimento al punto di inserimento delle D2DShape come Punto3D.
    ''' </summary>
    Property PuntoInserimento As D2DPoint
    Property UsaPuntoInserimento As Boolean
    Property idPuntoInserimento As Integer
    Property idPolilineaPuntoInserimento As Integer

#End Region

#Region "Methods"

#Region "Real elements management"
    ''' <summary>
    '''Lista delle shape di base che formano la shape
    ''' </summary>
    Protected mShapes As ShapeBaseCollection
    ''' <summary>
    ''' The typed lists below (Points, Lines, Texts and the rest) are all read from this same
    ''' collection.
    ''' </summary>
    ReadOnly Property BaseShapes() As ShapeBaseCollection
      Get
        Return mShapes
      End Get
    End Property
    ReadOnly Property Points() As List(Of D2DPoint)
      Get
        Return mShapes.Points
      End Get
    End Property
    ReadOnly Property Lines() As List(Of D2DLine)
      Get
        Return mShapes.Lines
      End Get
    End Property
    ReadOnly Property Texts() As List(Of D2DText)
      Get
        Return mShapes.Texts
      End Get
    End Property
    ReadOnly Property Splines() As List(Of D2DSpline)
      Get
        Return mShapes.Splines
      End Get
    End Property
    ReadOnly Property PolyLines() As List(Of D2DPolyLine)
      Get
        Return mShapes.PolyLines
      End Get
    End Property
    ReadOnly Property Rectangles() As List(Of D2DRectangle)
      Get
        Return mShapes.Rectangles
      End Get
    End Property
    ReadOnly Property Ellipses() As List(Of D2DEllipse)
      Get
        Return mShapes.Ellipses
      End Get
    End Property


    ''' <summary>
    ''' Lookup by guid is handed to the base shape collection; the Item property below does the
    ''' same.
    ''' </summary>
    Public Function ContainBaseShape(ByVal piGuid As String) As Boolean
      Return mShapes.ContainBaseShape(piGuid)
    End Function

    Default Public ReadOnly Property Item(ByVal piGuid As String) As D2DShapeBase
      Get
        Return mShapes.Item(piGuid)
      End Get
    End Property

    ''' <summary>
    ''' Seleziona o deseleziona la shape. Dell'oggetto  selezionato si evidenziano solo i punti
    ''' </summary>
    Public Overrides Property Selected() As Boolean
      Get
        Return mSelected
      End Get
      Set(ByVal Value As Boolean)
        mSelected = Value
        ' Setting the flag pushes the same value to every child, so selecting the shape selects
        ' all its base shapes and overwrites any selection set on a single child.
        If mShapes IsNot Nothing Then
          For idx As Integer = 0 To mShapes.Count - 1
            mShapes.Item(idx).Selected = Value
          Next
        End If
      End Set
    End Property
    Property SelezionaSoloUnaBaseShape As Boolean
    ''' <summary>
    ''' Selezione fantasma. La shape può essere spostata.
    ''' </summary>
    Public Overrides Property IsGhost As Boolean
      Get
        Return mIsGhost
      End Get
      Set(ByVal Value As Boolean)
        mIsGhost = Value
        ' As with Selected, the value is copied to every child; Clone and GhostClone set it, so
        ' their cloned children get it too.
        If mShapes IsNot Nothing Then
          For idx As Integer = 0 To mShapes.Count - 1
            mShapes.Item(idx).IsGhost = Value
          Next
        End If
      End Set
    End Property


    Public Sub AddForDragAndDrop(ByVal Shape As D2DShapeBase)
      ' The child is appended without recomputing bounds; mBounds and mRealBounds catch up on the
      ' next Paint.
      mShapes.Add(Shape)
    End Sub
#End Region

#Region "Visual Methods"
    ''' <summary>
    ''' Questa proprietà deve essere utilizzata quando vuole verificare se la shape è all'interno della region.
    ''' Il parametro Graphics:
    ''' 1) se NON è specificata (Nothing) si comporta esattamente come la proprietà IsInRegionSimply
    ''' 2) se E' specificata (NON Nothing) ritorna True anche se la shape è parzialmente contenuta all'intern della Region
    ''' </summary>
    Public ReadOnly Property IsInRegion(ByVal piRegion As Region, ByVal piGraphics As Graphics) As Boolean Implements IEntityBase.IsInRegion
      Get
        ' True as soon as any one child reports being in the region. The scan direction set by
        ' RevertSelection changes only which child is tested first, not the result.
        Dim Contenuto As Boolean = False
        If RevertSelection Then
          For idx1 As Integer = mShapes.Count - 1 To 0 Step -1
            If mShapes.Item(idx1).IsInRegion(piRegion, piGraphics) Then
              Contenuto = True
              Exit For
            End If
          Next
        Else
          For Each lShape As D2DShapeBase In mShapes
            If lShape.IsInRegion(piRegion, piGraphics) Then
              Contenuto = True
              Exit For
            End If
          Next
        End If
        Return Contenuto
      End Get
    End Property
    Public Overloads ReadOnly Property IsRegionIntersect(ByVal piRegion As Region, ByVal piGraphics As Graphics) As Boolean
      Get
        ' The caller's region is cloned first because Region.Intersect changes the region it is
        ' called on.
        Dim lRegionDaRitornare As New Region
        lRegionDaRitornare = piRegion.Clone()

        CalculateBound()
        ' mRegion is replaced on each call by the bounds rectangle: bounds (10,20)-(110,70) give
        ' the rectangle at 10,20 with width 100 and height 50.
        mRegion = New Region(New Rectangle(Bounds.TopX, Bounds.TopY, Bounds.BottomX - Bounds.TopX, Bounds.BottomY - Bounds.TopY))
        lRegionDaRitornare.Intersect(mRegion)
        ' Region.IsEmpty needs a Graphics to evaluate the region, so piGraphics must not be
        ' Nothing here.
        If lRegionDaRitornare.IsEmpty(piGraphics) Then
          Return False
        End If

        Return True
      End Get
    End Property
    ''' <summary>
    ''' The four helpers below share one rule: a Nothing region gives False instead of an exception,
    ''' and otherwise Region.IsVisible tells whether the point lies inside it. PaintIcons keeps the
    ''' delete and edit icon areas in mRegionCancella and mRegionProprietà, which a caller can pass
    ''' here.
    ''' </summary>
    Public Shared Function isInRegionCancella(piRegion As Region, CoordinateX As Single, CoordinateY As Single) As Boolean
      If piRegion Is Nothing Then
        Return False
      Else
        Return piRegion.IsVisible(CoordinateX, CoordinateY)
      End If
    End Function
    Public Shared Function isInRegionProperty(piRegion As Region, CoordinateX As Single, CoordinateY As Single) As Boolean
      If piRegion Is Nothing Then
        Return False
      Else
        Return piRegion.IsVisible(CoordinateX, CoordinateY)
      End If
    End Function

    Public Shared Function isInRegionSole(piRegion As Region, CoordinateX As Single, CoordinateY As Single) As Boolean
      If piRegion Is Nothing Then
        Return False
      Else
        Return piRegion.IsVisible(CoordinateX, CoordinateY)
      End If
    End Function
    Public Shared Function isInRegionColore(piRegion As Region, CoordinateX As Single, CoordinateY As Single) As Boolean
      If piRegion Is Nothing Then
        Return False
      Else
        Return piRegion.IsVisible(CoordinateX, CoordinateY)
      End If
    End Function

    ''' <summary>
    ''' Questa proprietà deve essere utilizzata quando vuole verificare se se tutte le basi della shape sono all'interno della region.
    ''' Il parametro Graphics:
    ''' 1) se NON è specificata (Nothing) si comporta esattamente come la proprietà IsInRegion
    ''' 2) se E' specificata (NON Nothing) ritorna True solo se tutte le basi della shape sono all'intern della Region
    ''' </summary>
    ReadOnly Property IsAllInRegion(ByVal piRegion As Region, ByVal piGraphics As Graphics) As Boolean
      Get
        ' Starts True and turns False at the first sensitive child outside the region. Children
        ' with Sensibile False are ignored, so a shape with no sensitive children is reported as
        ' entirely inside.
        Dim TuttiContenuti As Boolean = True
        For Each lShape As D2DShapeBase In mShapes
          If Not lShape.Sensibile Then Continue For
          If lShape.IsInRegion(piRegion, piGraphics) Then
          Else
            TuttiContenuti = False
            Exit For
          End If
        Next

        Return TuttiContenuti
      End Get
    End Property

#End Region

    ''' <summary>
    ''' Ricerca il punto (D2DBase) più vicino a CoordinateX,CoordinateY che è nella R del mouse
    ''' Ignora quindi tutte le Entita e in generale tutti gli oggetti ausiliari per il disegno
    ''' </summary>
    ReadOnly Property IsMouseMoving(ByVal Graphics As System.Drawing.Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As Boolean
      Get
        ' Any child that reports the mouse over it makes the result True; unlike GetMouseMoving it
        ' ignores Visible and NonSpostabile.
        Dim MouseMove As Boolean = False
        If RevertSelection Then
          For idx1 As Integer = mShapes.Count - 1 To 0 Step -1
            If mShapes.Item(idx1).IsMouseMoving(Graphics, CoordinateX, CoordinateY) Then
              MouseMove = True
              Exit For
            End If
          Next
        Else
          For Each lShape As D2DShapeBase In mShapes
            If lShape.IsMouseMoving(Graphics, CoordinateX, CoordinateY) Then
              MouseMove = True
              Exit For
            End If
          Next
        End If
        Return MouseMove
      End Get
    End Property

    ''' <summary>
    ''' Returns the event arguments of the first child that answers at the point, or Nothing when
    ''' none does.
    ''' </summary>
    Public Function GetMouseMoving(ByVal piGraphics As Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As SelectedObjectEventArgs Implements IEntityBase.GetMouseMoving
      Dim lSelectedObjectEventArgs As SelectedObjectEventArgs
      Try
        lSelectedObjectEventArgs = Nothing

        If NonSpostabile Then
          Return Nothing
        End If

        ' With RevertSelection the last child is asked first; Paint draws that child last, so it
        ' is the one on top. Otherwise the first child wins.
        If RevertSelection Then
          For idx1 As Integer = mShapes.Count - 1 To 0 Step -1
            ' mVisible is checked inside the loop, so a hidden shape walks its children without
            ' asking any of them and returns Nothing.
            If mVisible Then
              lSelectedObjectEventArgs = mShapes.Item(idx1).GetMouseMoving(piGraphics, CoordinateX, CoordinateY)
              If lSelectedObjectEventArgs IsNot Nothing Then Exit For
            End If
          Next
        Else
          For Each lShape As D2DShapeBase In mShapes
            If lShape Is Nothing Then
              Continue For
            ElseIf mVisible Then
              lSelectedObjectEventArgs = lShape.GetMouseMoving(piGraphics, CoordinateX, CoordinateY)
              If lSelectedObjectEventArgs IsNot Nothing Then Exit For
            End If
          Next
        End If
        Return lSelectedObjectEventArgs
      Catch ex As Exception
        Throw New Exception("Shape.GetMouseMoving: " & ex.Message)
      End Try
    End Function
#End Region

#Region "Paint Methods"
    Public Sub Paint(ByVal e As PaintEventArgs, ByVal d As Designer.Designer2D.DelegateGetVirtualDimension) Implements IEntityBase.Paint
      ' When mVisible is False nothing is drawn, and the bound update below is skipped as well.
      If mVisible Then
        ' Disegna quello che contiene
        Dim vSmoothingMode As SmoothingMode
        ' The caller's smoothing mode is saved once and restored before each child paints, so a
        ' child that changes it cannot affect the next one; after the loop the last child's
        ' setting stays in place.
        vSmoothingMode = e.Graphics.SmoothingMode
        For Each lshape As D2DShapeBase In mShapes
          If lshape Is Nothing Then
            Continue For
          Else
            ' Each child takes the shape's Fast setting before it paints.
            lshape.Fast = Fast
            If e.Graphics.SmoothingMode <> vSmoothingMode Then e.Graphics.SmoothingMode = vSmoothingMode
            lshape.Paint(e, d) 'Disegna la shape
          End If
        Next

        ' Bounds are recomputed after painting, so they reflect the children as they were just
        ' drawn.
        CalculateBound()
        CalculateRealBound()


        If mFirstPaint Then
          mFirstPaint = False
          ' Region points take the real-bounds rectangle: real bounds (10,20)-(110,70) give x 10,
          ' y 20, width 100 and height 50.
          InitializeRegionPoint(mRealBounds.TopX, mRealBounds.TopY, mRealBounds.BottomX - mRealBounds.TopX, mRealBounds.BottomY - mRealBounds.TopY)
        End If

        If mDrawRegion Then
          For Each lpoint As D2DPoint In mRegionPoint
            lpoint.Paint(e, d)
          Next
          ' The angle label sits 30 units right of and 10 below the bottom-right corner of the
          ' bounds.
          e.Graphics.DrawString(Rotation.ToString, SystemFonts.DefaultFont, Brushes.Black, Bounds.BottomX + 30, Bounds.BottomY + 10)
        End If
      End If
    End Sub
    Public Sub PaintIcons(ByVal e As PaintEventArgs, ByVal d As Designer.Designer2D.DelegateGetVirtualDimension)
      ' Both paths are created up front and disposed at the end whether or not anything was drawn;
      ' the icon regions are built from them before that.
      Dim pathDel As New GraphicsPath
      Dim pathsole As New GraphicsPath
      If mVisible Then
        Dim left As Integer
        ' The icon strip is anchored at the right edge of the real bounds and pulled back onto the
        ' primary screen's working area. BottomX 10 gives left 60, and on a working area 1920 wide
        ' BottomX 1900 gives 1860. The right-edge test runs last, so it wins.
        If mRealBounds.BottomX - 30 < 0 Then
          left = 60
        Else
          left = mRealBounds.BottomX
        End If
        If (mRealBounds.BottomX + 40 > Screen.PrimaryScreen.WorkingArea.Width) Then
          left = Screen.PrimaryScreen.WorkingArea.Width - 60
        End If

        Dim Top As Integer
        ' Top follows the top edge of the real bounds the same way: TopY 10 gives 30, and a TopY
        ' within 20 of the working-area height gives that height minus 60. The icons are then
        ' drawn 36 above Top.
        If mRealBounds.TopY - 30 < 0 Then
          Top = 30
        Else
          Top = mRealBounds.TopY
        End If
        If (mRealBounds.TopY + 20 > Screen.PrimaryScreen.WorkingArea.Height) Then
          Top = Screen.PrimaryScreen.WorkingArea.Height - 60
        End If

        Dim topModificato As Integer = Top - 36
        ' The Sostenibilita flag of the paint arguments picks the 24-pixel layout, with the icons
        ' side by side from left. Otherwise the 16-pixel layout puts delete at left-19, edit at
        ' left and the third icon at left+20.
        If e.Sostenibilita Then

          ' The white backing is drawn only when both the delete and the edit icon are shown.
          If mViewiconProperty AndAlso mViewIconDelete AndAlso mSelected Then
            Dim rectangle As New Rectangle(left, topModificato, 50, 24)
            e.Graphics.FillRectangle(Brushes.White, rectangle)
          End If
          If mSelected Then
            If mViewIconDelete Then
              Dim rectanglecanc As New Rectangle(left, topModificato, 24, 24)
              pathDel.AddRectangle(rectanglecanc)
              ' The previous region is disposed before it is replaced, so repeated paints do not
              ' pile up GDI+ region handles.
              If mRegionCancella IsNot Nothing Then mRegionCancella.Dispose()
              mRegionCancella = New Region(pathDel)
              e.Graphics.DrawImage(My.Resources.elimina_24, rectanglecanc)

              'il rettangolo delle proprietà si sposta a dx del centro
              left += 26
            End If
            If mViewiconProperty Then
              Dim rectangleprop As New Rectangle(left, topModificato, 24, 24)
              pathsole.AddRectangle(rectangleprop)
              If mRegionProprietà IsNot Nothing Then mRegionProprietà.Dispose()
              mRegionProprietà = New Region(pathsole)
              e.Graphics.DrawImage(My.Resources.modifica_24, rectangleprop)

            End If

          End If
        Else
          If mViewiconProperty AndAlso mViewIconDelete AndAlso mSelected Then
            ' The frame spans 40 by 22 from left-20 and is widened by 20 when the third icon is
            ' also shown, so it then covers left-20 to left+40, which fits all three 16-pixel
            ' icons.
            Dim rectangle As New Rectangle(left - 20, Top - 30 - 10, 40, 22)
            If mViewIconSole Then rectangle.Width += 20
            e.Graphics.FillRectangle(Brushes.White, rectangle)
            e.Graphics.DrawRectangle(Pens.Silver, rectangle)
          End If
          If mViewIconDelete AndAlso mSelected Then
            Dim rectanglecanc As New Rectangle(left - 19, topModificato, 16, 16)
            pathDel.AddRectangle(rectanglecanc)
            If mRegionCancella IsNot Nothing Then mRegionCancella.Dispose()
            mRegionCancella = New Region(pathDel)
            e.Graphics.DrawImage(My.Resources.elimina_16, rectanglecanc)
          End If

          If mViewiconProperty AndAlso mSelected Then
            Dim rectangleprop As New Rectangle(left, topModificato, 16, 16)
            pathsole.AddRectangle(rectangleprop)
            If mRegionProprietà IsNot Nothing Then mRegionProprietà.Dispose()
            mRegionProprietà = New Region(pathsole)
            e.Graphics.DrawImage(My.Resources.modifica_16, rectangleprop)

          End If

          If mViewIconSole AndAlso mSelected Then
            Dim rectanglesole As New Rectangle(left + 20, topModificato, 16, 16)
            pathsole.AddRectangle(rectanglesole)
            If mRegionSole IsNot Nothing Then mRegionSole.Dispose()
            mRegionSole = New Region(pathsole)
            ' iconasole picks the image: 0 and 1 each select their own resource, and any other
            ' value selects the third.
            If iconasole = 0 Then
              e.Graphics.DrawImage(My.Resources.sole, rectanglesole)

            ElseIf iconasole = 1 Then
              e.Graphics.DrawImage(My.Resources.sole_nuvola, rectanglesole)

            Else
              e.Graphics.DrawImage(My.Resources.luna, rectanglesole)

            End If
          End If
        End If

        ' Multi-line tooltips are flattened to one line with a separator. Far line alignment puts
        ' the text's bottom edge at topModificato-3, so the text sits just above the icon row.
        If mSelected AndAlso ToolTipText <> "" Then

          pformato.LineAlignment = StringAlignment.Far
          e.Graphics.DrawString(ToolTipText.Replace(vbCrLf, " ▪ "), pfonto, Brushes.Black, left - 20, topModificato - 3, pformato)
        End If

      End If
      pathDel.Dispose()
      pathsole.Dispose()

    End Sub

    ''' <summary>
    ''' Font and format are Shared, so every Shape draws tooltips with the same objects; PaintIcons
    ''' sets the format's LineAlignment on each call.
    ''' </summary>
    Private Shared pfonto As New Drawing.Font("Segoe UI", 8)
    Private Shared pformato As New Drawing.StringFormat
#End Region

    ''' <summary>
    ''' Writes one SHAPE element holding the id, the DrawRegion flag, the region points and then the
    ''' base shapes, the layout that Deserialize reads back. Visibility, selection, group ids and
    ''' the flags above are not written.
    ''' </summary>
    Public Overrides Sub Serialize(ByRef piXMLWriter As System.Xml.XmlTextWriter)
      Try
        piXMLWriter.WriteStartElement("SHAPE")
        piXMLWriter.WriteAttributeString("ID", mId)
        piXMLWriter.WriteAttributeString("DRAWREGION", mDrawRegion.ToString)
        mRegionPoint.Serialize(piXMLWriter)
        mShapes.Serialize(piXMLWriter)
        piXMLWriter.WriteEndElement()
      Catch ex As Exception
        Throw New Exception("Shape.Serialize: " & ex.Message)
      End Try
    End Sub

    ''' <summary>
    ''' Adds one DXF entity for each exportable polyline, line or ellipse and one DXF text for each
    ''' line of text; points, and any other kind of child, produce nothing. Every coordinate is
    ''' flipped and scaled as (h - y) / ScalaDisegno, so h 500, y 100 and scale 2 give a DXF y of
    ''' 200.
    ''' </summary>
    Public Sub ToDxfEntity(ByRef model As WW.Cad.Model.DxfModel, ByVal h As Single, ByVal ScalaDisegno As Single, ByVal IndiceLayer As Integer, ByVal StileTesto As WW.Cad.Model.Tables.DxfTextStyle, ByVal ScalaTesti As Single, ByVal StringaFormatoNumeri As String, ByVal DXFFont As Font, Optional ByVal IndiceLayerDXFPerQuoteFerriEsplosi As Integer = -1, Optional ByVal DWG As Boolean = False, Optional ByVal indiceLayerTesti As Integer = -1)

      Try
        For Each lshape As D2DShapeBase In mShapes
          If TypeOf lshape Is D2DPolyLine Then
            Dim l As D2DPolyLine = lshape
            If l.DoNotExport Then Continue For
            Dim ldxfvertexs2d() As WW.Cad.Model.Entities.DxfVertex2D

            If l.Closed Then
              ' ReDim takes the upper bound, so a closed polyline gets Count+1 vertices, with the
              ' extra last slot repeating the first point to close the outline; an open one gets
              ' exactly Count.
              ReDim ldxfvertexs2d(l.Points.Count)
            Else
              ReDim ldxfvertexs2d(l.Points.Count - 1)
            End If
            Dim ldxfpolyline As WW.Cad.Model.Entities.DxfPolylineBase
            For i As Integer = 0 To l.Points.Count - 1
              ldxfvertexs2d(i) = New WW.Cad.Model.Entities.DxfVertex2D(l.Points.Item(i).X / ScalaDisegno, (h - l.Points.Item(i).Y) / ScalaDisegno)
              ldxfvertexs2d(i).Layer = model.Layers(IndiceLayer)
            Next
            If l.Closed Then
              ldxfvertexs2d(l.Points.Count) = New WW.Cad.Model.Entities.DxfVertex2D(l.Points.Item(0).X / ScalaDisegno, (h - l.Points.Item(0).Y) / ScalaDisegno)
              ldxfvertexs2d(l.Points.Count).Layer = model.Layers(IndiceLayer)
            End If
            ldxfpolyline = New WW.Cad.Model.Entities.DxfPolyline2D(ldxfvertexs2d)
            ldxfpolyline.LineType = model.Layers(IndiceLayer).LineType
            ' The line type scale is the inverse of ScalaTesti, so 0.5 gives 2.
            ldxfpolyline.LineTypeScale = 1 / ScalaTesti
            ldxfpolyline.LineWeight = 1
            ldxfpolyline.Layer = model.Layers(IndiceLayer)

            Dim lcolore As Color = Color.Black
            If DWG Then
              ' Late binding through CObj(Me) resolves grafica.brushinterno at run time. If the
              ' runtime object lacks it or anything else fails, the empty Catch leaves the colour
              ' black.
              With CObj(Me)
                Try
                  If Not IsNothing(.grafica) Then
                    If TypeOf (.grafica.brushinterno) Is SolidBrush Then
                      Dim lcolor As Color = CType(.grafica.brushinterno, SolidBrush).Color
                      If Not IsNothing(lcolor) Then
                        lcolore = Color.FromArgb(lcolor.A, lcolor.R, lcolor.G, lcolor.B)
                      End If
                    ElseIf TypeOf (.grafica.brushinterno) Is HatchBrush Then
                      Dim lcolor As Color = CType(.grafica.brushinterno, HatchBrush).ForegroundColor
                      If Not IsNothing(lcolor) Then
                        lcolore = Color.FromArgb(lcolor.A, lcolor.R, lcolor.G, lcolor.B)
                      End If
                    Else

                    End If

                  End If
                Catch ex As Exception

                End Try
              End With
              ' Only DWG output assigns an explicit colour here.
              ldxfpolyline.Color = WW.Cad.Model.Entities.EntityColor.CreateFrom(lcolore)
            End If
            model.Entities.Add(ldxfpolyline)
            ldxfpolyline = Nothing
            l = Nothing
            ldxfvertexs2d = Nothing

          ElseIf TypeOf lshape Is D2DPoint Then
            Continue For

          ElseIf TypeOf lshape Is D2DLine Then
            Dim l As D2DLine = lshape
            If l.DoNotExport Then Continue For

            Dim lDxfLine As New WW.Cad.Model.Entities.DxfLine(New WW.Math.Point3D(l.LeftPoint.X / ScalaDisegno, (h - l.LeftPoint.Y) / ScalaDisegno, 0), New WW.Math.Point3D(l.RightPoint.X / ScalaDisegno, (h - l.RightPoint.Y) / ScalaDisegno, 0))
            lDxfLine.Thickness = l.PenWidth
            lDxfLine.LineType = model.Layers(IndiceLayer).LineType
            lDxfLine.LineTypeScale = 1 / ScalaTesti
            lDxfLine.Layer = model.Layers(IndiceLayer)
            model.Entities.Add(lDxfLine)

            lDxfLine = Nothing
            l = Nothing
          ElseIf TypeOf lshape Is D2DEllipse Then

            Dim l As D2DEllipse = lshape
            If l.DoNotExport Then Continue For
            Dim ldxfvertexs2d() As WW.Cad.Model.Entities.DxfVertex2D
            Dim lIndicePenultimo As Integer = l.Points.Count
            ' An ellipse is written as its sampled points, closed by repeating the first one, so N
            ' points always give N+1 vertices.
            ReDim ldxfvertexs2d(l.Points.Count)

            For i As Integer = 0 To l.Points.Count - 1
              ldxfvertexs2d(i) = New WW.Cad.Model.Entities.DxfVertex2D(l.Points.Item(i).X / ScalaDisegno, (h - l.Points.Item(i).Y) / ScalaDisegno)
              ldxfvertexs2d(i).Layer = model.Layers(IndiceLayer)
            Next
            ldxfvertexs2d(lIndicePenultimo) = New WW.Cad.Model.Entities.DxfVertex2D(l.Points.Item(0).X / ScalaDisegno, (h - l.Points.Item(0).Y) / ScalaDisegno)
            ldxfvertexs2d(lIndicePenultimo).Layer = model.Layers(IndiceLayer)
            Dim ldxfellipse As New WW.Cad.Model.Entities.DxfPolyline2D(ldxfvertexs2d)
            ldxfellipse.Thickness = l.PenWidth
            ldxfellipse.LineType = model.Layers(IndiceLayer).LineType
            ldxfellipse.LineTypeScale = 1 / ScalaTesti
            ldxfellipse.Layer = model.Layers(IndiceLayer)
            model.Entities.Add(ldxfellipse)
            ldxfellipse = Nothing

            ldxfvertexs2d = Nothing
            l = Nothing
          ElseIf TypeOf lshape Is D2DText Then
            Dim l As D2DText = lshape
            If l.DoNotExport Then Continue For
            Dim DxfText As WW.Cad.Model.Entities.DxfText
            Dim e1 As WW.Math.Point3D
            Dim OffsetPerGiustificazione As Single = 2
            Dim vStr As String = l.Text
            Dim linee() As String = Split(vStr, vbCrLf)
            ' Each text line gets an equal share of the text's bound height: height 30 with three
            ' lines gives 10, and a zero height falls back to 1.2 times the font height.
            Dim spazioVerticaleTraLinee As Single = Math.Abs(l.Bounds.TopY - l.Bounds.BottomY) / linee.Length
            Dim altezzaCarattereDXF As Single = l.DrawFont.Height + l.DrawFont.Height * 0.2
            Dim SpostamentoXPerConsiderareAreaErrataDiVisualizzaz As Single
            Dim SpostamentoYPerConsiderareAreaErrataDiVisualizzaz As Single
            If spazioVerticaleTraLinee = 0 Then spazioVerticaleTraLinee = altezzaCarattereDXF

            SpostamentoXPerConsiderareAreaErrataDiVisualizzaz = 0
            SpostamentoYPerConsiderareAreaErrataDiVisualizzaz = 0
            ' CurrentRotation is in degrees; the negated sine and the cosine give the step between
            ' lines along the rotated text.
            Dim SenoRotazione As Single = -Math.Sin(l.CurrentRotation * Math.PI / 180.0)
            Dim CosenoRotazione As Single = Math.Cos(l.CurrentRotation * Math.PI / 180.0)
            If l.Text.Contains(vbCrLf) Then
              ' Multi-line text starts half a spacing back, and each later line moves one spacing
              ' on. At rotation 0, with spacing 10 and two lines, the Y offsets are -5 and +5, so
              ' before scaling the lines sit 5 units above and 5 below DrawPoint in DXF
              ' coordinates.
              SpostamentoXPerConsiderareAreaErrataDiVisualizzaz = SpostamentoXPerConsiderareAreaErrataDiVisualizzaz - ((spazioVerticaleTraLinee * SenoRotazione) / 2)
              SpostamentoYPerConsiderareAreaErrataDiVisualizzaz = SpostamentoYPerConsiderareAreaErrataDiVisualizzaz - (spazioVerticaleTraLinee * CosenoRotazione) / 2
            End If
            For Each str As String In linee

              e1 = New WW.Math.Point3D((l.DrawPoint.X + SpostamentoXPerConsiderareAreaErrataDiVisualizzaz) / ScalaDisegno, (h - l.DrawPoint.Y - SpostamentoYPerConsiderareAreaErrataDiVisualizzaz) / ScalaDisegno, 0)
              vStr = str
              ' The text height is half the font height divided by the scale, so font height 20 at
              ' scale 2 gives 5.
              DxfText = New WW.Cad.Model.Entities.DxfText(vStr, e1, l.DrawFont.Height / (2 * ScalaDisegno)) '' perchè se non è 7.5 si incasina parecchio
              DxfText.AlignmentPoint2 = e1
              ' Right and left alignment move the alignment points 2/ScalaDisegno inward from the
              ' anchor, and bottom and top alignment move them vertically by the same amount;
              ' centred text gets no offset.
              Select Case l.TextFormat.Alignment
                Case StringAlignment.Center
                  DxfText.HorizontalAlignment = WW.Cad.Model.Entities.TextHorizontalAlignment.Center
                Case StringAlignment.Far
                  DxfText.HorizontalAlignment = WW.Cad.Model.Entities.TextHorizontalAlignment.Right
                  DxfText.AlignmentPoint2 = New WW.Math.Point3D(DxfText.AlignmentPoint2.Value.X - OffsetPerGiustificazione / ScalaDisegno, DxfText.AlignmentPoint2.Value.Y, DxfText.AlignmentPoint2.Value.Z)
                  DxfText.AlignmentPoint1 = New WW.Math.Point3D(DxfText.AlignmentPoint2.Value.X - OffsetPerGiustificazione / ScalaDisegno, DxfText.AlignmentPoint2.Value.Y, DxfText.AlignmentPoint2.Value.Z)
                Case StringAlignment.Near
                  DxfText.HorizontalAlignment = WW.Cad.Model.Entities.TextHorizontalAlignment.Left
                  DxfText.AlignmentPoint2 = New WW.Math.Point3D(DxfText.AlignmentPoint2.Value.X + OffsetPerGiustificazione / ScalaDisegno, DxfText.AlignmentPoint2.Value.Y, DxfText.AlignmentPoint2.Value.Z)
                  DxfText.AlignmentPoint1 = New WW.Math.Point3D(DxfText.AlignmentPoint2.Value.X + OffsetPerGiustificazione / ScalaDisegno, DxfText.AlignmentPoint2.Value.Y, DxfText.AlignmentPoint2.Value.Z)
              End Select
              Select Case l.TextFormat.LineAlignment
                Case StringAlignment.Center
                  DxfText.VerticalAlignment = WW.Cad.Model.Entities.TextVerticalAlignment.Middle
                Case StringAlignment.Far
                  DxfText.VerticalAlignment = WW.Cad.Model.Entities.TextVerticalAlignment.Bottom
                  DxfText.AlignmentPoint2 = New WW.Math.Point3D(DxfText.AlignmentPoint2.Value.X, DxfText.AlignmentPoint2.Value.Y + OffsetPerGiustificazione / ScalaDisegno, DxfText.AlignmentPoint2.Value.Z)
                  DxfText.AlignmentPoint1 = New WW.Math.Point3D(DxfText.AlignmentPoint2.Value.X, DxfText.AlignmentPoint2.Value.Y + OffsetPerGiustificazione / ScalaDisegno, DxfText.AlignmentPoint2.Value.Z)
                Case StringAlignment.Near
                  DxfText.VerticalAlignment = WW.Cad.Model.Entities.TextVerticalAlignment.Top
                  DxfText.AlignmentPoint2 = New WW.Math.Point3D(DxfText.AlignmentPoint2.Value.X, DxfText.AlignmentPoint2.Value.Y - OffsetPerGiustificazione / ScalaDisegno, DxfText.AlignmentPoint2.Value.Z)
                  DxfText.AlignmentPoint1 = New WW.Math.Point3D(DxfText.AlignmentPoint2.Value.X, DxfText.AlignmentPoint2.Value.Y - OffsetPerGiustificazione / ScalaDisegno, DxfText.AlignmentPoint2.Value.Z)
              End Select

              ' AddStileFont looks up the style by font family name, or adds a new one.
              DxfText.Style = AddStileFont(model, l.DrawFont.FontFamily.Name)
              ' Turns the clockwise angle in degrees into radians in the opposite sense: 90
              ' becomes 270 degrees, that is 3π/2.
              DxfText.Rotation = (360 - l.CurrentRotation) / 180 * Math.PI

              ' A layer index of -1 means the argument was not given. indiceLayerTesti wins, then
              ' IndiceLayerDXFPerQuoteFerriEsplosi, then IndiceLayer.
              If indiceLayerTesti <> -1 Then
                DxfText.Layer = model.Layers(indiceLayerTesti)
              ElseIf IndiceLayerDXFPerQuoteFerriEsplosi <> -1 Then
                DxfText.Layer = model.Layers(IndiceLayerDXFPerQuoteFerriEsplosi)
              Else
                DxfText.Layer = model.Layers(IndiceLayer)
              End If

              model.Entities.Add(DxfText)

              SpostamentoXPerConsiderareAreaErrataDiVisualizzaz += spazioVerticaleTraLinee * SenoRotazione
              SpostamentoYPerConsiderareAreaErrataDiVisualizzaz += spazioVerticaleTraLinee * CosenoRotazione
            Next
          End If

        Next
      Catch ex As Exception
        ' The Catch sits outside the loop, so an error in one child stops the export of every
        ' child after it; the message goes to the console and the caller sees no exception.
        Console.WriteLine("ToDxfEntity : " & ex.Message)
      End Try
    End Sub

#Region "to svg"

    ''' <summary>
    ''' Scales a point and stores it in Integer outputs. The narrowing assignment rounds to the
    ''' nearest integer, with halves going to the even neighbour, so 2.5 gives 2 and 3.5 gives 4.
    ''' </summary>
    Private Shared Sub Converti(ByVal x0 As Single, ByVal y0 As Single, ByVal scala As Single, ByRef x As Integer, ByRef y As Integer)
      x0 = x0 * (scala)
      y0 = y0 * (scala)
      x = x0
      y = y0
    End Sub
    ''' <summary>
    ''' Trasforma la shape nel markup svg 
    ''' </summary>
    ''' <param name="ScalaDisegno"></param>
    ''' <param name="re">region da escludere dal disegno</param>
    Public Function ToSVG(ByVal ScalaDisegno As Single, ByVal re As RectangleF) As String
      ' Builds one line of SVG markup for each exportable polyline, line and ellipse and one for
      ' each line of text, using the templates below. Coordinates are scaled, rounded by Converti
      ' and shifted by re's Left and Top, so they are relative to its top-left corner: point
      ' (10,20) at scale 2 with re at (5,5) becomes (15,35).
      Dim x, y, xf, yf As Integer
      Dim Come As String
      Dim vString2, vString3, vString4, vString5, vString7 As String
      Dim vString8, vString9, vString10, vString11, vString12, vString13, vString14, vString16 As String
      Dim linedef As String = "<line x1=""{0}"" y1=""{1}"" x2=""{2}"" y2=""{3}"" style=""stroke:rgb({4},{5},{6});stroke-width:{7};{8}"" />"
      Dim polygondef As String = "<polygon points=""{0}"" style=""stroke:rgb({1},{2},{3});stroke-width:{4};fill:rgb({5},{6},{7});{8};{9}"" />"
      Dim polylinedef As String = "<polyline points=""{0}"" style=""stroke:rgb({1},{2},{3});stroke-width:{4};{5}"" />"
      Dim textdef As String = "<text x=""{0}"" y=""{1}"" text-anchor=""{2}"" vertical-align=""{3}"" {4} fill=""rgb({5},{6},{7})"" {8}>{9}</text>"
      Dim strokeopacity As String = "stroke-opacity:{0}"
      Dim fillopacity As String = "fill-opacity:{0}"
      Dim transformdef As String = "transform=""rotate({0} {1},{2})"""
      Dim points As String = ""
      Dim s As New System.Text.StringBuilder
      Dim col As Color

      Try
        For Each shape As D2DShapeBase In mShapes
          points = ""
          If TypeOf shape Is D2DPolyLine Then
            Dim l As D2DPolyLine = shape
            If l.DoNotExport Then Continue For
            'PUNTI
            For i As Integer = 0 To l.Points.Count - 1
              Converti(l.Points.Item(i).X, l.Points.Item(i).Y, ScalaDisegno, x, y)

              x -= re.Left
              y -= re.Top

              points &= (String.Format("{0},{1} ", x.ToString, y.ToString))
            Next
            'COLORE STROKE
            col = l.Pattern.NormalPen.Color
            vString2 = col.R.ToString
            vString3 = col.G.ToString
            vString4 = col.B.ToString
            ' Opacity is written only for a stroke that is not opaque, with one decimal and the
            ' invariant culture: alpha 128 gives stroke-opacity:0.5.
            If col.A <> 255 Then
              vString7 = String.Format(strokeopacity, (col.A / 255).ToString("0.0", System.Globalization.CultureInfo.InvariantCulture))
            Else
              vString7 = ""
            End If
            vString5 = l.Pattern.NormalPen.Width.ToString

            'COLORE FILL
            If TypeOf l.Pattern.NormalFiller Is SolidBrush Then
              ' A filler that is neither a SolidBrush nor a HatchBrush, such as a gradient, gives
              ' Color.Empty, so the shape is written with a transparent fill.
              col = CType(l.Pattern.NormalFiller, SolidBrush).Color
            ElseIf TypeOf l.Pattern.NormalFiller Is HatchBrush Then
              col = CType(l.Pattern.NormalFiller, HatchBrush).ForegroundColor
            Else
              col = Color.Empty
            End If

            vString9 = col.R.ToString
            vString10 = col.G.ToString
            vString11 = col.B.ToString
            If col.A <> 255 Then
              vString8 = String.Format(fillopacity, (col.A / 255).ToString("0.0", System.Globalization.CultureInfo.InvariantCulture))
            Else
              vString8 = ""
            End If
            ' A closed polyline becomes a filled polygon; an open one becomes a polyline with no
            ' fill.
            If l.Closed Then
              Come = String.Format(polygondef, New Object() {points, vString2, vString3, vString4, vString5, vString9, vString10, vString11, vString7, vString8})
            Else
              Come = String.Format(polylinedef, New Object() {points, vString2, vString3, vString4, vString5, vString7})
            End If
            s.AppendLine(Come)

          ElseIf TypeOf shape Is D2DPoint Then
            Continue For

          ElseIf TypeOf shape Is D2DLine Then
            Dim l As D2DLine = shape
            If l.DoNotExport Then Continue For

            Converti(l.LeftPoint.X, l.LeftPoint.Y, ScalaDisegno, x, y)
            Converti(l.RightPoint.X, l.RightPoint.Y, ScalaDisegno, xf, yf)

            x -= re.Left
            y -= re.Top
            xf -= re.Left
            yf -= re.Top


            vString2 = l.Pattern.NormalPen.Color.R.ToString
            vString3 = l.Pattern.NormalPen.Color.G.ToString
            vString4 = l.Pattern.NormalPen.Color.B.ToString
            If l.Pattern.NormalPen.Color.A <> 255 Then
              vString7 = String.Format(strokeopacity, (l.Pattern.NormalPen.Color.A / 255).ToString("0.0", System.Globalization.CultureInfo.InvariantCulture))
            Else
              vString7 = ""
            End If
            vString5 = l.Pattern.NormalPen.Width.ToString

            Come = String.Format(linedef, New Object() {x.ToString, y.ToString, xf.ToString, yf.ToString, vString2, vString3, vString4, vString5, vString7})
            s.AppendLine(Come)
            l = Nothing
          ElseIf TypeOf shape Is D2DEllipse Then

            Dim l As D2DEllipse = shape
            If l.DoNotExport Then Continue For

            'PUNTI
            For i As Integer = 0 To l.Points.Count - 1
              Converti(l.Points.Item(i).X, l.Points.Item(i).Y, ScalaDisegno, x, y)
              x -= re.Left
              y -= re.Top
              points &= (String.Format("{0},{1} ", x.ToString, y.ToString))
            Next


            'COLORE STROKE
            col = l.Pattern.NormalPen.Color
            vString2 = col.R.ToString
            vString3 = col.G.ToString
            vString4 = col.B.ToString
            If col.A <> 255 Then
              vString7 = String.Format(strokeopacity, (col.A / 255).ToString("0.0", System.Globalization.CultureInfo.InvariantCulture))
            Else
              vString7 = ""
            End If
            vString5 = l.Pattern.NormalPen.Width.ToString

            'COLORE FILL
            If TypeOf l.Pattern.NormalFiller Is SolidBrush Then
              col = CType(l.Pattern.NormalFiller, SolidBrush).Color
            ElseIf TypeOf l.Pattern.NormalFiller Is HatchBrush Then
              col = CType(l.Pattern.NormalFiller, HatchBrush).ForegroundColor
            Else
              col = Color.Empty
            End If

            vString9 = col.R.ToString
            vString10 = col.G.ToString
            vString11 = col.B.ToString
            If col.A <> 255 Then
              vString8 = String.Format(fillopacity, (col.A / 255).ToString("0.0", System.Globalization.CultureInfo.InvariantCulture))
            Else
              vString8 = ""
            End If

            ' Ellipses are always written as filled polygons through their sampled points.
            Come = String.Format(polygondef, New Object() {points, vString2, vString3, vString4, vString5, vString9, vString10, vString11, vString7, vString8})
            s.AppendLine(Come)
            l = Nothing
          ElseIf TypeOf shape Is D2DText Then
            Dim l As D2DText = shape
            If l.DoNotExport Then Continue For
            col = l.Pattern.NormalPen.Color
            ' Pure white text is skipped whatever its alpha.
            If col.R = 255 AndAlso col.G = 255 AndAlso col.B = 255 Then Continue For
            ' Lines are split on carriage return only; each piece becomes its own text element.
            Dim testo As String() = (l.Text.Split(ControlChars.Cr))
            Converti(l.DrawPoint.X, l.DrawPoint.Y, ScalaDisegno, x, y)
            x -= re.Left
            y -= re.Top
            vString12 = String.Empty
            Select Case l.TextFormat.Alignment
              Case StringAlignment.Center : vString12 = "middle"
              Case StringAlignment.Far : vString12 = "end"
              Case StringAlignment.Near : vString12 = "start"
            End Select
            vString13 = String.Empty
            Select Case l.TextFormat.LineAlignment
              Case StringAlignment.Center : vString13 = "middle"
              Case StringAlignment.Far : vString13 = "bottom"
              Case StringAlignment.Near : vString13 = "top"
            End Select

            vString2 = col.R.ToString
            vString3 = col.G.ToString
            vString4 = col.B.ToString
            If col.A <> 255 Then
              vString7 = String.Format(strokeopacity, (col.A / 255).ToString("0.0", System.Globalization.CultureInfo.InvariantCulture))
            Else
              vString7 = ""
            End If
            vString14 = ""
            If l.CurrentRotation <> 0 Then
              ' The rotation is applied around the text's own anchor point.
              vString14 = String.Format(transformdef, l.CurrentRotation.ToString, x.ToString, y.ToString)
            End If

            vString16 = "font-family=""{0}"" font-size=""{1}"""
            ' The SVG font size is the point size times the scale times 5, so size 8 at scale 0.5
            ' gives 20, and each later line moves down by that same amount.
            vString16 = String.Format(vString16, l.DrawFont.Name, CInt(l.DrawFont.Size * ScalaDisegno * 5).ToString)


            For Each t As String In testo
              ' Escape turns characters such as < and & into entities, so the text cannot break
              ' the markup.
              Come = String.Format(textdef, New Object() {x.ToString, y.ToString, vString12, vString13, vString16, vString2, vString3, vString4, vString14, System.Security.SecurityElement.Escape(t)})
              s.AppendLine(Come)
              y += (l.DrawFont.Size * ScalaDisegno * 5)
            Next

            l = Nothing
          End If
        Next
      Catch ex As Exception
        ' On error the markup built so far is still returned, because the Return comes after the
        ' Catch.
        Console.WriteLine("ToSVGEntity : " & ex.Message)
      End Try

      Return s.ToString
    End Function

    Private Shared Function AddStileFont(ByRef model As WW.Cad.Model.DxfModel, ByVal FontName As String) As WW.Cad.Model.Tables.DxfTextStyle
      ' Cerca lo stile con lo stesso font nel file DXF.
      ' Se non lo trova ne crea uno con il font
      On Error Resume Next
      ' With On Error Resume Next, a failing statement is skipped and execution continues with the
      ' next one. Styles are matched by FontFilename against the family name, ignoring case. A new
      ' style is named StileTesto followed by the current style count and is returned by that name.
      Err.Clear()
      Dim lStile As WW.Cad.Model.Tables.DxfTextStyle
      Dim lIdx As Integer
      For lIdx = 0 To model.TextStyles.Count - 1
        If model.TextStyles.Item(lIdx).FontFilename.ToLower = FontName.ToLower Then
          Return model.TextStyles.Item(lIdx)
        End If
      Next
      ' With three styles in the model, the new style is named StileTesto3.
      Dim lNomeStile As String = "StileTesto" & model.TextStyles.Count.ToString
      lStile = New WW.Cad.Model.Tables.DxfTextStyle(lNomeStile, FontName)
      model.TextStyles.Add(lStile)
      Return model.TextStyles.Item(lNomeStile)
    End Function

#End Region

#Region "Methods Real Shape"
    Public Function GhostClone() As Shape
      Dim lShape As Shape
      Try
        ' Clone leaves the region points empty, so they are cloned here one by one. The copy is
        ' then marked ghost and given this shape's selection, and both setters push these values
        ' down to every cloned child.
        lShape = CType(Clone(), Shape)
        For idx1 As Integer = 0 To RegionPoint.Count - 1
          lShape.RegionPoint.Add(CType(RegionPoint.Item(idx1).Clone(), D2DPoint))
        Next
        lShape.IsGhost = True

        lShape.Selected = Selected
        Return lShape
      Catch ex As Exception
        Throw New Exception("Shape.GhostClone: " & ex.Message)
      End Try
    End Function

#End Region

#Region "Methods Copy, Clone and Comparision"
    ''' <summary>
    ''' Clona la shape
    ''' </summary>
    Public Overrides Function Clone() As Object
      Try
        ' A fresh Shape is built and only the members set below are copied. Region points,
        ' insertion point, RevertSelection, Passive and the Trasla and Non* flags keep their
        ' constructor defaults, and mFirstPaint is True, so the first Paint builds new region
        ' points.
        Dim lShape As New Shape
        Dim idx1 As Integer
        For idx1 = 0 To mShapes.Count - 1
          lShape.BaseShapes.Add(CType(mShapes.Item(idx1).Clone(), D2DShapeBase))
          ' PenWidth is set explicitly on each cloned child from the matching original.
          lShape.BaseShapes.Item(idx1).PenWidth = BaseShapes.Item(idx1).PenWidth
        Next

        lShape.Bounds = CType(mBounds.Clone(), D2DBounds)
        lShape.DrawRegion = mDrawRegion
        For idx1 = 0 To mGroupIdReferences.Count - 1
          lShape.GroupIdReferences.Add(mGroupIdReferences.Item(idx1))
        Next
        ' The id gets a _CLONED suffix, so it differs from the source; RenewAllId can replace it
        ' with a fresh guid.
        lShape.Id = mId & "_CLONED"
        lShape.IsGhost = mIsGhost
        If mRegion IsNot Nothing Then lShape.mRegion = mRegion.Clone()
        lShape.Selected = mSelected
        lShape.Visible = mVisible
        lShape.Bloccata = pBloccata
        lShape.GuidOggettoRappresentato = pGuidOggettoRappresentato
        Return lShape
      Catch ex As Exception
        Throw New Exception("Shape.Clone: " & ex.Message)
      End Try
    End Function
#End Region

#Region "Region Point Collection"
    ''' <summary>
    ''' Wraps RegionPoint.InitializeRegionPoint with this class's error prefix; Paint calls it once
    ''' after each reset of mFirstPaint.
    ''' </summary>
    Public Sub InitializeRegionPoint(ByVal piX As Single, ByVal piY As Single, ByVal piWidth As Single, ByVal piHeight As Single)
      Try
        RegionPoint.InitializeRegionPoint(piX, piY, piWidth, piHeight)
      Catch ex As Exception
        Throw New Exception("Shape.InitializeRegionPoint: " & ex.Message)
      End Try
    End Sub

    Public Function CloneRegionPoint() As RegionPointCollection
      Try
        Dim lIdx As Integer
        ' Each region point is cloned into a new collection, which is returned in the same order.
        Dim lRegionPointClned As New RegionPointCollection

        For lIdx = 0 To mRegionPoint.Count - 1
          lRegionPointClned.Add(CType(mRegionPoint.Item(lIdx).Clone(), D2DPoint))
        Next
        Return lRegionPointClned
      Catch ex As Exception
        Throw New Exception("Shape.CloneRegionPoint: " & ex.Message)
      End Try
    End Function

    Public Sub RecalculateBound()
      Try
        ' i punti saranno ricalcolati al paint successivo
        mFirstPaint = True
        RegionPoint.Clear()
      Catch ex As Exception
        Throw New Exception("Shape.RecalculateBound: " & ex.Message)
      End Try
    End Sub
#End Region

#Region "Methods XML Serialization"
    ''' <summary>
    ''' Ritorna in forma Xml tutto lo stato dell'oggetto per poterlo ricreare successivamente tramite la proprietà StringXml
    ''' </summary>
    ''' <remarks>
    ''' lo->oggetto origine
    ''' ld->oggetto destinazione
    ''' ' ld.StringaXML = lo.StringaXML
    ''' </remarks>
    Public Function GetXml() As String
      Try
        Dim lStringWriter As New System.IO.StringWriter
        Dim lXmlTextWriter As New System.Xml.XmlTextWriter(lStringWriter)
        ' The writers are closed before the text is read, so all buffered XML reaches the
        ' StringWriter; the result holds a single SHAPE element with no XML declaration.
        Serialize(lXmlTextWriter)
        lXmlTextWriter.Close()
        lStringWriter.Close()
        Dim lRitorno As String = lStringWriter.ToString
        lXmlTextWriter = Nothing
        lStringWriter = Nothing
        Return lRitorno
      Catch ex As Exception
        Throw New Exception("Shape.GetXml: " & ex.Message)
      End Try
    End Function

    Public Shared Function Deserialize(ByVal piXmlDoc As System.Xml.XmlDocument) As Shape
      Dim lRitorno As Shape
      Dim e1 As XmlNode
      Dim nodesattributegroup As XmlNodeList
      Try

        lRitorno = New Shape
        ' SHAPE must be the document's root element. A missing SHAPE node, or a shape without any
        ' REGIONPOINT, raises InvalidShapeXmlFormatException, which the Catch below wraps with the
        ' method name.
        e1 = piXmlDoc.SelectSingleNode("SHAPE")
        If e1 Is Nothing Then Throw New InvalidShapeXmlFormatException

        Common.ReadAttributes(e1, "ID", lRitorno.Id, True)
        Common.ReadAttributes(e1, "DRAWREGION", lRitorno.DrawRegion, False)
        nodesattributegroup = e1.SelectNodes("REGIONPOINTCOLLECTION/REGIONPOINT")
        If nodesattributegroup.Count = 0 Then Throw New InvalidShapeXmlFormatException
        For Each lelement As XmlNode In nodesattributegroup
          lRitorno.mRegionPoint.Add(D2DPoint.Deserialize(lelement))
        Next

        ' Base shapes are added grouped by kind in this order: points, lines, polylines, splines,
        ' rectangles, ellipses, texts. That order becomes the paint order and the order
        ' GetMouseMoving scans.
        nodesattributegroup = e1.SelectNodes("D2DSHAPEBASECOLLECTION/POINTS/POINT")
        For Each lelement As XmlNode In nodesattributegroup
          lRitorno.BaseShapes.Add(D2DPoint.Deserialize(lelement))
        Next

        nodesattributegroup = e1.SelectNodes("D2DSHAPEBASECOLLECTION/LINES/LINE")
        For Each lelement As XmlNode In nodesattributegroup
          lRitorno.BaseShapes.Add(D2DLine.Deserialize(lelement))
        Next

        nodesattributegroup = e1.SelectNodes("D2DSHAPEBASECOLLECTION/POLYLINES/POLYLINE")
        For Each lelement As XmlNode In nodesattributegroup
          lRitorno.BaseShapes.Add(D2DPolyLine.Deserialize(lelement))
        Next

        nodesattributegroup = e1.SelectNodes("D2DSHAPEBASECOLLECTION/SPLINES/SPLINE")
        For Each lelement As XmlNode In nodesattributegroup
          lRitorno.BaseShapes.Add(D2DSpline.Deserialize(lelement))
        Next

        nodesattributegroup = e1.SelectNodes("D2DSHAPEBASECOLLECTION/RECTANGLES/RECTANGLE")
        For Each lelement As XmlNode In nodesattributegroup
          lRitorno.BaseShapes.Add(D2DRectangle.Deserialize(lelement))
        Next

        nodesattributegroup = e1.SelectNodes("D2DSHAPEBASECOLLECTION/ELLIPSES/ELLIPSE")
        For Each lelement As XmlNode In nodesattributegroup
          lRitorno.BaseShapes.Add(D2DEllipse.Deserialize(lelement))
        Next

        nodesattributegroup = e1.SelectNodes("D2DSHAPEBASECOLLECTION/D2DTEXTS/D2DTEXT")
        For Each lelement As XmlNode In nodesattributegroup
          lRitorno.BaseShapes.Add(D2DText.Deserialize(lelement))
        Next
        Return lRitorno
      Catch ex As Exception
        Throw New Exception("Shape.Deserialize: " & ex.Message)
      End Try
    End Function
#End Region

    Public Sub RenewAllId()
      Try
        ' The shape, its region points and every child get new identifiers; the shape's id becomes
        ' a new guid string, replacing any _CLONED id left by Clone.
        Id = Guid.NewGuid.ToString
        mRegionPoint.RenewId()
        For Idx As Integer = 0 To mShapes.Count - 1
          mShapes.Item(Idx).RenewId()
        Next
      Catch ex As Exception
        Throw New Exception("Shape.RenewAllId: " & ex.Message)
      End Try
    End Sub



  End Class

End Namespace
