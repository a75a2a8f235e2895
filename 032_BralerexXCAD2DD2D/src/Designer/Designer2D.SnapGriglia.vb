' Exposes the designer control's snapping, grid, ruler, keyboard and panning settings as
' properties, and nearly all of them just read and write private backing fields declared elsewhere
' in the partial class. Only three setters do more: NonRuotareShapes also pushes its inverse into
' the selection shape's CanRotate, and the two pan-step setters replace out-of-range values before
' storing them.
Imports BRALEREX.Strumenti
Imports BRALEREX.XCAD2D.D2D.Shapes

Imports WW
Imports WW.Cad.Drawing
Imports WW.Cad.Model.Tables
Imports System.Xml.Serialization

Namespace Designer
Partial Public Class Designer2D
  Inherits UserControl

#Region "Constants"
#End Region

  Public Property TraslaSoloInR_Raggio As Boolean
  Public Property TraslaSoloInX As Boolean
  Public Property TraslaSoloInY As Boolean

#Region "Fields"
#End Region

#Region "Public Property"
  Public Property NonSpostareShapes() As Boolean
    Get
      Return mNonSpostareShapes
    End Get
    Set(ByVal value As Boolean)
      mNonSpostareShapes = value
    End Set
  End Property

  Public Property NonRuotareShapes() As Boolean
    Get
      Return mNonRuotareShapes
    End Get
    Set(ByVal value As Boolean)
      ' The flag is stored inverted on the selection shape, so setting True leaves it unable to
      ' rotate. mSelectionShape must already exist whenever this setter runs, because it is
      ' dereferenced unconditionally.
      mSelectionShape.CanRotate = Not value
      mNonRuotareShapes = value
    End Set
  End Property

  Public Property DeformingFree() As Boolean
    Get
      Return mDeformingFree
    End Get
    Set(ByVal value As Boolean)
      mDeformingFree = value
    End Set
  End Property

  Public Property SnapAngle() As Integer
    Get
      Return mSnapAngle
    End Get
    Set(ByVal value As Integer)
      mSnapAngle = value
    End Set
  End Property

  Public Property HorizontalSnap() As Integer
    Get
      Return mHorizontalSnap
    End Get
    Set(ByVal value As Integer)
      mHorizontalSnap = value
    End Set
  End Property

  Public Property VerticalSnap() As Integer
    Get
      Return mVerticalSnap
    End Get
    Set(ByVal value As Integer)
      mVerticalSnap = value
    End Set
  End Property

  Public Property GridStartX() As Integer
    Get
      Return mGridStartX
    End Get
    Set(ByVal value As Integer)
      mGridStartX = value
    End Set
  End Property

  Public Property GridStartY() As Integer
    Get
      Return mGridStartY
    End Get
    Set(ByVal value As Integer)
      mGridStartY = value
    End Set
  End Property

  Public Property ShowGrid() As Boolean
    Get
      Return mShowGrid
    End Get
    Set(ByVal value As Boolean)
      mShowGrid = value
    End Set
  End Property

  Public Property ShowRuler() As Boolean
    Get
      Return mShowRuler
    End Get
    Set(ByVal value As Boolean)
      mShowRuler = value
    End Set
  End Property

  ''' <summary>
  ''' This has no setter, so callers cannot change the ruler value; mhRuler is only read here and
  ''' gets its value from other code of the class.
  ''' </summary>
  Public ReadOnly Property hRuler() As Single
    Get
      Return mhRuler
    End Get
  End Property

  Public Property ListenKeyboard() As Boolean
    Get
      Return mListenKeyboard
    End Get
    Set(ByVal value As Boolean)
      mListenKeyboard = value
    End Set
  End Property
#End Region

#Region "Events"

#End Region

  Public Property SmallPanStep() As Integer
    Get
      Return mSmallPanStep
    End Get
    Set(value As Integer)
      ' Only 1 to 99 is kept as given. Anything else is stored as 5, so both 0 and 150 end up as
      ' 5.
      If (value <= 0 Or value >= 100) Then value = 5
      mSmallPanStep = value
    End Set
  End Property

  Public Property LargePanStep() As Integer
    Get
      Return mLargePanStep
    End Get
    Set(value As Integer)
      ' The range is the same 1 to 99 as SmallPanStep, but out-of-range values fall back to the
      ' constant K_Cross instead of 5, so 0 or 100 both become K_Cross.
      If (value <= 0 Or value >= 100) Then value = K_Cross
      mLargePanStep = value
    End Set
  End Property

End Class
End Namespace
