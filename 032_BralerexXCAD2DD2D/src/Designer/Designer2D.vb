#Region "Imports"

Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports Bralerex.XCAD2D.D2D.Entities.Common.Utility
Imports Bralerex.XCAD2D.D2D.Patterns
Imports Bralerex.XCAD2D.D2D.Printing
Imports Bralerex.XCAD2D.D2D.Groups
Imports Bralerex.XCAD2D.D2D.Entities.Specchiaggi
Imports Bralerex.XCAD2D.D2D.Entities.Versi
Imports Bralerex.XCAD2D.D2D.Polygons
Imports Bralerex.XCAD2D.D2D.Entities.Archi
Imports Bralerex.XCAD2D.D2D.Entities.Rotazioni

#End Region


#Disable Warning IDE1006 ' Naming Styles

#Disable Warning CA2213 ' Disposable fields should be disposed


Namespace Designer
    <Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public Class Designer2D
        Inherits System.Windows.Forms.UserControl

#Region "Private Variables"

        Public pRegioneCompass As Region

        'variabili per disegno sonda 
        Public Misura_x As Single
        Public Misura_y As Single
        Public Misura_Testo As String
        Public Misura_Mostra As Boolean
        Public Misura_Conta As Integer
        Public Misura_xg As Single
        Public Misura_yg As Single

        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so these events can be raised
        ''' without first checking for subscribers.
        ''' </summary>
        Public Event chiediUtente As chiediUtenteEventHandler
        Public Event importaSfondo As importaSfondoEventHandler

        Public Event InputTastiera As InputTastieraEventHandler
        Public Event CambiatoAngoloCompass As CambiatoAngoloCompassEventHandler



        'Misura 
        'Misura la distanza tra due punti:


        Private pVisualizzaCompass As Boolean


        'Logo personalizzato 
        Public logoUtente As Image
        Public logoUtenteNome As String

        Public logoUtenteOK As Boolean
        Public Sostenibilita As Boolean

        'angolo dell'orologio
        Private pAngoloCompass As Single

        'Selezionato Lato poligono
        Private pHiLiteLato As Boolean
        Private pP1Lato As PointF
        Private pP2Lato As PointF

#End Region

#Region "Zoom and Pan"

#End Region

#Region "Variabili di paint"

        Private py1 As Single
        Private py2 As Single
        Private py3 As Single
        Private py4 As Single

        Private pListaPuntiCollegatiArea As String
        Private pPuntiColegatiPoligono As Boolean


        Private pAntiAlias As Boolean


        Private mVisualizzaDimensioniRettangoloDiSelezione As Boolean

        Private mCurrentDeformingPointNumber As Integer
        Private mCurrentSelectedPolySegment As Integer
        Private mCurrendDeformingShapeID As String
        Private mCurrentDeformingShapeNumber As Integer

        Private ContaLayerSpenti As Integer

