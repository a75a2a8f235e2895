' Exposes the Designer2D control's settings as properties over private fields that other parts of
' the class read while painting and handling the mouse. Most setters store the value without
' validating it or redrawing, so a change takes effect the next time that code reads the field. A
' few members do more. The zoom methods push and pop ZoomState snapshots of ScaleFactor and the
' two rulers' StartPoint. ViewScrollBar rearranges tbLayout and then calls SetScrollbar. CanPaste
' inspects the clipboard, ClipPaper resets the graphics clip, and NonDeformareShapes switches the
' selection shape's stretch handles.
#Region "Imports"
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.XML
Imports BRALEREX.XCAD2D.D2D.Entities
Imports BRALEREX.XCAD2D.D2D.Entities.Shapes
Imports BRALEREX.XCAD2D.D2D.Entities.Collections
Imports BRALEREX.XCAD2D.D2D.Entities.Common
Imports BRALEREX.XCAD2D.D2D.Entities.interfaces
Imports BRALEREX.XCAD2D.D2D.UndoManager
Imports BRALEREX.XCAD2D.D2D.LayerManager
Imports BRALEREX.XCAD2D.D2D.Entities.XObjects
Imports BRALEREX.XCAD2D.D2D.BlockManager.BlockManagers
Imports BRALEREX.XCAD2D.D2D.Entities.Transformations
Imports BRALEREX.XCAD2D.D2D.Entities.Utility
Imports BRALEREX.XCAD2D.D2D.Entities.Dimensions
Imports BRALEREX.XCAD2D.D2D.Entities.Collections.Transformations
#End Region

Namespace Designer
	Partial Public Class Designer2D
		Inherits System.Windows.Forms.UserControl


#Region "Events"

#End Region

