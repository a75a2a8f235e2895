' Partial class code for the Designer2D drawing control: it declares shared drawing state (layers,
' undo and redo stacks, pens, cursors, snap flags) and builds the control's starting
' configuration. The constructor fills a default DesignerConfiguration and passes it to
' SetConfiguration. SetConfiguration pushes scale, rule step, unit and margins into the two
' rulers, sizes the scroll bars and magnetic lines through SetPaperSize, and then resets the view
' with FocusOnTop. The ScaleFactor, ScaleUnit and ShowRuleLine properties store nothing of their
' own: they read the vertical ruler and write to both rulers, so the rulers hold the current
' values.
Imports System.ComponentModel
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Groups
Imports Bralerex.XCAD2D.D2D.Shapes
Imports Bralerex.XCAD2D.D2D.Shapes.TerShapes
Imports Bralerex.XCAD2D.D2D.Competitors
Imports Bralerex.XCAD2D.D2D.Entities.IO
Imports Bralerex.XCAD2D.D2D.CadFunction
Imports System.Runtime.InteropServices


Namespace Designer
    Partial Public Class Designer2D
        Inherits UserControl

        Private fontLogo As Font = New Font("Segoe UI", 14, FontStyle.Italic, GraphicsUnit.Pixel)
        ''' <summary>
        ''' Alpha 32 out of 255 makes the silver grid about 12.5% opaque; the lighter variant below
        ''' uses 64, about 25%.
        ''' </summary>
        Private pColoreGriglia As Color = Color.FromArgb(32, Color.Silver)
        Private pColoreGrigliaChiaro As Color = Color.FromArgb(64, Color.Silver)
        ''' <summary>
        ''' In VB, (100) is the upper bound, so each of these arrays holds 101 elements, indexed 0
        ''' to 100.
        ''' </summary>
        Friend Misura_xt(100) As Single
        Friend Misura_yt(100) As Single

        Property ParserDXF As Painter.DXFParser
        Public Sub New()

            ' La chiamata è richiesta da Progettazione richiesta
            Try
                InitializeComponent()
                picMain.AllowDrop = True
                ' The Graphics object is created from picMain, so it is tied to that child
                ' control's surface and not to the UserControl itself.
                mGraphics = picMain.CreateGraphics
                ' These delegates convert between virtual and real coordinates using the
                ' horizontal ruler's methods, so conversions follow that ruler's current scale and
                ' start point.
                mDlGetVirtualDimension = AddressOf rbHorizontal.GetVirtualDimension
                mDLGetRealDimension = AddressOf rbHorizontal.GetRealDimension

                mStatus = nmDesigner2DStatus.Normal

                ' Field initializers have already created mLayers and mDefaultConfiguration when
                ' this runs. Adding and selecting "Layer0" gives the designer a current layer
                ' before any drawing happens.
                mLayers.LayerAdd("Layer0")
                mLayers.LayerSelect("Layer0")
                mDefaultConfiguration.PaperWidth = 100
                mDefaultConfiguration.PaperHeight = 100
                mDefaultConfiguration.RuleStep = 3
                mDefaultConfiguration.ScaleFactor = 1
                mDefaultConfiguration.ScaleUnit = nmScaleUnit.mm
                mDefaultConfiguration.ScrollFactor = 0.1
                mDefaultConfiguration.MarginX = 20
                mDefaultConfiguration.MarginY = 20

                mDefaultConfiguration.ShowRuleLine = True
                mDefaultConfiguration.ZoomRatio = 1.2
                mDefaultConfiguration.ScrollMode = nmScrollMode.Pan

                ' This must come before mPrintingOnPaper is built below, because ScaleFactor reads
                ' back from rbVertical, which only now holds the configured value of 1.
                SetConfiguration(mDefaultConfiguration)

                mUndo.Clear()
                mRedo.Clear()

                mLastPointHasToolTip = False
                mToolTipOverLaunched = False
                mShiftPressed = False
                mControlPressed = False
                mSelectionShape = New SelectionShape(0, 0, 0, 0)
                mSelectionShape.Visible = False
                mCurrentDeformingPoint = ""
                mDragX = 0
                mDragY = 0
                mDeformingFree = True

                mGroups = New GroupCollection
                mGroupPattern = New DesignPattern(Pens.Orange, Pens.OrangeRed, Pens.Black, Brushes.Orange, Brushes.OrangeRed, Brushes.LightGray)

                mGhostShapes = New ShapeCollection
                mDrawDebugLine = False

                mGhostBoundPattern = New DesignPattern(Pens.Black, Pens.Black, Pens.Black, Brushes.Red, Brushes.Red, Brushes.Red)

                mFlagResetCenterSelection = True
                mCurrentDesignerMode = nmDesignerMode.Design
                ' Pan, zoom and grid origins all start at zero so that the first mouse gesture
                ' begins from a known state.
                mCurrentDesignerMode = mCurrentDesignerMode

                mCollectionStoreClick = New List(Of D2DMouseEventArgs)
                mCollectionStorePointClick = New List(Of D2DPoint)
                mPatternStoreClick = New DesignPattern(Pens.Black, Pens.Black, Pens.Black, Brushes.Yellow, Brushes.Yellow, Brushes.Yellow)

                mSnapAngle = -1
                mVerticalSnap = -1
                mHorizontalSnap = -1
                mFlagFirstSelectedShape = ""

                mClipPaper = True

                mLastStatus = mStatus

                mMagneticZone = 5

                mGridStartX = 0
                mGridStartY = 0
                mShowGrid = False
                mGridPattern = New DesignPattern(Pens.LightGray, Pens.LightGray, Pens.LightGray, Brushes.LightGray, Brushes.LightGray, Brushes.LightGray)

                mStartPanX = 0
                mStartPanY = 0
                mTopLeftPanX = 0
                mTopLeftPanY = 0
                mStartZoomX = 0
                mStartZoomY = 0
                mStopZoomX = 0
                mStopZoomY = 0

                ' The field initializer sets this flag to False, so it becomes True only once the
                ' constructor steps above have run.
                mFlagInit = True

                mSmallPanStep = 5
                mLargePanStep = K_Cross

                mListenKeyboard = False

                ' A new GUID string per instance gives each designer control a distinct
                ' identifier.
                mDesignerId = Guid.NewGuid().ToString
                mFlagPasted = False
                mFlagDragged = False

                ' The printer receives the same mLayers collection the designer draws from,
                ' together with the scale factor in effect at this point.
                mPrintingOnPaper = New Bralerex.XCAD2D.D2D.Printing.PrintOnPaper(mLayers, ScaleFactor)

                ' These assignments replace the pens created by the field initializers further
                ' down: silver with diamond end caps, and a 2-pixel dark gray pen.
                pLineaCostruzione_PennaDash = New Pen(Color.Silver)
                pLineaCostruzione_PennaDash.DashStyle = Drawing2D.DashStyle.Solid
                pLineaCostruzione_PennaDash.EndCap = Drawing2D.LineCap.DiamondAnchor
                pLineaCostruzione_PennaDash.StartCap = Drawing2D.LineCap.DiamondAnchor

                pLineaCostruzione_Penna = New Pen(Color.DarkGray, 2)
                mShowCrossHair = False
                Me.CrossHairColor = Color.Blue
                Me.DoubleBuffered = True

            Catch ex As Exception
                ' Any failure during construction is rethrown as a new Exception whose message
                ' starts with "Designer2D.New: ", so the caller can see where setup failed.
                Throw New Exception("Designer2D.New: " & ex.Message)
            End Try
        End Sub


        Dim CentroCerchioX(100) As Single
        Dim CentroCerchioY(100) As Single
        Dim RaggioCerchio(100) As Single

        Private mDefaultConfiguration As New DesignerConfiguration

        Private mLayers As New LayerCollection
        Private mFlagInit As Boolean = False
        Private mSelectingRectanglePen As New Pen(Color.RoyalBlue, 1)


        ''' <summary>
        ''' Undo and redo are last-in-first-out stacks of BaseAction. CanUndo and CanRedo report
        ''' True only when the matching stack holds at least one action.
        ''' </summary>
        Private mUndo As New Stack(Of BaseAction)
        Private mRedo As New Stack(Of BaseAction)


        Private mTempTransformation As New BaseTransformation

        Private pLineaCostruzione_Penna As Pen = New Pen(Color.Gray, 1)
        Private pLineaCostruzione_PennaDash As Pen = New Pen(Color.Gray, 1)
        Private pOrigine_Penna As Pen = New Pen(Color.Black, 1)
        Private pPosizioneMouse_Snappato_MostraSimbolo As ETIPOSNAP = ETIPOSNAP.PUNTO
        Private pFormatoGriglia As String = "0"
        Private mhRuler As Single = 15
        Private mhRulerTiny As Single = 12
        Private mhRulerSpace As Single = 30


        Private pFontPaint As New Font("Segoe ui", 10, FontStyle.Regular, GraphicsUnit.Pixel)

        Public Property ElencoDiShapeGhost As New List(Of String)

        Private pFontRuler As Font = New Font("Microsoft Sans Serif", 7, FontStyle.Regular, GraphicsUnit.Pixel)

        Public Property ListaLinee As List(Of LineaDXF) = New List(Of LineaDXF)
        Public Property Griglie_x As List(Of Single) = New List(Of Single)
        Public Property Griglie_y As List(Of Single) = New List(Of Single)
        Public Property ListaTesti As List(Of TestoDXF) = New List(Of TestoDXF)

        Private mAllowMouseWhell As Boolean = True


        Public Property DrawDebugLine As Boolean
            Get
                Return mDrawDebugLine
            End Get
            Set(ByVal value As Boolean)
                mDrawDebugLine = value
            End Set
        End Property
        ''' <summary>
        ''' Zoom states are stacked, so the most recently pushed state is the first one popped back.
        ''' </summary>
        Private mZoomList As New Stack(Of ZoomState)


        Private mZoomDefault As New ZoomState



        Private pListaPunti As New List(Of PointF)

        Private pListaPuntiH As New List(Of Single)

        Private pListaPuntiCollegati As New List(Of PointF)


        Public ReadOnly Property MouseStatus As nmDesigner2DStatus
            Get
                Return mStatus
            End Get
        End Property

        Public ReadOnly Property PaperWidth As Integer
            Get
                Return mPaperWidth
            End Get
        End Property

        Private mNomeLayerDXFPerQuoteFerriEsplosi As String = ""

        Private mAllowSelection As Boolean = True

        Dim mNomiLayersPerDXF As New Dictionary(Of String, String)

        Private mColoriDXF As New Dictionary(Of String, Color)

        Public ReadOnly Property PaperHeight As Integer
            Get
                Return mPaperHeight
            End Get
        End Property


        Private mShowSelectionCross As Boolean = True
        Private mShowSourceShape As Boolean = True

        Public Property ScaleFactor As Single
            Get
                ' The vertical ruler is the only source for the getter. The setter writes the same
                ' value to both rulers and repaints, which keeps the two axes at one scale.
                Return rbVertical.ScaleFactor
            End Get
            Set(ByVal value As Single)
                rbVertical.ScaleFactor = value
                rbHorizontal.ScaleFactor = value
                Refresh()
            End Set
        End Property
        Public Property ScaleUnit As nmScaleUnit
            Get
                Return rbVertical.ScaleUnit
            End Get
            Set(ByVal value As nmScaleUnit)
                ' Unlike ScaleFactor, this setter does not call Refresh, so the new unit shows at
                ' the next repaint.
                rbVertical.ScaleUnit = value
                rbHorizontal.ScaleUnit = value
            End Set
        End Property
        Public Property ShowRuleLine As Boolean
            Get
                Return rbVertical.ShowRuleLine
            End Get
            Set(ByVal value As Boolean)
                rbVertical.ShowRuleLine = value
                rbHorizontal.ShowRuleLine = value
            End Set
        End Property

        Public Property ShowFps As Boolean
            Get
                ' The getter returns False whatever value was assigned.
                Return False
            End Get

            Set(value As Boolean)

            End Set
        End Property

        Private mCursoreCorrente As Cursor = Cursors.Arrow
        Private mCursoreHand As Cursor = Cursors.Hand
        Private mCursoreSizeAll As Cursor = Cursors.SizeAll
        Private mCursoreDefault As Cursor = Cursors.Default
        Private mCursorePanUp = Cursors.PanSE
        Private mCursorePanDown = Cursors.PanSE
        Private mCursorePanSE As Cursor = Cursors.PanSE
        Private mCursoreSizeNESW As Cursor = Cursors.SizeNESW
        Private mCursoreSizeWE As Cursor = Cursors.SizeWE
        Private mCursoreSizeNWSE As Cursor = Cursors.SizeNWSE
        Private mCursoreSizeNS As Cursor = Cursors.SizeNS
        Private mCursoreCross As Cursor = Cursors.Cross
        Private mCursoreArrow As Cursor = Cursors.Arrow
        Private mCursoreNoMove2D As Cursor = Cursors.NoMove2D

        Private mVisualizzaRettangoloDiSelezione As Boolean = True
#Region "Keyboard Listeners"
        Private mListenSHIFT As Boolean = False
        Private mListenCTRL As Boolean = False

        Private l_AbilitaStoreClick As Boolean = True
        Private mNonRaggruppareShapeByClick As Boolean = False
        Private mNonRaggruppareShapeByRectangle As Boolean = False
        Private l_NonSpostareShapeClonate As Boolean = False
        Private l_NonSpostareShapeNonClonate As Boolean = False


        Private l_SnapMin As Integer = 5
        Private l_AttivaSnapSuStoreClick As Boolean = False
        Private l_AttivaSnapSuMouseMove As Boolean = False
        Private l_AttivaSnapSuDeforming As Boolean = False

        Private mMagneticLines As New MagneticLineCollection

        Public Property ToolTipMaker As ToolTip
            Get
                Return mToolTipMaker
            End Get
            Set(ByVal value As ToolTip)
                mToolTipMaker = value
            End Set
        End Property

        Private mParserErrors As New List(Of String)


        Public ReadOnly Property CanUndo As Boolean
            Get
                ' Equivalent to mUndo.Count > 0.
                If mUndo.Count = 0 Then
                    Return False
                Else
                    Return True
                End If
            End Get

        End Property

        Public ReadOnly Property CanRedo As Boolean
            Get
                If mRedo.Count = 0 Then
                    Return False
                Else
                    Return True
                End If

            End Get
        End Property

        Public Sub SetPaperSize(ByVal piWidth As Integer, _
                                ByVal piHeight As Integer)
            mPaperWidth = piWidth
            mPaperHeight = piHeight
            ' Each scroll bar gets a range from 0 to the paper dimension on its axis, using the
            ' current mScrollFactor. For example, width 100 sets the horizontal range to 0..100.
            sbVertical.SetScrollBarValue(0, piHeight, mScrollFactor)
            sbHorizontal.SetScrollBarValue(0, piWidth, mScrollFactor)
            ' Magnetic lines get the new size too, so their limits match the paper.
            mMagneticLines.SetPaperSize(piWidth, piHeight)
            Me.Refresh()
        End Sub


        Public Sub FocusOnTop()
            ' Moving the rulers' start points back to the configured margins and setting both
            ' scroll bars to 0 puts the top-left corner of the paper back in view.
            rbVertical.StartPoint = mDefaultConfiguration.MarginY
            rbHorizontal.StartPoint = mDefaultConfiguration.MarginX
            sbVertical.Value = 0
            sbHorizontal.Value = 0
            Me.Refresh()
        End Sub

        Public Sub SetConfiguration(ByVal piConfiguration As DesignerConfiguration)
            ' The passed configuration becomes the default used later by FocusOnTop for the
            ' margins, so FocusOnTop, called last, reads the values set here.
            mDefaultConfiguration = piConfiguration
            Me.ScaleFactor = piConfiguration.ScaleFactor
            rbHorizontal.RuleStep = piConfiguration.RuleStep
            rbVertical.RuleStep = piConfiguration.RuleStep
            Me.ScaleUnit = piConfiguration.ScaleUnit
            Me.ScrollFactor = piConfiguration.ScrollFactor
            rbHorizontal.StartPoint = piConfiguration.MarginX
            rbVertical.StartPoint = piConfiguration.MarginY
            Me.ShowRuleLine = piConfiguration.ShowRuleLine
            ' Paper size is applied after scale, unit, scroll factor and ruler start points are
            ' set, and the view reset in FocusOnTop follows it.
            SetPaperSize(piConfiguration.PaperWidth, piConfiguration.PaperHeight)
            mZoomRatio = piConfiguration.ZoomRatio
            mScrollMode = piConfiguration.ScrollMode
            Me.FocusOnTop()
        End Sub

        Public ReadOnly Property GroupPattern As DesignPattern
            Get
                Return mGroupPattern
            End Get
        End Property

#End Region

    End Class
End Namespace