#End Region

        Private mMillimetrata As Boolean
        Private mFillWithGrid As Boolean
        Private mFillWithGradient As Boolean
        Private mScrollFactor As Single
        Private mScrollMode As nmScrollMode
        Private mDesignerId As String
        Private mStatus As nmDesigner2DStatus
        Private mStopDeforming As Boolean
        Private mShowCrossHair As Boolean
        Private mCrossHairColor As Color
        Private mMagneticZone As Integer

        'Debug 
        Private mDrawDebugLine As Boolean

        Private Const K_Cross As Integer = 15

        Private mGraphics As Graphics

        Private mShiftPressed As Boolean
        Private mControlPressed As Boolean

        Private mLastPointHasToolTip As Boolean
        Private mToolTipOverLaunched As Boolean

        Private mLastStatus As nmDesigner2DStatus

        Private mSelectingStartX As Integer
        Private mSelectingStartY As Integer
        Private mSelectingCurrentX As Integer
        Private mSelectingCurrentY As Integer

        Private mSelectingRectangle As Rectangle

        Private mMouseX As Single
        Private mMouseY As Single
        Private mMouseXdn As Single
        Private mMouseYdn As Single
        Private mMouseXmm As Single
        Private mMouseYmm As Single

        'Disegno la linea di costruzione?
        Private mMostraLineaCostruzione As Boolean

        Private mMouseXdn2 As Single
        Private mMouseYdn2 As Single
        Private mMouseXmm2 As Single
        Private mMouseYmm2 As Single

        'Disegno la linea di costruzione2
        Private mMostraLineaCostruzione2 As Boolean


        'Disegno il cerchio?
        Private mMostraCerchio As Boolean

        Private mCurrentDesignerMode As nmDesignerMode
        Private mOldDesignerMode As nmDesignerMode

        Private mCollectionStoreClick As List(Of D2DMouseEventArgs)
        Private mPatternStoreClick As DesignPattern

        Private mClipPaper As Boolean







        Private pMostraDXDYCostruzione As Boolean


        'Zoom
        Private mZoomRatio As Single
        Private mPaperWidth As Integer
        Private mPaperHeight As Integer

        ''' <summary>
        ''' The last mouse click.
        ''' </summary>
        ''' <remarks>
        ''' Used in both panning and selection logic
        ''' </remarks>
        Private mLastMousePoint As PointF

        Private mNonDeformareShapes As Boolean


        'Linea di costruzione
        Dim pLineaCostruzione_Stringa As String
        Dim pLineaCostruzione2_Stringa As String

        Dim pLineaCostruzioneSpessore As Single
        Dim pLineaCostruzioneAllineamento As E_ALLINEA

        'Origine
        Dim pOrigine_Mostra As Boolean

        'Griglia vera


        'Origine reale
        Dim pOrigine_X As Single
        Dim pOrigine_Y As Single

        Dim pOrigine_LCroce As Integer
        Dim pOrigine_Stringa As String

        'Posizione Mouse
        Dim pPosizioneMouse_Mostra As Boolean
        Dim pPosizioneMouse_Testo As String
        Dim pPosizioneMouse_LCroce As Single

        Dim pPosizioneMouse_Snappato_x As Single
        Dim pPosizioneMouse_Snappato_y As Single

        Dim pPosizioneMouse_Grigliato_x As Single
        Dim pPosizioneMouse_Grigliato_y As Single




        Dim pPosizioneMouse_Snappato_Mostra As Boolean

        Dim pGridX As Single
        Dim pGridY As Single

        Private pGridUtenteX As Single
        Private pGridUtenteY As Single