#Region "Properties"

    ''' <summary>
    ''' Backing field for LastSfondo; the string is kept exactly as assigned, and Nothing is
    ''' accepted.
    ''' </summary>
    Private _LastSfondo As String
    Public Property LastSfondo() As String
      Get
        Return _LastSfondo
      End Get
      Set(ByVal Value As String)
        _LastSfondo = Value
      End Set
    End Property
    ''' <summary>
    ''' Backing field for Linea1. It is independent of _Linea2 below; nothing here checks that the
    ''' two points differ or sets one when the other changes.
    ''' </summary>
    Private _Linea1 As PointF
    Public Property Linea1() As PointF
      Get
        Return _Linea1
      End Get
      Set(ByVal Value As PointF)
        _Linea1 = Value
      End Set
    End Property
    Private _Linea2 As PointF
    Public Property Linea2() As PointF
      Get
        Return _Linea2
      End Get
      Set(ByVal Value As PointF)
        _Linea2 = Value
      End Set
    End Property
    ''' <summary>
    ''' Wraps pVisualizzaCompass, which is declared in another part of this partial class.
    ''' </summary>
    Public Property VisualizzaCompass() As Boolean
      Get
        Return Me.pVisualizzaCompass
      End Get
      Set(ByVal Value As Boolean)
        Me.pVisualizzaCompass = Value
      End Set
    End Property

    ''' <summary>
    ''' The compass angle is stored as a raw Single with no normalisation, so a value such as 450
    ''' stays 450 rather than becoming 90.
    ''' </summary>
    Public Property AngoloCompass() As Single
      Get
        Return Me.pAngoloCompass
      End Get
      Set(ByVal Value As Single)
        Me.pAngoloCompass = Value
      End Set
    End Property

    ''' <summary>
    ''' The highlight flag and the two endpoints in P1Lato and P2Lato are separate properties;
    ''' turning the flag on does not check that the endpoints have been set.
    ''' </summary>
    Public Property HiLiteLato() As Boolean
      Get
        Return Me.pHiLiteLato
      End Get
      Set(ByVal Value As Boolean)
        Me.pHiLiteLato = Value
      End Set
    End Property
    Public Property P1Lato() As PointF
      Get
        Return Me.pP1Lato
      End Get
      Set(ByVal Value As PointF)
        Me.pP1Lato = Value
      End Set
    End Property
    Public Property P2Lato() As PointF
      Get
        Return Me.pP2Lato
      End Get
      Set(ByVal Value As PointF)
        Me.pP2Lato = Value
      End Set
    End Property

    ''' <summary>
    ''' Backed by the field mAllowMouseWhell, declared in another part of the class.
    ''' </summary>
    Public Property AllowMouseWheel() As Boolean
      Get
        Return mAllowMouseWhell
      End Get
      Set(ByVal value As Boolean)
        mAllowMouseWhell = value
      End Set
    End Property
    ''' <summary>
    ''' Pushes a snapshot onto the mZoomList stack. The argument order is scale, vertical ruler
    ''' start, then horizontal ruler start, which RestorePreviousZoom reads back as ScaleFactor, Top
    ''' and Left. Each call pushes a new entry, even if it equals the one already on top.
    ''' </summary>
    Public Sub AddCurrentZoom()
      mZoomList.Push(New ZoomState(ScaleFactor, Me.rbVertical.StartPoint, Me.rbHorizontal.StartPoint))
    End Sub
    ''' <summary>
    ''' Replaces the reset target used by ResetZoom. The history stack is left untouched, so earlier
    ''' snapshots remain available to RestorePreviousZoom.
    ''' </summary>
    Public Sub SetCurrentZoomAsDefault()
      mZoomDefault = New ZoomState(ScaleFactor, Me.rbVertical.StartPoint, Me.rbHorizontal.StartPoint)
    End Sub
    ''' <summary>
    ''' ResetZoom reads all three members from this value, so call SetCurrentZoomAsDefault
    ''' beforehand to give the reset a meaningful target.
    ''' </summary>
    Public ReadOnly Property ZoomDefault() As ZoomState
      Get
        Return mZoomDefault
      End Get
    End Property
    ''' <summary>
    ''' Restores snapshots in last-in-first-out order. For example, after pushing A and then B, the
    ''' first call restores B, the second restores A, and a third finds the stack empty and does
    ''' nothing.
    ''' </summary>
    Public Sub RestorePreviousZoom()
      If mZoomList.Count > 0 Then
        Dim s As ZoomState = mZoomList.Pop
        ' Top goes back to the vertical ruler and Left to the horizontal one, mirroring the
        ' constructor argument order used in AddCurrentZoom.
        ScaleFactor = s.ScaleFactor
        Me.rbVertical.StartPoint = s.Top
        Me.rbHorizontal.StartPoint = s.Left
      End If
    End Sub


    ''' <summary>
    ''' Clearing the stack first means later RestorePreviousZoom calls do nothing until
    ''' AddCurrentZoom pushes again.
    ''' </summary>
    Public Sub ResetZoom()
      mZoomList.Clear()
      ScaleFactor = ZoomDefault.ScaleFactor
      Me.rbVertical.StartPoint = ZoomDefault.Top
      Me.rbHorizontal.StartPoint = ZoomDefault.Left
    End Sub


    ''' <summary>
    ''' Returns the list object itself, so callers that add or remove points change the control's
    ''' list directly. The setter swaps the reference without copying.
    ''' </summary>
    Public Property ListaPunti() As List(Of PointF)
      Get
        Return Me.pListaPunti
      End Get
      Set(ByVal Value As List(Of PointF))
        Me.pListaPunti = Value
      End Set
    End Property
    ''' <summary>
    ''' Same sharing as ListaPunti. Nothing here ties its length to ListaPunti, so the two lists
    ''' stay aligned only if callers keep them aligned.
    ''' </summary>
    Public Property ListaPuntiH() As List(Of Single)
      Get
        Return Me.pListaPuntiH
      End Get
      Set(ByVal Value As List(Of Single))
        Me.pListaPuntiH = Value
      End Set
    End Property

    ''' <summary>
    ''' Backing field declared in this file, unlike ListaPuntiCollegati below, which wraps
    ''' pListaPuntiCollegati from elsewhere in the class.
    ''' </summary>
    Private _ListaPuntiCollegati2 As List(Of PointF)
    Public Property ListaPuntiCollegati2() As List(Of PointF)
      Get
        Return _ListaPuntiCollegati2
      End Get
      Set(ByVal Value As List(Of PointF))
        _ListaPuntiCollegati2 = Value
      End Set
    End Property

    ''' <summary>
    ''' Like the other list properties, it exposes the stored List reference rather than a copy.
    ''' </summary>
    Public Property ListaPuntiCollegati() As List(Of PointF)
      Get
        Return Me.pListaPuntiCollegati
      End Get
      Set(ByVal Value As List(Of PointF))
        Me.pListaPuntiCollegati = Value
      End Set
    End Property
    ''' <summary>
    ''' Holds a String rather than a number, stored exactly as given.
    ''' </summary>
    Public Property ListaPuntiCollegatiArea() As String
      Get
        Return Me.pListaPuntiCollegatiArea
      End Get
      Set(ByVal Value As String)
        Me.pListaPuntiCollegatiArea = Value
      End Set
    End Property

    ''' <summary>
    ''' Maps to the field spelled pPuntiColegatiPoligono.
    ''' </summary>
    Public Property PuntiCollegatiPoligono() As Boolean
      Get
        Return Me.pPuntiColegatiPoligono
      End Get
      Set(ByVal Value As Boolean)
        Me.pPuntiColegatiPoligono = Value
      End Set
    End Property

    Public Property AntiAlias() As Boolean
      Get
        Return Me.pAntiAlias
      End Get
      Set(ByVal Value As Boolean)
        Me.pAntiAlias = Value
      End Set
    End Property

    ''' <summary>
    ''' The layer name is stored unchecked; an empty string or Nothing is accepted as is.
    ''' </summary>
    Public Property NomeLayerDXFPerQuoteFerriEsplosi() As String
      Get
        Return Me.mNomeLayerDXFPerQuoteFerriEsplosi
      End Get
      Set(ByVal Value As String)
        Me.mNomeLayerDXFPerQuoteFerriEsplosi = Value
      End Set
    End Property

    Public Property AllowSelection() As Boolean
      Get
        Return mAllowSelection
      End Get
      Set(ByVal Value As Boolean)
        mAllowSelection = Value
      End Set
    End Property
    ''' <summary>
    ''' The dictionary is shared by reference in both directions. Entries a caller adds after
    ''' assignment are visible to the control, and assigning Nothing is accepted.
    ''' </summary>
    Public Property NomiLayersPerDXF() As Dictionary(Of String, String)
      Get
        Return Me.mNomiLayersPerDXF
      End Get
      Set(ByVal Value As Dictionary(Of String, String))
        Me.mNomiLayersPerDXF = Value
      End Set
    End Property

    ''' <summary>
    ''' Same reference sharing as NomiLayersPerDXF. Colours are looked up by string key in whatever
    ''' dictionary the caller supplies.
    ''' </summary>
    Public Property ColoriDXF() As Dictionary(Of String, Color)
      Get
        Return Me.mColoriDXF
      End Get
      Set(ByVal Value As Dictionary(Of String, Color))
        Me.mColoriDXF = Value
      End Set
    End Property

    Public Property ShowSelectionCross() As Boolean
      Get
        Return Me.mShowSelectionCross
      End Get
      Set(ByVal Value As Boolean)
        Me.mShowSelectionCross = Value
      End Set
    End Property


    Public Property ShowSourceShape() As Boolean
      Get
        Return Me.mShowSourceShape
      End Get
      Set(ByVal Value As Boolean)
        Me.mShowSourceShape = Value
      End Set
    End Property


    ''' <summary>
    ''' Each cursor property below only stores a Cursor object; none of them assigns it to the
    ''' control's Cursor, so switching the visible pointer happens elsewhere. The same instance is
    ''' returned, not a copy.
    ''' </summary>
    Public Property CursoreCorrente() As Cursor
      Get
        Return Me.mCursoreCorrente
      End Get
      Set(ByVal Value As Cursor)
        Me.mCursoreCorrente = Value
      End Set
    End Property


    Public Property CursoreHand() As Cursor
      Get
        Return Me.mCursoreHand
      End Get
      Set(ByVal Value As Cursor)
        Me.mCursoreHand = Value
      End Set
    End Property


    Public Property CursoreSizeAll() As Cursor
      Get
        Return Me.mCursoreSizeAll
      End Get
      Set(ByVal Value As Cursor)
        Me.mCursoreSizeAll = Value
      End Set
    End Property

    Public Property CursoreDefault() As Cursor
      Get
        Return Me.mCursoreDefault
      End Get
      Set(ByVal Value As Cursor)
        Me.mCursoreDefault = Value
      End Set
    End Property


    Public Property CursorePanUp() As Cursor
      Get
        Return Me.mCursorePanUp
      End Get
      Set(ByVal Value As Cursor)
        Me.mCursorePanUp = Value
      End Set
    End Property


    Public Property CursorePanDown() As Cursor
      Get
        Return Me.mCursorePanDown
      End Get
      Set(ByVal Value As Cursor)
        Me.mCursorePanDown = Value
      End Set
    End Property

    Public Property CursorePanSE() As Cursor
      Get
        Return Me.mCursorePanSE
      End Get
      Set(ByVal value As Cursor)
        Me.mCursorePanSE = value
      End Set
    End Property


    Public Property CursoreSizeNESW() As Cursor
      Get
        Return Me.mCursoreSizeNESW
      End Get
      Set(ByVal Value As Cursor)
        Me.mCursoreSizeNESW = Value
      End Set
    End Property

    Public Property CursoreSizeWE() As Cursor
      Get
        Return Me.mCursoreSizeWE
      End Get
      Set(ByVal Value As Cursor)
        Me.mCursoreSizeWE = Value
      End Set
    End Property

    Public Property CursoreSizeNWSE() As Cursor
      Get
        Return Me.mCursoreSizeNWSE
      End Get
      Set(ByVal Value As Cursor)
        Me.mCursoreSizeNWSE = Value
      End Set
    End Property

    Public Property CursoreSizeNS() As Cursor
      Get
        Return Me.mCursoreSizeNS
      End Get
      Set(ByVal Value As Cursor)
        Me.mCursoreSizeNS = Value
      End Set
    End Property

    Public Property CursoreCross() As Cursor
      Get
        Return Me.mCursoreCross
      End Get
      Set(ByVal Value As Cursor)
        Me.mCursoreCross = Value
      End Set
    End Property


    Public Property CursoreArrow() As Cursor
      Get
        Return Me.mCursoreArrow
      End Get
      Set(ByVal Value As Cursor)
        Me.mCursoreArrow = Value
      End Set
    End Property

    ''' <summary>
    ''' The public name differs from the field it wraps, mCursoreNoMove2D.
    ''' </summary>
    Public Property CursoreNoMove() As Cursor
      Get
        Return Me.mCursoreNoMove2D
      End Get
      Set(ByVal Value As Cursor)
        Me.mCursoreNoMove2D = Value
      End Set
    End Property

    ''' <summary>
    ''' The flag for drawing the selection rectangle is independent of the next one, which controls
    ''' showing its dimensions.
    ''' </summary>
    Public Property VisualizzaRettangoloDiSelezione() As Boolean
      Get
        Return Me.mVisualizzaRettangoloDiSelezione
      End Get
      Set(ByVal Value As Boolean)
        Me.mVisualizzaRettangoloDiSelezione = Value
      End Set
    End Property

    Public Property VisualizzaDimensioniRettangoloDiSelezione() As Boolean
      Get
        Return Me.mVisualizzaDimensioniRettangoloDiSelezione
      End Get
      Set(ByVal Value As Boolean)
        Me.mVisualizzaDimensioniRettangoloDiSelezione = Value
      End Set
    End Property
    ''' <summary>
    ''' Read-only from outside; the deformation state fields behind this and the next three
    ''' properties are written by other parts of the class while a shape is being deformed.
    ''' </summary>
    Public ReadOnly Property CurrentDeformingPointNumber() As Integer
      Get
        Return Me.mCurrentDeformingPointNumber
      End Get
    End Property

    Public ReadOnly Property CurrentSelectedPolySegment() As Integer
      Get
        Return Me.mCurrentSelectedPolySegment
      End Get
    End Property

    ''' <summary>
    ''' The property name is spelled CurrendDeformingShapeID and returns mCurrendDeformingShapeID.
    ''' </summary>
    Public ReadOnly Property CurrendDeformingShapeID() As String
      Get
        Return Me.mCurrendDeformingShapeID
      End Get
    End Property
    Public ReadOnly Property CurrentDeformingShapeNumber() As Integer
      Get
        Return Me.mCurrentDeformingShapeNumber
      End Get
    End Property
    ''' <summary>
    ''' The SHIFT and CTRL listen flags are separate switches; setting one leaves the other
    ''' unchanged.
    ''' </summary>
    Public Property ListenSHIFT() As Boolean
      Get
        Return Me.mListenSHIFT
      End Get
      Set(ByVal Value As Boolean)
        Me.mListenSHIFT = Value
      End Set
    End Property
    Public Property ListenCTRL() As Boolean
      Get
        Return Me.mListenCTRL
      End Get
      Set(ByVal Value As Boolean)
        Me.mListenCTRL = Value
      End Set
    End Property
    ''' <summary>
    ''' Backed by l_AbilitaStoreClick; AttivaSnapSuStoreClick further down is a separate flag.
    ''' </summary>
    Public Property AbilitaStoreClick() As Boolean
      Get
        Return Me.l_AbilitaStoreClick
      End Get
      Set(ByVal Value As Boolean)
        Me.l_AbilitaStoreClick = Value
      End Set
    End Property
    ''' <summary>
    ''' Delegates to the shape, passing the control's own mGraphics so the shape tests the point
    ''' against the current drawing surface. Passing Nothing for S raises a NullReferenceException.
    ''' </summary>
    Public Function GetMouseMoving(ByVal S As Shape, ByVal X As Single, ByVal y As Single) As SelectedObjectEventArgs
      Return S.GetMouseMoving(Me.mGraphics, X, y)
    End Function
    ''' <summary>
    ''' Click grouping and rectangle grouping are controlled by two independent flags.
    ''' </summary>
    Public Property NonRaggruppareShapeByClick() As Boolean
      Get
        Return Me.mNonRaggruppareShapeByClick
      End Get
      Set(ByVal Value As Boolean)
        Me.mNonRaggruppareShapeByClick = Value
      End Set
    End Property
    Public Property NonRaggruppareShapeByRectangle() As Boolean
      Get
        Return Me.mNonRaggruppareShapeByRectangle
      End Get
      Set(ByVal Value As Boolean)
        Me.mNonRaggruppareShapeByRectangle = Value
      End Set
    End Property
    ''' <summary>
    ''' Cloned and non-cloned shapes are covered by separate flags, so both must be set to cover
    ''' every shape.
    ''' </summary>
    Public Property NonSpostareShapeClonate() As Boolean
      Get
        Return Me.l_NonSpostareShapeClonate
      End Get
      Set(ByVal Value As Boolean)
        Me.l_NonSpostareShapeClonate = Value
      End Set
    End Property
    Public Property NonSpostareShapeNonClonate() As Boolean
      Get
        Return Me.l_NonSpostareShapeNonClonate
      End Get
      Set(ByVal Value As Boolean)
        Me.l_NonSpostareShapeNonClonate = Value
      End Set
    End Property

    ''' <summary>
    ''' Exposes l_SnapMin under a different public name. The Integer is stored as given, with no
    ''' check for zero or negative values.
    ''' </summary>
    Public Property DistanzadiCatturaPerSnap() As Integer
      Get
        Return Me.l_SnapMin
      End Get
      Set(ByVal Value As Integer)
        Me.l_SnapMin = Value
      End Set
    End Property
    ''' <summary>
    ''' The three snap switches for store-click, mouse-move and deforming are independent; any
    ''' combination can be on at once.
    ''' </summary>
    Public Property AttivaSnapSuStoreClick() As Boolean
      Get
        Return Me.l_AttivaSnapSuStoreClick
      End Get
      Set(ByVal Value As Boolean)
        Me.l_AttivaSnapSuStoreClick = Value
      End Set
    End Property
    Public Property AttivaSnapSuMouseMove() As Boolean
      Get
        Return Me.l_AttivaSnapSuMouseMove
      End Get
      Set(ByVal Value As Boolean)
        Me.l_AttivaSnapSuMouseMove = Value
      End Set
    End Property
    Public Property AttivaSnapSuDeforming() As Boolean
      Get
        Return Me.l_AttivaSnapSuDeforming
      End Get
      Set(ByVal Value As Boolean)
        Me.l_AttivaSnapSuDeforming = Value
      End Set
    End Property
    ''' <summary>
    ''' Backed by mMillimetrata. This and the two fill flags below are independent, so setting one
    ''' does not clear the others.
    ''' </summary>
    Public Property FillWithMillimetrata() As Boolean
      Get
        Return Me.mMillimetrata
      End Get
      Set(ByVal value As Boolean)
        Me.mMillimetrata = value
      End Set
    End Property


    Public Property FillWithGrid() As Boolean
      Get
        Return Me.mFillWithGrid
      End Get
      Set(ByVal Value As Boolean)
        Me.mFillWithGrid = Value
      End Set
    End Property
    Public Property FillWithGradient() As Boolean
      Get
        Return Me.mFillWithGradient
      End Get
      Set(ByVal Value As Boolean)
        Me.mFillWithGradient = Value
      End Set
    End Property

    ''' <summary>
    ''' ScrollFactor and ScrollMode are stored separately; neither setter adjusts the scrollbars
    ''' directly.
    ''' </summary>
    Public Property ScrollFactor() As Single
      Get
        Return mScrollFactor
      End Get
      Set(ByVal value As Single)
        mScrollFactor = value
      End Set
    End Property

    Public Property ScrollMode() As nmScrollMode
      Get
        Return Me.mScrollMode
      End Get
      Set(ByVal Value As nmScrollMode)
        Me.mScrollMode = Value
      End Set
    End Property

    Public Property DesignerId() As String
      Get
        Return Me.mDesignerId
      End Get
      Set(ByVal Value As String)
        Me.mDesignerId = Value
      End Set
    End Property

    ''' <summary>
    ''' Read-only; the mode lives in mCurrentDesignerMode and is changed only by other members of
    ''' the class.
    ''' </summary>
    Public ReadOnly Property CurrentDesignMode() As nmDesignerMode
      Get
        Return Me.mCurrentDesignerMode
      End Get
    End Property

    ''' <summary>
    ''' The getter reports only the horizontal bar's visibility, while the setter changes both bars
    ''' together.
    ''' </summary>
    Public Property ViewScrollBar() As Boolean
      Get
        Return Me.sbHorizontal.Visible
      End Get
      Set(ByVal Value As Boolean)

        Me.sbHorizontal.Visible = Value
        Me.sbVertical.Visible = Value

        ' Hiding the bars widens pnlMain to span two rows and two columns of tbLayout; showing
        ' them shrinks it back to a single cell.
        If Value = False Then
          Me.tbLayout.SetRowSpan(Me.pnlMain, 2)
          Me.tbLayout.SetColumnSpan(Me.pnlMain, 2)
        Else
          Me.tbLayout.SetRowSpan(Me.pnlMain, 1)
          Me.tbLayout.SetColumnSpan(Me.pnlMain, 1)
        End If
        ' Called in both branches after the layout change, so the scrollbars are recalculated for
        ' the new panel size.
        SetScrollbar()
      End Set
    End Property
    ''' <summary>
    ''' Calls GetSelectedShape on every read. The result is True as soon as at least one shape is
    ''' selected.
    ''' </summary>
    Public ReadOnly Property CanCopy() As Boolean
      Get
        If Me.GetSelectedShape.Count = 0 Then
          Return False
        Else
          Return True
        End If
      End Get
    End Property
    ''' <summary>
    ''' Uses exactly the same condition as CanCopy.
    ''' </summary>
    Public ReadOnly Property CanCut() As Boolean
      Get
        Return Me.CanCopy
      End Get
    End Property
    ''' <summary>
    ''' The clipboard is read twice, once to test for Nothing and again to get the type. The type
    ''' check needs an exact match with CutPasteCollection, so a derived type yields False. The
    ''' Windows Forms clipboard also requires an STA thread.
    ''' </summary>
    Public ReadOnly Property CanPaste() As Boolean
      Get
        Dim can As Boolean = False
        If (Clipboard.GetData(DataFormats.Serializable) IsNot Nothing) Then
          If CType(Clipboard.GetData(DataFormats.Serializable), Object).GetType() Is GetType(CutPasteCollection) Then
            can = True
          End If
        End If
        Return can
      End Get
    End Property

    Public ReadOnly Property Status() As nmDesigner2DStatus
      Get
        Return mStatus
      End Get
    End Property

    Public Property StopDeforming() As Boolean
      Get
        Return Me.mStopDeforming
      End Get
      Set(ByVal Value As Boolean)
        Me.mStopDeforming = Value
      End Set
    End Property
    ''' <summary>
    ''' Only stores the flag; the crosshair colour is handled by CrossHairColor.
    ''' </summary>
    Public Property ShowCrossHair() As Boolean
      Get
        Return Me.mShowCrossHair
      End Get
      Set(ByVal Value As Boolean)
        Me.mShowCrossHair = Value

      End Set
    End Property
    ''' <summary>
    ''' Besides storing the colour, the setter pushes it to both rulers' CroosHairColor, which keeps
    ''' the control and the rulers in step. Writing mCrossHairColor directly would skip the rulers.
    ''' </summary>
    Public Property CrossHairColor() As Color
      Get
        Return mCrossHairColor
      End Get
      Set(ByVal value As Color)
        mCrossHairColor = value
        rbHorizontal.CroosHairColor = value
        rbVertical.CroosHairColor = value

      End Set
    End Property

    ''' <summary>
    ''' The magnetic zone is an Integer stored without range checks.
    ''' </summary>
    Public Property MagneticZone() As Integer
      Get
        Return Me.mMagneticZone
      End Get
      Set(ByVal Value As Integer)
        Me.mMagneticZone = Value
      End Set
    End Property
    ''' <summary>
    ''' Only the reference is read-only; the returned collection object is the control's own, not a
    ''' copy.
    ''' </summary>
    Public ReadOnly Property MagneticLines() As MagneticLineCollection
      Get
        Return Me.mMagneticLines
      End Get
    End Property

    ''' <summary>
    ''' Start coordinates of the current selection drag, set elsewhere in the class and exposed here
    ''' as Integers.
    ''' </summary>
    Public ReadOnly Property SelectingStartX() As Integer
      Get
        Return Me.mSelectingStartX
      End Get
    End Property
    Public ReadOnly Property SelectingStartY() As Integer
      Get
        Return Me.mSelectingStartY
      End Get
    End Property


    ''' <summary>
    ''' The circle and the two construction line display flags are separate switches.
    ''' </summary>
    Public Property MostraCerchio() As Boolean
      Get
        Return Me.mMostraCerchio
      End Get
      Set(ByVal Value As Boolean)
        Me.mMostraCerchio = Value
      End Set
    End Property

    Public Property MostraLineaCostruzione() As Boolean
      Get
        Return Me.mMostraLineaCostruzione
      End Get
      Set(ByVal Value As Boolean)
        Me.mMostraLineaCostruzione = Value
      End Set
    End Property
    Public Property MostraLineaCostruzione2() As Boolean
      Get
        Return Me.mMostraLineaCostruzione2
      End Get
      Set(ByVal Value As Boolean)
        Me.mMostraLineaCostruzione2 = Value
      End Set
    End Property

    ''' <summary>
    ''' Turning clipping off resets any clip already set on mGraphics, guarded against a missing
    ''' Graphics. Turning it on only sets the flag; the clip itself is applied elsewhere.
    ''' </summary>
    Public Property ClipPaper() As Boolean
      Get
        Return mClipPaper
      End Get
      Set(ByVal value As Boolean)
        If Not value Then
          If (Not mGraphics Is Nothing) Then
            mGraphics.ResetClip()
          End If
        End If
        mClipPaper = value
      End Set
    End Property

    ''' <summary>
    ''' Each of the text overlay flags from here to MostraTestoSpostaDXFPrimo has its own backing
    ''' field in this file, and none of them affects the others.
    ''' </summary>
    Private _MostraTestoCopia As Boolean
    Public Property MostraTestoCopia() As Boolean
      Get
        Return _MostraTestoCopia
      End Get
      Set(ByVal Value As Boolean)
        _MostraTestoCopia = Value
      End Set
    End Property
    Private _MostraTestoRuota As Boolean
    Public Property MostraTestoRuota() As Boolean
      Get
        Return _MostraTestoRuota
      End Get
      Set(ByVal Value As Boolean)
        _MostraTestoRuota = Value
      End Set
    End Property
    Private _MostraTestoSpecchia As Boolean
    Public Property MostraTestoSpecchia() As Boolean
      Get
        Return _MostraTestoSpecchia
      End Get
      Set(ByVal Value As Boolean)
        _MostraTestoSpecchia = Value
      End Set
    End Property

    Private _MostraTestoGronda As Boolean
    Public Property MostraTestoGronda() As Boolean
      Get
        Return _MostraTestoGronda
      End Get
      Set(ByVal Value As Boolean)
        _MostraTestoGronda = Value
      End Set
    End Property

    Private _MostraTestoAttaccoParete As Boolean
    Public Property MostraTestoAttaccoParete() As Boolean
      Get
        Return _MostraTestoAttaccoParete
      End Get
      Set(ByVal Value As Boolean)
        _MostraTestoAttaccoParete = Value
      End Set
    End Property
    Private _MostraTestoGrondaSolare As Boolean
    Public Property MostraTestoGrondaSolare() As Boolean
      Get
        Return _MostraTestoGrondaSolare
      End Get
      Set(ByVal Value As Boolean)
        _MostraTestoGrondaSolare = Value
      End Set
    End Property
    Private _MostraTestoGeotermia As Boolean
    Public Property MostraTestoGeotermia() As Boolean
      Get
        Return _MostraTestoGeotermia
      End Get
      Set(ByVal Value As Boolean)
        _MostraTestoGeotermia = Value
      End Set
    End Property

    Private _MostraTestoVelux As Boolean
    Public Property MostraTestoVelux() As Boolean
      Get
        Return _MostraTestoVelux
      End Get
      Set(ByVal Value As Boolean)
        _MostraTestoVelux = Value
      End Set
    End Property

    Private _MostraTestoGuida As Boolean
    Public Property MostraTestoGuida() As Boolean
      Get
        Return _MostraTestoGuida
      End Get
      Set(ByVal Value As Boolean)
        _MostraTestoGuida = Value
      End Set
    End Property
    Private _MostraTestoGENERICO As Boolean
    Public Property MostraTestoGENERICO() As Boolean
      Get
        Return _MostraTestoGENERICO
      End Get
      Set(ByVal Value As Boolean)
        _MostraTestoGENERICO = Value
      End Set
    End Property
    ''' <summary>
    ''' MostraTestoSpostaDXF and MostraTestoSpostaDXFPrimo are separate flags with separate fields.
    ''' </summary>
    Private _MostraTestoSpostaDXF As Boolean
    Public Property MostraTestoSpostaDXF() As Boolean
      Get
        Return _MostraTestoSpostaDXF
      End Get
      Set(ByVal Value As Boolean)
        _MostraTestoSpostaDXF = Value
      End Set
    End Property
    Private _MostraTestoSpostaDXFPrimo As Boolean
    Public Property MostraTestoSpostaDXFPrimo() As Boolean
      Get
        Return _MostraTestoSpostaDXFPrimo
      End Get
      Set(ByVal Value As Boolean)
        _MostraTestoSpostaDXFPrimo = Value
      End Set
    End Property

    ''' <summary>
    ''' The free text is stored independently of MostraTestoGENERICO; setting the text does not turn
    ''' that flag on.
    ''' </summary>
    Private _TestoGenerico As String
    Public Property TestoGenerico() As String
      Get
        Return _TestoGenerico
      End Get
      Set(ByVal Value As String)
        _TestoGenerico = Value
      End Set
    End Property
    Public Property MostraDXDYCostruzione() As Boolean
      Get
        Return Me.pMostraDXDYCostruzione
      End Get
      Set(ByVal Value As Boolean)
        Me.pMostraDXDYCostruzione = Value
      End Set
    End Property

    ''' <summary>
    ''' Stored only; nothing here derives ScaleFactor from this ratio.
    ''' </summary>
    Public Property ZoomRatio() As Single
      Get
        Return mZoomRatio
      End Get
      Set(ByVal value As Single)
        mZoomRatio = value
      End Set
    End Property

    ''' <summary>
    ''' Exposes mLayers under the name LayerCollection, returning the control's own collection.
    ''' </summary>
    Public ReadOnly Property LayerCollection() As LayerCollection
      Get
        Return mLayers
      End Get
    End Property

    ''' <summary>
    ''' Read-only view of mTempTransformation, which other members of the class assign.
    ''' </summary>
    Public ReadOnly Property TempTransformation() As BaseTransformation
      Get
        Return mTempTransformation
      End Get
    End Property
    ''' <summary>
    ''' The getter returns the stored flag, not a value derived from the handles, so changing the
    ''' handles directly through RettangoloDiSelezione can make the two disagree.
    ''' </summary>
    Public Property NonDeformareShapes() As Boolean
      Get
        Return Me.mNonDeformareShapes
      End Get
      Set(ByVal Value As Boolean)
        ' All eight stretch handles receive the negated value. For example, setting True gives
        ' CanStretchEst through CanStretchSudOvest all False, which locks resizing from every
        ' direction.
        Me.mSelectionShape.CanStretchEst = Not Value
        Me.mSelectionShape.CanStretchNord = Not Value
        Me.mSelectionShape.CanStretchNordEst = Not Value
        Me.mSelectionShape.CanStretchNordOvest = Not Value
        Me.mSelectionShape.CanStretchOvest = Not Value
        Me.mSelectionShape.CanStretchSud = Not Value
        Me.mSelectionShape.CanStretchSudEst = Not Value
        Me.mSelectionShape.CanStretchSudOvest = Not Value

        Me.mNonDeformareShapes = Value
      End Set
    End Property

    'LINEA DI COSTRUZIONE
    Public Property LineaCostruzione_Stringa() As String
      Get
        ' The two construction line texts are stored independently of each other.
        Return Me.pLineaCostruzione_Stringa
      End Get
      Set(ByVal Value As String)
        Me.pLineaCostruzione_Stringa = Value
      End Set
    End Property

    Public Property LineaCostruzione2_Stringa() As String
      Get
        Return Me.pLineaCostruzione2_Stringa
      End Get
      Set(ByVal Value As String)
        Me.pLineaCostruzione2_Stringa = Value
      End Set
    End Property



    ''' <summary>
    ''' The thickness is a Single and the alignment an E_ALLINEA value; both are stored without
    ''' validation.
    ''' </summary>
    Public Property LineaCostruzioneSpessore() As Single
      Get
        Return Me.pLineaCostruzioneSpessore
      End Get
      Set(ByVal Value As Single)
        Me.pLineaCostruzioneSpessore = Value
      End Set
    End Property
    Public Property LineaCostruzioneAllineamento() As E_ALLINEA
      Get
        Return Me.pLineaCostruzioneAllineamento
      End Get
      Set(ByVal Value As E_ALLINEA)
        Me.pLineaCostruzioneAllineamento = Value
      End Set
    End Property

    ''' <summary>
    ''' The getter and setter hand over the same Pen instance, so changing its colour or width
    ''' through the returned object affects drawing without reassigning. The dash pen below is
    ''' separate and has to be set on its own.
    ''' </summary>
    Public Property LineaCostruzione_Penna() As Pen
      Get
        Return Me.pLineaCostruzione_Penna
      End Get
      Set(ByVal Value As Pen)
        Me.pLineaCostruzione_Penna = Value
      End Set
    End Property

    Public Property LineaCostruzione_PennaDash() As Pen
      Get
        Return Me.pLineaCostruzione_PennaDash
      End Get
      Set(ByVal Value As Pen)
        Me.pLineaCostruzione_PennaDash = Value
      End Set
    End Property

    'ORIGINE
    ''' <summary>
    ''' Shared by reference in the same way as the construction line pens.
    ''' </summary>
    Public Property Origine_Penna() As Pen
      Get
        Return Me.pOrigine_Penna
      End Get
      Set(ByVal Value As Pen)
        Me.pOrigine_Penna = Value
      End Set
    End Property
    Public Property Origine_Mostra() As Boolean
      Get
        Return Me.pOrigine_Mostra
      End Get
      Set(ByVal Value As Boolean)
        Me.pOrigine_Mostra = Value
      End Set
    End Property

    ''' <summary>
    ''' The grid origin and angle in this field and the next two have their own backing fields here.
    ''' They are separate from Origine_X and Origine_Y.
    ''' </summary>
    Private _griglia_ox As Single
    Public Property griglia_ox() As Single
      Get
        Return _griglia_ox
      End Get
      Set(ByVal Value As Single)
        _griglia_ox = Value
      End Set
    End Property
    Private _griglia_oy As Single
    Public Property griglia_oy() As Single
      Get
        Return _griglia_oy
      End Get
      Set(ByVal Value As Single)
        _griglia_oy = Value
      End Set
    End Property
    Private _griglia_angolo As Single
    Public Property griglia_angolo() As Single
      Get
        Return _griglia_angolo
      End Get
      Set(ByVal Value As Single)
        _griglia_angolo = Value
      End Set
    End Property

    ''' <summary>
    ''' Origine_X and Origine_Y are independent Singles; setting one leaves the other unchanged.
    ''' </summary>
    Public Property Origine_X() As Single
      Get
        Return Me.pOrigine_X
      End Get
      Set(ByVal Value As Single)
        Me.pOrigine_X = Value
      End Set
    End Property


    Public Property Origine_Y() As Single
      Get
        Return Me.pOrigine_Y
      End Get
      Set(ByVal Value As Single)
        Me.pOrigine_Y = Value
      End Set
    End Property

    ''' <summary>
    ''' The origin cross length is an Integer, whereas PosizioneMouse_LCroce below is a Single.
    ''' </summary>
    Public Property Origine_LCroce() As Integer
      Get
        Return Me.pOrigine_LCroce
      End Get
      Set(ByVal Value As Integer)
        Me.pOrigine_LCroce = Value
      End Set
    End Property
    Public Property Origine_Stringa() As String
      Get
        Return Me.pOrigine_Stringa
      End Get
      Set(ByVal Value As String)
        Me.pOrigine_Stringa = Value
      End Set
    End Property

    ''' <summary>
    ''' The mouse position display flag and its text are separate properties.
    ''' </summary>
    Public Property PosizioneMouse_Mostra() As Boolean
      Get
        Return Me.pPosizioneMouse_Mostra
      End Get
      Set(ByVal Value As Boolean)
        Me.pPosizioneMouse_Mostra = Value
      End Set
    End Property

    Public Property PosizioneMouse_Testo() As String
      Get
        Return Me.pPosizioneMouse_Testo
      End Get
      Set(ByVal Value As String)
        Me.pPosizioneMouse_Testo = Value
      End Set
    End Property

    Public Property PosizioneMouse_LCroce() As Single
      Get
        Return Me.pPosizioneMouse_LCroce
      End Get
      Set(ByVal Value As Single)
        Me.pPosizioneMouse_LCroce = Value
      End Set
    End Property

    ''' <summary>
    ''' The snapped coordinates here and the grid-aligned coordinates further down are separate
    ''' pairs, each stored as given.
    ''' </summary>
    Public Property PosizioneMouse_Snappato_x() As Single
      Get
        Return Me.pPosizioneMouse_Snappato_x
      End Get
      Set(ByVal Value As Single)
        Me.pPosizioneMouse_Snappato_x = Value
      End Set
    End Property

    Public Property PosizioneMouse_Snappato_y() As Single
      Get
        Return Me.pPosizioneMouse_Snappato_y
      End Get
      Set(ByVal Value As Single)
        Me.pPosizioneMouse_Snappato_y = Value
      End Set
    End Property

    Public Property PosizioneMouse_Grigliato_x() As Single
      Get
        Return Me.pPosizioneMouse_Grigliato_x
      End Get
      Set(ByVal Value As Single)
        Me.pPosizioneMouse_Grigliato_x = Value
      End Set
    End Property

    Public Property PosizioneMouse_Grigliato_y() As Single
      Get
        Return Me.pPosizioneMouse_Grigliato_y
      End Get
      Set(ByVal Value As Single)
        Me.pPosizioneMouse_Grigliato_y = Value
      End Set
    End Property

    ''' <summary>
    ''' The two pivot points are held as four separate fields, each set on its own.
    ''' </summary>
    Private _PosizioneMousePivot1_X As Single
    Public Property PosizioneMousePivot1_X() As Single
      Get
        Return _PosizioneMousePivot1_X
      End Get
      Set(ByVal Value As Single)
        _PosizioneMousePivot1_X = Value
      End Set
    End Property

    Private _PosizioneMousePivot1_y As Single
    Public Property PosizioneMousePivot1_y() As Single
      Get
        Return _PosizioneMousePivot1_y
      End Get
      Set(ByVal Value As Single)
        _PosizioneMousePivot1_y = Value
      End Set
    End Property


    Private _PosizioneMousePivot2_X As Single
    Public Property PosizioneMousePivot2_X() As Single
      Get
        Return _PosizioneMousePivot2_X
      End Get
      Set(ByVal Value As Single)
        _PosizioneMousePivot2_X = Value
      End Set
    End Property

    Private _PosizioneMousePivot2_y As Single
    Public Property PosizioneMousePivot2_y() As Single
      Get
        Return _PosizioneMousePivot2_y
      End Get
      Set(ByVal Value As Single)
        _PosizioneMousePivot2_y = Value
      End Set
    End Property

    ''' <summary>
    ''' Backing field for LFinestra, a Single stored without checks.
    ''' </summary>
    Private _LFinestra As Single

    Public Property LFinestra() As Single
      Get
        Return Me._LFinestra
      End Get
      Set(ByVal Value As Single)
        Me._LFinestra = Value
      End Set
    End Property

    ''' <summary>
    ''' The Pivot flag is independent of the pivot coordinates above.
    ''' </summary>
    Private _Pivot As Boolean

    Public Property Pivot() As Boolean
      Get
        Return Me._Pivot
      End Get
      Set(ByVal Value As Boolean)
        Me._Pivot = Value
      End Set
    End Property

    ''' <summary>
    ''' The insertion point choice is an Integer, with no range check here.
    ''' </summary>
    Private _Pivot_PuntoInserimento As Integer
    Public Property Pivot_PuntoInserimento() As Integer
      Get
        Return Me._Pivot_PuntoInserimento
      End Get
      Set(ByVal Value As Integer)
        Me._Pivot_PuntoInserimento = Value
      End Set
    End Property



    ''' <summary>
    ''' The alignment is stored as a plain Integer, unlike LineaCostruzioneAllineamento, which uses
    ''' E_ALLINEA.
    ''' </summary>
    Private _Pivot_Allinea As Integer
    Public Property Pivot_Allinea() As Integer
      Get
        Return Me._Pivot_Allinea
      End Get
      Set(ByVal Value As Integer)
        Me._Pivot_Allinea = Value
      End Set
    End Property

    ''' <summary>
    ''' The snap symbol kind is an ETIPOSNAP value; the next flag controls whether the snapped
    ''' position is shown.
    ''' </summary>
    Public Property PosizioneMouse_Snappato_MostraSimbolo() As ETIPOSNAP
      Get
        Return Me.pPosizioneMouse_Snappato_MostraSimbolo
      End Get
      Set(ByVal Value As ETIPOSNAP)
        Me.pPosizioneMouse_Snappato_MostraSimbolo = Value
      End Set
    End Property

    Public Property PosizioneMouse_Snappato_Mostra() As Boolean
      Get
        Return Me.pPosizioneMouse_Snappato_Mostra
      End Get
      Set(ByVal Value As Boolean)
        Me.pPosizioneMouse_Snappato_Mostra = Value
      End Set
    End Property

    'GRIGLIA
    Private _GridON As Boolean
    ''' <summary>
    ''' The grid on/off flag has its own backing field here, separate from the grid spacing fields
    ''' below.
    ''' </summary>
    Public Property GridON() As Boolean
      Get
        Return _GridON
      End Get
      Set(ByVal Value As Boolean)
        _GridON = Value
      End Set
    End Property


    ''QUESTI SONO I DATI IN PIXEL PER LA GRIGLIA VISUALIZZATA
    ''' <remarks>DATI IN PIXEL</remarks>
    Public Property GridX() As Single
      Get
        ' Nothing here links GridX to GridUtenteX, so the pixel and user values stay consistent
        ' only if whoever sets them keeps them so.
        Return Me.pGridX
      End Get
      Set(ByVal Value As Single)
        Me.pGridX = Value
      End Set
    End Property


    ''' <remarks>DATI IN PIXEL</remarks>
    Public Property GridY() As Single
      Get
        Return Me.pGridY
      End Get
      Set(ByVal Value As Single)
        Me.pGridY = Value
      End Set
    End Property
    ''' <summary>
    ''' The grid format string is stored exactly as given.
    ''' </summary>
    Public Property FormatoGriglia() As String
      Get
        Return Me.pFormatoGriglia
      End Get
      Set(ByVal Value As String)
        Me.pFormatoGriglia = Value
      End Set
    End Property

    'QUESTI SONO I DATI IN VERI IN CUI CREDE L'UTENTE

    ''' <remarks>DATI VERI IN CUI CREDE L'UTENTE</remarks>
    Public Property GridUtenteX() As Single
      Get
        ' Setting the user value does not recompute GridX or GridY.
        Return Me.pGridUtenteX
      End Get
      Set(ByVal Value As Single)
        Me.pGridUtenteX = Value
      End Set
    End Property


    ''' <remarks>DATI VERI IN CUI CREDE L'UTENTE</remarks>
    Public Property GridUtenteY() As Single
      Get
        Return Me.pGridUtenteY
      End Get
      Set(ByVal Value As Single)
        Me.pGridUtenteY = Value
      End Set
    End Property

    ''' <summary>
    ''' Returns the same mSelectionShape object whose stretch handles NonDeformareShapes switches.
    ''' </summary>
    Public ReadOnly Property RettangoloDiSelezione() As SelectionShape
      Get
        Return Me.mSelectionShape
      End Get
    End Property
    ''' <summary>
    ''' Backing field for TraslaSoloInR, stored without side effects.
    ''' </summary>
    Private _TraslaSoloInR As Boolean
    Public Property TraslaSoloInR() As Boolean
      Get
        Return _TraslaSoloInR
      End Get
      Set(ByVal Value As Boolean)
        _TraslaSoloInR = Value
      End Set
    End Property

#End Region

  End Class
End Namespace