#Disable Warning CA2227 ' Rendere raccolte delle proprietà sola lettura
#Enable Warning CA2227 ' Rendere raccolte delle proprietà sola lettura

        Private mNonSpostareShapes As Boolean
        Private mNonRuotareShapes As Boolean

        Private mCurrentDeformingPoint As String
        Private mDragX As Integer
        Private mDragY As Integer

        Private mDeformingFree As Boolean


        Private mGhostShapes As ShapeCollection
        ''' <summary>
        ''' The pen that will draw our rectangle
        ''' </summary>
        Private mGhostBoundPattern As DesignPattern

        Private mFlagResetCenterSelection As Boolean

        Private mPrintingOnPaper As PrintOnPaper


        Private mSnapAngle As Integer

#Disable Warning IDE1006 ' Stili di denominazione
        Private mHorizontalSnap As Integer

        Private mVerticalSnap As Integer

        'Griglia

        Dim mGridStartX As Integer
#Enable Warning IDE1006 ' Stili di denominazione
        Dim mGridStartY As Integer
#Disable Warning CA2211 ' I campi non costanti non devono essere visibili

        Dim mShowGrid As Boolean
#Disable Warning CA2211 ' I campi non costanti non devono essere visibili
        Dim mShowRuler As Boolean
        Private mGridPattern As DesignPattern

#Enable Warning CA2213 ' I campi supportano l'eliminazione devono essere eliminati

        'Pan
        Dim mFlagFirstSelectedShape As String
#Enable Warning CA2213 ' I campi supportano l'eliminazione devono essere eliminati

        'Zoom
        Dim mStartPanX As Single
        Dim mStartPanY As Single

        Dim mTopLeftPanX As Single
        Dim mTopLeftPanY As Single

        Dim mStartZoomX As Single
        Dim mStartZoomY As Single

        Dim mStopZoomX As Single
        Dim mStopZoomY As Single

        Dim mListenKeyboard As Boolean

        Private mFlagPasted As Boolean

        Private mFlagDragged As Boolean


        ''' <summary>
        ''' Declaring an event with the same name as an inherited Control event shadows it. Handlers
        ''' attached through a Designer2D reference go to this event, while handlers attached
        ''' through a Control or UserControl reference go to the base event, and the two are raised
        ''' independently.
        ''' </summary>
        Public Event DragEnter As DragEnterEventHandler
        Public Event DragOver As DragOverEventHandler
        Public Event DragDrop As DragDropEventHandler
        ''' <summary>
        ''' This DoubleClick shadows Control.DoubleClick in the same way as DragEnter above, so a
        ''' handler wired to the base event is not called by this control's RaiseEvent.
        ''' </summary>
        Public Event DoubleClick As DoubleClickEventHandler
        Public Event ePasted As ePastedEventHandler
        Public Event eCopy As eCopyEventHandler
        Public Event eCut As eCutEventHandler
        Public Event eZoomTutto As eZoomTuttoEventHandler
        Public Event eBackgroundEdit As eBackgroundEditEventHandler
        Public Event eBackgroundShow As eBackgroundShowEventHandler
        Public Event eClick As eClickEventHandler

        ''' <summary>
        ''' These events are separate from the inherited GotFocus and LostFocus events; subscribing
        ''' to one does not subscribe to the other.
        ''' </summary>
        Public Event eGotFocus As eGotFocusEventHandler
        Public Event eLostFocus As eLostFocusEventHandler

        Public Event eIconDeleteClicK As eIconDeleteClicKEventHandler
        Public Event eIconPropertyClick As eIconPropertyClickEventHandler
        Public Event eIconSoleClick As eIconSoleClickEventHandler
        Public Event eIconColorClick As eIconColorClickEventHandler


#Disable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eKeybordEvent As eKeybordEventEventHandler
#Enable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo


        ''' <summary>
        ''' These are delegate fields, not events. Invoking one that is Nothing throws
        ''' NullReferenceException, so each must be tested before it is called.
        ''' </summary>
        Private mDlGetVirtualDimension As DelegateGetVirtualDimension
        Private mDLGetRealDimension As DelegateGetRealDimension
#Disable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eSelected As eSelectedEventHandler
#Enable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eDeselectAll As eDeselectAllEventHandler

        Public Event eRettangoloSelezioneTerminato As eRettangoloSelezioneTerminatoEventHandler

        Private wLastIDBaseshapeSelected As String
        Private wLastTypeBaseshapeSelected As SelectedObjectEventArgs.nmObjectType


        Private mSmallPanStep As Integer
        Private mLargePanStep As Integer

#Disable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eChangeDesignerMode As eChangeDesignerModeEventHandler
#Enable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo

        'Programmazione delegate
#Disable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eStartStoreClick As eStartStoreClickEventHandler
#Enable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eStoreClick As eStoreClickEventHandler
#Disable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eStopStoreClick As eStopStoreClickEventHandler
#Enable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eActionDone As eActionDoneEventHandler
#Disable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eActionDoneMouseUp As eActionDoneMouseUpEventHandler
#Enable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eNewPaper As eNewPaperEventHandler
#Disable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eMouseDown As eMouseDownEventHandler
#Enable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eMouseMove As eMouseMoveEventHandler
#Disable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eMouseUp As eMouseUpEventHandler
#Enable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eMouseWheel As eMouseWheelEventHandler
#Disable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eSnapDone As eSnapDoneEventHandler
#Enable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo

        ' Zoom
#Disable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eStartZoom As eStartZoomEventHandler
#Enable Warning CA1009 ' Dichiarare gli event handler secondo tale schema: sender come primo, EventArgs come secondo
        Public Event eStopZoom As eStopZoomEventHandler


        Private mGroupPattern As DesignPattern

        Public Event eAddGroup As eAddGroupEventHandler
        Public Event eRemoveGroup As eRemoveGroupEventHandler
        Public Event eRenameGroup As eRenameGroupEventHandler

        Private mGroups As GroupCollection


        Private mScrollBarStatus As System.Windows.Forms.ScrollBars

        ''' <summary>
        ''' A buffer returned by Allocate covers only the rectangle passed to it, and drawing
        ''' outside that rectangle is lost. A larger drawing surface therefore needs a new buffer.
        ''' </summary>
        Public context As BufferedGraphicsContext
        ''' <summary>
        ''' This is a public field, so any caller can swap the buffer. Code that kept the previous
        ''' instance keeps drawing into that one, not into the current one.
        ''' </summary>
        Public grafx As BufferedGraphics



#Region "Timer"




#End Region


#Region "disegno Font"


#End Region

#Region "EVENTI"


        Public Event eMouseEnterObject As eMouseEnterObjectEventHandler
        Public Event eMouseLeaveObject As eMouseLeaveObjectEventHandler
        Public Event eMouseSelectedObject As eMouseSelectedObjectEventHandler

#End Region


#Region "lista oggetti da disegnano come linee"

        ''' <summary>
        ''' This is a public field, so any caller can replace the list or set it to Nothing. A
        ''' reference stored earlier keeps pointing at the old list.
        ''' </summary>

        ''' <summary>
        ''' Griglie_x, Griglie_y and Griglie_PassoHigh are separate lists. The declarations do not
        ''' keep their counts equal, so code reading them by a shared index has to rely on whoever
        ''' fills them.
        ''' </summary>
        Private _Griglie_PassoHigh As List(Of Boolean)

#End Region

#Region "Testi"

        ''' <summary>
        ''' ListaTesti follows the same rule as ListaLinee: being a public field, it can be replaced
        ''' or set to Nothing from outside the control.
        ''' </summary>

        Public DXFOxZ As Single
        Public DXFOyZ As Single
        Public DXFP_Scala As Single

        Public BMPOxZ As Single
        Public BMPOyZ As Single

        Public BMPP_Scala As Single
        Public BMPDX As Single
        Public BMPDY As Single


        'Variabile di uscita per expert system
        Public Property Esci As Boolean

#End Region

#Region "EventHandler di prova"

        Public Event PaintTool As PaintToolEventHandler

#End Region


        Private pRighelloHPStart As Single

        Public Property pNomeFileBMP As String

        Public ox_e As Single
        Public oy_e As Single
        Public dx_e As Single
        Public dy_e As Single
        Public scala_e As Single

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        ''' <summary>
        ''' These are WithEvents fields. Assigning a new control detaches every Handles handler from
        ''' the old instance and attaches it to the new one. Setting a field to Nothing detaches
        ''' them all.
        ''' </summary>
        Friend WithEvents sbHorizontal As D2DHScrollBar
        Friend WithEvents sbVertical As D2DVScrollBar
        Friend WithEvents tbLayout As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents pnlMain As System.Windows.Forms.Panel
        Friend WithEvents rbVertical As RuleBar
        Friend WithEvents picMain As System.Windows.Forms.PictureBox
        Friend WithEvents mToolTipMaker As System.Windows.Forms.ToolTip
        Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
        Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
        Friend WithEvents txtTextInput As System.Windows.Forms.TextBox

    End Class

End Namespace
